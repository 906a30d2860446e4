''' <summary>
''' Runs Work on two named threads that share one MySecondThread object, and shows each thread name
''' that its ThreadCompleted event reports in a message box.
''' </summary>
Module Module1
    Public BackgroundThread As New MySecondThread

    Sub Main()
        ' The handler is attached before either thread starts, so completions from early finishers
        ' are not missed.
        AddHandler BackgroundThread.ThreadCompleted, AddressOf BackGroundThread_ThreadComplete
        Dim objMyThreadA As New System.Threading.Thread(AddressOf BackgroundThread.Work)
        Dim objMyThreadB As New System.Threading.Thread(AddressOf BackgroundThread.Work)
        objMyThreadA.Name = "First thread"
        objMyThreadB.Name = "Second thread"
        objMyThreadA.Start()
        objMyThreadB.Start()
    End Sub
    Private Sub BackGroundThread_ThreadComplete(ByVal ThreadName As String)
        ' Thread names default to Nothing, so unnamed workers show blank text.
        MsgBox(ThreadName, MsgBoxStyle.Exclamation)
    End Sub
End Module
