' Settings page for a mailbox's two-factor sign-in. Callers set Postoffice and MailboxName, then
' call Populate, which fills both lists from Login, selects the stored values and address, and
' applies the enabling rules through UpdateFormStatus. The change handlers set Dirty and raise
' CanApplyChanged, and Apply writes the choices back through Login.SetTwoFactorOptions.
Imports CylaTia.Forms
Imports CylaTia.Administration.Forms
Imports System.Windows.Forms

Public Class TwoFactorSettings
    Implements IAppliable

    Dim Dirty As Boolean = False

    Public Postoffice As String
    Public MailboxName As String

    ''' <summary>
    ''' Combo box entry that pairs display text with the key stored or sent to Login; ToString
    ''' returns Text so the combo box shows the text.
    ''' </summary>
    Public Class ListItem
        Public Text As String
        Public Key As String

        Public Sub New(ByVal sText As String, ByVal sKey As String)
            Text = sText
            Key = sKey
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Event CanApplyChanged() Implements IAppliable.CanApplyChanged

    ''' <summary>
    ''' Always True, so Apply is offered whether or not anything changed.
    ''' </summary>
    ReadOnly Property CanApply() As Boolean Implements IAppliable.CanApply
        Get
            Return True
        End Get
    End Property

    Private Sub RaiseCanApplyChanged()
        Dirty = True
        RaiseEvent CanApplyChanged()
    End Sub

    Public Sub Populate()
        Try
            'Clear Fields
            lstAddressType.Items.Clear()
            lstChallenge.Items.Clear()

            ' Setup the challenge drop down
            If Not String.IsNullOrEmpty(MailboxName) Then
                For Each item As KeyValuePair(Of String, String) In Login.ListTwoFactorProviders(False, "")
                    lstAddressType.Items.Add(New ListItem(item.Value, item.Key))
                Next

                For Each item As KeyValuePair(Of Integer, String) In Login.ListTwoFactorAuthenticationModels("")
                    ' The integer keys become strings here, so UpdateFormStatus compares the
                    ' selected challenge with "0" and SaveSettings converts it back to Integer.
                    lstChallenge.Items.Add(New ListItem(item.Value.ToString, item.Key))
                Next
            End If

            ' Get the current policy
            Dim TwoFactor As Login.TwoFactorAuthenticationModel
            TwoFactor = Login.GetTwoFactorAuthenticationModel(MailboxName, Postoffice)

            'Load the address settings
            Dim mailbox As New Mailbox
            mailbox.Postoffice = Postoffice
            mailbox.MailboxName = MailboxName
            Dim addr As String = mailbox.GetMailboxStringValue("TwoFactorAddress", "", True)
            Dim addrType As String = mailbox.GetMailboxStringValue("TwoFactorAddressType", "", True)
            If (String.IsNullOrEmpty(addrType)) Then addrType = "TOTP"

            Try
                'Select controls
                For Each item As ListItem In lstAddressType.Items
                    If (item.Key = addrType) Then
                        ' FindString returns the first item whose text starts with the matched
                        ' item's text; a key with no match falls back to the first entry below.
                        lstAddressType.SelectedIndex = lstAddressType.FindString(item.Text)
                        Exit For
                    End If
                Next
                If (lstAddressType.SelectedIndex = -1) Then
                    lstAddressType.SelectedIndex = 0
                End If
            Catch ex As Exception
            End Try

            Try
                'Select controls
                For Each item As ListItem In lstChallenge.Items
                    If (item.Key = TwoFactor) Then
                        lstChallenge.SelectedItem = item
                        Exit For
                    End If
                Next
                If (lstChallenge.SelectedIndex = -1) Then
                    lstChallenge.SelectedIndex = 0
                End If
            Catch ex As Exception
            End Try

            ' Setting the text and the selections above can fire the change handlers, so Dirty may
            ' already be True when Populate returns.
            txtAddress.Text = addr

            ' Runs after the selections so that the challenge rule overrides the enabling done by
            ' lstAddressType_SelectedIndexChanged.
            UpdateFormStatus()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub UpdateFormStatus()
        Try
            ' The address controls are editable only when no challenge is selected or its key is
            ' "0", and the text box is then also disabled for TOTP; for example, key "0" with TOTP
            ' enables the type list but not the text box.
            Dim enabled As Boolean = (lstChallenge.SelectedItem Is Nothing OrElse CType(lstChallenge.SelectedItem, ListItem).Key = "0")
            lstAddressType.Enabled = enabled
            lblAddressType.Enabled = enabled
            txtAddress.Enabled = enabled
            If (enabled) Then
                Dim item As ListItem = lstAddressType.SelectedItem
                If Not IsNothing(item) Then
                    txtAddress.Enabled = (item.Key <> "TOTP")
                End If
            End If
            lblAddress.Enabled = txtAddress.Enabled

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Dirty is cleared only when SaveSettings completes without an error.
    ''' </summary>
    Public Sub Apply() Implements IAppliable.Apply
        SaveSettings()
        Dirty = False
    End Sub

    Sub SaveSettings()
        Dim iChallenge As Integer
        Dim sAddressType As String

        Try
            ' SelectedItem is an Object, so Key is read late bound and its string converted to
            ' Integer; with nothing selected, the exception yields 0.
            iChallenge = lstChallenge.SelectedItem.Key
        Catch ex As Exception
            iChallenge = 0
        End Try

        Try
            sAddressType = lstAddressType.SelectedItem.Key
        Catch ex As Exception
            ' This default applies when no type is selected and differs from the TOTP default that
            ' Populate shows.
            sAddressType = "SMTP"
        End Try

        Try
            Login.SetTwoFactorOptions(iChallenge, sAddressType, txtAddress.Text, MailboxName, Postoffice)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub lstChallenge_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstChallenge.SelectedIndexChanged
        UpdateFormStatus()
        RaiseCanApplyChanged()
    End Sub

    Private Sub btnClearExceptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearExceptions.Click
        ' Takes effect at once without waiting for Apply, and does not mark the page dirty.
        Login.TwoFactor_Clear(MailboxName, Postoffice, True)
    End Sub

    Private Sub txtAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddress.TextChanged
        RaiseCanApplyChanged()
    End Sub

    Private Sub lstAddressType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddressType.SelectedIndexChanged
        Dim comboBox As ComboBox = sender
        Dim item As ListItem = comboBox.SelectedItem
        If Not IsNothing(item) Then
            ' Only the address type is checked here; the challenge rule is applied in
            ' UpdateFormStatus.
            txtAddress.Enabled = (item.Key <> "TOTP")
            lblAddress.Enabled = txtAddress.Enabled
        End If
        RaiseCanApplyChanged()
    End Sub

End Class
