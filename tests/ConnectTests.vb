''' <summary>
''' Checks connecting through the board file: the window stays disabled without the file, connects
''' and sends with it, and a separately started program exits once the file is deleted.
''' </summary>
Public Class ConnectTests
    Inherits Board

    <Fact>
    Public Sub WithoutTheBoardTheWindowStaysDisabled()
        Open(False)
        ' The other device is plugged in at once; its plug must not enable the window.
        WaitFor(Function() False, 1)
        Assert.False(frm.Enabled)
        Assert.Equal("Disconnected!", frm.Ts2.Text)
    End Sub

    <Fact>
    Public Sub WithTheBoardTheWindowConnectsAndSends()
        Open(True)
        Assert.True(frm.Enabled)
        Assert.Equal("Connected!", frm.Ts2.Text)
        Assert.True(WaitFor(Function() Lines().Length > 0))
    End Sub

    <Fact>
    Public Sub RemovingTheBoardEndsTheProgram()
        ' The file must exist before the process starts, so the program finds the board.
        IO.File.WriteAllText(BoardFile, "")
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MatrixDisplay.exe")
        Dim program As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
        ' A first line shows the program is connected and sending before the board is removed.
        Assert.True(WaitFor(Function() Lines().Length > 0, 20))
        IO.File.Delete(BoardFile)
        Assert.True(program.WaitForExit(5000))
    End Sub
End Class
