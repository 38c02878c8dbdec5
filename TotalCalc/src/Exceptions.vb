''' <summary>
''' Defines two exception types with identical code, each passing its message to Exception.
''' </summary>
Public Class MyException
    Inherits Exception
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

Public Class MessageException
    Inherits Exception
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
