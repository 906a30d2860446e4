' Starts a second thread running MyFirstThread.Work, then counts on this primary thread, so the
' two threads' console lines may interleave.
Imports System.Threading

Module Module1

    Sub Main()
        Dim objMyThreadClass As New MyFirstThread()
        Dim objMyThread As New System.Threading.Thread(AddressOf objMyThreadClass.Work)
        objMyThread.Start()
        Console.WriteLine("Primary Thread")
        ' Blocks only the primary thread until the box is dismissed; the worker thread keeps
        ' running meanwhile.
        MsgBox("stop the primary thread")
        For intCount As Integer = 1 To 250
            Console.WriteLine("Primary Thread Count = " & intCount.ToString)
        Next
        Console.ReadLine()
    End Sub

End Module
