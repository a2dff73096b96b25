' Keeps an English-to-Indic word list in dtWordList, keyed on the English column, and stores it as
' encrypted .dct files in a dictionary folder under the application base directory. LoadFile
' decrypts the first line of a file and fills the table. InsertRecord, Update, DeleteRecord and
' ImportRecord change only the table in memory, and UpdateDict encrypts the whole table back into
' the layout LoadFile reads. Indic text goes through the converter's Uni2Iscii on insert and
' update and through Iscii2Uni on lookup. strDictionaryPath is shared state: LoadFile, UpdateDict
' and Createbackup set it, CheckDic reads it, so one of the setters must run first for the same
' dictionary name.
Imports System.Text
Imports System.Data.SqlClient
Imports System.IO
Imports System.text.RegularExpressions
Imports Microsoft.Office.Interop

Public Class LoadDictionary
    Dim cryptObj As System.Security.Cryptography.RijndaelManaged
    'key and IV values go here
    Private KEY_128() As Byte = New Byte(31) {}
    ''' <summary>
    ''' The IV is 16 bytes to match Rijndael's 128-bit block, while KEY_128 holds 32 bytes, a
    ''' 256-bit key despite its name; Encrypt and Decrypt both read these two arrays, so changing
    ''' either makes existing .dct files unreadable.
    ''' </summary>
    Private IV_128() As Byte = New Byte(15) {}

    Dim enc As New System.Text.UTF8Encoding
    Dim encryptor As System.Security.Cryptography.ICryptoTransform
    Dim decryptor As System.Security.Cryptography.ICryptoTransform
    ''' <summary>
    ''' The English column is the primary key, so Rows.Find looks words up by English text and
    ''' adding an English value that is already present throws a constraint error.
    ''' </summary>
    Public dtWordList As New DataTable("tblWordList")
    Dim strBuilder As New StringBuilder
    Public flag As Boolean = True
    ''' <summary>
    ''' InsertRecord, DeleteRecord and Update set this True, and nothing in this class clears it, so
    ''' callers can check it to decide whether to save with UpdateDict.
    ''' </summary>
    Public bDictUpdate As Boolean = False
    Private stm As Stream
    ''' <summary>
    ''' Holds the raw file lines in LoadFile, then is replaced by the lines of the decrypted text.
    ''' </summary>
    Public strarr() As String
    ''' <summary>
    ''' Field initializers run in declaration order, so strBuilder is still empty here and the field
    ''' starts as "eed1" plus a line break until LoadFile overwrites it with decrypted text.
    ''' </summary>
    Public strarrEng As String = "eed1" + vbCrLf + strBuilder.ToString.Trim 'store all indic chars in strarray
    ''' <summary>
    ''' Row count recorded by the last LoadFile that read a non-empty file.
    ''' </summary>
    Public iCount As Integer
    ''' <summary>
    ''' Set by the Excel import before it converts a row.
    ''' </summary>
    Public ConvertedString As String
    ''' <summary>
    ''' Is Nothing until LoadFile, UpdateDict or Createbackup has run, and afterwards holds the path
    ''' the last of them built.
    ''' </summary>
    Private strDictionaryPath As String
    ''' <summary>
    ''' Ends in a backslash, so appending a dictionary name and ".dct" gives the backup file path.
    ''' </summary>
    Private strBackupPath As String = AppDomain.CurrentDomain.BaseDirectory & "ParibhashaDict\Backup\"

    ''' <summary>
    ''' Used by ReturnWord and UnicodeToIscii, one for each direction of the text conversion.
    ''' </summary>
    Private objConverter As New Converter
    Private str As String = "eed1" + vbCrLf + strBuilder.ToString.Trim
    Private idColumn As DataColumn

    ''' <summary>
    ''' Returns the number of rows loaded, or 0 for a missing or empty file or any failure.
    ''' UpdateDict's plaintext for two words is "eed1" CRLF "apple=x" CRLF "bat=y" CRLF. Splitting
    ''' it on CRLF gives four pieces. The loop stops at index Length-2, which drops the empty piece
    ''' after the last break. Once its prefix is cut, the "eed1" piece is empty and is skipped, so
    ''' two rows load.
    ''' </summary>
    Public Function LoadFile(ByVal dictName As Object) As Integer

        Dim strEng As String = "" 'english string
        strDictionaryPath = AppDomain.CurrentDomain.BaseDirectory & "ParibhashaDict\"

        Try
            ' Clear removes rows only and keeps the columns and key, which is why the column setup
            ' below can be skipped on later loads.
            dtWordList.Clear()
            ' Columns and key are added only while flag is True. Adding them clears it, as the edit
            ' methods do, so a later reload reuses the existing columns instead of adding them twice.
            If flag = True Then
                idColumn = dtWordList.Columns.Add("English", GetType(String))
                dtWordList.Columns.Add("Indic", GetType(String))
                dtWordList.PrimaryKey = New DataColumn() {idColumn}
                flag = False
            End If

            strDictionaryPath = strDictionaryPath & dictName & ".dct"

            If File.Exists(strDictionaryPath) Then
                strarr = File.ReadAllLines(strDictionaryPath, System.Text.Encoding.Default)
            Else
                ' A missing file becomes an empty array, so the method returns 0 instead of
                ' throwing; CheckDic's freshly created empty file takes the same path.
                strarr = New String() {}
            End If

            'load all indic from .dct file
            If strarr.Length <> 0 Then
                strarrEng = ""
                ' Only the first line of the file is decrypted and any later lines are ignored;
                ' bad Base64 or a different key throws here and ends in the Catch below.
                strarrEng = Decrypt(strarr(0))
                strarr = strarrEng.Split({vbCrLf}, StringSplitOptions.None)

                For j As Integer = 0 To strarr.Length - 2
                    strEng = strarr(j)

                    ' In UpdateDict's layout the marker stands alone and leaves an empty string,
                    ' and in WriteTable's layout it is joined to the first entry, which this cut
                    ' restores.
                    If strEng.StartsWith("eed1") Then
                        strEng = strEng.Substring(4, strEng.Length - 4)
                    End If
                    If strEng Is Nothing Then Exit For

                    ' A line without "=" makes arr(1) throw, and a repeated English value breaks
                    ' the primary key; both end in the Catch, and the rows already added stay in
                    ' the table.
                    If strEng <> " " And strEng.Length <> 0 Then
                        ' Every loaded entry is also appended here, so strBuilder keeps growing
                        ' across loads until WriteTable clears it.
                        strBuilder.AppendLine(strEng)
                        Dim arr() As String
                        arr = Split(strEng, "=")
                        dtWordList.Rows.Add(arr(0).Trim, arr(1).Trim)
                    End If
                Next
                iCount = dtWordList.Rows.Count
                Return iCount
            End If

            Return 0
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Error Occured while loading Dicationary.." & _
                                                 "Please make sure there is no blank lines in " & _
                                                 "dic file" & _
                                                vbNewLine & ex.Message)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' If the folder exists but the file does not, the file is restored from the backup copy or
    ''' else created empty. If the folder is missing, it is created along with an empty file, but
    ''' the Backup subfolder is created only on a later call, once the main folder exists.
    ''' </summary>
    Public Sub CheckDic(ByVal dictName As Object)
        'load first the dictionary from root Dictionary folder
        'if file does not exist then search in its backup folder
        'if file does not exist in backup then create new dic file in root folder
        Try
            If Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "ParibhashaDict") Then
                If Not File.Exists(strDictionaryPath) Then
                    If Not File.Exists(strBackupPath & dictName & ".dct") Then
                        stm = File.Create(strDictionaryPath)
                        stm.Close()
                    Else
                        ' This copy runs only when the target file is absent, so File.Copy without
                        ' overwrite does not meet an existing file.
                        File.Copy(strBackupPath & dictName & ".dct", strDictionaryPath)
                    End If
                End If

                If Not Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "ParibhashaDict\Backup\") Then
                    Directory.CreateDirectory(AppDomain.CurrentDomain.BaseDirectory & "ParibhashaDict\Backup\")
                End If
            Else
                Directory.CreateDirectory(AppDomain.CurrentDomain.BaseDirectory & "ParibhashaDict")
                stm = File.Create(strDictionaryPath)
                stm.Close()

            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Error occured:" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Looks the English text up by primary key and passes the stored Indic text through the
    ''' converter's Iscii2Uni with "DV", then turns every "$" into an apostrophe. The literal text
    ''' "Null", not Nothing, comes back for an unknown word, an empty stored value or an error, so
    ''' callers must compare against that string.
    ''' </summary>
    Public Function ReturnWord(ByVal searchStr As String) As String

        Dim Row As Data.DataRow
        Dim retStr As String

        Try

            Row = dtWordList.Rows.Find(searchStr)
            If Not Row Is Nothing Then
                retStr = Row("Indic").ToString
            Else
                retStr = ""
            End If

            If retStr.Length = 0 Then Return "Null"

            Dim str As String = Me.objConverter.Iscii2Uni(retStr, "DV")
            str = str.Replace("$", "'")
            Return str

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
            Return "Null"
        End Try


    End Function
    ''' <summary>
    ''' Adds one pair, with the English trimmed and lower-cased and the Indic text passed through
    ''' UnicodeToIscii. A duplicate English key or a conversion error returns False and adds
    ''' nothing. The row is left in Added state, and the file stays unchanged until UpdateDict runs.
    ''' </summary>
    Public Function InsertRecord(ByVal strEng As String, ByVal strIndic As String) As Boolean
        Try
            strIndic = UnicodeToIscii(strIndic)
            dtWordList.Rows.Add(strEng.Trim.ToLower, strIndic.Trim)
            flag = False
            bDictUpdate = True
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reverses Encrypt: it decodes the Base64, decrypts with the shared key and IV under
    ''' RijndaelManaged's default CBC mode and PKCS7 padding, and reads the bytes back as text
    ''' through StreamReader. Exceptions are not caught here and reach LoadFile.
    ''' </summary>
    Private Function Decrypt(ByVal str As String) As String
        'setup the correct kes and IV values
        Dim strDecrypt As String = ""
        Using rijndael As New System.Security.Cryptography.RijndaelManaged
            Try
                rijndael.Key = KEY_128
                rijndael.IV = IV_128

                Using memoryStream As New IO.MemoryStream(System.Convert.FromBase64String(str))
                    Using cryptoStream As New System.Security.Cryptography.CryptoStream(memoryStream, _
                                      rijndael.CreateDecryptor(), _
                                      System.Security.Cryptography.CryptoStreamMode.Read)
                        Using reader As New IO.StreamReader(cryptoStream)
                            strDecrypt = reader.ReadToEnd()
                        End Using
                    End Using
                End Using
            Finally
                If rijndael IsNot Nothing Then
                    ' Clear releases the algorithm's resources, including its copy of the key,
                    ' whether or not decryption succeeded.
                    rijndael.Clear()
                End If
            End Try
        End Using
        Return strDecrypt
    End Function
    ''' <summary>
    ''' Writes the text as UTF-8 through a CryptoStream into memory and returns the ciphertext as
    ''' Base64. The whole multi-line table text from UpdateDict thus becomes one line without
    ''' breaks, which is why LoadFile needs only the file's first line.
    ''' </summary>
    Private Function Encrypt(ByVal str As String) As String
        Dim encrypted As Byte() = Nothing
        Using rijndael As New System.Security.Cryptography.RijndaelManaged
            Try
                rijndael.Key = KEY_128
                rijndael.IV = IV_128

                Using memoryStream As New IO.MemoryStream

                    Using cryptoStream As New System.Security.Cryptography.CryptoStream(memoryStream, _
                                         rijndael.CreateEncryptor(), _
                                         System.Security.Cryptography.CryptoStreamMode.Write)
                        Using writer As New IO.StreamWriter(cryptoStream)
                            writer.Write(str)
                        End Using

                        ' ToArray runs after the StreamWriter's Using ends, because disposing the
                        ' writer closes the CryptoStream and flushes the final padded block;
                        ' reading earlier would lose that block, and ToArray still works on a
                        ' closed MemoryStream.
                        encrypted = memoryStream.ToArray()
                    End Using
                End Using
            Finally
                If rijndael IsNot Nothing Then
                    rijndael.Clear()
                End If
            End Try
        End Using
        If encrypted IsNot Nothing Then
            Return Convert.ToBase64String(encrypted)
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Takes CRLF-separated "english=indic" lines and adds each pair whose English key is not yet
    ''' present. Existing entries are never overwritten, and a word repeated within the input keeps
    ''' its first value. As in LoadFile the last split piece is skipped, so the input must end with
    ''' a line break or its final line is lost. Keys are trimmed but not lower-cased, values are
    ''' stored as given, and bDictUpdate is left unchanged.
    ''' </summary>
    Public Function ImportRecord(ByVal ImportString As String) As Boolean
        'bulk insert record from excel function do in excel.vb
        Try


            Dim strImport() As String = ImportString.Split({vbCrLf}, StringSplitOptions.None)
            Dim arr() As String
            Dim Row As Data.DataRow

            For index As Integer = 0 To strImport.Length - 2

                arr = Split(strImport(index), "=")
                Row = dtWordList.Rows.Find(arr(0).Trim)
                If Row Is Nothing Then
                    dtWordList.Rows.Add(arr(0).Trim, arr(1).Trim)
                End If

            Next

            ' A line without "=" throws before this point, so the lines before it stay added but
            ' unaccepted and the method returns False.
            dtWordList.AcceptChanges()
            flag = False
            Return True

        Catch ex As Exception
            MsgBox("Remove duplicate entries from excel file before import data, " & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Compares ignoring case and removes only the first matching row, returning True; when nothing
    ''' matches, the function ends without a Return and yields False.
    ''' </summary>
    Public Function DeleteRecord(ByVal strEng As String) As Boolean

        Dim blnFlag As Boolean
        Try


            For Each rows As Data.DataRow In dtWordList.Rows
                If rows.Item(0).ToString.ToLower = strEng.ToLower Then
                    ' Delete marks an accepted row as deleted and AcceptChanges below removes it
                    ' from Rows; leaving the loop at once ensures at most one row goes.
                    rows.Delete()
                    blnFlag = True
                    Exit For
                End If
            Next
            If blnFlag = True Then
                dtWordList.AcceptChanges()
                flag = False
                bDictUpdate = True
                Return True
            End If
        Catch ex As Exception
            Return blnFlag
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the file at path str as plain text in Encoding.Default: "eed1" joined directly to
    ''' the first entry, then one "english=indic" per line. For example, rows (a,x) and (b,y) give
    ''' "eed1a=x" CRLF "b=y" CRLF, because Trim drops the builder's last break and WriteLine adds
    ''' one back. An empty table writes just "eed1" with no line break.
    ''' </summary>
    Public Sub WriteTable(ByVal dt As DataTable, ByVal str As String)
        'Now rewrite whole file
        Try
            Dim arr() As Object
            Using sw As New StreamWriter(str, False, System.Text.Encoding.Default)

                ' Cleared first because LoadFile appends every loaded line to the same builder.
                strBuilder.Remove(0, strBuilder.Length)
                For Each row As DataRow In dtWordList.Rows()
                    arr = row.ItemArray
                    strBuilder.AppendLine(arr(0).ToString & "=" & arr(1).ToString)
                Next
                If strBuilder.ToString.Trim.Length = 0 Then
                    sw.Write("eed1" & strBuilder.ToString.Trim)
                    strBuilder.Remove(0, strBuilder.Length)
                    sw.Close()
                    Exit Sub
                End If
                sw.WriteLine("eed1" + strBuilder.ToString.Trim)
                strBuilder.Remove(0, strBuilder.Length)
                sw.Close()
            End Using

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Error occured:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the whole table to the named .dct file, replacing it, in the layout LoadFile reads:
    ''' "eed1" CRLF, then "english=indic" CRLF for each row, all encrypted into one Base64 line.
    ''' Since every line ends in CRLF, LoadFile's split yields a trailing empty piece that its loop
    ''' skips. This also resets strDictionaryPath, does not clear bDictUpdate, and has no Try, so
    ''' write or encryption errors reach the caller.
    ''' </summary>
    Public Sub UpdateDict(ByVal dictName As Object)

        strDictionaryPath = AppDomain.CurrentDomain.BaseDirectory & "ParibhashaDict\"
        Dim str As String = "eed1" + vbCrLf
        Dim sw As StreamWriter
        For Each row As Data.DataRow In dtWordList.Rows          'get all words into str

            If Not row Is Nothing Then
                str = str & row.Item(0).ToString & "=" & row.Item(1).ToString & vbCrLf

            End If

        Next
        strDictionaryPath = strDictionaryPath & dictName & ".dct"
        sw = New StreamWriter(strDictionaryPath, False, System.Text.Encoding.Default)
        str = Encrypt(str)
        sw.WriteLine(str.Trim)
        sw.Dispose()
        sw.Close()

    End Sub
    ''' <summary>
    ''' Finds the row by the lower-cased English text and replaces its Indic value with the
    ''' UnicodeToIscii form, accepting the change at once; returns False when no row has that key.
    ''' </summary>
    Public Function Update(ByVal strEng As String, ByVal strRep As String) As Boolean
        'method for updating single word in the dictionary
        Dim Row As Data.DataRow
        Row = dtWordList.Rows.Find(strEng.ToLower)

        If Not Row Is Nothing Then

            strRep = UnicodeToIscii(strRep)
            Row("Indic") = strRep
            dtWordList.AcceptChanges()
            flag = False
            bDictUpdate = True


            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' InsertRecord and Update both call this, so the Indic values they store get the same
    ''' conversion that ReturnWord reverses.
    ''' </summary>
    Public Function UnicodeToIscii(ByVal strIndic As String) As String
        Return objConverter.Uni2Iscii(strIndic)
    End Function
    ''' <summary>
    ''' Copies the current .dct file into the backup folder. When a backup already exists, it asks
    ''' first, and any answer other than No deletes the old copy before copying, since File.Copy
    ''' without its overwrite flag fails on an existing target. A missing source file or backup
    ''' folder ends in the error message.
    ''' </summary>
    Public Sub Createbackup(ByVal dictName As Object)
        strDictionaryPath = AppDomain.CurrentDomain.BaseDirectory & "ParibhashaDict\"
        strDictionaryPath = strDictionaryPath & dictName & ".dct"
        Try
            If Not File.Exists(strBackupPath & "\" & dictName & ".dct") Then
                File.Copy(strDictionaryPath, strBackupPath & "\" & dictName & ".dct")

            Else
                Dim dlgResult As New DialogResult
                dlgResult = MessageBox.Show("Do you want to overwrite Backup Dictionary?", "Paribhasha kosh", MessageBoxButtons.YesNo, _
                                               MessageBoxIcon.Exclamation)

                If dlgResult <> Windows.Forms.DialogResult.No Then

                    File.Delete(strBackupPath & "\" & dictName & ".dct")
                    File.Copy(strDictionaryPath, strBackupPath & "\" & dictName & ".dct")
                End If

            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Error occured:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Releases a COM reference and forces a garbage collection in the Finally, whether or not the
    ''' release threw.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' Walks a directory tree depth-first: files of the current directory go to ProcessFile before
    ''' any subdirectory is entered, and each subdirectory gets a recursive call. A missing or
    ''' unreadable directory throws, since nothing here catches.
    ''' </summary>
    Public Shared Sub ProcessDirectory(ByVal targetDirectory As String)

        Dim fileEntries As String() = Directory.GetFiles(targetDirectory)

        For Each fileName As String In fileEntries
            ProcessFile(fileName)
        Next

        ' Recurse into subdirectories of this directory.
        Dim subdirectoryEntries As String() = Directory.GetDirectories(targetDirectory)
        For Each subdirectory As String In subdirectoryEntries
            ProcessDirectory(subdirectory)
        Next

    End Sub


    ''' <summary>
    ''' Only prints the path to the console.
    ''' </summary>
    Public Shared Sub ProcessFile(ByVal path As String)
        Console.WriteLine("Processed file '{0}'.", path)
    End Sub
    ''' <summary>
    ''' Returns a framework version number read from the registry, or 0.0 when none is found. For a
    ''' missing key or value the lookup gives Nothing, and using it raises NullReferenceException,
    ''' which each inner Catch turns into 0.0. A denied registry read skips all remaining checks
    ''' through the SecurityException Catch, and the Finally closes only the key opened last.
    ''' </summary>
    Public Function NFCheck() As Double

        Dim nfVersion As Double = 0.0

        Const SUBKEY As String = "Software\Microsoft\NET Framework Setup\NDP\"
        Dim ndpKey As Microsoft.Win32.RegistryKey = Nothing

        Try
            ' This block raises the version step by step, but a missing key anywhere in the chain
            ' resets it to 0.0. For example, with v1.1 through v4.0 present and v5.0 absent, the
            ' result is 0.0 and the fallbacks below run.
            If nfVersion = 0.0 Then
                Try
                    ' .NET Framework 1.1
                    ndpKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY & "v1.1.4322")
                    If ndpKey.GetValue("Install").ToString() = "1" Then
                        nfVersion = 1
                    End If
                    ' .NET Framework 2.0
                    ndpKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY & "v2.0.50727")
                    If ndpKey.GetValue("Install").ToString() = "1" Then
                        nfVersion = 2
                    End If
                    ' .NET Framework 3.0
                    ndpKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY & "v3.0\Setup")
                    If ndpKey.GetValue("Install").ToString() = "1" Then
                        nfVersion = 3
                    End If
                    ' .NET Framework 4.0
                    ndpKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY & "v4.0")
                    If ndpKey.GetValue("Install").ToString() = "1" Then
                        nfVersion = 4
                    End If
                    ' .NET Framework 5.0
                    ndpKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY & "v5.0")
                    If ndpKey.GetValue("Install").ToString() = "1" Then
                        nfVersion = 5
                    End If
                Catch e As ArgumentException
                    nfVersion = 0.0
                Catch e As NullReferenceException
                    nfVersion = 0.0
                End Try
            End If
            '.net Framework 4.5 check
            If nfVersion = 0.0 Then
                Try
                    ' .NET Framework 4.5
                    ndpKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY & "v4.5")
                    If ndpKey.GetValue("Install").ToString() = "1" Then
                        nfVersion = 4.5
                    End If
                Catch e As ArgumentException
                    nfVersion = 0.0
                Catch e As NullReferenceException
                    nfVersion = 0.0
                End Try
            End If
            '.net Framework 4.0 check
            If nfVersion = 0.0 Then
                Try
                    ' .NET Framework 4.0
                    ndpKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY & "v4.0")
                    If ndpKey.GetValue("Install").ToString() = "1" Then
                        nfVersion = 4
                    End If
                Catch e As ArgumentException
                    nfVersion = 0.0
                Catch e As NullReferenceException
                    nfVersion = 0.0
                End Try
            End If
            '.net Framework 3.5 Check
            If nfVersion = 0.0 Then
                Try
                    ' .NET Framework 3.5
                    ndpKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY & "v3.5")
                    If ndpKey.GetValue("Install").ToString() = "1" Then
                        nfVersion = 3.5
                    End If
                Catch e As ArgumentException
                    nfVersion = 0.0
                Catch e As NullReferenceException
                    nfVersion = 0.0
                End Try
            End If
            '.net Framework 3.0 Check
            If nfVersion = 0.0 Then
                Try
                    ndpKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY & "v3.0\Setup")
                    ' This check and the next two read InstallSuccess instead of Install.
                    If ndpKey.GetValue("InstallSuccess").ToString() = "1" Then
                        nfVersion = 3
                    End If
                Catch e As ArgumentException
                    nfVersion = 0.0
                Catch e As NullReferenceException
                    nfVersion = 0.0
                End Try
            End If
            '.net Framework 3.0\Windows Communication Foundation Check
            If nfVersion = 0.0 Then
                Try
                    ndpKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY & "v3.0\Setup\Windows Communication Foundation")
                    If ndpKey.GetValue("InstallSuccess").ToString() = "1" Then
                        nfVersion = 3
                    End If
                Catch e As ArgumentException
                    nfVersion = 0.0
                Catch e As NullReferenceException
                    nfVersion = 0.0
                End Try
            End If
            '.net Framework 3.0\Windows Workflow Foundation Check
            If nfVersion = 0.0 Then
                Try
                    ndpKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY & "v3.0\Setup\Windows Workflow Foundation")
                    If ndpKey.GetValue("InstallSuccess").ToString() = "1" Then
                        nfVersion = 3
                    End If
                Catch e As ArgumentException
                    nfVersion = 0.0
                Catch e As NullReferenceException
                    nfVersion = 0.0
                End Try
            End If
            '.net Framework 2.0 check
            If nfVersion = 0.0 Then
                Try
                    ' .NET Framework 2.0 
                    ndpKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY & "v2.0.50727")
                    If ndpKey.GetValue("Install").ToString() = "1" Then
                        nfVersion = 2
                    End If
                Catch e As ArgumentException
                    nfVersion = 0.0
                Catch e As NullReferenceException
                    nfVersion = 0.0
                End Try
            End If
            '.net Framework 1.1 check
            If nfVersion = 0.0 Then
                Try
                    ' .NET Framework 1.1
                    ndpKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY & "v1.1.4322")
                    If ndpKey.GetValue("Install").ToString() = "1" Then
                        nfVersion = 1.1
                    End If
                Catch e As ArgumentException
                    nfVersion = 0.0
                Catch e As NullReferenceException
                    nfVersion = 0.0
                End Try
            End If
        Catch e As Security.SecurityException
        Finally
            If ndpKey IsNot Nothing Then
                ndpKey.Close()
            End If
        End Try
        Return nfVersion
    End Function
End Class
