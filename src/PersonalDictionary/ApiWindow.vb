Imports System.Security.Permissions

Namespace PersonalDictionary
''' <summary>
''' Title and class name start empty rather than Nothing; hWnd starts zero.
''' </summary>
Public Class ApiWindow
    'wrapper class for enumerating windows
    Public MainWindowTitle As String = ""
    Public ClassName As String = ""
    Public hWnd As Int32
End Class
End Namespace
