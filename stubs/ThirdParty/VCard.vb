' Stand-in for ARPDev.DAVLIB.VCard: one vCard (2.1, 3.0 or 4.0) read from its text, its values looked up
' by property name and parameter, and written back as vCard text by ToString.
Imports System.Text

Namespace ARPDev.DAVLIB

    Public Class VCard

        Private Class VCardProperty
            Public Group As String = ""
            Public Name As String = ""
            ' Parameter names upper-case; a vCard 2.1 bare parameter ("WORK") is stored as TYPE=WORK.
            Public Parameters As New List(Of KeyValuePair(Of String, String))
            Public RawValue As String = ""
        End Class

        Private ReadOnly moProperties As New List(Of VCardProperty)

        ''' <summary>
        ''' Reads one card from its text (BEGIN:VCARD ... END:VCARD, or the lines between them). Folded
        ''' lines are unfolded, as are quoted-printable soft line breaks. What was loaded before is
        ''' replaced.
        ''' </summary>
        Public Sub Load(ByVal sText As String)
            moProperties.Clear()
            If String.IsNullOrEmpty(sText) Then Return
            For Each sLine As String In Unfold(sText)
                Dim oProperty As VCardProperty = ParseLine(sLine)
                If oProperty Is Nothing Then Continue For
                If oProperty.Name = "BEGIN" OrElse oProperty.Name = "END" Then Continue For
                moProperties.Add(oProperty)
            Next
        End Sub

        ''' <summary>
        ''' The text value of property sName ("EMAIL", "FN", "TEL", ...), decoded (quoted-printable and
        ''' the charset a vCard 2.1 line names, backslash escapes of 3.0/4.0). vParameter and vValue
        ''' narrow the search to lines that have that parameter (Nothing: any), with that value among its
        ''' values (Nothing: any value), e.g. "TYPE", "WORK". bFirst gives the first matching line;
        ''' otherwise the one marked preferred (TYPE=PREF or PREF=1), or the first when none is. ""
        ''' when no line matches.
        ''' </summary>
        Public Function GetStringValue(ByVal sName As String, ByVal vParameter As Object, ByVal vValue As Object, ByVal bFirst As Boolean) As String
            Dim oFound As VCardProperty = Nothing
            For Each oProperty As VCardProperty In moProperties
                If Not String.Equals(oProperty.Name, sName, StringComparison.OrdinalIgnoreCase) Then Continue For
                If vParameter IsNot Nothing AndAlso Not HasParameter(oProperty, CStr(vParameter), If(vValue Is Nothing, Nothing, CStr(vValue))) Then Continue For
                If oFound Is Nothing Then oFound = oProperty
                If bFirst Then Exit For
                If HasParameter(oProperty, "TYPE", "PREF") OrElse HasParameter(oProperty, "PREF", Nothing) Then
                    oFound = oProperty
                    Exit For
                End If
            Next
            If oFound Is Nothing Then Return ""
            Return DecodeValue(oFound)
        End Function

        ''' <summary>The card as vCard text, lines ended by CRLF and folded at 75 characters.</summary>
        Public Overrides Function ToString() As String
            Dim oResult As New StringBuilder()
            oResult.Append("BEGIN:VCARD").Append(vbCrLf)
            For Each oProperty As VCardProperty In moProperties
                Dim oLine As New StringBuilder()
                If oProperty.Group.Length > 0 Then oLine.Append(oProperty.Group).Append("."c)
                oLine.Append(oProperty.Name)
                For Each oParameter As KeyValuePair(Of String, String) In oProperty.Parameters
                    oLine.Append(";"c).Append(oParameter.Key)
                    If oParameter.Value IsNot Nothing Then oLine.Append("="c).Append(oParameter.Value)
                Next
                oLine.Append(":"c).Append(oProperty.RawValue)
                oResult.Append(FoldLine(oLine.ToString(), IsQuotedPrintable(oProperty))).Append(vbCrLf)
            Next
            oResult.Append("END:VCARD").Append(vbCrLf)
            Return oResult.ToString()
        End Function

        Private Shared Function Unfold(ByVal sText As String) As List(Of String)
            Dim oLines As New List(Of String)
            Dim aLines As String() = sText.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ControlChars.Lf)
            Dim bSoftBreak As Boolean = False
            For Each sLine As String In aLines
                If bSoftBreak Then
                    ' A quoted-printable value ending in "=" goes on with the next line as it stands.
                    oLines(oLines.Count - 1) = oLines(oLines.Count - 1).Substring(0, oLines(oLines.Count - 1).Length - 1) & sLine
                ElseIf sLine.Length > 0 AndAlso (sLine(0) = " "c OrElse sLine(0) = ControlChars.Tab) AndAlso oLines.Count > 0 Then
                    oLines(oLines.Count - 1) = oLines(oLines.Count - 1) & sLine.Substring(1)
                ElseIf sLine.Length > 0 Then
                    oLines.Add(sLine)
                Else
                    Continue For
                End If
                Dim sLast As String = oLines(oLines.Count - 1)
                bSoftBreak = sLast.EndsWith("=") AndAlso sLast.ToUpperInvariant().Contains("QUOTED-PRINTABLE") AndAlso sLast.IndexOf(":"c) < sLast.Length - 1
            Next
            Return oLines
        End Function

        Private Shared Function ParseLine(ByVal sLine As String) As VCardProperty
            ' The name and parameters end at the first colon outside a quoted parameter value.
            Dim iColon As Integer = -1
            Dim bQuoted As Boolean = False
            For i As Integer = 0 To sLine.Length - 1
                If sLine(i) = """"c Then
                    bQuoted = Not bQuoted
                ElseIf sLine(i) = ":"c AndAlso Not bQuoted Then
                    iColon = i
                    Exit For
                End If
            Next
            If iColon <= 0 Then Return Nothing

            Dim oProperty As New VCardProperty()
            oProperty.RawValue = sLine.Substring(iColon + 1)
            Dim aParts As List(Of String) = SplitOutsideQuotes(sLine.Substring(0, iColon), ";"c)
            Dim sName As String = aParts(0).Trim()
            Dim iDot As Integer = sName.LastIndexOf("."c)
            If iDot >= 0 Then
                oProperty.Group = sName.Substring(0, iDot)
                sName = sName.Substring(iDot + 1)
            End If
            oProperty.Name = sName.ToUpperInvariant()
            For i As Integer = 1 To aParts.Count - 1
                Dim sParameter As String = aParts(i).Trim()
                If sParameter.Length = 0 Then Continue For
                Dim iEquals As Integer = sParameter.IndexOf("="c)
                If iEquals < 0 Then
                    oProperty.Parameters.Add(New KeyValuePair(Of String, String)("TYPE", sParameter))
                Else
                    oProperty.Parameters.Add(New KeyValuePair(Of String, String)(sParameter.Substring(0, iEquals).Trim().ToUpperInvariant(), sParameter.Substring(iEquals + 1)))
                End If
            Next
            Return oProperty
        End Function

        Private Shared Function SplitOutsideQuotes(ByVal sText As String, ByVal cSeparator As Char) As List(Of String)
            Dim oParts As New List(Of String)
            Dim oPart As New StringBuilder()
            Dim bQuoted As Boolean = False
            For Each c As Char In sText
                If c = """"c Then bQuoted = Not bQuoted
                If c = cSeparator AndAlso Not bQuoted Then
                    oParts.Add(oPart.ToString())
                    oPart.Clear()
                Else
                    oPart.Append(c)
                End If
            Next
            oParts.Add(oPart.ToString())
            Return oParts
        End Function

        Private Shared Function ParameterValues(ByVal oProperty As VCardProperty, ByVal sName As String) As List(Of String)
            Dim oValues As New List(Of String)
            For Each oParameter As KeyValuePair(Of String, String) In oProperty.Parameters
                If String.Equals(oParameter.Key, sName, StringComparison.OrdinalIgnoreCase) Then
                    For Each sValue As String In SplitOutsideQuotes(If(oParameter.Value, ""), ","c)
                        oValues.Add(sValue.Trim().Trim(""""c))
                    Next
                End If
            Next
            Return oValues
        End Function

        Private Shared Function HasParameter(ByVal oProperty As VCardProperty, ByVal sName As String, ByVal sValue As String) As Boolean
            Dim oValues As List(Of String) = ParameterValues(oProperty, sName)
            If oValues.Count = 0 Then Return False
            If sValue Is Nothing Then Return True
            For Each s As String In oValues
                If String.Equals(s, sValue, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        Private Shared Function IsQuotedPrintable(ByVal oProperty As VCardProperty) As Boolean
            Return HasParameter(oProperty, "ENCODING", "QUOTED-PRINTABLE") OrElse HasParameter(oProperty, "TYPE", "QUOTED-PRINTABLE")
        End Function

        Private Shared Function DecodeValue(ByVal oProperty As VCardProperty) As String
            If IsQuotedPrintable(oProperty) Then
                Dim oCharset As Encoding = Encoding.UTF8
                Dim oCharsets As List(Of String) = ParameterValues(oProperty, "CHARSET")
                If oCharsets.Count > 0 Then
                    Try
                        oCharset = Encoding.GetEncoding(oCharsets(0))
                    Catch ex As ArgumentException
                    End Try
                End If
                ' vCard 2.1 knows no backslash escapes.
                Return oCharset.GetString(modQuotedPrintable.QuotedPrintableDecode(oProperty.RawValue, False))
            End If
            Dim oResult As New StringBuilder()
            Dim sRaw As String = oProperty.RawValue
            Dim i As Integer = 0
            While i < sRaw.Length
                Dim c As Char = sRaw(i)
                If c = "\"c AndAlso i + 1 < sRaw.Length Then
                    i += 1
                    Select Case sRaw(i)
                        Case "n"c, "N"c
                            oResult.Append(vbCrLf)
                        Case Else
                            oResult.Append(sRaw(i))
                    End Select
                Else
                    oResult.Append(c)
                End If
                i += 1
            End While
            Return oResult.ToString()
        End Function

        ' A quoted-printable line is folded with soft line breaks, any other with CRLF and a space.
        Private Shared Function FoldLine(ByVal sLine As String, ByVal bQuotedPrintable As Boolean) As String
            If bQuotedPrintable Then Return modQuotedPrintable.QuotedPrintableSplitBody(sLine, 76)
            If sLine.Length <= 75 Then Return sLine
            Dim oResult As New StringBuilder(sLine.Substring(0, 75))
            Dim i As Integer = 75
            While i < sLine.Length
                Dim iLength As Integer = Math.Min(74, sLine.Length - i)
                oResult.Append(vbCrLf).Append(" "c).Append(sLine, i, iLength)
                i += iLength
            End While
            Return oResult.ToString()
        End Function

    End Class

End Namespace
