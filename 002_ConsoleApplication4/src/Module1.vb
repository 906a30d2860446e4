''' <summary>
''' Starts two named threads that both run Work on the one shared MySecondThread instance, so they
''' share its state.
''' </summary>
Module Module1

    Public BackgroundThread As New MySecondThread

    Sub Main()
        Dim objMyThreadA As New System.Threading.Thread(AddressOf BackgroundThread.Work)
        Dim objMyThreadB As New System.Threading.Thread(AddressOf BackgroundThread.Work)
        objMyThreadA.Name = "First thread"
        objMyThreadB.Name = "Second thread"
        ' Main returns right after starting both; they are foreground threads, so the process
        ' waits for them to finish.
        objMyThreadA.Start()
        objMyThreadB.Start()
    End Sub

End Module
