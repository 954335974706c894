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

    ' Saves m0 to m9 in the slots, time off, and opens the window with the board plugged in or not.
    Protected Sub Open(ByVal plugged As Boolean)
        For i As Integer = 0 To 9
            Matrix_Display.My.Settings("usr" & i) = "m" & i
        Next
        Matrix_Display.My.Settings.time_en = 0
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

    ' Runs the action, waits for the message box it brings, closes it and returns its caption.
    Protected Function MsgBoxCaption(ByVal action As Action) As String
        Dim caption As String = Nothing
        Dim closer As New Timer With {.Interval = 50, .Enabled = True}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms
                                        If box IsNot frm Then caption = box.Text : box.Close() : Exit For
                                    Next
                                End Sub
        action()
        WaitFor(Function() caption IsNot Nothing)
        closer.Dispose()
        Return caption
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Mono closes no disabled form.
        If frm IsNot Nothing Then frm.Enabled = True : frm.Close()
        IO.File.Delete(BoardFile)
    End Sub
End Class
