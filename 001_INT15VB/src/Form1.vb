' Shows board information read through int15dll.dll's Int15 call and lets the user trigger a
' watchdog reset. Each query fills a TRegisters value with a function code in ax, plus extra
' inputs where needed, and passes it by reference to Int15. On a zero return it reads the results
' back from the same structure into a label. Form1_Load opens the DLL first and, only if that
' succeeds, runs Refresh_Click, which does the chip ID, temperature, serial number, production
' date and board info queries in that order; the refresh button reruns them. The DLL is closed
' when the form closes.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Public Class Form1

    ''' <summary>
    ''' These entry points bracket all other DLL use: Form1_Load opens the DLL before any query, and
    ''' Form1_FormClosed closes it.
    ''' </summary>
    Private Declare Function Open_INT15DLL Lib "int15dll.dll" () As Int32
    Private Declare Sub Close_INT15DLL Lib "int15dll.dll" ()
    Private Declare Function GetInt15DLLVersion Lib "int15dll.dll" () As Int32

    'Int15 structure
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Explicit, Size:=20)> _
    Structure TRegisters
        'Note: need to explode structure into two parts because of union case
        '  see declaration of TRegisters in header file of dll

        'Part 1
        <FieldOffset(0)> Public al As Byte
        <FieldOffset(1)> Public ah As Byte
        <FieldOffset(2)> Public bl As Byte
        <FieldOffset(3)> Public bh As Byte
        <FieldOffset(4)> Public cl As Byte
        <FieldOffset(5)> Public ch As Byte
        <FieldOffset(6)> Public dl As Byte
        <FieldOffset(7)> Public dh As Byte

        'Part 2
        <FieldOffset(0)> Public ax As UInt16
        ''' <summary>
        ''' bx, cx and dx share offsets 2 to 7 with the byte fields above, so writing bl and bh also
        ''' sets bx. The word fields then continue from offset 8 up to flags at 18, filling the
        ''' declared 20-byte size.
        ''' </summary>
        <FieldOffset(2)> Public bx As UInt16
        <FieldOffset(4)> Public cx As UInt16
        <FieldOffset(6)> Public dx As UInt16
        <FieldOffset(8)> Public bp As UInt16
        <FieldOffset(10)> Public si As UInt16
        <FieldOffset(12)> Public di As UInt16
        <FieldOffset(14)> Public ds As UInt16
        <FieldOffset(16)> Public es As UInt16
        <FieldOffset(18)> Public flags As UInt16
    End Structure
    ''' <summary>
    ''' ByRef lets the DLL read the inputs and write its results back into the caller's structure;
    ''' every caller here treats a return of 0 as success.
    ''' </summary>
    Private Declare Function Int15 Lib "int15dll.dll" (ByRef Regs As TRegisters) As Int32

    'SIO
    Private Declare Function SIO_In Lib "int15dll.dll" (ByVal Index As Byte) As Byte
    Private Declare Function SIO_Out Lib "int15dll.dll" (ByVal Index As Byte, ByVal Value As Byte) As Object
    Private Declare Function SIODev_In Lib "int15dll.dll" (ByVal Dev As Byte, ByVal Address As Byte) As Byte
    Private Declare Function SIODev_Out Lib "int15dll.dll" (ByVal Dev As Byte, ByVal Address As Byte, ByVal Value As Byte) As Object


    Private Declare Function SIO2_In Lib "int15dll.dll" (ByVal Index As Byte) As Byte
    Private Declare Function SIO2_Out Lib "int15dll.dll" (ByVal Index As Byte, ByVal Value As Byte) As Object
    Private Declare Function SIO2Dev_In Lib "int15dll.dll" (ByVal Dev As Byte, ByVal Address As Byte) As Byte
    Private Declare Function SIO2Dev_Out Lib "int15dll.dll" (ByVal Dev As Byte, ByVal Address As Byte, ByVal Value As Byte) As Object

    'SMBUS
    Private Declare Function SMBUS_READ Lib "int15dll.dll" (ByVal Address As Byte, ByVal Command As Byte, ByVal Size As Byte) As Int32
    Private Declare Function SMBUS_WRITE Lib "int15dll.dll" (ByVal Address As Byte, ByVal Command As Byte, ByVal Size As Byte, ByVal Value As Int32) As Int32
    Private Declare Function SMBUS_READ_FAST Lib "int15dll.dll" (ByVal Address As Byte, ByVal Command As Byte, ByVal Size As Byte) As Int32
    Private Declare Function SMBUS_WRITE_FAST Lib "int15dll.dll" (ByVal Address As Byte, ByVal Command As Byte, ByVal Size As Byte, ByVal Value As Int32) As Int32

    Private Sub Temperature_Click()
        Dim Regs As TRegisters

        ' If the call fails or cx comes back as &H80, both readings are shown as N/A; otherwise cx
        ' is shown directly as the sensor value.
        Regs.ax = &H78EC
        If (Int15(Regs) <> 0) Or (Regs.cx = &H80) Then
            TSensor.Text = "T°C Sensor = N/A"
            TCPU.Text = "T°C CPU = N/A"
        Else
            TSensor.Text = "T°C Sensor = " & Regs.cx.ToString & "°C"
            ' / is floating division, and under Option Strict Off the result is converted back to
            ' UInt16 with rounding. For example, 420 gives 52.5, which is stored as 52 because
            ' halves round to the even neighbour.
            Regs.dx /= &H8
            TCPU.Text = "T°C CPU = " & Regs.dx.ToString & "°C"
        End If
    End Sub

    Private Sub SerNum_Click()
        Dim Regs As TRegisters
        Dim K1, K2, K3, K4, Res As UInt16
        Dim Tot As ULong
        Dim TotK As ULong

        Regs.ax = &H78E3
        If Int15(Regs) = 0 Then
            ' The three 16-bit words form a 48-bit number with bx lowest and dx highest; for
            ' example, bx=0, cx=0, dx=1 gives 4294967296.
            Tot = Regs.bx
            Tot = Tot + &H10000UL * Regs.cx
            Tot = Tot + &H100000000UL * Regs.dx
            SerNum.Text = "Serial Number: "

            ' The number is cut into five three-digit groups from the 10^12 place down, each taken
            ' with Int of a floating division and then subtracted off. 4294967296 prints as
            ' 000.004.294.967.296, and the largest possible value, 281474976710655, starts with
            ' 281, so three digits always suffice.
            K1 = Int(Tot / 1000000000000)
            SerNum.Text &= K1.ToString("000")
            TotK = Tot - K1 * 1000000000000UL
            K2 = Int(TotK / 1000000000)
            SerNum.Text &= "." & K2.ToString("000")
            TotK = TotK - K2 * 1000000000UL
            K3 = Int(TotK / 1000000)
            SerNum.Text &= "." & K3.ToString("000")
            TotK = TotK - K3 * 1000000UL
            K4 = Int(TotK / 1000)
            SerNum.Text &= "." & K4.ToString("000")
            Res = Int(TotK - K4 * 1000UL)
            SerNum.Text &= "." & Res.ToString("000")
        Else
            SerNum.Text = "Error Reading Serial Number"
        End If
    End Sub

    Private Sub Date_Click()
        Dim Regs As TRegisters

        Regs.ax = &H78E5
        If Int15(Regs) = 0 Then
            ' Day comes from cl, month from ch and year from bx, joined with dots and zero-padded
            ' to two, two and four digits.
            ProdDate.Text = "Production Date: "
            'Day
            ProdDate.Text &= Regs.cl.ToString("00")
            'Month
            ProdDate.Text &= "." & Regs.ch.ToString("00")
            'Year
            ProdDate.Text &= "." & Regs.bx.ToString("0000")
        Else
            ProdDate.Text = "Error reading production date"
        End If
    End Sub

    Private Sub Info2_Click()
        Dim Regs As TRegisters

        Regs.ax = &H78E9
        If Int15(Regs) = 0 Then
            Info2.Text = "Board type   : "
            ' al holds a one-byte board type code; &HFF is reported as Empty and any code not
            ' listed as Unknown.
            Select Case Regs.al
                Case &H4D
                    Info2.Text &= "MSM"
                Case &H45
                    Info2.Text &= "MSE"
                Case &H57
                    Info2.Text &= "MSWS"
                Case &H53
                    Info2.Text &= "SLOT"
                Case &H43
                    Info2.Text &= "CUSTOM"
                Case &H58
                    Info2.Text &= "SMART"
                Case &HFF
                    Info2.Text &= "Empty"
                Case Else
                    Info2.Text &= "Unknown"
            End Select
            ' vbCr followed by vbLf puts each field on its own line in the text control.
            Info2.Text &= vbCr
            Info2.Text &= vbLf

            Info2.Text &= "CPU type     : "
            ' di holds the CPU type as a small number from 1 to 15, with &HFF reported as Empty
            ' and anything else as Unknown.
            Select Case Regs.di
                Case 1
                    Info2.Text &= "ELAN 3x0"
                Case 2
                    Info2.Text &= "ELAN 400"
                Case 3
                    Info2.Text &= "486SLC"
                Case 4
                    Info2.Text &= "486DX"
                Case 5
                    Info2.Text &= "P5"
                Case 6
                    Info2.Text &= "PPro"
                Case 7
                    Info2.Text &= "P-II"
                Case 8
                    Info2.Text &= "P-III"
                Case 9
                    Info2.Text &= "ELAN520"
                Case 10
                    Info2.Text &= "Pentium-M"
                Case 11
                    Info2.Text &= "Geode LX"
                Case 12
                    Info2.Text &= "Dual Core 945"
                Case 13
                    Info2.Text &= "Menlow-Atom"
                Case 14
                    Info2.Text &= "Montevina G45"
                Case 15
                    Info2.Text &= "Stellarton"
                Case &HFF
                    Info2.Text &= "Empty"
                Case Else
                    Info2.Text &= "Unknown"
            End Select
            Info2.Text &= vbCr
            Info2.Text &= vbLf

            ' Board version is bh.bl and BIOS version is ch.cl, high byte first, each printed
            ' without padding, so bh=1, bl=2 shows 1.2.
            Info2.Text &= "Board version: "
            Info2.Text &= Regs.bh.ToString("0")
            Info2.Text &= "." & Regs.bl.ToString("0")
            Info2.Text &= vbCr
            Info2.Text &= vbLf

            Info2.Text &= "BIOS version : "
            Info2.Text &= Regs.ch.ToString("0")
            Info2.Text &= "." & Regs.cl.ToString("0")
        Else
            Info2.Text = "Error reading Info2"
        End If
    End Sub

    Private Sub GetId_Click()

        Dim Regs As TRegisters

        ' Function 0 with bx, cx and dx cleared returns a chip code in ax; only the listed codes
        ' get a name.
        Regs.ax = 0
        Regs.bx = 0
        Regs.cx = 0
        Regs.dx = 0
        If Int15(Regs) = 0 Then
            Select Case Regs.ax
                Case 7
                    ID.Text = "Geode LX800"
                Case 9
                    ID.Text = "Intel ICH7"
                Case 10
                    ID.Text = "Intel SCH"
                Case 11
                    ID.Text = "Intel ICH9"
                Case 12
                    ID.Text = "Intel Stellarton"
                Case 5
                    ID.Text = "Intel ICH4/6"
                Case Else
                    ID.Text = "Unknown"
            End Select

        Else
            ID.Text = "Error reading chipID"
        End If
    End Sub

    ''' <summary>
    ''' GetId runs first and writes the ID label, which WDReset and a failed open also use for their
    ''' messages.
    ''' </summary>
    Private Sub Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshInfo.Click
        GetId_Click()
        Temperature_Click()
        SerNum_Click()
        Date_Click()
        Info2_Click()
    End Sub

    Private Sub WDReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WDReset.Click
        Dim Regs As TRegisters

        ' The message ties bl=2 to a reset after two seconds. The result text goes to the ID
        ' label, replacing the chip name until the next refresh.
        Regs.ax = &H78EB
        Regs.bl = 2
        Regs.bh = 0
        If Int15(Regs) = 0 Then
            ID.Text = "Watch DOG must reset in 2 sec."
        Else
            ID.Text = "Error setting Watch DOG"
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The Int32 result is used as a Boolean, so any nonzero value counts as failure; no query
        ' then runs against a DLL that did not open.
        If Open_INT15DLL() Then
            ID.Text = "Can't Open Int15"
            Exit Sub
        End If
        Refresh_Click(sender, e)
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Runs on every close, including when the open in Form1_Load failed.
        Call Close_INT15DLL()
    End Sub

End Class
