' A button click opens the int15dll driver, shows its version number, and makes eight SMBus reads
' from device address &H42. Each result goes into its own label. The driver is opened and closed
' within that one click, so no driver state carries over between clicks. Each read uses the same
' size and differs only in its command byte, which starts at &H80 and rises by &H10 per label.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Public Class Form1

#Region "Windows Form Designer generated code "
    <STAThread()> Public Shared Sub Main()
        Application.Run(Form1)
    End Sub

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region
    ''' <summary>
    ''' These declarations bind to functions exported by int15dll.dll, and Integer maps to a 32-bit
    ''' value on both sides.
    ''' </summary>
    Private Declare Function Open_INT15DLL Lib "int15dll.dll" () As Integer
    Private Declare Sub Close_INT15DLL Lib "int15dll.dll" ()
    Private Declare Function GetInt15DLLVersion Lib "int15dll.dll" () As Integer
    Private Declare Function SMBUS_READ Lib "int15dll.dll" (ByVal Address As Byte, ByVal Command As Byte, ByVal Size As Byte) As Integer
    Private Declare Function SMBUS_WRITE Lib "int15dll.dll" (ByVal Address As Byte, ByVal Command As Byte, ByVal Size As Byte, ByVal Value As Integer) As Integer

    Private Declare Function SMBUS_READ_FAST Lib "int15dll.dll" (ByVal Address As Byte, ByVal Command As Byte, ByVal Size As Byte) As Integer
    Private Declare Function SMBUS_WRITE_FAST Lib "int15dll.dll" (ByVal Address As Byte, ByVal Command As Byte, ByVal Size As Byte, ByVal Value As Integer) As Integer

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim Value As Integer

        ' Under Option Strict Off, any nonzero return converts to True, so a nonzero result from
        ' Open_INT15DLL is reported as a failure.
        If Open_INT15DLL() Then
            MsgBox("Error Opening Driver")
        Else


            Label1.Text = "Version " & Str(GetInt15DLLVersion())

            ' Only the low 12 bits of a reading are shown: for example, &H1234 And &HFFF gives
            ' &H234, which displays as 564.
            Value = SMBUS_READ_FAST(&H42, &H80, 3)
            ' The -1 error value is tested before masking, because -1 And &HFFF would give 4095
            ' and look like a valid reading.
            If (Value <> -1) Then
                Label2.Text = "Ch1=" & Str(Value And &HFFF)
            Else
                Label2.Text = "Error"
            End If
            ' The remaining reads follow the same pattern, each with the command byte &H10 higher.
            Value = SMBUS_READ_FAST(&H42, &H90, 3)
            If (Value <> -1) Then
                Label3.Text = "Ch2=" & Str(Value And &HFFF)
            Else
                Label3.Text = "Error"
            End If
            Value = SMBUS_READ_FAST(&H42, &HA0, 3)
            If (Value <> -1) Then
                Label4.Text = "Ch3=" & Str(Value And &HFFF)
            Else
                Label4.Text = "Error"
            End If
            Value = SMBUS_READ_FAST(&H42, &HB0, 3)
            If (Value <> -1) Then
                Label5.Text = "Ch4=" & Str(Value And &HFFF)
            Else
                Label5.Text = "Error"
            End If
            Value = SMBUS_READ_FAST(&H42, &HC0, 3)
            If (Value <> -1) Then
                Label6.Text = "Ch5=" & Str(Value And &HFFF)
            Else
                Label6.Text = "Error"
            End If
            Value = SMBUS_READ_FAST(&H42, &HD0, 3)
            If (Value <> -1) Then
                Label7.Text = "Ch6=" & Str(Value And &HFFF)
            Else
                Label7.Text = "Error"
            End If
            Value = SMBUS_READ_FAST(&H42, &HE0, 3)
            If (Value <> -1) Then
                Label8.Text = "Ch7=" & Str(Value And &HFFF)
            Else
                Label8.Text = "Error"
            End If
            Value = SMBUS_READ_FAST(&H42, &HF0, 3)
            If (Value <> -1) Then
                Label9.Text = "Ch8=" & Str(Value And &HFFF)
            Else
                Label9.Text = "Error"
            End If

            ' This close is reached only after a successful open.
            Close_INT15DLL()
        End If
    End Sub
End Class
