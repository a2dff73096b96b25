Imports System.IO
Imports System.Threading

Public Class StartTests
    ''' <summary>
    ''' Program.Main is found by name and run with no arguments. It returns only when its window
    ''' closes.
    ''' </summary>
    Private Shared ReadOnly Main As Reflection.MethodInfo = GetType(Dictionary).Assembly.GetType("PersonalDictionary.Program").GetMethod("Main")

    <Fact>
    Public Sub StartListsDictionariesAndLoadsTheDefault()
        Run(Sub()
                Seed("Legal", "tree", "झाड", "water", "पाणी")
                File.WriteAllText(Dict & "dpk.txt", "Legal" & vbCrLf)
                Dim names As String() = Nothing, selected As String = Nothing, status As String = Nothing
                ' Main runs its own message loop, so the window is read from a timer once it is
                ' visible. Queuing "Yes" and closing the window answers the exit prompt and lets
                ' Main return.
                WhenOpen(Of Dictionary)(Sub(form)
                                            Dim kosh As ComboBox = Part(form, "cmbKosh")
                                            names = kosh.Items.Cast(Of String).OrderBy(Function(n) n).ToArray()
                                            selected = kosh.SelectedItem
                                            status = Part(form, "lbl_ToolStripStatus1").Text
                                            Answers.Enqueue("Yes")
                                            form.Close()
                                        End Sub)
                Main.Invoke(Nothing, Nothing)
                ' The names are sorted before the check. Legal is selected because dpk.txt names
                ' it.
                Assert.Equal({"Legal", "Personal"}, names)
                Assert.Equal("Legal", selected)
                Assert.Equal("Dictionary contains 2 entries.", status)
                Assert.Equal({"Are you sure want to Exit?"}, Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub StartWithNoKoshShowsAnEmptyDictionary()
        Run(Sub()
                File.Delete(Dict & "Personal.dct")
                ' Disposing the window closes it, which asks to exit.
                Answers.Enqueue("Yes")
                ' With no .dct file the window shows an empty dictionary, and clicking PictureBox2
                ' shows no box.
                Using form As Dictionary = StartForm()
                    Assert.Equal("Dictionary is empty.", Part(form, "lbl_ToolStripStatus1").Text)
                    Raise(Part(form, "PictureBox2"), "OnClick", EventArgs.Empty)
                    Assert.Empty(Messages)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub StartRefusedWithoutFrameworkKeys()
        Dim registry As String = Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH")
        ' Mono's registry path points to a new, empty folder, so the keys the form checks are
        ' missing. The form is built in a separate domain so that its checks run afresh there.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName)
        Dim domain As AppDomain = AppDomain.CreateDomain("no framework keys", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            Run(Sub() domain.DoCallBack(AddressOf BuildForm))
            Assert.Equal(".NetFramework does not exist in this  system," & vbCrLf & "please install .net framework to launch this application", domain.GetData("said"))
        Finally
            ' The path is restored and the domain unloaded even when the check fails.
            Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", registry)
            AppDomain.Unload(domain)
        End Try
    End Sub

    Private Shared Sub BuildForm()
        ' Statics such as Messages and the dialog timer exist once per domain. So the new domain
        ' answers its own boxes and hands their text back through its data slot.
        AnswerDialogs()
        Dim form As New Dictionary
        AppDomain.CurrentDomain.SetData("said", String.Join(vbLf, Messages))
    End Sub

    <Fact>
    Public Sub SecondCopyRefused()
        ' The mutex is created already owned by the test thread. Main runs on the form thread,
        ' finds the name held, and refuses to start. ReleaseMutex must run on the owning thread,
        ' hence Finally here rather than inside Run.
        Dim running As New Mutex(True, "MyRunningApp")
        Try
            Run(Sub()
                    Main.Invoke(Nothing, Nothing)
                    Assert.Equal({"An application instance is already running"}, Messages)
                End Sub)
        Finally
            running.ReleaseMutex()
            running.Dispose()
        End Try
    End Sub
End Class
