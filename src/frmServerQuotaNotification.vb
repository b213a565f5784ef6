' Lets an administrator view and edit a host's mailbox quota notification settings: whether quota
' management is enabled and how often notifications are polled. FormLoad creates the form for the
' given host, fills the interval before showing it modally, and the Load handler then fills the
' checkbox. Edits are tracked through two flags so that only user changes, not values loaded by
' code, trigger the restart notice. OK validates the interval, writes both settings back for the
' same host and closes.
Imports CylaTia.Administration

Friend Class frmServerQuotaNotification
    Inherits System.Windows.Forms.Form
    Private msHost As String
    ''' <summary>
    ''' Set around code that writes to the controls, so their change events don't count as user
    ''' edits.
    ''' </summary>
    Private mbDontChange As Boolean
    ''' <summary>
    ''' Becomes True on any user edit to the checkbox or interval text; OK then shows the service
    ''' restart notice.
    ''' </summary>
    Private mbChange As Boolean

    Private Sub chkEnableQuotaNotification_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableQuotaNotification.CheckStateChanged
        If mbDontChange = False Then
            mbChange = True
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim iInterval As Integer
        ' The interval is checked only when notification is enabled; when disabled, the text is
        ' saved only if it parses as an integer.
        If chkEnableQuotaNotification.Checked = True Then
            If Not Integer.TryParse(txtNotificationInterval.Text, iInterval) Then
                MessageBox.Show("You must enter a valid number for the notification interval.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtNotificationInterval.Focus()
                Exit Sub
            ElseIf CInt(txtNotificationInterval.Text) = 0 Then
                MessageBox.Show("You must enter a value greater than 0 for the notification interval.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtNotificationInterval.Focus()
                Exit Sub
            ElseIf CInt(txtNotificationInterval.Text) < 60 Then
                MessageBox.Show("Polling for quotas this often may adversely affect server performance.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        SetProps()
        If Integer.TryParse(txtNotificationInterval.Text, iInterval) Then
            SetMailboxQuotaNotificationInterval(iInterval, msHost)
        End If


        If mbChange Then
            MessageBox.Show("These changes require a restart of the CylaTia Management service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
        Me.Close()
    End Sub

    Sub SetProps()
        ' CheckState converts to 0 when unchecked and 1 when checked.
        SetQuotaManagementEnabled(CInt(chkEnableQuotaNotification.CheckState), msHost)

    End Sub

    Sub GetProps()

        chkEnableQuotaNotification.CheckState = GetQuotaManagementEnabled(msHost)

    End Sub

    Public Shared Sub FormLoad(ByRef sHost As String)

        Dim fFrmServeQuotaNotification As New frmServerQuotaNotification

        fFrmServeQuotaNotification.msHost = sHost

        ' The guard keeps the interval fill from setting mbChange; the checkbox is filled later in
        ' the Load handler under the same guard.
        fFrmServeQuotaNotification.mbDontChange = True
        fFrmServeQuotaNotification.txtNotificationInterval.Text = CStr(GetMailboxNotificationInterval(sHost))
        fFrmServeQuotaNotification.mbDontChange = False

        fFrmServeQuotaNotification.ShowDialog()
        fFrmServeQuotaNotification.Dispose()

    End Sub

    Private Sub frmServerQuotaNotification_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        mbDontChange = True
        GetProps()
        mbDontChange = False
    End Sub
    Private Sub txtNotificationInterval_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNotificationInterval.TextChanged
        If mbDontChange = False Then
            mbChange = True
        End If
    End Sub
    Private Sub txtNotificationInterval_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNotificationInterval.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Only digits, Enter (13) and Backspace (8) pass; any other key is replaced by character 0
        ' and marked handled, so it never reaches the box.
        If (KeyAscii < 48 Or KeyAscii > 57) And (KeyAscii <> 13) And (KeyAscii <> 8) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
End Class
