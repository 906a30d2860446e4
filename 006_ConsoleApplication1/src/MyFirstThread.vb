''' <summary>
''' Serves as the secondary thread's body, printing a banner and then counting from one to ten.
''' </summary>
Class MyFirstThread
    Public Sub Work()
        Console.WriteLine("I am executing thread work")
        For intCount As Integer = 1 To 10
            Console.WriteLine("Secondary Thread Count = " & intCount.ToString)
        Next
    End Sub
End Class
