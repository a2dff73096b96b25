' Provides a Windows Forms editor for English-to-Marathi word lists kept as .dct files in a
' ParibhashaDict folder beside the executable. Lookups and changes go through the LoadDictionary
' instance objLoad: a handler validates the two text boxes, calls ReturnWord to learn whether the
' English key exists, then calls InsertRecord, Update or DeleteRecord, and UpdateDDNList rebuilds
' the English autocomplete list from objLoad.dtWordList. The Insert, Update and Delete buttons act
' as a mode: a found word enables Update and Delete, a missing one enables Insert, and the Enter
' key follows that mode. Pending edits flagged by objLoad.bDictUpdate are written back with
' UpdateDict when another dictionary is chosen or the form closes. Excel import batches new rows
' into one ImportRecord call and saves them as a dictionary named after the workbook, while
' btnCopy types the Marathi text into another window by posting WM_CHAR messages.
Imports System.IO
Imports System.IO.FileStream
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.Security.Permissions
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Imports vb = Microsoft.VisualBasic
Imports System.Threading

Public Class Dictionary
    Dim NetFrameworkVersion As Integer = 0
    ''' <summary>
    ''' Shared store for the loaded dictionary; the handlers in this form read and write through it,
    ''' so its loaded word list and its bDictUpdate state are what the whole form sees.
    ''' </summary>
    Dim objLoad As New LoadDictionary
    ''' <summary>
    ''' Entry count shown in the status bar. LoadFile sets it when a dictionary opens, and
    ''' UpdateDDNList then overwrites it with the row count of objLoad.dtWordList.
    ''' </summary>
    Dim iCount As Integer = 0
    ''' <summary>
    ''' The field holds the mutex, and with it the ownership taken in New, for as long as the form
    ''' exists.
    ''' </summary>
    Dim objMutex As Mutex 'This object helps in making both clients work for SINGLE instance
    Private _Is64Bit As Boolean
    Private _Is32Bit As Boolean
    Private NetVerInfo As Double

    Dim lst As New List(Of String)
    Dim lstr As New List(Of String)
    Dim MySource As New AutoCompleteStringCollection
    Dim MySource1 As New AutoCompleteStringCollection
    ''' <summary>
    ''' Working copies of the two text boxes after trimming and whitespace collapsing. InsertWord,
    ''' UpdateWord, DeleteWord and the Excel import each set them afresh before use.
    ''' </summary>
    Dim strIndic, strEnglish As String
    Dim indicLength As Integer
    Dim engLength As Integer
    Dim pattern As String = "\s+"            'Defined pattern \s+
    Dim replacement As String = " "
    Dim rgx As Regex = New Regex(pattern) 'To remove multiple white space from string
    ''' <summary>
    ''' Starts False so that the first SelectedIndexChanged, raised when Dictionary_Load picks the
    ''' default dictionary, only arms the handler; later changes reload the chosen file.
    ''' </summary>
    Dim flag As Boolean = False
    Dim dictDataSet As System.Data.DataSet
    ''' <summary>
    ''' Row total that scales the progress thresholds in Timer1_Tick; the Excel import resets it to
    ''' 0 when it starts.
    ''' </summary>
    Dim totalImportRecord As Integer
    Dim SearchListBox() As String
    Dim objConverter As New Converter
    Dim mydocpath As String
    ''' <summary>
    ''' Ends with a backslash, so file names such as dpk.txt are appended to it directly.
    ''' </summary>
    Dim strDictionaryPath As String = System.AppDomain.CurrentDomain.BaseDirectory & "ParibhashaDict\"
    ''' <summary>
    ''' Name of the dictionary that pending changes belong to. It follows the combo box selection
    ''' after each load, takes the workbook name during an Excel import, and
    ''' cmbKosh_SelectedIndexChanged saves to it before switching.
    ''' </summary>
    Dim dictName As String

    ''' <summary>
    ''' Windows message that delivers one typed character to a window; btnCopy_Click posts it once
    ''' per character.
    ''' </summary>
    Public Const WM_CHAR As Integer = &H102
    ''' <summary>
    ''' True between a mouse press and release on the form, a group box or pictureBox1; mouseX and
    ''' mouseY then hold the cursor's offset from the form's top-left corner.
    ''' </summary>
    Private drag As Boolean
    Private mouseX As Integer
    Private mouseY As Integer

    <DllImport("user32.dll", CharSet:=CharSet.Auto)> Public Shared Function GetCursorPos(ByRef lpPoint As Point) As Long
    End Function
    <DllImport("user32.dll", ExactSpelling:=True, CharSet:=CharSet.Auto)> Public Shared Function WindowFromPoint(ByVal pt As Point) As IntPtr
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function PostMessage(ByVal hWnd As IntPtr, ByVal Msg As UInt32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Window that btnCopy_Click types into. Dictionary_Deactivate sets it each time this form
    ''' loses activation, and it stays IntPtr.Zero until that first happens.
    ''' </summary>
    Dim m_pOwnerWnd As IntPtr

    Public Sub New()
        Try
            InitializeComponent()

            ' Because the mutex is named, every process that creates it under this name gets the
            ' same kernel object. Passing False requests no ownership here and leaves the
            ' ownership test to WaitOne.
            objMutex = New Mutex(False, "SINGLE_INSTANCE_APP_MUTEX") 'Create the object

            ' With a zero timeout WaitOne returns at once: True when this process now owns the
            ' mutex, False when another running copy already holds it.
            If Not objMutex.WaitOne(0, False) Then  'Grab ownership of the object
                objMutex.Close() 'If ownership was already grabbed then don't let a second copy
                objMutex = Nothing 'of our program run
                MessageBox.Show("Another instance of Paribhasha kosh Updation Tool is already running.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End
            End If

            ' The NFCheck result is converted to an Integer; 0 is treated as no .NET Framework
            ' found, and any other value lets start-up continue.
            NetFrameworkVersion = CInt(objLoad.NFCheck())
            If NetFrameworkVersion = 0 Then
                MsgBox(".NetFramework does not exist in this  system," & vbCrLf & "please install .net framework to launch this application", MsgBoxStyle.OkOnly, "Paribhasha kosh")
                Application.Exit()
            Else
                ' The splash dialog runs modally on its own thread so the constructor is not
                ' blocked by it; after one second the constructor aborts that thread to take the
                ' splash down.
                Dim th As New Thread(AddressOf ShowSplash)
                th.Start()
                Thread.Sleep(1000)
                th.Abort()
            End If
            Me.Visible = False
        Catch ex As Exception
            MsgBox("Exception :" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' ShowDialog blocks this thread until the dialog closes or the thread is aborted; the Using
    ''' block disposes the splash form in either case.
    ''' </summary>
    Sub ShowSplash()

        Using objSplashScreen As New Splash
            objSplashScreen.ShowDialog()
        End Using

    End Sub

    Private Sub Dictionary_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    ''' <summary>
    ''' Fills cmbKosh with the dictionaries found in strDictionaryPath, selects the default named in
    ''' dpk.txt, loads it through objLoad.LoadFile and reports its size. Setting SelectedIndex here
    ''' raises cmbKosh_SelectedIndexChanged, which on this first call only sets flag, so the file is
    ''' loaded once, by the LoadFile call below.
    ''' </summary>
    Private Sub Dictionary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dictDir As New DirectoryInfo(strDictionaryPath)
        Dim fInfo() As FileInfo = dictDir.GetFiles()
        Dim sInfo As FileInfo
        Dim DefaultItemIndex As Integer = 0
        For Each sInfo In fInfo
            ' The extension test takes the three characters after the first dot. For "Legal.dct",
            ' InStr returns 6, so Mid starts at 7 and gives "dct".
            Dim strExtn As String = Mid(sInfo.Name, InStr(sInfo.Name, ".") + 1, 3)
            If strExtn = "dct" Then
                ' The list shows each file name without its last four characters, so "Legal.dct"
                ' appears as "Legal"; LoadFile and UpdateDict later receive these names without an
                ' extension.
                cmbKosh.Items.Add(Mid(sInfo.Name, 1, Len(sInfo.Name) - 4))
            End If
        Next
        If cmbKosh.Items.Count > 0 Then
            Try
                ' Only the first line of dpk.txt is read; PictureBox2_Click writes the chosen name
                ' there.
                Using dpk As New StreamReader(strDictionaryPath & "dpk.txt")
                    Dim DefltKosh As String = dpk.ReadLine

                    ' FindStringExact does a case-insensitive whole-name match and returns -1 when
                    ' nothing matches. Any index not above 0 falls back to the first item.
                    DefaultItemIndex = cmbKosh.FindStringExact(Trim(DefltKosh))
                    If DefaultItemIndex > 0 Then
                        cmbKosh.SelectedIndex = DefaultItemIndex
                    Else
                        cmbKosh.SelectedIndex = 0
                        DefaultItemIndex = 0
                    End If
                End Using
            Catch ex As Exception
                ' A missing or unreadable dpk.txt is reported, and the first dictionary is
                ' selected instead.
                MessageBox.Show("Not able to read dpk.txt file")
                cmbKosh.SelectedIndex = 0
            End Try
        End If

        ' Insert starts enabled because the English box is empty, which is the same state
        ' btnClear_Click sets.
        btnInsert.Enabled = True
        ' LoadFile returns the entry count shown in the status bar. With no dictionary listed,
        ' nothing is loaded and the count stays 0.
        If cmbKosh.Items.Count > 0 Then iCount = objLoad.LoadFile(cmbKosh.Items.Item(DefaultItemIndex))
        ' dictName must name the loaded dictionary before any edit, because switching dictionaries
        ' saves pending changes under this name.
        dictName = CStr(cmbKosh.SelectedItem)
        ' Example: 1 gives "1 entry.", 250 gives "250 entries.", and 0 or a negative count gives
        ' the empty message.
        If iCount > 1 Then
            lbl_ToolStripStatus1.Text = "Dictionary contains " & iCount & " entries."
        ElseIf iCount = 1 Then
            lbl_ToolStripStatus1.Text = "Dictionary contains " & iCount & " entry."
        Else
            lbl_ToolStripStatus1.Text = "Dictionary is empty."
        End If

        ' Builds the English autocomplete list; this also resets iCount to the row count of
        ' objLoad.dtWordList.
        UpdateDDNList()

    End Sub

    Private Shared Function checknetframework2() As String
        'so as to check net framework first from the number get the substring of the string number
        Return Environment.Version.ToString.Substring(0, 3)

    End Function


    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        SearchMeaning()

    End Sub

    ''' <summary>
    ''' Checks every character of both boxes before inserting, using the same character sets as the
    ''' KeyPress filters, plus digits. Pasted text does not pass through KeyPress one character at a
    ''' time, so this is where it gets checked. The first bad character in a box shows a message,
    ''' focuses that box and stops that box's scan. Both boxes are always scanned, so two messages
    ''' can appear.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click

        Const MARATHI_UNICODE_EndNUMBER As Char = ChrW(2431)
        Const MARATHI_UNICODE_StartNUMBER As Char = ChrW(2304)
        Const MARATHI_UNICODE_DANDA As Char = ChrW(2404)
        Const MARATHI_UNICODE_DOUBLE_DANDA As Char = ChrW(2405)

        Dim letter As Char

        Dim isInvalid As Boolean
        Dim chars() As Char = txtMarathiWord.Text
        Dim chars1() As Char = txtEnglishWord.Text
        ' An empty box skips its loop entirely, so only the emptiness checks in InsertWord reject
        ' a blank word.
        For index As Integer = 0 To chars1.Length - 1
            letter = chars1(index)
            ' Accepted: A–Z; code points 96–122 (backtick and a–z); space, parentheses and
            ' underscore; code points 44–59 (comma, hyphen, period, slash, digits, colon,
            ' semicolon); Backspace, carriage return and three other control codes. Apostrophes,
            ' quotes and accented letters fail.
            If (letter >= "A"c And letter <= "Z"c) Or _
                       (letter >= "`"c And letter <= "z"c) Or _
                       letter = " "c Or letter = "("c Or letter = ")"c Or _
                       (letter >= ","c And letter <= ";"c) Or letter = "_"c Or _
                       letter = ControlChars.Back Or letter = ControlChars.Cr Or letter = Chr(22) Or letter = Chr(24) Or letter = Chr(3) Or _
                         (letter >= "0"c And letter <= "9"c) Then
                lbl_ToolStripStatus1.Text = ""
            Else
                isInvalid = True
                MessageBox.Show("Only English characters are allowed in english word text box.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtEnglishWord.Focus()
                Exit For
            End If
        Next


        ' The Marathi scan accepts the named Devanagari block 2304–2431, code points 8204–8205,
        ' 8377 and 700, the same punctuation and control codes as the English set, and the digits.
        ' Latin letters fail here.
        For index As Integer = 0 To chars.Length - 1
            letter = chars(index)
            'This condition checks for MARATHI_UNICODE characters, delimeters and numbers
            If (chars(index) >= MARATHI_UNICODE_StartNUMBER And chars(index) <= MARATHI_UNICODE_EndNUMBER) Or _
                       (chars(index) >= ChrW(8204) And chars(index) <= ChrW(8205)) Or _
                       (chars(index) >= MARATHI_UNICODE_DANDA And chars(index) <= MARATHI_UNICODE_DOUBLE_DANDA) Or _
                       chars(index) = ChrW(8377) Or chars(index) = ChrW(700) Or _
                       chars(index) = " "c Or chars(index) = "("c Or chars(index) = ")"c Or _
                       (chars(index) >= ","c And chars(index) <= ";"c) Or chars(index) = "_"c Or _
                       chars(index) = ControlChars.Back Or chars(index) = ControlChars.Cr Or chars(index) = Chr(22) Or chars(index) = Chr(24) Or chars(index) = Chr(3) Or _
                         (letter >= "0"c And letter <= "9"c) Then
                lbl_ToolStripStatus1.Text = ""
            Else
                isInvalid = True
                MessageBox.Show("Only Devanagari Unicode characters are allowed in Marathi word text box.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtMarathiWord.Focus()
                Exit For
            End If
        Next
        ' Either loop can set isInvalid, so one bad character in either box blocks InsertWord.
        If Not isInvalid Then
            InsertWord()
        End If

    End Sub

    ''' <summary>
    ''' Runs the same two character scans as btnInsert_Click and calls UpdateWord only when neither
    ''' box holds a disallowed character.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Const MARATHI_UNICODE_EndNUMBER As Char = ChrW(2431)
        Const MARATHI_UNICODE_StartNUMBER As Char = ChrW(2304)
        Const MARATHI_UNICODE_DANDA As Char = ChrW(2404)
        Const MARATHI_UNICODE_DOUBLE_DANDA As Char = ChrW(2405)

        Dim letter As Char

        Dim isInvalid As Boolean
        Dim chars() As Char = txtMarathiWord.Text
        Dim chars1() As Char = txtEnglishWord.Text
        For index As Integer = 0 To chars1.Length - 1
            letter = chars1(index)
            If (letter >= "A"c And letter <= "Z"c) Or _
                       (letter >= "`"c And letter <= "z"c) Or _
                       letter = " "c Or letter = "("c Or letter = ")"c Or _
                       (letter >= ","c And letter <= ";"c) Or letter = "_"c Or _
                       letter = ControlChars.Back Or letter = ControlChars.Cr Or letter = Chr(22) Or letter = Chr(24) Or letter = Chr(3) Or _
                         (letter >= "0"c And letter <= "9"c) Then
                lbl_ToolStripStatus1.Text = ""
            Else
                isInvalid = True
                MessageBox.Show("Only English characters are allowed in english word text box.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtEnglishWord.Focus()
                Exit For
            End If
        Next


        For index As Integer = 0 To chars.Length - 1
            letter = chars(index)
            'This condition checks for MARATHI_UNICODE characters, delimeters and numbers
            If (chars(index) >= MARATHI_UNICODE_StartNUMBER And chars(index) <= MARATHI_UNICODE_EndNUMBER) Or _
                       (chars(index) >= ChrW(8204) And chars(index) <= ChrW(8205)) Or _
                       (chars(index) >= MARATHI_UNICODE_DANDA And chars(index) <= MARATHI_UNICODE_DOUBLE_DANDA) Or _
                       chars(index) = ChrW(8377) Or chars(index) = ChrW(700) Or _
                       chars(index) = " "c Or chars(index) = "("c Or chars(index) = ")"c Or _
                       (chars(index) >= ","c And chars(index) <= ";"c) Or chars(index) = "_"c Or _
                       chars(index) = ControlChars.Back Or chars(index) = ControlChars.Cr Or chars(index) = Chr(22) Or chars(index) = Chr(24) Or chars(index) = Chr(3) Or _
                         (letter >= "0"c And letter <= "9"c) Then
                lbl_ToolStripStatus1.Text = ""
            Else
                isInvalid = True
                MessageBox.Show("Only Devanagari Unicode characters are allowed in Marathi word text box.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtMarathiWord.Focus()
                Exit For
            End If
        Next
        If Not isInvalid Then
            UpdateWord()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the English box in objLoad and either shows the meaning or a not-found message,
    ''' switching the buttons between insert mode and edit mode. The key is normalised the way the
    ''' Excel import normalises its keys: trimmed, lower-cased, runs of whitespace collapsed to one
    ''' space, and apostrophes stored as "$". Example: "  Bona  Fide " becomes "bona fide".
    ''' </summary>
    Public Sub SearchMeaning()
        ' The Marathi box is cleared first, so a failed search leaves no stale meaning beside the
        ' new English word.
        txtMarathiWord.Text = ""
        Dim strSearchedword As String
        Dim leng As Integer
        strSearchedword = txtEnglishWord.Text.Trim().ToLower()
        ' The length comes from the trimmed text before whitespace is collapsed. Only its zero
        ' test matters: an empty or all-blank box does nothing.
        leng = txtEnglishWord.Text.Trim().Length
        strSearchedword = rgx.Replace(strSearchedword, replacement)
        strSearchedword = strSearchedword.Replace("'", "$")
        If leng <> 0 Then
            ' "=" is refused because the import joins key and meaning with "=" in the record text
            ' it builds.
            If strSearchedword = " " Or strSearchedword.Contains("=") Then
                MessageBox.Show("Space and '=' is not allowed in English word.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' ReturnWord answers with the text "Null" when the key is absent; each caller in
                ' this form tests for that text rather than for Nothing.
                Dim strMarathiWord As String = objLoad.ReturnWord(strSearchedword)
                If (strMarathiWord Is "Null") Then
                    btnInsert.Enabled = True
                    btnDelete.Enabled = False
                    btnUpdate.Enabled = False
                    MessageBox.Show("No Match Found...", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    lbl_ToolStripStatus1.Text = "Word Found."
                    btnInsert.Enabled = False
                    btnDelete.Enabled = True
                    btnUpdate.Enabled = True
                    txtMarathiWord.Text = strMarathiWord
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the English–Marathi pair when the English key is not yet present. Both texts are
    ''' trimmed and have whitespace runs collapsed, and the key is also lower-cased to match
    ''' SearchMeaning. On success the suggestions are rebuilt, the boxes cleared and the form
    ''' returned to insert mode.
    ''' </summary>
    Public Sub InsertWord()

        ' objLoad.flag is set to True before each insert, update and delete. In this form it is
        ' cleared only in cmbKosh_SelectedIndexChanged, before a new file loads.
        objLoad.flag = True

        strEnglish = txtEnglishWord.Text.Trim().ToLower()
        engLength = txtEnglishWord.Text.Trim().Length

        strIndic = txtMarathiWord.Text.Trim()
        indicLength = txtMarathiWord.Text.Trim().Length

        Dim strEvryWord() As String
        strEvryWord = Split(strEnglish, " ")

        Dim retValue As Boolean

        strEnglish = rgx.Replace(strEnglish, replacement)
        strIndic = rgx.Replace(strIndic, replacement)


        ' The lengths come from the trimmed text, so a box holding only spaces counts as empty.
        ' "=" is refused in either text for the same reason as in SearchMeaning.
        If strEnglish.Contains("=") Or engLength = 0 Or strIndic.Contains("=") Or indicLength = 0 Then

            MessageBox.Show("Please fill required fields.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            ' This method never overwrites an existing key: a match only switches the buttons to
            ' edit mode.
            Dim strMarathiWord As String = objLoad.ReturnWord(strEnglish)

            If (strMarathiWord Is "Null") Then
                ' Insert Entry
                retValue = objLoad.InsertRecord(strEnglish, strIndic)
                btnUpdate.Enabled = True
                btnDelete.Enabled = True
                btnInsert.Enabled = False
            Else
                MessageBox.Show("Word Already Present.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnUpdate.Enabled = True
                btnDelete.Enabled = True
                btnInsert.Enabled = False
            End If

            ' retValue stays False when the key already existed, so that path also ends with the
            ' not-added message after "Word Already Present."
            If retValue = True Then
                btnInsert.Enabled = False
                UpdateDDNList()
                MessageBox.Show("Word added in Personal Dictionary.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtEnglishWord.Text = ""
                txtMarathiWord.Text = ""
                btnUpdate.Enabled = False
                btnDelete.Enabled = False
                btnInsert.Enabled = True
                txtEnglishWord.Focus()
            Else
                MessageBox.Show("Word not added in Personal Dictionary.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Replaces the meaning of an English key, applying the same trimming, lower-casing, whitespace
    ''' collapsing and "=" checks as InsertWord. When the stored meaning equals the new text,
    ''' nothing is written. Every other case, including a key that ReturnWord does not find, goes to
    ''' objLoad.Update, and only a True result clears the boxes and returns the form to insert mode.
    ''' </summary>
    Public Sub UpdateWord()
        objLoad.flag = True
        strEnglish = txtEnglishWord.Text.Trim().ToLower()
        engLength = txtEnglishWord.Text.Trim().Length

        strIndic = txtMarathiWord.Text.Trim()
        indicLength = txtMarathiWord.Text.Trim().Length

        strEnglish = rgx.Replace(strEnglish, replacement)
        strIndic = rgx.Replace(strIndic, replacement)

        If strEnglish.Contains("=") Or engLength = 0 Or strIndic.Contains("=") Or indicLength = 0 Then
            MessageBox.Show("Invalid word. Please enter correct word.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else

            Dim strMarathiWord As String = objLoad.ReturnWord(strEnglish)

            ' Example: stored meaning "x" and new text "x" give the already-present message, while
            ' new text "y" calls Update.
            If (Not (strMarathiWord = "Null") And strIndic = strMarathiWord) Then
                MessageBox.Show("Word already present in Personal Dictionary.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                If objLoad.Update(strEnglish, strIndic) Then
                    UpdateDDNList()
                    MessageBox.Show("Word Updated in Personal Dictionary.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtEnglishWord.Text = ""
                    txtMarathiWord.Text = ""
                    txtEnglishWord.Focus()
                    btnUpdate.Enabled = False
                    btnDelete.Enabled = False
                    btnInsert.Enabled = True
                Else
                    MessageBox.Show("Word Not Updated in Personal Dictionary.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Application.Exit()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        DeleteWord()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then deletes the English key from objLoad if ReturnWord finds it.
    ''' Both boxes are normalised into strEnglish and strIndic before the Marathi box is cleared, so
    ''' the emptiness and "=" checks still see what the user had typed. An empty Marathi box
    ''' therefore blocks a delete even when the English key exists.
    ''' </summary>
    Public Sub DeleteWord()

        ' DialogResult and MsgBoxResult share the integer values for Yes (6) and No (7), so the
        ' converted result can be tested against MsgBoxResult.No below.
        Dim res As Integer = CInt(MessageBox.Show("Are you sure you want to delete this word from Personal Dictionary?", "Paribhasha kosh", MessageBoxButtons.YesNo, MessageBoxIcon.Warning))

        strEnglish = txtEnglishWord.Text.Trim().ToLower()
        engLength = txtEnglishWord.Text.Trim().Length
        strIndic = txtMarathiWord.Text.Trim()
        indicLength = txtMarathiWord.Text.Trim().Length
        strEnglish = rgx.Replace(strEnglish, replacement)
        strIndic = rgx.Replace(strIndic, replacement)

        ' With YesNo buttons, only a Yes answer reaches this branch.
        If res <> MsgBoxResult.No Then
            objLoad.flag = True
            txtMarathiWord.Text = ""
            If strEnglish.Contains("=") Or engLength = 0 Or strIndic.Contains("=") Or indicLength = 0 Then
                MessageBox.Show("Invalid word. Please enter correct word.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                Dim strMarathiWord As String = objLoad.ReturnWord(strEnglish)

                ' A missing key switches the form to insert mode, so the word can be added
                ' instead.
                If (strMarathiWord Is "Null") Then
                    MessageBox.Show("Word not found in Personal Dictionary.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    btnDelete.Enabled = False
                    btnUpdate.Enabled = False
                    btnInsert.Enabled = True

                Else
                    ' Only a True result from DeleteRecord rebuilds the suggestions and resets the
                    ' buttons. A False result leaves the form as it was, apart from the Marathi
                    ' box, which was cleared above.
                    If objLoad.DeleteRecord(strEnglish) Then
                        UpdateDDNList()
                        MessageBox.Show("Word deleted from Personal Dictionary.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtEnglishWord.Text = ""
                        txtEnglishWord.Text = ""
                        btnDelete.Enabled = False
                        btnUpdate.Enabled = False
                        btnInsert.Enabled = True
                    Else
                        MessageBox.Show("Word could not be delete from Personal Dictionary.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the English suggestions from the first column of objLoad.dtWordList. It runs after
    ''' every insert, update, delete or load, so suggestions match the loaded dictionary. Terms
    ''' added with Enter are discarded.
    ''' </summary>
    Private Sub UpdateDDNList()
        lst.Clear()
        lstr.Clear()
        ' iCount is reset to the number of rows in dtWordList, replacing the count that LoadFile
        ' returned.
        iCount = objLoad.dtWordList.Rows.Count()
        For Each i As DataRow In objLoad.dtWordList.Rows
            If Not i Is Nothing Then
                ' Column 0 of each row is taken as the English key; trimming keeps stray spaces
                ' out of the suggestions.
                lst.Add(i(0).ToString.Trim)
            End If
        Next

        ' The autocomplete mode and source are set only when there is at least one word. With
        ' none, MySource is emptied and the earlier settings stay in place.
        If iCount > 0 Then

            MySource.Clear()
            MySource.AddRange(lst.ToArray)
            txtEnglishWord.AutoCompleteCustomSource = MySource
            txtEnglishWord.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            txtEnglishWord.AutoCompleteSource = AutoCompleteSource.CustomSource

        Else
            MySource.Clear()
            MySource.AddRange(lst.ToArray)
        End If


        ' Re-applied on every rebuild, so the dictionary list accepts no typed text, only a choice
        ' from its items.
        cmbKosh.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub

    ''' <summary>
    ''' Returns the form to insert mode with both boxes empty; cmbKosh_SelectedIndexChanged calls
    ''' this after every dictionary switch.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtEnglishWord.Text = ""
        txtMarathiWord.Text = ""
        btnUpdate.Enabled = False
        btnDelete.Enabled = False
        btnInsert.Enabled = True
        txtEnglishWord.Focus()
    End Sub

    ''' <summary>
    ''' Asks before closing and cancels the close on No. The save step after the question runs
    ''' whatever the answer: if objLoad.bDictUpdate reports unsaved edits, they are written to the
    ''' dictionary selected in cmbKosh.
    ''' </summary>
    Private Sub Dictionary_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If MessageBox.Show("Are you sure want to Exit?", "Paribhasha kosh", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
        If objLoad.bDictUpdate Then
            objLoad.UpdateDict(cmbKosh.Items(cmbKosh.SelectedIndex))
        End If

    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        Dim objAbout As New About
        objAbout.ShowDialog()
    End Sub

    ''' <summary>
    ''' Enter in the Marathi box commits the pair, using the button state as the mode: Insert when
    ''' btnInsert is enabled, otherwise Update when btnUpdate is enabled. When the trimmed English
    ''' box is empty, Enter does nothing. This path does not run the character scans of the button
    ''' handlers.
    ''' </summary>
    Private Sub txtMarathiWord_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMarathiWord.KeyDown

        If e.KeyCode = Keys.Enter And Not (txtEnglishWord.Text.ToLower().Trim().Length = 0) Then

            If (btnInsert.Enabled) Then
                InsertWord()
            ElseIf (btnUpdate.Enabled) Then
                UpdateWord()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Filters typed characters. Accepted: the Devanagari block 2304–2431, code points 8204–8205,
    ''' 8377 and 700, space, parentheses, underscore, code points 44–59 (which include the digits),
    ''' Backspace, carriage return and three other control codes. Setting Handled drops any other
    ''' character before it reaches the box.
    ''' </summary>
    Private Sub txtMarathiWord_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMarathiWord.KeyPress

        Const MARATHI_UNICODE_EndNUMBER As Char = ChrW(2431)
        Const MARATHI_UNICODE_StartNUMBER As Char = ChrW(2304)
        Const MARATHI_UNICODE_DANDA As Char = ChrW(2404)
        Const MARATHI_UNICODE_DOUBLE_DANDA As Char = ChrW(2405)
        Dim letter As Char
        letter = e.KeyChar

        'This condition checks for MARATHI_UNICODE characters and delimeters
        If (letter >= MARATHI_UNICODE_StartNUMBER And letter <= MARATHI_UNICODE_EndNUMBER) Or _
                   (letter >= ChrW(8204) And letter <= ChrW(8205)) Or _
                   (letter >= MARATHI_UNICODE_DANDA And letter <= MARATHI_UNICODE_DOUBLE_DANDA) Or _
                   letter = ChrW(8377) Or letter = ChrW(700) Or _
                   letter = " "c Or letter = "("c Or letter = ")"c Or _
                   (letter >= ","c And letter <= ";"c) Or letter = "_"c Or _
                   letter = ControlChars.Back Or letter = ControlChars.Cr Or letter = Chr(22) Or letter = Chr(24) Or letter = Chr(3) Then
            lbl_ToolStripStatus1.Text = ""
        Else
            e.Handled = True
            MessageBox.Show("Only Devanagari Unicode characters are allowed.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Backspacing the Marathi box to empty returns the form to insert mode, even when the English
    ''' word is already stored.
    ''' </summary>
    Private Sub txtMarathiWord_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMarathiWord.KeyUp
        If e.KeyCode = Keys.Back AndAlso txtMarathiWord.Text.Length = 0 Then
            btnInsert.Enabled = True
            btnUpdate.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enter adds the current English text to the autocomplete source if it is absent. Delete
    ''' removes the current text from that source and clears the box. KeyDown runs before KeyUp, so
    ''' on Enter the text is already a suggestion when txtEnglishWord_KeyUp searches for it.
    ''' </summary>
    Private Sub txtEnglishWord_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnglishWord.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not txtEnglishWord.AutoCompleteCustomSource.Contains(txtEnglishWord.Text) Then
                txtEnglishWord.AutoCompleteCustomSource.Add(txtEnglishWord.Text)
            End If
        ElseIf e.KeyCode = Keys.Delete Then
            txtEnglishWord.AutoCompleteCustomSource.Remove(txtEnglishWord.Text)
            txtEnglishWord.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Accepts the same set as the English scans in btnInsert_Click: A–Z, code points 96–122, the
    ''' 44–59 punctuation and digit range, space, parentheses, underscore and the allowed control
    ''' codes. Other characters are dropped and a message is shown.
    ''' </summary>
    Private Sub txtEnglishWord_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEnglishWord.KeyPress

        Dim letter As Char
        letter = e.KeyChar
        'This condition checks for english characters and delimeters
        If (letter >= "A"c And letter <= "Z"c) Or _
                   (letter >= "`"c And letter <= "z"c) Or _
                   letter = " "c Or letter = "("c Or letter = ")"c Or _
                   (letter >= ","c And letter <= ";"c) Or letter = "_"c Or _
                   letter = ControlChars.Back Or letter = ControlChars.Cr Or letter = Chr(22) Or letter = Chr(24) Or letter = Chr(3) Then
            lbl_ToolStripStatus1.Text = ""
        Else
            e.Handled = True
            MessageBox.Show("Only English characters are allowed.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Enter runs the lookup, so typing a word and pressing Enter shows its meaning. Backspacing to
    ''' an empty box returns the form to insert mode.
    ''' </summary>
    Private Sub txtEnglishWord_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnglishWord.KeyUp
        If e.KeyCode = Keys.Enter Then
            SearchMeaning()
        ElseIf e.KeyCode = Keys.Back AndAlso txtEnglishWord.Text.Length = 0 Then
            btnInsert.Enabled = True
            btnUpdate.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' File.Copy throws when the target exists, so any file at the chosen path is deleted first,
    ''' unless it is the source itself. The extension test ignores case.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim res As String
        Dim strSourceFile As String = System.AppDomain.CurrentDomain.BaseDirectory & "ParibhashaDict\" & "PERSONAL.DCT"
        Dim SaveDictionary As New SaveFileDialog()
        SaveDictionary.InitialDirectory = (System.AppDomain.CurrentDomain.BaseDirectory & "ParibhashaDict")
        SaveDictionary.Title = "Export Dictionary"
        SaveDictionary.DefaultExt = "dct"
        SaveDictionary.FileName = "PERSONAL.DCT"
        SaveDictionary.Filter = "Dictionary File (*.DCT)|*.DCT"

        Try

            If SaveDictionary.ShowDialog() = DialogResult.OK Then
                res = System.IO.Path.GetExtension(SaveDictionary.FileName)
                If (System.IO.File.Exists(strSourceFile) And res.ToLower = ".dct") Then
                    If String.Compare(Path.GetFullPath(SaveDictionary.FileName), Path.GetFullPath(strSourceFile), True) <> 0 Then
                        System.IO.File.Delete(SaveDictionary.FileName)
                        System.IO.File.Copy(strSourceFile, SaveDictionary.FileName)
                    End If
                    MessageBox.Show("Dictionary Exported Successfully.", "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MsgBox("Invalid File Name!!! File name should be .DCT extention", vbExclamation, "Paribhasha kosh")
                End If

            End If

        Catch ex As Exception

            MessageBox.Show("ERROR: " & ex.Message, "Paribhasha kosh", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when every character is in the Devanagari set or is a Latin letter, a
    ''' digit, or one of the listed punctuation marks and control codes. The first character outside
    ''' that set returns False. An empty string never enters the loop and also returns False.
    ''' Example: "abc" passes, "é" fails.
    ''' </summary>
    Public Function IsUnicode(ByVal s As String) As Boolean

        Dim chars() As Char = s.ToCharArray
        IsUnicode = False
        For index As Integer = 0 To chars.Length - 1
            If (chars(index) >= ChrW(2304) And chars(index) <= ChrW(2431)) Or
               (chars(index) >= ChrW(8204) And chars(index) <= ChrW(8205)) Or
               (chars(index) >= ChrW(2404) And chars(index) <= ChrW(2405)) Or
               chars(index) = ChrW(8377) Or chars(index) = ChrW(700) Or
               chars(index) = " "c Or
               chars(index) = "("c Or chars(index) = ")"c Or
               (chars(index) >= ","c And chars(index) <= ";"c) Or
               chars(index) = "_"c Or
               chars(index) = ControlChars.Back Or
               chars(index) = ControlChars.Cr Or
               chars(index) = Chr(22) Or
               chars(index) = Chr(24) Or
               chars(index) = Chr(3) Or
               (chars(index) >= "a"c And chars(index) <= "z"c) Or
               (chars(index) >= "A"c And chars(index) <= "Z"c) Or
               (chars(index) >= "0"c And chars(index) <= "9"c) Then
                IsUnicode = True
            Else
                IsUnicode = False
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns True only when every character is in the set the English KeyPress filter accepts. An
    ''' empty string returns False because the loop never runs, and a single Devanagari character
    ''' makes the whole string fail.
    ''' </summary>
    Public Function isEnglish(ByVal strEnglish As String) As Boolean
        isEnglish = False
        Dim chars() As Char = strEnglish.ToCharArray

        Dim letter As Char
        For index As Integer = 0 To chars.Length - 1
            letter = chars(index)
            'This condition checks for english characters and delimeters
            If (letter >= "A"c And letter <= "Z"c) Or _
                       (letter >= "`"c And letter <= "z"c) Or _
                       letter = " "c Or letter = "("c Or letter = ")"c Or _
                       (letter >= ","c And letter <= ";"c) Or letter = "_"c Or _
                       letter = ControlChars.Back Or letter = ControlChars.Cr Or letter = Chr(22) Or letter = Chr(24) Or letter = Chr(3) Then
                isEnglish = True
            Else
                isEnglish = False
                Exit For
            End If

        Next

    End Function

    ''' <summary>
    ''' Advances ProgressBar1 by one per tick. When it reaches Maximum, the timer stops, the
    ''' completion message shows and the status bar reports objLoad.iCount. The 5% and 75%
    ''' thresholds scale with totalImportRecord: for 200 records they fall at 10 and 150.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ProgressBar1.Increment(1)
            If (ProgressBar1.Value <= ((totalImportRecord * 5) / 100)) Then
                lbl_ToolStripStatus1.Text = " "
            End If
            If (ProgressBar1.Value >= ((totalImportRecord * 5) / 100)) And (ProgressBar1.Value <= ((totalImportRecord * 75) / 100)) Then
                lbl_ToolStripStatus1.Text = ""
            End If
            If (ProgressBar1.Value >= ((totalImportRecord * 75) / 100)) And _
                (ProgressBar1.Value < ProgressBar1.Maximum) Then
                lbl_ToolStripStatus1.Text = ""
            End If
            If ProgressBar1.Value = ProgressBar1.Maximum Then
                Timer1.Stop()
                MsgBox("Data Import Completed...", MsgBoxStyle.OkOnly, "Paribhasha kosh")
                lbl_ToolStripStatus1.Text = "Total " & objLoad.iCount & "records updated... "
                btnImportExcel.Enabled = True
                ProgressBar1.Visible = False
            End If
        Catch ex As Exception
            MsgBox("Data Import Failure!!!", MsgBoxStyle.Critical, "Paribhasha Kosh")
        End Try
    End Sub

    ''' <summary>
    ''' Emptying the English box also empties the Marathi box, so no meaning is left showing without
    ''' its key.
    ''' </summary>
    Private Sub txtEnglishWord_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnglishWord.TextChanged
        If txtEnglishWord.Text.Length < 1 Then
            txtMarathiWord.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Imports word pairs from the first worksheet of an Excel file, with column 1 as the English
    ''' key and column 2 as the Marathi meaning. Each row is normalised and checked. New keys are
    ''' passed through UnicodeToIscii and collected as key=meaning lines for one ImportRecord call.
    ''' Keys that already have a different meaning get the new text appended through Update.
    ''' Rejected rows go to a log file. On success the batch is saved as a dictionary named after
    ''' the workbook and selected in cmbKosh.
    ''' </summary>
    Private Sub btnImportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportExcel.Click

        Dim strfilename As String
        Dim strExtn As String
        Dim RowNo As Integer = 0
        Dim lngEngLength As Integer
        Dim lngMarLength As Integer
        Dim iCnt As Integer = 0
        Dim retValue As Boolean
        Dim splitindex As Integer
        Dim strTemp As String = ""
        Dim existingMarathiWord As String
        totalImportRecord = 0
        Dim strNonUnicode As String = ""
        Dim nrng As Excel.Range
        Dim ExlApp As Excel.Application
        Dim Excelbook As Excel.Workbook
        Dim ExlSheet As Excel.Worksheet

        Try
            dlgOpenExcelDialog.Title = "Open Excel File"
            dlgOpenExcelDialog.Filter = "Excel files (*.xls)|*.xls|All files (*.*)|*.*"
            dlgOpenExcelDialog.FileName = "*.xls"
            If dlgOpenExcelDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                strExtn = System.IO.Path.GetExtension(dlgOpenExcelDialog.FileName)
                strfilename = dlgOpenExcelDialog.FileName
                ' Takes the text after the last path separator ("\" on Windows, "/" elsewhere). For
                ' "C:\data\Legal.xls" LastIndexOf gives 7, so Mid starts at position 9 and yields
                ' "Legal.xls".
                dictName = Mid(strfilename, strfilename.LastIndexOf(Path.DirectorySeparatorChar) + 2, Len(strfilename) - strfilename.LastIndexOf(Path.DirectorySeparatorChar))
                ' Strips the extension: for "Legal.xls", LastIndexOf(".") is 5, so Mid keeps the
                ' first five characters, "Legal".
                dictName = Mid(dictName, 1, dictName.LastIndexOf("."))
                ' Contains also accepts ".xlsx" and any other extension that begins with ".xls".
                ' Anything else throws and lands in the Catch below.
                If Not (strExtn.Contains(".xls") Or strExtn.Contains(".xlsx")) Then
                    Throw New BadNameException("Only excel file(.xls | .xlsx) format supported for import data...")
                End If
                btnImportExcel.Enabled = False
                ' The button stays disabled while Excel runs the import, and both the success path
                ' and the Catch re-enable it.
                ExlApp = New Excel.ApplicationClass

                Excelbook = ExlApp.Workbooks.Open(strfilename)

                ' The first worksheet is fetched by index and then again by its name; both calls
                ' give the same sheet.
                ExlSheet = Excelbook.Worksheets(1)

                ExlSheet = Excelbook.Worksheets(ExlSheet.Name)

                ' UsedRange covers only the filled area, and its first row is read as data, so a
                ' heading row is imported like any other pair.
                nrng = ExlSheet.UsedRange

                For RowNo = 1 To nrng.Rows.Count
                    Try
                        ' An empty cell has no Value, so ToString throws. The Catch turns such a
                        ' row into two empty strings, which the length test then rejects.
                        strEnglish = nrng.Cells.Item(RowNo, 1).Value.ToString
                        strIndic = nrng.Cells.Item(RowNo, 2).Value.ToString
                    Catch ex As Exception
                        strEnglish = ""
                        strIndic = ""
                    End Try


                    ' Apostrophes become "$", the same form SearchMeaning uses for keys. Seven
                    ' further characters are turned into spaces in both columns.
                    strEnglish = strEnglish.Replace("'", "$")
                    strEnglish = strEnglish.Replace("ȝ", " ")
                    strEnglish = strEnglish.Replace("Ȝ", " ")
                    strEnglish = strEnglish.Replace("Ƞ", " ")
                    strEnglish = strEnglish.Replace("ȡ", " ")
                    strEnglish = strEnglish.Replace("ț", " ")
                    strEnglish = strEnglish.Replace("Ȕ", " ")
                    strEnglish = strEnglish.Replace("Ȣ", " ")

                    strIndic = strIndic.Replace("'", "$")
                    strIndic = strIndic.Replace("ȝ", " ")
                    strIndic = strIndic.Replace("Ȝ", " ")
                    strIndic = strIndic.Replace("Ƞ", " ")
                    strIndic = strIndic.Replace("ȡ", " ")
                    strIndic = strIndic.Replace("ț", " ")
                    strIndic = strIndic.Replace("Ȕ", " ")
                    strIndic = strIndic.Replace("Ȣ", " ")

                    lngEngLength = strEnglish.Length
                    lngMarLength = strIndic.Length
                    ' DoEvents lets the form repaint and handle input while this loop runs on the
                    ' UI thread.
                    Application.DoEvents()
                    ' A row is skipped, with only a status message, when either side is empty or
                    ' contains "=". The reason is that "=" joins key and meaning in strTemp.
                    If strEnglish.Contains("=") Or strEnglish = Nothing Or lngEngLength = 0 Or strIndic.Contains("=") Or strIndic = Nothing Or lngMarLength = 0 Then
                        lbl_ToolStripStatus1.Text = "Some invalid Entry found in excel file.        Processing..."
                        Application.DoEvents()
                    Else

                        objLoad.dtWordList.Clear()

                        existingMarathiWord = objLoad.ReturnWord(strEnglish)
                        ' Both sides must pass their character tests: IsUnicode for the meaning,
                        ' which also allows Latin letters and digits, and isEnglish for the key. A
                        ' failing row is added to strNonUnicode for the log.
                        If (IsUnicode(strIndic) And isEnglish(strEnglish)) Then
                            objLoad.ConvertedString = ""
                            ' A key that ReturnWord does not find is queued for insertion.
                            ' Comparing Trim() with Nothing compares with an empty string, so a
                            ' meaning made only of spaces is not queued.
                            If (existingMarathiWord Is "Null" And strIndic.Trim() <> Nothing) Then
                                ' Insert Entry
                                strIndic = objLoad.UnicodeToIscii(strIndic)
                                ' Each queued pair becomes one line: the key, "=", the converted
                                ' meaning and CRLF. iCnt counts these lines for the final status
                                ' text.
                                strTemp = strTemp & strEnglish.Trim & "=" & strIndic.Trim & vbCrLf
                                iCnt = iCnt + 1
                                lbl_ToolStripStatus1.ForeColor = Color.Blue
                            ElseIf (existingMarathiWord.Trim <> strIndic.Trim And strIndic.Trim <> Nothing) Then
                                ' For a known key with a different meaning, the new text is
                                ' appended after a comma: a stored "x" plus row text "y" is sent
                                ' to Update as "x,y".
                                retValue = objLoad.Update(strEnglish, existingMarathiWord & "," & strIndic.Trim)
                            End If


                        Else
                            lbl_ToolStripStatus1.Text = "Not a unicode string.        Processing..."
                            strNonUnicode = strNonUnicode & strEnglish & " = " & strIndic & vbCrLf
                        End If

                    End If


                Next
                ' ImportRecord receives the whole batch at once. With no queued lines, nothing is
                ' imported and the status bar says so.
                If strTemp <> "" Then
                    retValue = objLoad.ImportRecord(strTemp)
                    If retValue Then
                        ' The batch is saved under the workbook name and added to cmbKosh. If that
                        ' name is already listed, the list gains a second copy and FindStringExact
                        ' returns the first one.
                        objLoad.UpdateDict(dictName)
                        cmbKosh.Items.Add(dictName)
                        splitindex = cmbKosh.FindStringExact(Trim(dictName))
                        ' Selecting the item raises cmbKosh_SelectedIndexChanged, which may offer
                        ' to save pending edits to dictName, then loads the selected file and
                        ' rebuilds the suggestions.
                        cmbKosh.SelectedIndex = splitindex
                        lbl_ToolStripStatus1.Text = "Data import from excel completed successfully!!!"
                        UpdateDDNList()
                        lbl_ToolStripStatus1.Text = "Total Record :" & iCnt & " added in dictionary"
                    End If
                Else
                    lbl_ToolStripStatus1.Text = "No record updated....        Processing done!"
                End If

                ' mydocpath is emptied here and Non_Unicode sets it to the Documents folder. The
                ' message below therefore has to come after that call to show the real path.
                mydocpath = ""
                ' The "$" placeholders are turned back into apostrophes for the log.
                strNonUnicode = strNonUnicode.Replace("$", "'")
                If (Non_Unicode(strNonUnicode)) Then
                    MsgBox("Non unicode string found in excel file writen in the file at the following location:" & vbNewLine & mydocpath & "\LOG_NonUnicode.txt", MsgBoxStyle.Information, "Paribhasha Kosh")
                End If

                btnImportExcel.Enabled = True
                ' The workbook is closed without saving before Excel quits, and only then are the
                ' COM references released.
                Excelbook.Close(False, dlgOpenExcelDialog.FileName, Type.Missing)
                ExlApp.Quit()

                releaseObject(ExlApp)
                releaseObject(Excelbook)
                releaseObject(ExlSheet)
            End If
        Catch ex As Exception
            ' On any error the timer is stopped, and the workbook and Excel are closed if they
            ' were created.
            Timer1.Stop()
            If Excelbook IsNot Nothing Then Excelbook.Close(False, dlgOpenExcelDialog.FileName, Type.Missing)
            If ExlApp IsNot Nothing Then ExlApp.Quit()
            MsgBox("Import Excel Error:" & ex.Message, MsgBoxStyle.Exclamation, "Paribhasha Kosh")
            btnImportExcel.Enabled = True
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Writes the rejected rows to LOG_NonUnicode.txt in the user's Documents folder and returns
    ''' True. Empty text writes nothing and returns False. The file is overwritten on each call, and
    ''' a write error also returns False, so the caller then shows no message.
    ''' </summary>
    Private Function Non_Unicode(ByVal txtName As String) As Boolean
        mydocpath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Dim ErrorLog As New System.Text.StringBuilder
        'Write to the file using StreamWriter class

        Try
            If txtName <> "" Then

                ErrorLog.AppendLine("Non Unicode entry in excel file :")
                ErrorLog.AppendLine("= = = = = = = = = = = = = = = = = = = = = = =")
                ErrorLog.AppendLine(txtName)
                ErrorLog.AppendLine()
                Using outfile As New StreamWriter((mydocpath & "\" & "LOG_NonUnicode.txt"))
                    outfile.Write(ErrorLog.ToString)

                End Using
                Return True
            End If


            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub KillExcel()
        Dim xlsProcess As Diagnostics.Process
        For Each xlsProcess In Diagnostics.Process.GetProcesses

            If xlsProcess.ProcessName.ToUpper = "EXCEL" Then
                xlsProcess.Kill()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Releases the runtime callable wrapper of a COM object, then forces a garbage collection in
    ''' Finally, which runs whether or not ReleaseComObject failed.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            'This releases only excel object
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally

            GC.Collect()
        End Try
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub
    Private Sub txtMyText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub
    ''' <summary>
    ''' Records in dictName the item that is selected at the time of the click.
    ''' </summary>
    Private Sub cmbKosh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKosh.Click
        dictName = CStr(cmbKosh.SelectedItem)

    End Sub
    Private Sub cmbKosh_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbKosh.MouseDown

    End Sub

    Private Sub cmbKosh_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbKosh.MouseUp

    End Sub

    ''' <summary>
    ''' Switches dictionaries. If objLoad.bDictUpdate reports unsaved edits, the user may save them
    ''' first. The newly selected file is then loaded, the status updated, the suggestions rebuilt
    ''' and the form reset to insert mode.
    ''' </summary>
    Private Sub cmbKosh_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKosh.SelectedIndexChanged
        If flag Then
            If objLoad.bDictUpdate Then
                ' dictName holds the name of the dictionary loaded last (or of an import), so that
                ' is the dictionary the pending changes are saved to.
                If (MessageBox.Show("Do you want to save these changed in this dictionary " & dictName & "?", "Paribhasha kosh", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                    lbl_ToolStripStatus1.Text = "Dictionary updating..." & dictName
                    objLoad.UpdateDict(dictName)
                    ' bDictUpdate is cleared only when the user saves; answering No keeps the
                    ' edits flagged while the next file loads.
                    objLoad.bDictUpdate = False
                    lbl_ToolStripStatus1.Text = "Dictionary updated..." & dictName
                End If
            End If
            objLoad.flag = False

            ' LoadFile returns the entry count, shown below with the same singular and plural
            ' wording as Dictionary_Load.
            iCount = objLoad.LoadFile(cmbKosh.Items.Item(cmbKosh.SelectedIndex))
            dictName = CStr(cmbKosh.SelectedItem)
            If iCount > 1 Then
                lbl_ToolStripStatus1.Text = "Dictionary contains " & iCount & " entries."
            ElseIf iCount = 1 Then
                lbl_ToolStripStatus1.Text = "Dictionary contains " & iCount & " entry."
            Else
                lbl_ToolStripStatus1.Text = "Dictionary is empty."
            End If
            UpdateDDNList()
            btnClear_Click(sender, e)
        Else
            flag = True
        End If

    End Sub

    ''' <summary>
    ''' Makes the selected dictionary the default by writing its name as the only line of dpk.txt,
    ''' which Dictionary_Load reads at the next start. The file is overwritten, and nothing happens
    ''' when no item is selected.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

        Dim res As Integer
        If cmbKosh.SelectedIndex < 0 Then Exit Sub
        res = CInt(MessageBox.Show("Do you want to make " & cmbKosh.Items(cmbKosh.SelectedIndex) & " as a default dictionary?", "Paribhasha kosh", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation))
        If res = MsgBoxResult.Yes Then
            Dim sw As New System.IO.StreamWriter(strDictionaryPath & "dpk.txt")
            sw.WriteLine(cmbKosh.Items(cmbKosh.SelectedIndex))
            sw.Close()
        End If

    End Sub

    ''' <summary>
    ''' Starts a window drag by keeping the cursor's offset from the form's top-left corner, in
    ''' screen coordinates, so MouseMove can hold that offset constant. Example: cursor at (500,
    ''' 300) and form at (450, 280) give offsets (50, 20); moving the cursor to (600, 350) puts the
    ''' form at (550, 330).
    ''' </summary>
    Private Sub Dictionary_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        drag = True
        Me.mouseX = System.Windows.Forms.Cursor.Position.X - Me.Left
        Me.mouseY = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub Dictionary_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - Me.mouseY
            Me.Left = System.Windows.Forms.Cursor.Position.X - Me.mouseX
        End If
    End Sub

    Private Sub Dictionary_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        drag = False
    End Sub
    ''' <summary>
    ''' The group boxes and pictureBox1 repeat the form's drag handlers and share drag, mouseX and
    ''' mouseY with it, so pressing on them also moves the window.
    ''' </summary>
    Private Sub GroupBox4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox4.MouseDown
        drag = True
        Me.mouseX = System.Windows.Forms.Cursor.Position.X - Me.Left
        Me.mouseY = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub GroupBox4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox4.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - Me.mouseY
            Me.Left = System.Windows.Forms.Cursor.Position.X - Me.mouseX
        End If
    End Sub

    Private Sub GroupBox4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox4.MouseUp
        drag = False
    End Sub
    Private Sub GroupBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox2.MouseDown
        drag = True
        Me.mouseX = System.Windows.Forms.Cursor.Position.X - Me.Left
        Me.mouseY = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub GroupBox2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox2.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - Me.mouseY
            Me.Left = System.Windows.Forms.Cursor.Position.X - Me.mouseX
        End If
    End Sub

    Private Sub GroupBox2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox2.MouseUp
        drag = False
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub
    Private Sub GroupBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox1.MouseDown
        drag = True
        Me.mouseX = System.Windows.Forms.Cursor.Position.X - Me.Left
        Me.mouseY = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub GroupBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox1.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - Me.mouseY
            Me.Left = System.Windows.Forms.Cursor.Position.X - Me.mouseX
        End If
    End Sub

    Private Sub GroupBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox1.MouseUp
        drag = False
    End Sub
    Private Sub pictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictureBox1.Click

    End Sub
    Private Sub pictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictureBox1.MouseDown
        drag = True
        Me.mouseX = System.Windows.Forms.Cursor.Position.X - Me.Left
        Me.mouseY = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub pictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictureBox1.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - Me.mouseY
            Me.Left = System.Windows.Forms.Cursor.Position.X - Me.mouseX
        End If
    End Sub

    Private Sub pictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictureBox1.MouseUp
        drag = False
    End Sub

    Private Sub txtMarathiWord_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarathiWord.TextChanged

    End Sub

    ''' <summary>
    ''' Types the Marathi text into m_pOwnerWnd by posting one WM_CHAR per UTF-16 unit. PostMessage
    ''' only queues each message and returns without waiting for the target to handle it.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click

        Try


            Dim wordText As String = txtMarathiWord.Text
            Dim chars() As Char = wordText.ToCharArray
            For i As Integer = 0 To chars.Length - 1
                ' wParam carries the character code, and lParam 1 sets the repeat count to 1. A
                ' character outside the Basic Multilingual Plane is sent as its two surrogate
                ' halves.
                PostMessage(m_pOwnerWnd, WM_CHAR, AscW(chars(i)), 1)
            Next


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The window under the mouse when this form loses activation becomes the target for
    ''' btnCopy_Click. After a click into another program, that is the clicked window; after a
    ''' keyboard switch, it is whatever the cursor rests on.
    ''' </summary>
    Private Sub Dictionary_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Dim cursorPoint As Point = New Point()

        GetCursorPos(cursorPoint)
        ' WindowFromPoint can return a child control, such as a text box, rather than its
        ' top-level window, so the characters go straight to that control.
        m_pOwnerWnd = WindowFromPoint(cursorPoint)
    End Sub

    Private Sub tmrGetFgWindow_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrGetFgWindow.Tick

    End Sub
End Class
