Imports System.IO

''' <summary>
''' These tests import spreadsheets through the form's Excel button. Ui fills the modal open dialog
''' from FileToOpen on a timer tick.
''' </summary>
Public Class ImportTests
    Private Shared ReadOnly Fixtures As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Fixtures")

    ''' <summary>
    ''' Both are set before the click, because ShowDialog blocks until the timer has typed the name
    ''' and pressed Open.
    ''' </summary>
    Private Shared Sub Import(ByVal form As Dictionary, ByVal file As String)
        FileDialogOwner = Part(form, "dlgOpenExcelDialog")
        FileToOpen = file
        Part(form, "btnImportExcel").PerformClick()
    End Sub

    <Fact>
    Public Sub ImportAddsANewKoshNamedAfterTheFile()
        Run(Sub()
                ' The log lies in the user's Personal folder, outside the test folder, so it is
                ' deleted first and then holds only this import.
                Dim log As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "LOG_NonUnicode.txt")
                File.Delete(log)
                Using form As Dictionary = StartForm()
                    Import(form, Path.Combine(Fixtures, "Legal.xlsx"))
                    Dim kosh As ComboBox = Part(form, "cmbKosh")
                    Assert.Equal("Legal", kosh.SelectedItem)
                    ' Two rows are added. The row whose meaning is Bengali rather than Devanagari
                    ' goes to the log, and one box announces the log.
                    Assert.Equal("Total Record :2 added in dictionary", Part(form, "lbl_ToolStripStatus1").Text)
                    Assert.Single(Messages, Function(m) m.Contains("LOG_NonUnicode.txt"))
                    Assert.Contains("tree = গাছ", File.ReadAllText(log))

                    Search(form, "court")
                    Assert.Equal("न्यायालय", Part(form, "txtMarathiWord").Text)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ImportedKoshIsThereAfterARestart()
        Run(Sub()
                Using form As Dictionary = StartForm()
                    Import(form, Path.Combine(Fixtures, "Geography.xls"))
                End Using
                Using form As Dictionary = StartForm()
                    Dim kosh As ComboBox = Part(form, "cmbKosh")
                    ' As when switching, the box is clicked before the choice. The restarted form
                    ' still lists Geography and loads its two entries.
                    Raise(kosh, "OnClick", EventArgs.Empty)
                    kosh.SelectedItem = "Geography"
                    Assert.Equal("Dictionary contains 2 entries.", Part(form, "lbl_ToolStripStatus1").Text)
                    Search(form, "mountain")
                    Assert.Equal("पर्वत", Part(form, "txtMarathiWord").Text)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ImportRefusesOtherFiles()
        Run(Sub()
                Using form As Dictionary = StartForm()
                    ' A text file is refused by its extension, and no kosh is added beside
                    ' Personal.
                    File.WriteAllText(Dict & "notes.txt", "river,नदी")
                    Import(form, Dict & "notes.txt")
                    Assert.Equal({"Import Excel Error:Only excel file(.xls | .xlsx) format supported for import data..."}, Messages)
                    Assert.Equal(1, CType(Part(form, "cmbKosh"), ComboBox).Items.Count)
                End Using
            End Sub)
    End Sub
End Class
