' A modal dialog that edits SMTP listening ports: a main port, an optional alternate port with its
' own SSL, authentication and authentication-mode choices, and a grid of additional ports.
' GetSettings is the entry point. It builds the form, hides controls the host's version or edition
' does not support and fills the controls from its ByRef arguments. It then shows the dialog,
' copies the f_ fields back into those arguments and returns bReturn. cmdOK_Click validates the
' input and fills the f_ fields, while SetControlsStatus keeps enabled states in step with the
' alternate checkbox and the grid selection.
#Region " Imports "
Imports System.Collections.Generic
Imports CylaTia.Administration
Imports CylaTia.Administration.Console.BrateTecSnapIn
#End Region

Friend Class frmPortSettings
    Inherits System.Windows.Forms.Form

#Region " Form Code "
    ''' <summary>
    ''' Filled only by cmdOK_Click and read by GetSettings after ShowDialog returns.
    ''' </summary>
    Public f_txtSMTPPort As Integer
    Public f_chkSSL As Boolean
    Public f_chkAuth As Boolean
    Public f_AuthMode As Integer
    Public f_chkAlternateListen As Boolean
    Public f_txtAlternatePort As Integer
    Public f_chkSSLAlternate As Boolean
    Public f_chkAuthAlternate As Boolean
    Public f_AlternateAuthMode As Integer

    ''' <summary>
    ''' True only when OK passes every check; cancel and the close box leave it False.
    ''' </summary>
    Public bReturn As Boolean

    Private Sub chkAlternateListen_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkAlternateListen.CheckStateChanged

        SetControlsStatus()

    End Sub

    ''' <summary>
    ''' Alternate-port controls follow the alternate checkbox, and Remove is enabled only while at
    ''' least one grid row is selected.
    ''' </summary>
    Private Sub SetControlsStatus()
        txtAlternatePort.Enabled = chkAlternateListen.Checked
        chkSSLAlternate.Enabled = chkAlternateListen.Checked
        chkAuthAlternate.Enabled = chkAlternateListen.Checked
        AlternatePortAuthenticationMode.Enabled = chkAlternateListen.Checked
        RemoveAdditionalPortButton.Enabled = Me.AdditionalPortsList.SelectedRows.Count > 0
    End Sub

    ''' <summary>
    ''' Lets only digits (48 to 57), Enter (13) and Backspace (8) through; any other key, for
    ''' example "a" (97), becomes Chr(0) and is marked handled. cmdOK_Click still checks the text
    ''' itself.
    ''' </summary>
    Private Sub txtSMTPPort_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSMTPPort.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 13 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as the main port box.
    ''' </summary>
    Private Sub txtAlternatePort_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAlternatePort.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 13 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        bReturn = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks run in order, and the first failure shows a warning, focuses the box and exits with
    ''' the dialog still open.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        'Save Screen Settings

        If Not IsNumeric(txtSMTPPort.Text) Then
            MsgBox("You need to enter a port number.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Warning!")
            txtSMTPPort.Focus()
            Exit Sub
        End If

        ' CDbl is safe here because IsNumeric already passed; the allowed range is 1 to 65535, so
        ' "0" and "70000" are both rejected.
        If CDbl(txtSMTPPort.Text) < 1 OrElse CDbl(txtSMTPPort.Text) > 65535 Then
            MsgBox("You need to enter a valid port number.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Warning!")
            txtSMTPPort.Focus()
            Exit Sub
        End If

        ' The alternate port is validated only when alternate listening is checked.
        If chkAlternateListen.CheckState = Windows.Forms.CheckState.Checked Then
            If Not IsNumeric(txtAlternatePort.Text) Then
                MsgBox("You need to enter an alternate port number.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Warning!")
                txtAlternatePort.Focus()
                Exit Sub
            End If

            If CDbl(txtAlternatePort.Text) < 1 OrElse CDbl(txtAlternatePort.Text) > 65535 Then
                MsgBox("You need to enter a valid alternate port number.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Warning!")
                txtAlternatePort.Focus()
                Exit Sub
            End If
        End If

        ' If the user is about to update the port to listen on port 25 with SSL enabled....
        Integer.TryParse(txtSMTPPort.Text, Me.f_txtSMTPPort)
        ' These warnings are informational only and saving continues; if both SSL and
        ' authentication are checked on port 25, only the SSL message appears.
        If chkSSL.Checked And Me.f_txtSMTPPort = 25 Then
            MsgBox("Remote servers cannot send to your server over SSL on port 25. Enabling SSL on the default port 25 can block all inbound email. Only enable SSL for this port if you have a non-standard configuration.", MsgBoxStyle.Information, "Warning!")
        ElseIf chkAuth.Checked And Me.f_txtSMTPPort = 25 Then
            MsgBox("Remote servers do not authenticate when sending you email for local addresses. Enabling the option to require authentication on connections on port 25 can block all inbound email. Only enable this option if you have a non-standard configuration.", MsgBoxStyle.Information, "Warning!")
        End If

        ' CheckState converts to Boolean, with Unchecked giving False and both Checked and
        ' Indeterminate giving True.
        f_chkSSL = chkSSL.CheckState
        f_chkAuth = chkAuth.CheckState
        f_AuthMode = AuthenticationMode.SelectedIndex

        f_chkAlternateListen = chkAlternateListen.CheckState
        ' Parsed even when alternate listening is off; TryParse leaves 0 when the text is empty or
        ' not an integer.
        Integer.TryParse(txtAlternatePort.Text, Me.f_txtAlternatePort)
        f_chkSSLAlternate = chkSSLAlternate.CheckState
        f_chkAuthAlternate = chkAuthAlternate.CheckState
        f_AlternateAuthMode = AlternatePortAuthenticationMode.SelectedIndex

        bReturn = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the enabled states once the form loads, so they match the values GetSettings
    ''' assigned before showing it.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        SetControlsStatus()
    End Sub

    ''' <summary>
    ''' Row type for the additional ports grid, which binds to these properties; AuthenticationMode
    ''' holds a key from the combo column list (0, 1 or 2).
    ''' </summary>
    Public Class PortSettings
        Public Property Port As Integer
        Public Property RequiresSSL() As Boolean
        Public Property RequiresAuthentication() As Boolean

        Public Property AuthenticationMode() As Integer
    End Class

    ''' <summary>
    ''' Port and auth arguments are in/out; AdditionalPorts is edited in place through the grid
    ''' binding.
    ''' </summary>
    Public Shared Function GetSettings(ByRef Port As Integer, ByRef SSL As Boolean, ByRef Auth As Boolean, ByRef AuthMode As Integer, ByRef Alternate As Boolean, ByRef AlternatePort As Integer, ByRef AlternateSSL As Boolean, ByRef AlternateAuth As Boolean, ByRef AlternateAuthMode As Integer, ByVal AdditionalPorts As List(Of PortSettings)) As Boolean
        Dim frmPorts As New frmPortSettings

        Dim Version As Short = GetCylaTiaProductVersion(gHost)

        ' Set to false in case they press the 'x' on the top right of the dialog box
        frmPorts.bReturn = False

        ' hide controls not supported in the earlier versions
        If Version < 3 Then
            frmPorts.chkAuth.Visible = False
            frmPorts.chkAuthAlternate.Visible = False
        End If

        Dim MEEdition As CylaTiaEdition = GetCylaTiaEdition(gHost)

        ' enable ssl and more secure authentication per port
        frmPorts.chkSSL.Visible = MEEdition >= 200 Or Version >= 9
        frmPorts.chkSSLAlternate.Visible = MEEdition >= 200 Or Version >= 9
        frmPorts.AdditionalPortsContainer.Visible = MEEdition >= 200 Or Version >= 9
        frmPorts.AuthenticationMode.Visible = MEEdition >= 200 Or Version >= 9
        frmPorts.AlternatePortAuthenticationMode.Visible = MEEdition >= 200 Or Version >= 9


        ' authentication mode choices
        Dim sources As New List(Of KeyValuePair(Of Integer, String))
        ' The integer keys are stored in each row's AuthenticationMode, and the grid shows the
        ' matching text through DisplayMember.
        sources.Add(New KeyValuePair(Of Integer, String)(0, "Always allow"))
        sources.Add(New KeyValuePair(Of Integer, String)(1, "Never allow"))
        sources.Add(New KeyValuePair(Of Integer, String)(2, "Only secure (SSL/TLS)"))

        Dim sourceBindingSource As New BindingSource()
        sourceBindingSource.DataSource = sources

        ' ValueType matches the Integer property so the grid cell value and the list key compare
        ' equal.
        frmPorts.AuthenticationModeColumn.ValueMember = "Key"
        frmPorts.AuthenticationModeColumn.ValueType = GetType(Integer)
        frmPorts.AuthenticationModeColumn.DisplayMember = "Value"
        frmPorts.AuthenticationModeColumn.DataSource = sourceBindingSource

        'Default Controls to correct settings
        frmPorts.txtSMTPPort.Text = CStr(Port)
        frmPorts.chkSSL.Checked = SSL
        frmPorts.chkAuth.Checked = Auth
        ' The stored mode is used directly as a list position, so it must lie inside the combo's
        ' item range or ComboBox throws ArgumentOutOfRangeException; -1 means no selection.
        frmPorts.AuthenticationMode.SelectedIndex = AuthMode
        frmPorts.chkAlternateListen.Checked = Alternate
        frmPorts.txtAlternatePort.Text = CStr(AlternatePort)
        frmPorts.chkSSLAlternate.Checked = AlternateSSL
        frmPorts.chkAuthAlternate.Checked = AlternateAuth
        frmPorts.AlternatePortAuthenticationMode.SelectedIndex = AlternateAuthMode

        ' Set the binding source for the additional ports settings
        Dim additionalPortsBindingSource As New BindingSource()
        ' Binding straight to the caller's list means grid edits, additions and removals change
        ' AdditionalPorts itself, whatever button closes the dialog.
        additionalPortsBindingSource.DataSource = AdditionalPorts

        frmPorts.AdditionalPortsList.DataSource = additionalPortsBindingSource

        'Show the form as a dialog window
        'and wait for the user to close it.
        frmPorts.ShowDialog()

        'Get the data returned from the form.
        Port = frmPorts.f_txtSMTPPort
        SSL = frmPorts.f_chkSSL
        Auth = frmPorts.f_chkAuth
        AuthMode = frmPorts.f_AuthMode
        Alternate = frmPorts.f_chkAlternateListen
        AlternatePort = frmPorts.f_txtAlternatePort
        AlternateSSL = frmPorts.f_chkSSLAlternate
        AlternateAuth = frmPorts.f_chkAuthAlternate
        AlternateAuthMode = frmPorts.f_AlternateAuthMode

        ' The result is read before Dispose, since the f_ fields and bReturn live on the form.
        GetSettings = frmPorts.bReturn
        frmPorts.Dispose()


    End Function

    ''' <summary>
    ''' Handling DataError, even with an empty body, stops the grid from showing its default error
    ''' dialog for a cell value it cannot convert.
    ''' </summary>
    Private Sub AdditionalPortsList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles AdditionalPortsList.DataError

    End Sub

    ''' <summary>
    ''' Rows are collected first because removing them during the loop would change SelectedRows
    ''' while it is enumerated; the new-row placeholder is skipped because the grid refuses to
    ''' remove it.
    ''' </summary>
    Private Sub RemoveAdditionalPortButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveAdditionalPortButton.Click
        Dim rowsToDelete As New List(Of DataGridViewRow)
        For Each row As DataGridViewRow In AdditionalPortsList.SelectedRows
            If Not row.IsNewRow Then
                rowsToDelete.Add(row)
            End If
        Next
        For Each row As DataGridViewRow In rowsToDelete
            AdditionalPortsList.Rows.Remove(row)
        Next
    End Sub

    Private Sub AdditionalPortsList_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdditionalPortsList.SelectionChanged
        SetControlsStatus()
    End Sub

    ''' <summary>
    ''' AddNew on the BindingSource creates a PortSettings through its parameterless constructor and
    ''' appends it to the bound list. Any exception goes to ReportSnapInException instead of
    ''' escaping the click handler.
    ''' </summary>
    Private Sub AddAdditionalPortButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddAdditionalPortButton.Click
        Try
            Dim source As BindingSource = AdditionalPortsList.DataSource
            source.AddNew()
        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try
    End Sub
#End Region


End Class
