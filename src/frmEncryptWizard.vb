' A wizard dialog that re-keys the stored login passwords. It either encrypts them with a numeric
' key the user types, or decrypts them with an empty new key. Callers enter through
' EncrpytPasswords or DecryptPasswords, which set Mode and the host and open the dialog modally;
' cmdNext then steps through the panels via ShowPage. The "Begin" click runs DoConversion with the
' authentication policy switched off for the duration. DoConversion checks the stored key state,
' stops running services, backs up AUTH.TAB, reads every login with the old key, rewrites each one
' with the new key, and restarts only the services it stopped.
Imports System.IO

Friend Class frmEncryptWizard
    Inherits System.Windows.Forms.Form
    
    ''' <summary>
    ''' Current wizard step, 1-based. It is used as the character position in the PAGE_ORDER
    ''' strings.
    ''' </summary>
    Private mnCurrentPage As Short
    Dim Mode As CryptMode
    Dim msHost As String
    ''' <summary>
    ''' Each character is the picDisplay index shown at the step of the same position. Decrypt goes
    ''' step 1 → panel 0, step 2 → panel 2; encrypt goes 1 → 1, 2 → 0, 3 → 2.
    ''' </summary>
    Const PAGE_ORDER_DECRYPT = "02"
    Const PAGE_ORDER_ENCRYPT = "102"

    Private Enum CryptMode
        Encrypt
        Decrypt
    End Enum

    ''' <summary>
    ''' Built on first use by InitPagesList, so its indexes match the digits in the page-order
    ''' strings.
    ''' </summary>
    Private picDisplay As List(Of Panel) = Nothing


    ''' <summary>
    ''' Fills the list once; later calls leave it unchanged.
    ''' </summary>
    Private Sub InitPagesList()
        If (picDisplay Is Nothing) Then
            picDisplay = New List(Of Panel)
            picDisplay.Add(_picDisplay_0)
            picDisplay.Add(_picDisplay_1)
            picDisplay.Add(_picDisplay_2)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Behaviour depends on the button caption: "Begin" runs the conversion, "Finish" closes, and
    ''' anything else advances one step.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click

        Dim bPolicyOn As Boolean = False


        'The user has pressed next, do the page transition. At the end, clicking
        'next once more will update the form.
        If cmdNext.Text = "Begin" Then

            'First turn off the authentication policy, the passwords must then be converted
            Dim sTmp As String = ""
            ' A result of 1 means the policy was on; it is remembered so it can be restored after
            ' the conversion.
            bPolicyOn = GetAuthPolicy(sTmp) = 1

            If bPolicyOn = True Then
                SetAuthPolicy(0, "")
            End If

            DoConversion()

            'TURN OLD POLICY back on
            If bPolicyOn Then
                SetAuthPolicy(1, "")
            End If

            ' Reloaded after the key and policy have both changed.
            Login.LoadAuthConfiguration()

            ' DoConversion advances the page and sets the "Finish" caption itself, so the generic
            ' step below must not run.
            Exit Sub
        End If


        ' Close does not end this handler: the step still increments, and ShowPage then finds no
        ' digit past the end of the order string and changes nothing.
        If cmdNext.Text = "Finish" Then
            Me.Close()
        End If

        mnCurrentPage = mnCurrentPage + 1
        If mnCurrentPage > 1 Then
            cmdPrevious.Visible = True
        End If
        ' Step 2 is only reached in encrypt mode, on leaving the key page. A non-numeric key rolls
        ' the step back to 1.
        If mnCurrentPage = 2 Then
            ' The KeyPress filter only covers typed characters, so the text is checked again here;
            ' an empty box also fails IsNumeric.
            If Not IsNumeric(txtKey.Text) Then
                mnCurrentPage = 1
                cmdPrevious.Visible = False
                MsgBox("You must enter a number for the key.", MsgBoxStyle.Exclamation, "Error")
                txtKey.Focus()
                Exit Sub
            Else
                cmdNext.Text = "Begin"
            End If
        End If

        ShowPage()

    End Sub

    ''' <summary>
    ''' sHost is copied into msHost. The dialog opens at step 1 on panel 1, the first digit of
    ''' PAGE_ORDER_ENCRYPT.
    ''' </summary>
    Public Sub EncrpytPasswords(ByRef sHost As String)

        msHost = sHost

        mnCurrentPage = 1
        Mode = CryptMode.Encrypt

        cmdPrevious.Visible = False

        InitPagesList()

        picDisplay(1).BringToFront()
        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' Reads the panel digit for the current step with Mid. For example, encrypt step 2 gives
    ''' Mid("102", 2, 1) = "0", which brings panel 0 forward and sets its status labels. A step past
    ''' the string end yields "" and returns without changes.
    ''' </summary>
    Private Sub ShowPage()


        InitPagesList()

        If Mode = CryptMode.Encrypt Then

            'Select Action
            If Len(Mid(PAGE_ORDER_ENCRYPT, mnCurrentPage, 1)) = 0 Then
                Exit Sub
            End If

            picDisplay(CShort(Mid(PAGE_ORDER_ENCRYPT, mnCurrentPage, 1))).BringToFront()
            If CShort(Mid(PAGE_ORDER_ENCRYPT, mnCurrentPage, 1)) = 0 Then

                lblStatus2.Text = "Backing up password file"
                lblStatus3.Text = "Encrypting passwords"
            End If
        Else

            'Select Action
            If Len(Mid(PAGE_ORDER_DECRYPT, mnCurrentPage, 1)) = 0 Then
                Exit Sub
            End If

            picDisplay(CShort(Mid(PAGE_ORDER_DECRYPT, mnCurrentPage, 1))).BringToFront()

            If CShort(Mid(PAGE_ORDER_DECRYPT, mnCurrentPage, 1)) = 0 Then
                lblStatus2.Text = "Backing up password file"
                lblStatus3.Text = "Decrypting passwords"
            End If

        End If

        ' Only step 1 receives the ready text.
        Select Case mnCurrentPage
            Case 1
                lblPrepare.Text = "CylaTia is ready to proceed. Click Next to continue with the procedure."
        End Select

    End Sub

    ''' <summary>
    ''' Decryption needs no key page, so the dialog opens directly on panel 0 with the "Begin"
    ''' caption.
    ''' </summary>
    Public Sub DecryptPasswords(ByRef sHost As String)

        msHost = sHost

        mnCurrentPage = 1
        Mode = CryptMode.Decrypt

        cmdPrevious.Visible = False


        InitPagesList()
        picDisplay(0).BringToFront()
        cmdNext.Text = "Begin"
        Me.ShowDialog()

    End Sub

    Private Sub cmdPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrevious.Click

        mnCurrentPage = mnCurrentPage - 1

        ' Resetting the caption keeps the next click from starting the conversion after stepping
        ' back from the key check.
        cmdNext.Text = "Next &>"

        ShowPage()

        If mnCurrentPage = 1 Then cmdPrevious.Visible = False

    End Sub

    ''' <summary>
    ''' Any trapped error jumps to errHandle, which restarts the recorded services. The labels
    ''' lblStatus1 to lblStatus4 are bolded in turn to show progress.
    ''' </summary>
    Private Sub DoConversion()

        On Error GoTo errHandle

        Cursor.Current = Cursors.WaitCursor

        Dim oldKey As String = Login.GetEncryptionKey(gHost)
        Dim newKey As String = ""

        If Mode = CryptMode.Encrypt Then

            ' Decrypt mode keeps newKey empty, so the logins are rewritten with no key.
            newKey = txtKey.Text
        Else
            newKey = ""
        End If

        ' Decrypt needs an existing key and encrypt needs none. Encrypting when a key is already
        ' stored stops here before any service is touched.
        If (Mode = CryptMode.Decrypt And String.IsNullOrEmpty(oldKey)) _
            Or (Mode = CryptMode.Encrypt And Not String.IsNullOrEmpty(oldKey)) Then

            Cursor.Current = Cursors.Default

            Dim sError = ""
            If Mode = CryptMode.Decrypt Then
                sError = "There is no key set in the registry. Decryption cannot be performed."
            Else
                sError = "The registry indicates that the passwords are already encrypted. Cannot proceed."
            End If
            MsgBox(sError, MsgBoxStyle.Exclamation, "Error")
            Exit Sub
        End If

        'Stop the running services
        lblStatus1.Font = New System.Drawing.Font(lblStatus1.Font, FontStyle.Bold)

        Me.Refresh()
        ' Create the list of services that are running and stop them.
        Dim runningServices As List(Of String) = New List(Of String)
        ' Enumeration protocol: clear the fields and set Status to -1 before each Find call; a
        ' result of 1 means a service was loaded into the object.
        Dim objService As Service = New Service()
        objService.Host = gHost
        objService.ShortName = ""
        objService.DisplayName = ""
        objService.Status = -1
        Dim res As Long = objService.FindFirstService()
        If (res = 1) Then
            Do
                If (objService.Running) Then
                    ' Only the services stopped here are recorded, so RestartServices leaves
                    ' services that were already stopped alone.
                    runningServices.Add(objService.ShortName)
                    StoppingServiceLabel.Text = objService.DisplayName
                    StoppingServiceLabel.Visible = True
                    Me.Refresh()
                    objService.StopService()
                End If
                objService.ShortName = ""
                objService.DisplayName = ""
                objService.Status = -1
                res = objService.FindNextService()
            Loop Until res <> 1
        End If
        StoppingServiceLabel.Visible = False

        'Check that the key can be written to the registry
        If Not Login.SetEncryptionKey(newKey) Then
            Cursor.Current = Cursors.Default
            MsgBox("Had to abort conversion, since writing to registry failed.", MsgBoxStyle.Exclamation, "Error")
        Else
            Login.SetEncryptionKey(oldKey)
            lblStatus1.Font = New System.Drawing.Font(lblStatus1.Font, lblStatus1.Font.Style And Not FontStyle.Bold)
            lblStatus2.Font = New System.Drawing.Font(lblStatus2.Font, FontStyle.Bold)
            Me.Refresh()

            ' If CopyTo raises an error, the assignment is skipped and fiDestination stays
            ' Nothing. The check below reports that using Err.Description.
            On Error Resume Next
            Dim fiSource, fiDestination As FileInfo
            Dim sDir As String = GetCylaTiaDirectory(gHost)
            If Directory.Exists(sDir) Then
                If Not Directory.Exists(sDir + "\backup") Then
                    Dim di As DirectoryInfo = Directory.CreateDirectory(sDir + "\backup")
                    If di Is Nothing Then
                        Login.SetEncryptionKey(oldKey)
                        Cursor.Current = Cursors.Default
                        MsgBox("Could not create backup directory in your CylaTia path. Conversion cannot continue.", MsgBoxStyle.Exclamation, "Error")
                        lblStatus2.Font = New System.Drawing.Font(lblStatus2.Font, lblStatus2.Font.Style And Not FontStyle.Bold)
                        RestartServices(runningServices)
                        Exit Sub
                    End If
                End If

                fiSource = New FileInfo(GetMailConfigDirectory(gHost) + "\AUTH.TAB")
                ' The True argument overwrites a backup left by an earlier run.
                fiDestination = fiSource.CopyTo(sDir + "\backup\AUTH_BACKUP.TAB", True)

                If fiDestination Is Nothing Then
                    Login.SetEncryptionKey(oldKey)
                    Cursor.Current = Cursors.Default
                    MsgBox("Error:" + Err.Description & vbCrLf & "Conversion aborted, can't back up AUTH.TAB file.", MsgBoxStyle.Exclamation, "Error")
                    lblStatus2.Font = New System.Drawing.Font(lblStatus2.Font, lblStatus2.Font.Style And Not FontStyle.Bold)

                    RestartServices(runningServices)
                    Exit Sub
                End If
            Else
                Login.SetEncryptionKey(oldKey)
                Cursor.Current = Cursors.Default
                MsgBox("Your CylaTia directory could not be found. There is a problem with your installation. Conversion of passwords has failed.", MsgBoxStyle.Exclamation, "Error")
                lblStatus2.Font = New System.Drawing.Font(lblStatus2.Font, lblStatus2.Font.Style And Not FontStyle.Bold)
                RestartServices(runningServices)
                Exit Sub
            End If

            ' Error trapping to errHandle resumes for the re-encryption phase.
            On Error GoTo errHandle

            lblStatus2.Font = New System.Drawing.Font(lblStatus2.Font, lblStatus2.Font.Style And Not FontStyle.Bold)
            lblStatus3.Font = New System.Drawing.Font(lblStatus3.Font, FontStyle.Bold)

            Me.Refresh()

            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Disabled while the logins are rewritten; re-enabled at the end or in errHandle.
            cmdNext.Enabled = False

            'Enumerate though all logins
            Dim oInstances As List(Of Login) = New List(Of Login)

            Dim oInstance As Login
            oInstance = New Login

            ' UpdateCypher(oldKey) is set before reading, so the Password values collected below
            ' are read under the key that is still stored.
            With oInstance
                .Host = msHost
                .SetHost()

                .Account = ""
                .Description = ""
                .Password = ""
                .Rights = ""
                .Status = -1
                .UserName = ""
                .UpdateCypher(oldKey)

                If (.FindFirstLogin() = 1) Then
                    Do
                        ' A separate copy is needed because oInstance's fields are cleared and
                        ' reused by the next FindNextLogin call.
                        Dim oInstanceData As New Login

                        oInstanceData.Account = oInstance.Account
                        oInstanceData.Description = oInstance.Description
                        oInstanceData.Host = oInstance.Host
                        oInstanceData.LastAttempt = oInstance.LastAttempt
                        oInstanceData.LastSuccessfulLogin = oInstance.LastSuccessfulLogin
                        oInstanceData.LoginAttempts = oInstance.LoginAttempts
                        oInstanceData.Password = oInstance.Password
                        oInstanceData.Rights = oInstance.Rights
                        oInstanceData.Status = oInstance.Status
                        oInstanceData.UserName = oInstance.UserName

                        oInstances.Add(oInstanceData)

                        .Account = ""
                        .Password = ""
                        .Rights = ""
                        .Status = -1
                        .UserName = ""
                        .Description = ""
                    Loop While (.FindNextLogin() = 1)
                End If
            End With

            ' The new key is stored only after every login is held in memory, then the
            ' configuration is reloaded to use it.
            Login.SetEncryptionKey(newKey)
            Login.LoadAuthConfiguration()
            Dim sPlainPassword As String

            For Each oInstanceData As Login In oInstances
                With oInstanceData

                    ' The password text read under the old key is passed to EditLogin after
                    ' UpdateCypher(newKey), so it is stored under the new key.
                    sPlainPassword = .Password
                    .Password = ""
                    .UpdateCypher(newKey)
                    .EditLogin(.UserName, .Status, sPlainPassword, .Account, .Description, .LoginAttempts, .LastAttempt,
                                .LastSuccessfulLogin, .Rights)

                End With
            Next

            Cursor.Current = Cursors.Default

            lblStatus3.Font = New System.Drawing.Font(lblStatus3.Font, lblStatus3.Font.Style And Not FontStyle.Bold)
            lblStatus4.Font = New System.Drawing.Font(lblStatus4.Font, FontStyle.Bold)

            Me.Refresh()

        End If

        ' Start all the previously running services
        RestartServices(runningServices)

        lblStatus4.Font = New System.Drawing.Font(lblStatus4.Font, lblStatus4.Font.Style And Not FontStyle.Bold)
        Me.Refresh()
        ' Moves to the final step, which is panel 2 in both modes: encrypt goes 2 → 3 and decrypt
        ' goes 1 → 2.
        mnCurrentPage = mnCurrentPage + 1
        cmdNext.Text = "Finish"

        cmdPrevious.Enabled = False
        cmdNext.Enabled = True

        ShowPage()
        Cursor.Current = Cursors.Default
        Exit Sub
' Errors trapped here restart the stopped services and return without moving to the final page.
errHandle:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description)
        RestartServices(runningServices)
        cmdNext.Enabled = True


    End Sub

    ''' <summary>
    ''' Walks the full service list again and starts each service whose ShortName was recorded. A
    ''' Nothing or empty list returns without enumerating.
    ''' </summary>
    Private Sub RestartServices(ByVal runningServices As List(Of String))
        If runningServices Is Nothing OrElse runningServices.Count = 0 Then Exit Sub
        Dim objService As Service = New Service()
        objService.Host = gHost
        objService.ShortName = ""
        objService.DisplayName = ""
        objService.Status = -1
        Dim res As Long = objService.FindFirstService()
        If (res = 1) Then
            Do
                If (runningServices.Contains(objService.ShortName)) Then
                    StartingServiceLabel.Text = objService.DisplayName
                    StartingServiceLabel.Visible = True
                    Me.Refresh()
                    objService.StartService()
                End If
                objService.ShortName = ""
                objService.DisplayName = ""
                objService.Status = -1
                res = objService.FindNextService()
            Loop Until res <> 1
        End If
        StartingServiceLabel.Visible = False
    End Sub

    ''' <summary>
    ''' Passes digits (codes 48–57), Enter (13) and Backspace (8). Any other key is replaced by code
    ''' 0 and marked handled so it never reaches the box.
    ''' </summary>
    Private Sub txtKey_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtKey.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If ((KeyAscii < 48) Or (KeyAscii > 57)) And (KeyAscii <> 13) And (KeyAscii <> 8) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
End Class
