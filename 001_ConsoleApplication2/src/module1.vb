''' <summary>
''' Main starts two threads that run Work on the same MySecondThread object, then returns while both
''' threads keep printing counts.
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

Class MySecondThread
    ''' <summary>
    ''' Shared, so both threads step this one loop counter.
    ''' </summary>
    Private Shared I As Integer

    Public Sub Work()
        Console.WriteLine("I am executing thread work")
        For I = 1 To 5
            Console.WriteLine("Secondary Thread Count = " & I.ToString)
            System.Threading.Thread.Sleep(100)
        Next
    End Sub
End Class
