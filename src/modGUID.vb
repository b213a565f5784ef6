''' <summary>
''' Small string helpers: a new GUID as plain hex digits, the text between two markers, and a capped
''' count of delimited fields.
''' </summary>
Module modGUID

    Public Function GetGUID() As String
        ' The "N" format gives 32 hex digits without hyphens or braces.
        Return System.Guid.NewGuid.ToString("N")
    End Function

    ''' <summary>
    ''' Returns the text after the first StartString up to the next EndString, or "" when either is
    ''' missing; "a[bc]d" with "[" and "]" gives "bc".
    ''' </summary>
    Public Function GetSubString(ByRef SourceString As String, ByRef StartString As String, ByRef EndString As String) As String
        Dim iBeginPos As Integer
        Dim iEndPos As Integer
        Dim sReturnString As String

        On Error GoTo Err_GetSubString
        iBeginPos = InStr(1, SourceString, StartString, vbBinaryCompare)
        iEndPos = InStr(iBeginPos + Len(StartString), SourceString, EndString, vbBinaryCompare)

        If iBeginPos > 0 And iEndPos > 0 Then
            sReturnString = Mid(SourceString, iBeginPos + Len(StartString), iEndPos - (iBeginPos + Len(StartString)))
            GetSubString = sReturnString
        Else
            sReturnString = ""
            GetSubString = sReturnString
        End If
        Exit Function
Err_GetSubString:
        On Error Resume Next
        GetSubString = sReturnString
    End Function

    Public Function GetFieldCount(ByRef InString As String, ByRef FieldDelimiter As String) As Integer
        Dim lPos As Integer
        Dim lCount As Integer
        lPos = 0
        Do
            ' Counts delimiters plus one, so text with no delimiter is one field and "a,b,c" with
            ' "," is three; the loop stops at 50.
            lPos = InStr(lPos + 1, InString, FieldDelimiter, vbBinaryCompare)
            lCount = lCount + 1
        Loop While (lPos > 0 And lCount < 50)
        GetFieldCount = lCount
    End Function

End Module
