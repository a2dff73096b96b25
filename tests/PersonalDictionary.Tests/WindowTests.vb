Imports System.IO
Imports System.Runtime.InteropServices

Public Class WindowTests

    <Fact>
    Public Sub AboutShowsTheVersion()
        ' The handler is registered before btnAbout is clicked; it copies the label text and
        ' closes the dialog with OK, so the assertion sees the captured text after the click
        ' returns.
        Run(Sub()
                Using form As Dictionary = StartForm()
                    Dim version As String = Nothing
                    WhenOpen(Of About)(Sub(about)
                                           version = Part(about, "lblVersion").Text
                                           Part(about, "btnOK").PerformClick()
                                       End Sub)
                    Part(form, "btnAbout").PerformClick()
                    Assert.Equal("Version " & GetType(Dictionary).Assembly.GetName().Version.ToString, version)
                End Using
            End Sub)
    End Sub

    <DllImport("libc")> Private Shared Function dup(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function dup2(ByVal fd As Integer, ByVal fd2 As Integer) As Integer
    End Function

    ''' <summary>The lines the user32 stand-in writes on standard error while the action runs.</summary>
    Private Shared Function Posted(ByVal action As Action) As String()
        Dim log As String = Path.GetTempFileName()
        ' Descriptor 2 is copied first so that standard error can be put back after being
        ' redirected to the temporary file.
        Dim saved As Integer = dup(2)
        Using target As New FileStream(log, FileMode.Open)
            dup2(target.SafeFileHandle.DangerousGetHandle().ToInt32(), 2)
            Try
                action()
            Finally
                ' Runs in Finally so standard error is restored even when the action throws.
                dup2(saved, 2)
            End Try
        End Using
        ' The file is read only after the FileStream is closed, and only lines starting with
        ' PostMessage are kept.
        Return File.ReadAllLines(log).Where(Function(line) line.StartsWith("PostMessage")).ToArray()
    End Function

    <Fact>
    Public Sub TransferPostsEachCharacterToTheRememberedWindow()
        Run(Sub()
                Using form As Dictionary = StartForm()
                    Raise(form, "OnDeactivate", EventArgs.Empty)
                    Part(form, "txtMarathiWord").Text = "झाड"
                    ' Each UTF-16 code unit is posted separately and in order, so the
                    ' three-character word gives the three lines U+091D, U+093E and U+0921.
                    Assert.Equal({"PostMessage 1 0x102 U+091D", "PostMessage 1 0x102 U+093E", "PostMessage 1 0x102 U+0921"}, Posted(Sub() Part(form, "btnCopy").PerformClick()))
                    Part(form, "txtMarathiWord").Text = ""
                    ' Empty text posts nothing.
                    Assert.Empty(Posted(Sub() Part(form, "btnCopy").PerformClick()))
                    Assert.Empty(Messages)
                End Using
            End Sub)
    End Sub
End Class
