''' <summary>
''' Prints a thread header, then counts one to five with pauses, holding a lock shared by every
''' instance.
''' </summary>
Class MySecondThread
    Private Shared I As Integer
    Sub Work()
        ' All instances lock the same Type object, so concurrent calls cannot interleave their use
        ' of the Shared counter.
        SyncLock MyBase.GetType
            Console.WriteLine("I am executing thread work for the " & System.Threading.Thread.CurrentThread.Name)
            For I = 1 To 5
                Console.WriteLine("Secondary Thread Count = " & I.ToString)
                Threading.Thread.Sleep(100)
            Next
        End SyncLock

    End Sub
End Class
