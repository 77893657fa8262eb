''' <summary>
''' Runs the adc800 form against a board file: each test writes what the driver answers, clicks
''' Button1 through Go and checks the labels and the driver's standard error output. The board must
''' be set before Go makes the form.
''' </summary>
Public Class Adc800Tests
    Private Shared Function Go(ByVal text As String, Optional ByRef log As String = Nothing) As Form
        Board.Use(text)
        Dim form As New adc800.Form1()
        form.Show()
        ' Only the click is logged, so the log holds the driver calls made while reading,
        ' including the closing call checked below.
        log = Board.Log(Sub() CType(form.Controls("Button1"), Button).PerformClick())
        Return form
    End Function

    <Fact>
    Public Sub Go_ShowsVersionAndEightChannels()
        Dim text = "version 105"
        For channel = 0 To 7
            ' Channel n answers at &H80 + 16·n with &H1000 + n + 1, so channel 0 sits at 80 with
            ' 1001 and is expected to show as "Ch1= 1".
            text &= ";smbus 42 " & Hex(&H80 + 16 * channel) & " " & Hex(&H1000 + channel + 1)
        Next
        Dim log As String = Nothing
        Using form = Go(text, log)
            ' The version 105 in the board file is hex and is expected as 261.
            Assert.Equal("Version  261", form.Controls("Label1").Text)
            For channel = 1 To 8
                Assert.Equal("Ch" & channel & "= " & channel, form.Controls("Label" & (channel + 1)).Text)
            Next
            Assert.Contains("Close_INT15DLL()", log)
        End Using
    End Sub

    <Fact>
    Public Sub Go_WithoutBoard_ShowsErrorOnly()
        Dim shown As String = Nothing
        Dim log As String = Nothing
        ' Mono's message box is a form of its own that keeps its text in msgbox_text.
        Using timer As New Timer() With {.Interval = 50}
            ' The box is modal and blocks the click inside Go, so the timer reads and closes it
            ' from the message loop.
            AddHandler timer.Tick, Sub()
                                       For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                           shown = CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                                           box.Close()
                                       Next
                                   End Sub
            timer.Start()
            Using form = Go(Nothing, log)
                Assert.Equal("Error Opening Driver", shown)
                Assert.Equal("DLL Version", form.Controls("Label1").Text)
                Assert.DoesNotContain("Close_INT15DLL", log)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Go_FailedRead_ShowsError()
        ' Only address 90 (channel 2) answers, with 7; channel 1 at 80 gets no answer and should
        ' show "Error".
        Using form = Go("smbus 42 90 7")
            Assert.Equal("Error", form.Controls("Label2").Text)
            Assert.Equal("Ch2= 7", form.Controls("Label3").Text)
        End Using
    End Sub
End Class
