' Prints a count from 1 to 5 at 100 ms steps, with the lock keeping calls from different threads
' from overlapping.
Imports System.Threading
Class MySecondThread
    Shared I As Integer
    Sub Work()
        Dim secondThreadLock As Type
        secondThreadLock = Me.GetType()
        SyncLock secondThreadLock
            Console.WriteLine("I am executing thread work")
            I = 1
            Do
                Console.WriteLine("Secondary Thread Count = " + I.ToString())
                Thread.Sleep(100)
                I += 1
            Loop While I <= 5
        End SyncLock
    End Sub
End Class
