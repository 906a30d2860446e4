Module Module1

    Public WithEvents BackgroundThread As New MySecondThread

    ''' <summary>
    ''' Runs on the thread that raised the event, not the main thread.
    ''' </summary>
    Private Sub BackGroundThread_ThreadComplete(ByVal ThreadName As String) Handles BackgroundThread.ThreadCompleted
        MsgBox(ThreadName, MsgBoxStyle.Exclamation)
    End Sub

End Module
