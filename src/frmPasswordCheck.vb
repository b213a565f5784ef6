''' <summary>
''' Checks every stored login against a password policy and lists the problems in a modal dialog.
''' CheckExistingPasswords copies the five policy values into the new form's fields and runs
''' CheckPostoffices before ShowDialog, so txtResult is complete when the dialog appears.
''' CheckPostoffices walks the logins with FindFirstLogin and FindNextLogin on one Login object. It
''' passes each user name and password to CheckPassword, which appends one line to txtResult for
''' each rule the password breaks. The policy fields are the only state shared between the entry
''' point and the checks.
''' </summary>
Friend Class frmPasswordCheck
    Inherits System.Windows.Forms.Form
    Public msHost As String = ""
    Dim mPasswordPolicy_MixedCase As Short
    Dim mPasswordPolicy_ContainsLetter As Short
    Dim mPasswordPolicy_ContainsNumeric As Short
    Dim mPasswordPolicy_ContainsSymbol As Short
    Dim mPasswordPolicy_MinimumLength As Short

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Collects every failed rule into sErr and appends it all to txtResult in one write at the
    ''' label, so one login can report several lines.
    ''' </summary>
    Private Sub CheckPassword(ByRef sUsername As String, ByRef sPassword As String)
        Dim cThisChar As Short
        Dim bLowerLetter As Boolean
        Dim bUpperLetter As Boolean
        Dim sErr As String
        Dim iLetter As Short
        Dim iNumeric As Short
        Dim iSymbol As Short
        Dim sMailbox As String
        Dim sPostoffice As String
        Dim lpCnt1 As Short

        'Initialize variables
        sErr = ""
        iNumeric = 0
        iSymbol = 0
        bLowerLetter = False
        bUpperLetter = False
        'Get the mailbox username and the postoffice name
        sMailbox = GetListItem(sUsername, "@", 1)
        sPostoffice = GetListItem(sUsername, "@", 2)
        'Quick validation check, make sure that we have found the postoffice name and that there is a password
        If String.IsNullOrEmpty(sPostoffice) Then
            sErr = sErr & sUsername & " has no postoffice, problem with configuration" & vbCrLf
            ' A missing postoffice or empty password jumps straight to the label, skipping all
            ' later checks but still writing the single message.
            GoTo CheckPasswordcFinished
        End If
        If String.IsNullOrEmpty(sPassword) Then
            sErr = sErr & sUsername & " has no password" & vbCrLf
            GoTo CheckPasswordcFinished
        End If
        'Check if the password is below the minimum length
        If mPasswordPolicy_MinimumLength > 0 Then
            If sPassword.Length < mPasswordPolicy_MinimumLength Then
                sErr = sErr & sUsername & " is below minimum length" & vbCrLf
            End If
        End If
        'Check for the most obvious of passwords
        If String.Compare(sPassword, "password", True) = 0 Then
            sErr = sErr & sUsername & " has a password of 'password'" & vbCrLf
        End If
        If String.Compare(sPassword, "test", True) = 0 Then
            sErr = sErr & sUsername & " has a password of 'test'" & vbCrLf
        End If
        If String.Compare(sPassword, "pass", True) = 0 Then
            sErr = sErr & sUsername & " has a password of 'pass'" & vbCrLf
        End If
        'Check if the password contains the mailbox name
        If sPassword.Contains(sMailbox) Then
            sErr = sErr & sUsername & " includes their mailbox name" & vbCrLf
        End If
        'Check if the password contains the postoffice name
        If sPassword.Contains(sPostoffice) Then
            sErr = sErr & sUsername & " includes their postoffice name" & vbCrLf
        End If
        'Analyse the characters in the password
        For lpCnt1 = 1 To sPassword.Length
            cThisChar = Asc(Mid(sPassword, lpCnt1, 1))
            If cThisChar >= Asc("a") And cThisChar <= Asc("z") Then
                bLowerLetter = True
                iLetter = 1
            ElseIf cThisChar >= Asc("A") And cThisChar <= Asc("Z") Then
                bUpperLetter = True
                iLetter = 1
            ElseIf cThisChar >= Asc("0") And cThisChar <= Asc("9") Then
                iNumeric = 1
            ElseIf (cThisChar >= Asc("!") And cThisChar <= Asc("/")) Or (cThisChar >= Asc(":") And cThisChar <= Asc("@")) Or (cThisChar >= Asc("[") And cThisChar <= Asc("`")) Or (cThisChar >= Asc("{") And cThisChar <= Asc("~")) Then
                iSymbol = 1
            End If
        Next lpCnt1
        'Check if we want mixed case
        If mPasswordPolicy_MixedCase = 1 Then
            If Not bLowerLetter Or Not bUpperLetter Then
                sErr = sErr & sUsername & " does not have mixed case" & vbCrLf
            End If
        End If
        'Check if we want at least one number
        If mPasswordPolicy_ContainsNumeric = 1 Then
            If iNumeric = 0 Then
                sErr = sErr & sUsername & " does not contain any numbers" & vbCrLf
            End If
        End If
        'Check if we want at least one letter
        If mPasswordPolicy_ContainsLetter = 1 Then
            If iLetter = 0 Then
                sErr = sErr & sUsername & " does not contain any letters" & vbCrLf
            End If
        End If
        'Check if we want at least one symbol
        If mPasswordPolicy_ContainsSymbol = 1 Then
            If iSymbol = 0 Then
                sErr = sErr & sUsername & " does not contain any symbols" & vbCrLf
            End If
        End If
CheckPasswordcFinished:
        txtResult.Text = txtResult.Text & sErr
    End Sub
    Private Sub CheckPostoffices()
        Dim oPassword As Login
        Dim lRet As Long
        Dim username As String
        Dim password As String
        oPassword = New Login
        With oPassword
            .Host = msHost
            .SetHost()

            .Account = ""
            .Password = ""
            .Status = -1
            .UserName = ""
            .Description = ""
            .Rights = ""

        End With
        ' Logins are read while the finder returns 1. Each found record's user name and password
        ' are read from the object's properties.
        lRet = oPassword.FindFirstLogin()
        Do While lRet = 1
            With oPassword
                username = .UserName
                password = .Password
                CheckPassword(username, password)
                .Password = password
                .UserName = username

            End With
            ' Clears the host and fields again before FindNextLogin, matching the state used for
            ' FindFirstLogin.
            With oPassword
                .Host = msHost
                .SetHost()

                .Account = ""
                .Password = ""
                .Status = -1
                .UserName = ""
                .Description = ""
                .Rights = ""

            End With
            lRet = oPassword.FindNextLogin()
        Loop
        ' Shows lblFail once the accumulated report exceeds 30000 characters.
        If Len(txtResult.Text) > 30000 Then lblFail.Visible = True
    End Sub
    ''' <summary>
    ''' The ByRef parameters are only read, then copied into the form, so the checks run with these
    ''' values.
    ''' </summary>
    Public Shared Sub CheckExistingPasswords(ByRef PasswordPolicy_MixedCase As Short, ByRef PasswordPolicy_ContainsLetter As Short, ByRef PasswordPolicy_ContainsNumeric As Short, ByRef PasswordPolicy_ContainsSymbol As Short, ByRef PasswordPolicy_MinimumLength As Short)
        Dim oForm As frmPasswordCheck
        oForm = New frmPasswordCheck
        oForm.lblFail.Visible = False
        oForm.mPasswordPolicy_MixedCase = PasswordPolicy_MixedCase
        oForm.mPasswordPolicy_ContainsLetter = PasswordPolicy_ContainsLetter
        oForm.mPasswordPolicy_ContainsNumeric = PasswordPolicy_ContainsNumeric
        oForm.mPasswordPolicy_ContainsSymbol = PasswordPolicy_ContainsSymbol
        oForm.mPasswordPolicy_MinimumLength = PasswordPolicy_MinimumLength
        oForm.CheckPostoffices()
        oForm.ShowDialog()
        oForm.Dispose()
    End Sub
End Class
