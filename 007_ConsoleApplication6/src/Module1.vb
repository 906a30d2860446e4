''' <summary>
''' Runs Work on two named threads that share one MySecondThread instance, and shows each thread's
''' name in a message box when that thread finishes.
''' </summary>
Module Module1

    Public WithEvents BackgroundThread As New MySecondThread

    Sub Main()
        Dim objMyThreadA As New System.Threading.Thread(AddressOf BackgroundThread.Work)
        Dim objMyThreadB As New System.Threading.Thread(AddressOf BackgroundThread.Work)
        objMyThreadA.Name = "First thread"
        objMyThreadB.Name = "Second thread"
        objMyThreadA.Start()
        objMyThreadB.Start()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread that raised the event, not on the main thread.
    ''' </summary>
    Private Sub BackGroundThread_ThreadComplete(ByVal ThreadName As String) Handles BackgroundThread.ThreadCompleted
        MsgBox(ThreadName, MsgBoxStyle.Exclamation)
    End Sub

End Module
