' Prints a counter from one to five, pausing between lines, under a type-wide lock, then reports
' completion by thread name.
Imports System.Threading

Class MySecondThread
    Public Event ThreadCompleted(ByVal ThreadName As String)
    Shared I As Integer

    Sub Work()
        SyncLock Me.GetType()
            Console.WriteLine("I am executing thread work for the " & Thread.CurrentThread.Name)
            I = 1
            Do
                Console.WriteLine("Secondary Thread Count = " & I.ToString())
                Thread.Sleep(100)
                I = I + 1
            Loop While I <= 5
        End SyncLock
        ' Raised outside the lock, so handlers run on this worker thread.
        RaiseEvent ThreadCompleted(Thread.CurrentThread.Name)
    End Sub
End Class
