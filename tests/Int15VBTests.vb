''' <summary>
''' Runs the INT15VB form against a board file whose lines each answer one Int15 call by function
''' number with its registers. The form opens the driver and reads the board when shown, which is
''' why Start logs Show. The tests check the labels after that first read, after Refresh or WDReset,
''' and the close call on Closing.
''' </summary>
Public Class Int15VBTests
    ''' <summary>
    ''' Each ';'-separated entry answers one function; the bare 78EB line lets the watchdog call
    ''' succeed.
    ''' </summary>
    Const Full = "0 ax=7;78EC cx=2D dx=154;78E3 bx=5678 cx=1234 dx=ABCD;78E5 bx=7E6 cx=0C0F;78E9 ax=4D bx=0102 cx=0203 di=0B;78EB"

    Private Shared Function Start(ByVal text As String, Optional ByRef log As String = Nothing) As Form
        Board.Use(text)
        Dim form As New INT15VB.Form1()
        ' Only the reads done while showing are logged, so later clicks need their own Board.Log.
        log = Board.Log(AddressOf form.Show)
        Return form
    End Function

    <Fact>
    Public Sub Start_OpensDriverAndReadsBoard()
        Dim log As String = Nothing
        Using form = Start(Full, log)
            Assert.Contains("Open_INT15DLL() = 0", log)
            Assert.Equal("Geode LX800", form.Controls("ID").Text)
            Assert.Equal("Production Date: 15.12.2022", form.Controls("ProdDate").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Start_WithoutBoard_ShowsCantOpenAndReadsNothing()
        Dim log As String = Nothing
        Using form = Start(Nothing, log)
            Assert.Equal("Can't Open Int15", form.Controls("ID").Text)
            Assert.Equal("T°C Sensor", form.Controls("TSensor").Text)
            ' With no board file the form stops after the failed open and makes no Int15 call.
            Assert.DoesNotContain("Int15(", log)
        End Using
    End Sub

    ''' <summary>
    ''' The sensor is expected from cx, hex 2D giving 45; a cx of 80 or a missing answer shows N/A
    ''' for both readings.
    ''' </summary>
    <Theory>
    <InlineData("78EC cx=2D dx=154", "T°C Sensor = 45°C", "T°C CPU = 42°C")>
    <InlineData("78EC cx=2D dx=15C", "T°C Sensor = 45°C", "T°C CPU = 44°C")>
    <InlineData("78EC cx=80 dx=154", "T°C Sensor = N/A", "T°C CPU = N/A")>
    <InlineData("", "T°C Sensor = N/A", "T°C CPU = N/A")>
    Public Sub Temperatures(ByVal text As String, ByVal sensor As String, ByVal cpu As String)
        Using form = Start(text)
            Assert.Equal(sensor, form.Controls("TSensor").Text)
            Assert.Equal(cpu, form.Controls("TCPU").Text)
        End Using
    End Sub

    ' Chipset ID, serial number, production date and board info, each with its failed call.
    <Theory>
    <InlineData("0 ax=7", "ID", "Geode LX800")>
    <InlineData("0 ax=8", "ID", "Unknown")>
    <InlineData("", "ID", "Error reading chipID")>
    <InlineData("78E3 bx=5678 cx=1234 dx=ABCD", "SerNum", "Serial Number: 188.897.262.065.272")>
    <InlineData("", "SerNum", "Error Reading Serial Number")>
    <InlineData("78E5 bx=7E6 cx=0C0F", "ProdDate", "Production Date: 15.12.2022")>
    <InlineData("", "ProdDate", "Error reading production date")>
    <InlineData("", "Info2", "Error reading Info2")>
    Public Sub ShowsWhatTheBoardAnswers(ByVal text As String, ByVal label As String, ByVal shown As String)
        Using form = Start(text)
            Assert.Equal(shown, form.Controls(label).Text)
        End Using
    End Sub

    ''' <summary>
    ''' Board type comes from ax and CPU type from di; the bx and cx bytes give versions, 0102
    ''' showing 1.2; FF shows Empty and other codes Unknown.
    ''' </summary>
    <Theory>
    <InlineData("78E9 ax=4D bx=0102 cx=0203 di=0B", "MSM|Geode LX|1.2|2.3")>
    <InlineData("78E9 ax=FF di=FF", "Empty|Empty|0.0|0.0")>
    <InlineData("78E9 ax=41 di=10", "Unknown|Unknown|0.0|0.0")>
    Public Sub BoardInfo(ByVal text As String, ByVal shown As String)
        Dim values = shown.Split("|"c)
        Using form = Start(text)
            Assert.Equal("Board type   : " & values(0) & vbCrLf & "CPU type     : " & values(1) & vbCrLf &
                         "Board version: " & values(2) & vbCrLf & "BIOS version : " & values(3), form.Controls("Info2").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Refresh_ShowsWhatTheBoardAnswersNow()
        Using form = Start(Full)
            ' Changing only the chip ID answer shows that Refresh reads the board again, not a
            ' stored value.
            Board.Use(Full.Replace("0 ax=7", "0 ax=9"))
            CType(form.Controls("RefreshInfo"), Button).PerformClick()
            Assert.Equal("Intel ICH7", form.Controls("ID").Text)
        End Using
    End Sub

    <Fact>
    Public Sub WDReset_ArmsWatchdogForTwoSeconds()
        Using form = Start(Full)
            Dim log = Board.Log(Sub() CType(form.Controls("WDReset"), Button).PerformClick())
            Assert.Contains("Int15(ax=78EB bx=0002) = 0", log)
            Assert.Equal("Watch DOG must reset in 2 sec.", form.Controls("ID").Text)
            ' Removing the 78EB answer makes the same click fail and show the error text.
            Board.Use(Full.Replace(";78EB", ""))
            CType(form.Controls("WDReset"), Button).PerformClick()
            Assert.Equal("Error setting Watch DOG", form.Controls("ID").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Closing_ClosesDriver()
        Dim form = Start(Full)
        ' Closing the form is expected to close the driver.
        Assert.Contains("Close_INT15DLL()", Board.Log(AddressOf form.Close))
    End Sub
End Class
