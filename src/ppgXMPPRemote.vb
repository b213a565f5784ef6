' Loads nine chat-guest, SMTP and HTTP-upload settings into this page's text boxes and check
' boxes, marks the page dirty when any of them changes, and writes the same nine back on apply.
' Initialise runs first, storing the host and calling the settings list before the controls are
' filled. ApplyChanges writes under the same keys in the same order.
Imports System.Windows.Forms
Imports CylaTia.Administration
Friend Class ppgXMPPRemote
    Inherits GenericPropertyPageControl
    Private mbServiceRestartNeeded As Boolean

    Private msHost As String
    Private arrParams As New Dictionary(Of String, String)

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' Data must hold a "host" entry, or the Dictionary lookup throws.
        msHost = Data("host")

        Settings.GetSettingList(Nothing)

        ' Each Read and Write pair shares one setting key, so a control always reads from and
        ' writes to the same setting.
        SettingControls.ReadTextBox(txtChatGuestHost, "sysChatGuestHost", Nothing)
        SettingControls.ReadTextBox(txtChatGuestPort, "sysChatGuestPort", Nothing)
        SettingControls.ReadCheckbox(chkChatGuestSSL, "sysChatGuestSSL", Nothing)
        SettingControls.ReadCheckbox(chkChatAllowGuests, "sysChatAllowGuests", Nothing)
        SettingControls.ReadTextBox(txtChatSMTPHost, "sysChatSMTPHost", Nothing)
        SettingControls.ReadTextBox(txtChatSMTPPort, "sysChatSMTPPort", Nothing)

        SettingControls.ReadTextBox(txtUploadHost, "sysHTTPUploadHost", Nothing)
        SettingControls.ReadTextBox(txtUploadPort, "sysHTTPUploadPort", Nothing)
        SettingControls.ReadCheckbox(chkUploadSSL, "sysHTTPUploadSSL", Nothing)
    End Sub
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        ' The first write that throws skips all later writes, and earlier writes stay as written.
        Try
            SettingControls.WriteTextBox(txtChatGuestHost, "sysChatGuestHost", Nothing)
            SettingControls.WriteTextBox(txtChatGuestPort, "sysChatGuestPort", Nothing)
            SettingControls.WriteCheckbox(chkChatGuestSSL, "sysChatGuestSSL", Nothing)
            SettingControls.WriteCheckbox(chkChatAllowGuests, "sysChatAllowGuests", Nothing)
            SettingControls.WriteTextBox(txtChatSMTPHost, "sysChatSMTPHost", Nothing)
            SettingControls.WriteTextBox(txtChatSMTPPort, "sysChatSMTPPort", Nothing)

            SettingControls.WriteTextBox(txtUploadHost, "sysHTTPUploadHost", Nothing)
            SettingControls.WriteTextBox(txtUploadPort, "sysHTTPUploadPort", Nothing)
            SettingControls.WriteCheckbox(chkUploadSSL, "sysHTTPUploadSSL", Nothing)
        Catch ex As Exception
            ' Success is only ever set here, to False, so on a clean run it keeps whatever value
            ' the caller passed in.
            Success = False
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' One handler covers all nine edited controls.
    ''' </summary>
    Private Sub PageDirty(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChatGuestHost.TextChanged, txtChatGuestPort.TextChanged, txtChatSMTPHost.TextChanged, txtChatSMTPPort.TextChanged, chkChatAllowGuests.CheckStateChanged, chkChatGuestSSL.CheckStateChanged, txtUploadPort.TextChanged, txtUploadHost.TextChanged, chkUploadSSL.CheckStateChanged
        Dirty = True
    End Sub
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub ppgXMPPRemote_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub txtChatSMTPHost_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChatSMTPHost.TextChanged

    End Sub
End Class
