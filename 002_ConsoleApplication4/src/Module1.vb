Module Module1

    ''' <summary>
    ''' Single shared worker instance; every caller of Work uses this object.
    ''' </summary>
    Public BackgroundThread As New MySecondThread

End Module
