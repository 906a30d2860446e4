''' <summary>
''' Starts two foreground threads that both run Work on the one shared instance, so the process
''' keeps running after Main returns until both end.
''' </summary>
Module Module1

    Public BackgroundThread As New MySecondThread

    Sub Main()
        Dim objMyThreadA As New System.Threading.Thread(AddressOf BackgroundThread.Work)
        Dim objMyThreadB As New System.Threading.Thread(AddressOf BackgroundThread.Work)
        objMyThreadA.Start()
        objMyThreadB.Start()
    End Sub

End Module
