Imports System.IO

''' <summary>
''' These tests use LoadDictionary without a window, but still inside Run, so each gets a fresh
''' dictionary folder.
''' </summary>
Public Class StoreTests
    ' A conjunct, a ZWJ and ₹, which ISCII has no code for.
    Private Shared ReadOnly Meaning As String = "क्" & ChrW(&H200D) & "षेत्र ₹१०"

    <Fact>
    Public Sub MeaningSurvivesSaveAndReload()
        Run(Sub()
                Dim store As New LoadDictionary
                store.LoadFile("Personal")
                Assert.True(store.InsertRecord("Field", Meaning))
                store.UpdateDict("Personal")

                Dim reloaded As New LoadDictionary
                ' Loading twice on one instance still counts 1, so a reload replaces the table
                ' rather than adding to it. The conjunct, the ZWJ and ₹ come back unchanged.
                Assert.Equal(1, reloaded.LoadFile("Personal"))
                Assert.Equal(1, reloaded.LoadFile("Personal"))
                Assert.Equal(Meaning, reloaded.ReturnWord("field"))
                Assert.Equal("Null", reloaded.ReturnWord("meadow"))
                ' Update and DeleteRecord return True on success, and a word that is gone reads as
                ' "Null".
                Assert.True(reloaded.Update("field", "शेत"))
                Assert.Equal("शेत", reloaded.ReturnWord("field"))
                Assert.True(reloaded.DeleteRecord("field"))
                Assert.Equal("Null", reloaded.ReturnWord("field"))
            End Sub)
    End Sub

    <Fact>
    Public Sub MarathiIsStoredAsIscii()
        ' The ISCII form holds one Char per byte, so the test compares code values.
        Assert.Equal({&HC6, &HCC, &HD7, &HE8, &HB3, &HDA, &HCF}, New LoadDictionary().UnicodeToIscii("नमस्कार").Select(Function(c) AscW(c)))
    End Sub

    <Fact>
    Public Sub CheckDicRestoresFromBackupElseCreatesEmpty()
        Run(Sub()
                Dim store As New LoadDictionary
                store.LoadFile("Personal")
                store.InsertRecord("tree", "झाड")
                ' Writing the Personal table under another name creates Legal.dct. Createbackup
                ' then copies it into Backup/.
                store.UpdateDict("Legal")
                store.CheckDic("Legal")
                store.Createbackup("Legal")
                Dim saved As String = File.ReadAllText(Dict & "Legal.dct")
                Assert.Equal(saved, File.ReadAllText(Dict & "Backup/Legal.dct"))

                ' With the file gone, CheckDic restores it from the backup. Fresh has no backup,
                ' so it gets an empty file instead.
                File.Delete(Dict & "Legal.dct")
                store.CheckDic("Legal")
                Assert.Equal(saved, File.ReadAllText(Dict & "Legal.dct"))

                store.UpdateDict("Fresh")
                File.Delete(Dict & "Fresh.dct")
                store.CheckDic("Fresh")
                Assert.Equal(0, New FileInfo(Dict & "Fresh.dct").Length)
            End Sub)
    End Sub

    <Fact>
    Public Sub WriteTableWritesPlainText()
        Run(Sub()
                Dim store As New LoadDictionary
                store.LoadFile("Personal")
                store.InsertRecord("tree", "झाड")
                store.WriteTable(store.dtWordList, Dict & "table.txt")
                ' Each row becomes one line ending in the word, "=" and its stored ISCII meaning.
                Assert.Equal({"eed1tree=" & store.UnicodeToIscii("झाड")}, File.ReadAllLines(Dict & "table.txt"))
                ' A folder that does not exist makes WriteTable show one error box instead of
                ' throwing.
                store.WriteTable(store.dtWordList, Dict & "missing/table.txt")
                Assert.StartsWith("Error occured:", Assert.Single(Messages))
            End Sub)
    End Sub

    <Fact>
    Public Sub ProcessDirectoryListsFilesBeforeSubfolders()
        ' This test runs outside Run, since it needs no window or dictionary folder. b.txt is
        ' written first, yet a.txt is expected first because files come before subfolders.
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        File.WriteAllText(Path.Combine(folder, "sub", "b.txt"), "")
        File.WriteAllText(Path.Combine(folder, "a.txt"), "")
        Dim console As TextWriter = System.Console.Out
        Dim output As New StringWriter
        ' Console output is captured, then restored in Finally so that later tests print as usual.
        System.Console.SetOut(output)
        Try
            LoadDictionary.ProcessDirectory(folder)
        Finally
            System.Console.SetOut(console)
        End Try
        Assert.Equal({$"Processed file '{folder}/a.txt'.", $"Processed file '{folder}/sub/b.txt'."}, output.ToString.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries))
    End Sub
End Class
