Imports System.Collections.Concurrent
Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs all form work on one STA thread, since the form's constructor takes a named mutex and
''' keeps it, and answers the dialogs a test meets as a user would.
''' </summary>
Public Module Ui
    Public ReadOnly Dict As String = AppDomain.CurrentDomain.BaseDirectory & "ParibhashaDict/"
    ''' <summary>What each message box said, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The buttons to press in the coming message boxes; OK where none is left.</summary>
    Public ReadOnly Answers As New Queue(Of String)
    ''' <summary>The file to choose in the next open-file dialog of FileDialogOwner.</summary>
    Public FileToOpen As String
    Public FileDialogOwner As FileDialog
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private uiThread As Thread

    ''' <summary>Answers the dialogs of the current thread from now on.</summary>
    Public Sub AnswerDialogs()
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, AddressOf Answer
        timer.Start()
    End Sub

    Private Sub Pump()
        AnswerDialogs()
        For Each action As Action In work.GetConsumingEnumerable()
            action()
        Next
    End Sub

    ''' <summary>
    ''' Runs the action on the form thread with a fresh ParibhashaDict that holds only Personal.dct,
    ''' empty and the default.
    ''' </summary>
    Public Sub Run(ByVal action As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(AddressOf Pump) With {.IsBackground = True}
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
        End If
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim
            work.Add(Sub()
                         Try
                             Messages.Clear()
                             Answers.Clear()
                             If Directory.Exists(Dict) Then Directory.Delete(Dict, True)
                             Directory.CreateDirectory(Dict)
                             File.WriteAllText(Dict & "Personal.dct", "")
                             File.WriteAllText(Dict & "dpk.txt", "Personal" & vbCrLf)
                             action()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
            If box.GetType.Name = "MessageBoxForm" AndAlso box.Visible Then
                Messages.Add(CStr(box.GetType.GetField("msgbox_text", Flags).GetValue(box)))
                Dim answer As String = If(Answers.Count > 0, Answers.Dequeue(), "OK")
                box.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = answer).PerformClick()
            End If
        Next
        If FileToOpen IsNot Nothing AndAlso FileDialogOwner IsNot Nothing Then
            Dim dialog As Form = CType(GetType(FileDialog).GetField("form", Flags).GetValue(FileDialogOwner), Form)
            If dialog IsNot Nothing AndAlso dialog.Visible Then
                CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(FileDialogOwner), ComboBox).Text = FileToOpen
                FileToOpen = Nothing
                CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(FileDialogOwner), Button).PerformClick()
            End If
        End If
    End Sub

    ''' <summary>A control or field of the form, by its name in the code.</summary>
    Public Function Part(ByVal owner As Object, ByVal name As String) As Object
        Dim prop As PropertyInfo = owner.GetType.GetProperty(name, Flags)
        If prop IsNot Nothing Then Return prop.GetValue(owner)
        Return owner.GetType.GetField(name, Flags).GetValue(owner)
    End Function

    ''' <summary>Raises an event of a control through its protected On... method.</summary>
    Public Sub Raise(ByVal control As Control, ByVal onEvent As String, ByVal args As EventArgs)
        control.GetType.GetMethod(onEvent, Flags, Nothing, {args.GetType}, Nothing).Invoke(control, {args})
    End Sub

    ''' <summary>Runs the action once, on the first tick that finds a form of type T open.</summary>
    Public Sub WhenOpen(Of T As Form)(ByVal action As Action(Of T))
        Dim look As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler look.Tick, Sub()
                                  Dim form As T = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                  If form Is Nothing OrElse Not form.Visible Then Return
                                  look.Stop()
                                  action(form)
                              End Sub
        look.Start()
    End Sub

    ''' <summary>Saves a dictionary of English, Marathi pairs through the store.</summary>
    Public Sub Seed(ByVal name As String, ByVal ParamArray pairs() As String)
        Dim store As New LoadDictionary
        store.LoadFile("Personal")
        store.dtWordList.Clear()
        For i As Integer = 0 To pairs.Length - 1 Step 2
            store.InsertRecord(pairs(i), pairs(i + 1))
        Next
        store.UpdateDict(name)
    End Sub

    ''' <summary>Types the English word and presses Enter, as a search starts.</summary>
    Public Sub Search(ByVal form As Dictionary, ByVal english As String)
        Dim box As TextBox = Part(form, "txtEnglishWord")
        box.Text = english
        Raise(box, "OnKeyUp", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>A form as Program.Main builds it, shown so that its Load runs.</summary>
    Public Function StartForm() As Dictionary
        Dim form As New Dictionary
        form.Show()
        Application.DoEvents()
        Return form
    End Function
End Module
