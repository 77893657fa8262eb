<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Writes the board file that the stand-in driver answers from, and gathers what the driver
' writes to standard error while a test runs.
Module Board
    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal oldfd As Integer, ByVal newfd As Integer) As Integer
    Private ReadOnly Path As String = IO.Path.GetTempFileName()

    ' Nothing leaves the driver with no board file, so it can't be opened.
    Public Sub Use(ByVal text As String)
        If text Is Nothing Then
            IO.File.Delete(Path)
        Else
            IO.File.WriteAllText(Path, text.Replace(";", vbLf))
        End If
        Environment.SetEnvironmentVariable("INT15_BOARD", Path)
    End Sub

    Public Function Log(ByVal action As Action) As String
        Dim file = IO.Path.GetTempFileName()
        Using stream As New IO.FileStream(file, IO.FileMode.Create)
            Dim saved = dup(2)
            dup2(CInt(stream.SafeFileHandle.DangerousGetHandle()), 2)
            Try
                action()
            Finally
                dup2(saved, 2)
            End Try
        End Using
        Return IO.File.ReadAllText(file)
    End Function
End Module
