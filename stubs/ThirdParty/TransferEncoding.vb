' Stand-in for ARPDev.TransferEncoding and PriraTo.TransferEncoding: RFC 2047 encoding and decoding of
' MIME header words (subjects, display names, directory fields), done by MimeKit's Rfc2047 codec.
Imports System.Text
Imports MimeKit

Namespace ARPDev

    Public Class TransferEncoding

        ''' <summary>
        ''' Encodes text for a MIME header in the given charset: words that are plain printable ASCII stay
        ''' as they are, the others become =?charset?B|Q?...?= words. bPhrase encodes the text as a
        ''' phrase (display name: specials are quoted), bFold folds the result into lines of at most 76
        ''' characters. Nothing stays Nothing.
        ''' </summary>
        Public Shared Function EncodeMIMEHeader(ByVal sText As String, ByVal sCharset As String, ByVal bPhrase As Boolean, ByVal bFold As Boolean) As String
            If sText Is Nothing Then Return Nothing
            If sText.Length = 0 Then Return ""
            Dim oEncoding As Encoding = GetCharset(sCharset)
            Dim aEncoded As Byte()
            If bPhrase Then
                aEncoded = Utils.Rfc2047.EncodePhrase(oEncoding, sText)
            Else
                aEncoded = Utils.Rfc2047.EncodeText(oEncoding, sText)
            End If
            Dim sResult As String = Encoding.ASCII.GetString(aEncoded)
            If bFold Then sResult = Fold(sResult, 76)
            Return sResult
        End Function

        ''' <summary>
        ''' Decodes the =?charset?B|Q?...?= words of a MIME header value; text outside them is taken as
        ''' it stands (raw 8-bit text is read in the given charset). bPhrase decodes the value as a phrase
        ''' (quotes around a display name are removed), bFold unfolds a folded value first. Nothing gives "".
        ''' </summary>
        Public Shared Function DecodeMIMEHeader(ByVal sText As String, ByVal sCharset As String, ByVal bPhrase As Boolean, ByVal bFold As Boolean) As String
            If String.IsNullOrEmpty(sText) Then Return ""
            If bFold Then sText = sText.Replace(vbCrLf & " ", " ").Replace(vbCrLf & vbTab, vbTab)
            If sText.IndexOf("=?", StringComparison.Ordinal) < 0 Then Return sText
            Dim oEncoding As Encoding = GetCharset(sCharset)
            Dim oOptions As ParserOptions = ParserOptions.Default.Clone()
            oOptions.CharsetEncoding = oEncoding
            Dim aRaw As Byte() = oEncoding.GetBytes(sText)
            If bPhrase Then
                Return Utils.Rfc2047.DecodePhrase(oOptions, aRaw)
            End If
            Return Utils.Rfc2047.DecodeText(oOptions, aRaw)
        End Function

        Private Shared Function GetCharset(ByVal sCharset As String) As Encoding
            If String.IsNullOrEmpty(sCharset) Then Return Encoding.UTF8
            Try
                Return Encoding.GetEncoding(sCharset)
            Catch ex As ArgumentException
                Return Encoding.UTF8
            End Try
        End Function

        ' Breaks at the last space before the limit; a word longer than the limit stays whole.
        Private Shared Function Fold(ByVal sValue As String, ByVal iMax As Integer) As String
            Dim oResult As New StringBuilder()
            Dim sLine As String = ""
            For Each sWord As String In sValue.Split(" "c)
                If sLine.Length = 0 Then
                    sLine = sWord
                ElseIf sLine.Length + 1 + sWord.Length <= iMax Then
                    sLine = sLine & " " & sWord
                Else
                    oResult.Append(sLine).Append(vbCrLf)
                    sLine = " " & sWord
                End If
            Next
            oResult.Append(sLine)
            Return oResult.ToString()
        End Function

    End Class

End Namespace

Namespace PriraTo

    Public Class TransferEncoding

        ''' <summary>Same as ARPDev.TransferEncoding.EncodeMIMEHeader.</summary>
        Public Shared Function EncodeMIMEHeader(ByVal sText As String, ByVal sCharset As String, ByVal bPhrase As Boolean, ByVal bFold As Boolean) As String
            Return ARPDev.TransferEncoding.EncodeMIMEHeader(sText, sCharset, bPhrase, bFold)
        End Function

        ''' <summary>Same as ARPDev.TransferEncoding.DecodeMIMEHeader.</summary>
        Public Shared Function DecodeMIMEHeader(ByVal sText As String, ByVal sCharset As String, ByVal bPhrase As Boolean, ByVal bFold As Boolean) As String
            Return ARPDev.TransferEncoding.DecodeMIMEHeader(sText, sCharset, bPhrase, bFold)
        End Function

    End Class

End Namespace
