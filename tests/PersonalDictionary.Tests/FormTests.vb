Imports System.IO

''' <summary>
''' Each test drives a Dictionary window by its controls' code names inside Run, so it starts from a
''' folder holding only an empty, default Personal.dct. The checks read the status label, the box
''' texts recorded in Messages and the form's store. An answer other than OK must be queued before
''' the click that opens its box. The box is modal and is answered from a timer while it waits.
''' </summary>
Public Class FormTests

    ''' <summary>
    ''' The control is looked up by reflection, so renaming it breaks this when the test runs, not
    ''' when it compiles.
    ''' </summary>
    Private Shared Function Text(ByVal form As Dictionary, ByVal name As String) As String
        Return Part(form, name).Text
    End Function

    ''' <summary>
    ''' This sets Text directly, so no key event and none of the boxes' key filtering runs. To act
    ''' on the words, a test must raise a key event or click a button.
    ''' </summary>
    Private Shared Sub Type(ByVal form As Dictionary, ByVal english As String, ByVal marathi As String)
        Part(form, "txtEnglishWord").Text = english
        Part(form, "txtMarathiWord").Text = marathi
    End Sub

    ''' <summary>
    ''' This asks the form's in-memory store in its objLoad field, not the file. The tests expect
    ''' "Null" for a word it lacks.
    ''' </summary>
    Private Shared Function Stored(ByVal form As Dictionary, ByVal english As String) As String
        Return CType(Part(form, "objLoad"), LoadDictionary).ReturnWord(english)
    End Function

    <Fact>
    Public Sub SearchShowsTheMeaningOrSaysWhy()
        Run(Sub()
                Seed("Personal", "tree", "झाड")
                Using form As Dictionary = StartForm()
                    ' The word was seeded as "tree", so finding "Tree" shows that the lookup
                    ' ignores case.
                    Search(form, "Tree")
                    Assert.Equal("झाड", Text(form, "txtMarathiWord"))
                    Assert.Equal("Word Found.", Text(form, "lbl_ToolStripStatus1"))
                    Assert.True(Part(form, "btnDelete").Enabled And Part(form, "btnUpdate").Enabled)
                    ' A miss and a refused word each show a box, answered OK. A hit shows only
                    ' status text, so Messages holds just these two.
                    Search(form, "stone")
                    Search(form, "a=b")
                    Assert.Equal({"No Match Found...", "Space and '=' is not allowed in English word."}, Messages)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub AddStoresTheWord()
        Run(Sub()
                Using form As Dictionary = StartForm()
                    Type(form, "Tree", "झाड")
                    Part(form, "btnInsert").PerformClick()
                    Assert.Equal({"Word added in Personal Dictionary."}, Messages)
                    Assert.Equal("झाड", Stored(form, "tree"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub AddRefusesAPresentWordOrAnEmptyField()
        Run(Sub()
                Seed("Personal", "tree", "झाड")
                Using form As Dictionary = StartForm()
                    ' Adding a word that is already present shows two boxes in turn, and the
                    ' stored meaning stays झाड.
                    Type(form, "tree", "वृक्ष")
                    Part(form, "btnInsert").PerformClick()
                    Part(form, "btnClear").PerformClick()
                    Type(form, "stone", "")
                    ' Enter in the Marathi box adds the word, as the Add button does. With that
                    ' box empty, the form asks for the required fields instead.
                    Raise(Part(form, "txtMarathiWord"), "OnKeyDown", New KeyEventArgs(Keys.Enter))
                    Assert.Equal({"Word Already Present.", "Word not added in Personal Dictionary.", "Please fill required fields."}, Messages)
                    Assert.Equal("झाड", Stored(form, "tree"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateStoresANewMeaningOnly()
        Run(Sub()
                Seed("Personal", "tree", "झाड")
                Using form As Dictionary = StartForm()
                    Search(form, "tree")
                    Part(form, "txtMarathiWord").Text = "वृक्ष"
                    Part(form, "btnUpdate").PerformClick()
                    Assert.Equal("वृक्ष", Stored(form, "tree"))
                    ' Updating with the meaning unchanged is refused with a box of its own.
                    Search(form, "tree")
                    Part(form, "btnUpdate").PerformClick()
                    Assert.Equal({"Word Updated in Personal Dictionary.", "Word already present in Personal Dictionary."}, Messages)
                    ' " Tree ", padded and capitalised, still reaches the entry stored as "tree".
                    Search(form, " Tree ")
                    Part(form, "txtMarathiWord").Text = "झाड"
                    Part(form, "btnUpdate").PerformClick()
                    Assert.Equal("झाड", Stored(form, "tree"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub RemoveAsksFirst()
        Run(Sub()
                Seed("Personal", "tree", "झाड")
                Using form As Dictionary = StartForm()
                    Search(form, "tree")
                    ' This is queued before the click because Delete asks in a modal box. "No"
                    ' must leave the word stored.
                    Answers.Enqueue("No")
                    Part(form, "btnDelete").PerformClick()
                    Assert.Equal("झाड", Stored(form, "tree"))
                    Search(form, " Tree ")
                    Answers.Enqueue("Yes")
                    Part(form, "btnDelete").PerformClick()
                    Assert.Equal("Null", Stored(form, "tree"))
                    Assert.Equal("Word deleted from Personal Dictionary.", Messages.Last())
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ClearEmptiesBothBoxes()
        Run(Sub()
                Seed("Personal", "tree", "झाड")
                Using form As Dictionary = StartForm()
                    Search(form, "tree")
                    ' After clearing, only Add stays enabled, since there is no found word to
                    ' update or delete.
                    Part(form, "btnClear").PerformClick()
                    Assert.Equal("", Text(form, "txtEnglishWord") & Text(form, "txtMarathiWord"))
                    Assert.True(Part(form, "btnInsert").Enabled)
                    Assert.False(Part(form, "btnUpdate").Enabled Or Part(form, "btnDelete").Enabled)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub SwitchingSavesPendingChangesToTheOldKosh()
        Run(Sub()
                Seed("Legal", "court", "न्यायालय", "law", "कायदा", "judge", "न्यायाधीश")
                Using form As Dictionary = StartForm()
                    Type(form, "tree", "झाड")
                    Part(form, "btnInsert").PerformClick()
                    Dim kosh As ComboBox = Part(form, "cmbKosh")
                    ' The box is clicked before choosing, as a user opens it. "Yes" is queued
                    ' because changing the selection asks, modally, whether to save the pending
                    ' tree in Personal.
                    Raise(kosh, "OnClick", EventArgs.Empty)
                    Answers.Enqueue("Yes")
                    kosh.SelectedItem = "Legal"
                    Assert.Equal("Do you want to save these changed in this dictionary Personal?", Messages.Last())
                    Assert.Equal("Dictionary contains 3 entries.", Text(form, "lbl_ToolStripStatus1"))
                    Assert.Equal("न्यायालय", Stored(form, "court"))
                    Type(form, "river", "नदी")
                    Part(form, "btnInsert").PerformClick()
                    Answers.Enqueue("Yes")
                    kosh.SelectedItem = "Personal"
                    Assert.Equal("Do you want to save these changed in this dictionary Legal?", Messages.Last())
                End Using
                ' These counts are read from the files after the form is gone. Personal holds
                ' tree, and Legal holds its three pairs plus river: 3 + 1 = 4.
                Dim personal As New LoadDictionary
                Assert.Equal(1, personal.LoadFile("Personal"))
                Assert.Equal(4, New LoadDictionary().LoadFile("Legal"))
            End Sub)
    End Sub

    <Fact>
    Public Sub GearSetsTheDefaultKosh()
        Run(Sub()
                Seed("Legal", "court", "न्यायालय")
                Using form As Dictionary = StartForm()
                    CType(Part(form, "cmbKosh"), ComboBox).SelectedItem = "Legal"
                    Answers.Enqueue("Yes")
                    ' The click asks whether to make the selected Legal the default. "Yes" writes
                    ' Legal as the first line of dpk.txt, and the next start selects it.
                    Raise(Part(form, "PictureBox2"), "OnClick", EventArgs.Empty)
                    Assert.Equal({"Do you want to make Legal as a default dictionary?"}, Messages)
                End Using
                Assert.Equal("Legal", File.ReadAllLines(Dict & "dpk.txt")(0))
                Using form As Dictionary = StartForm()
                    Assert.Equal("Legal", CType(Part(form, "cmbKosh"), ComboBox).SelectedItem)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksAndWritesPendingChanges()
        ' A conjunct, a ZWJ and ₹ must come back unchanged after a new start.
        Dim meaning As String = "क्" & ChrW(&H200D) & "षेत्र ₹१०"
        Run(Sub()
                ' No Using block here, because the test closes the window itself to see what each
                ' answer does.
                Dim form As Dictionary = StartForm()
                Type(form, "field", meaning)
                Part(form, "btnInsert").PerformClick()
                ' "No" cancels the close, so the window stays visible and the unsaved word stays
                ' pending.
                Answers.Enqueue("No")
                form.Close()
                Assert.True(form.Visible)
                ' "Yes" closes and disposes the window. The restarted form then finds the meaning,
                ' so the pending insert was written on exit.
                Answers.Enqueue("Yes")
                form.Close()
                Assert.True(form.IsDisposed)
                Using restarted As Dictionary = StartForm()
                    Search(restarted, "field")
                    Assert.Equal(meaning, Text(restarted, "txtMarathiWord"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub SuggestionsFollowTheKoshAndTheKeys()
        Run(Sub()
                Seed("Personal", "tree", "झाड", "water", "पाणी")
                Using form As Dictionary = StartForm()
                    Dim english As TextBox = Part(form, "txtEnglishWord")
                    ' The suggestions hold the loaded kosh's English words. They are sorted here
                    ' so that their order plays no part in the check.
                    Assert.Equal({"tree", "water"}, english.AutoCompleteCustomSource.Cast(Of String).OrderBy(Function(w) w))
                    english.Text = "stone"
                    ' Enter on an unknown word adds it to the suggestions even though the kosh
                    ' lacks it. Delete then removes it and empties the box.
                    Raise(english, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                    Assert.Contains("stone", english.AutoCompleteCustomSource.Cast(Of String))
                    Raise(english, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                    Assert.DoesNotContain("stone", english.AutoCompleteCustomSource.Cast(Of String))
                    Assert.Equal("", english.Text)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub EachBoxAdmitsItsOwnScriptOnly()
        Run(Sub()
                Seed("Personal", "tree", "झाड")
                Using form As Dictionary = StartForm()
                    ' Each tuple gives the box, the typed character and whether the key press is
                    ' expected to be swallowed. Handled is True only where the script does not fit
                    ' the box, and that rejection shows a box.
                    For Each typed In {("txtEnglishWord", "a"c, False), ("txtEnglishWord", "क"c, True), ("txtMarathiWord", "क"c, False), ("txtMarathiWord", "a"c, True)}
                        Dim press As New KeyPressEventArgs(typed.Item2)
                        Raise(Part(form, typed.Item1), "OnKeyPress", press)
                        Assert.Equal(typed.Item3, press.Handled)
                    Next
                    ' Text set directly skips the key filter, so Add and Update check the scripts
                    ' again. Each refuses with its own box, and झाड stays stored.
                    Type(form, "नाव", "नाव")
                    Part(form, "btnInsert").PerformClick()
                    Search(form, "tree")
                    Part(form, "txtMarathiWord").Text = "tree"
                    Part(form, "btnUpdate").PerformClick()
                    Assert.Equal({"Only English characters are allowed.", "Only Devanagari Unicode characters are allowed.",
                                  "Only English characters are allowed in english word text box.",
                                  "Only Devanagari Unicode characters are allowed in Marathi word text box."}, Messages)
                    Assert.Equal("झाड", Stored(form, "tree"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub DraggingTheTopPictureMovesTheWindow()
        Run(Sub()
                Using form As Dictionary = StartForm()
                    Dim top As Control = Part(form, "pictureBox1")
                    Dim start As Point = form.Location
                    ' The button is pressed at 5, 5. Then both the real cursor and the event
                    ' position move by 30, 20, so the window is expected to move by exactly that.
                    Raise(top, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                    Cursor.Position = Cursor.Position + New Size(30, 20)
                    Raise(top, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 35, 25, 0))
                    Raise(top, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 35, 25, 0))
                    Assert.Equal(start + New Size(30, 20), form.Location)
                End Using
            End Sub)
    End Sub
End Class
