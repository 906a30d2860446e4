' Two named threads run one shared counting routine in turn, each printing its name and counting 1
' to 5 before the other starts.
Option Strict On
Imports System.Threading.Monitor

Module Module1

    Private BackgroundThread As New MySecondThread

    Sub Main()
        ' Both threads use one instance, so they share field I.
        Dim objMyThreadA As New System.Threading.Thread(AddressOf BackgroundThread.Work)
        Dim objMyThreadB As New System.Threading.Thread(AddressOf BackgroundThread.Work)
        objMyThreadA.Name = "First thread"
        objMyThreadB.Name = "Second thread"
        objMyThreadA.Start()
        objMyThreadB.Start()
    End Sub

End Module

    Class MySecondThread
        Private I As Integer


        Public Sub Work()

            ' Locking the shared Type object serializes Work, so the two loops cannot interleave
            ' on I.
            SyncLock Me.GetType()
                Console.WriteLine("I am executing thread work for the " + System.Threading.Thread.CurrentThread.Name)
                For I = 1 To 5

                    Console.WriteLine("Secondary Thread Count = " + I.ToString())
                    System.Threading.Thread.Sleep(1000)
                Next
            End SyncLock

        End Sub

    End Class
