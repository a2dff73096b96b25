''' <summary>
''' Thrown when a chosen file's name does not fit what the operation accepts; its message is shown
''' to the user.
''' </summary>
Public Class BadNameException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
