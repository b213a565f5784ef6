' Stand-in for ARPDev.modQuotedPrintable: quoted-printable encoding and decoding of message bodies
' (auto-responder text), done by MimeKit's encoders, with soft line breaks added by QuotedPrintableSplitBody.
Imports System.Text
Imports MimeKit.Encodings

Namespace ARPDev

    Public Module modQuotedPrintable

        Private Const DEFAULT_LINE_LENGTH As Integer = 76

        ''' <summary>
        ''' Quoted-printable text of the bytes, lines ended by CRLF. bHeader gives the RFC 2047 "Q" form
        ''' used inside header words (space as "_", one line).
        ''' </summary>
        Public Function QuotedPrintableEncode(ByVal aData As Byte(), ByVal bHeader As Boolean) As String
            If aData Is Nothing OrElse aData.Length = 0 Then Return ""
            Dim oEncoder As IMimeEncoder
            If bHeader Then
                oEncoder = New QEncoder(QEncodeMode.Text)
            Else
                oEncoder = New QuotedPrintableEncoder()
            End If
            Dim aOut(oEncoder.EstimateOutputLength(aData.Length) - 1) As Byte
            Dim iLength As Integer = oEncoder.Flush(aData, 0, aData.Length, aOut)
            Dim sResult As String = Encoding.ASCII.GetString(aOut, 0, iLength)
            ' MimeKit ends lines with LF alone; mail files use CRLF.
            Return sResult.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        End Function

        ''' <summary>
        ''' The bytes that quoted-printable text stands for; soft line breaks are removed. bHeader reads
        ''' the RFC 2047 "Q" form ("_" is a space). Characters that are not ASCII pass through as UTF-8.
        ''' </summary>
        Public Function QuotedPrintableDecode(ByVal sText As String, ByVal bHeader As Boolean) As Byte()
            If String.IsNullOrEmpty(sText) Then Return New Byte() {}
            Dim aData As Byte() = Encoding.UTF8.GetBytes(sText)
            Dim oDecoder As New QuotedPrintableDecoder(bHeader)
            Dim aOut(oDecoder.EstimateOutputLength(aData.Length) - 1) As Byte
            Dim iLength As Integer = oDecoder.Decode(aData, 0, aData.Length, aOut)
            Dim aResult(iLength - 1) As Byte
            Array.Copy(aOut, aResult, iLength)
            Return aResult
        End Function

        ''' <summary>
        ''' Breaks every line of quoted-printable text that is longer than iMaxLineLength (0 = 76) with
        ''' soft line breaks ("=" CRLF), never inside an "=XX" escape.
        ''' </summary>
        Public Function QuotedPrintableSplitBody(ByVal sText As String, ByVal iMaxLineLength As Integer) As String
            If String.IsNullOrEmpty(sText) Then Return ""
            If iMaxLineLength <= 0 Then iMaxLineLength = DEFAULT_LINE_LENGTH
            If iMaxLineLength < 4 Then iMaxLineLength = 4
            Dim aLines As String() = sText.Replace(vbCrLf, vbLf).Split(ControlChars.Lf)
            Dim oResult As New StringBuilder()
            For i As Integer = 0 To aLines.Length - 1
                Dim sLine As String = aLines(i)
                While sLine.Length > iMaxLineLength
                    ' Room for the "=" of the soft break.
                    Dim iCut As Integer = iMaxLineLength - 1
                    If sLine(iCut - 1) = "="c Then
                        iCut -= 1
                    ElseIf sLine(iCut - 2) = "="c Then
                        iCut -= 2
                    End If
                    oResult.Append(sLine, 0, iCut).Append("=").Append(vbCrLf)
                    sLine = sLine.Substring(iCut)
                End While
                oResult.Append(sLine)
                If i < aLines.Length - 1 Then oResult.Append(vbCrLf)
            Next
            Return oResult.ToString()
        End Function

    End Module

End Namespace
