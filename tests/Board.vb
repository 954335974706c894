<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the real frmUSB against the stand-in board, whose file the tests read, and pumps the
''' form's messages while they wait; each test class that inherits it closes its form at the end.
''' </summary>
Public MustInherit Class Board
    Implements IDisposable

    Public Shared ReadOnly BoardFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "mchid-board.txt")
    Protected frm As frmUSB

    Shared Sub New()
        Environment.SetEnvironmentVariable("MCHID_BOARD", BoardFile)
    End Sub

    Protected Sub Open(ByVal plugged As Boolean)
        IO.File.Delete(BoardFile)
        If plugged Then IO.File.WriteAllText(BoardFile, "")
        frm = New frmUSB
        frm.Show()
        WaitFor(Function() frm.Enabled = plugged)
    End Sub

    Public Shared Function Lines() As String()
        If Not IO.File.Exists(BoardFile) Then Return New String() {}
        Return IO.File.ReadAllLines(BoardFile)
    End Function

    ' Pumps messages until the condition holds, False once the seconds have passed.
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 5) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > deadline Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If frm IsNot Nothing Then frm.Close()
        IO.File.Delete(BoardFile)
    End Sub
End Class
