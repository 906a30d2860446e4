Module Module1

    ''' <summary>
    ''' Single shared instance, created when the module is first accessed.
    ''' </summary>
    Public BackgroundThread As New MySecondThread

End Module
