' Lets only one instance run at a time: the first launch creates and holds a named mutex and runs
' the Dictionary form, while any later launch just shows a message.
Imports System

Friend Class Program

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The main entry point for the application.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Dim createdNew As Boolean = False
        Using Check As New System.Threading.Mutex(True, "MyRunningApp", createdNew)
            If createdNew Then
                Application.EnableVisualStyles()
                Application.SetCompatibleTextRenderingDefault(False)
                Application.Run(New Dictionary)

                ' This is reached only after Application.Run returns, so the mutex stays held for
                ' as long as the form runs.
                Check.ReleaseMutex()
            Else
                MessageBox.Show("An application instance is already running")
            End If
        End Using
    End Sub

End Class
