''' <summary>
''' Counts from one to five for the calling thread while holding a lock, then reports by name that
''' the thread has finished.
''' </summary>
Class MySecondThread

    Public Event ThreadCompleted(ByVal ThreadName As String)

    Private Shared I As Integer

    Public Sub Work()
        SyncLock Me.GetType()
            Console.WriteLine("I am executing thread work for the " + Threading.Thread.CurrentThread.Name)
            For I = 1 To 5
                Console.WriteLine("Secondary Thread Count = " + I.ToString())
                Threading.Thread.Sleep(100)
            Next
        End SyncLock
        ' Raised after the lock is released, so a blocking message box does not stall the other
        ' thread.
        RaiseEvent ThreadCompleted(Threading.Thread.CurrentThread.Name)


    End Sub

End Class
