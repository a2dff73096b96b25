Imports System.Text

''' <summary>
''' Turns the Marathi side of an entry into ISCII, one Char per ISCII byte, for storage, and back
''' into Unicode for display. ASCII stays as it is, and so does any character ISCII cannot hold,
''' such as ₹, ʼ or ॥.
''' </summary>
Public Class Converter
    ' ISCII Devanagari. An unknown character throws, so that it can be kept as it is instead of
    ' becoming "?".
    Private Shared ReadOnly Iscii As Encoding = CodePagesEncodingProvider.Instance.GetEncoding(57002, New EncoderExceptionFallback, DecoderFallback.ReplacementFallback)

    Public Function Uni2Iscii(ByVal strUnicode As String) As String
        Dim result As New StringBuilder
        Dim rest As String = strUnicode
        Do
            Try
                AppendBytes(result, Iscii.GetBytes(rest))
                Return result.ToString
            Catch ex As EncoderFallbackException
                AppendBytes(result, Iscii.GetBytes(rest.Substring(0, ex.Index)))
                result.Append(rest(ex.Index))
                rest = rest.Substring(ex.Index + 1)
            End Try
        Loop
    End Function

    ''' <summary>
    ''' The script "DV" is Devanagari, ISCII code page 57002, the only one the dictionary uses.
    ''' Chars above 255 were kept as they are by Uni2Iscii and pass through.
    ''' </summary>
    Public Function Iscii2Uni(ByVal strIscii As String, ByVal strScript As String) As String
        Dim result As New StringBuilder
        Dim bytes As New List(Of Byte)
        For Each ch As Char In strIscii
            If AscW(ch) < 256 Then
                bytes.Add(CByte(AscW(ch)))
            Else
                result.Append(Iscii.GetString(bytes.ToArray)).Append(ch)
                bytes.Clear()
            End If
        Next
        Return result.Append(Iscii.GetString(bytes.ToArray)).ToString
    End Function

    Private Shared Sub AppendBytes(ByVal result As StringBuilder, ByVal bytes() As Byte)
        For Each b As Byte In bytes
            result.Append(ChrW(b))
        Next
    End Sub
End Class
