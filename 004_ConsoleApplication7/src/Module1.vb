Module Module1
    Public BackgroundThread As New MySecondThread
    Private Sub BackGroundThread_ThreadComplete(ByVal ThreadName As String)
        ' Thread names default to Nothing, so unnamed workers show blank text.
        MsgBox(ThreadName, MsgBoxStyle.Exclamation)
    End Sub
End Module
