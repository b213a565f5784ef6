' Property page for a service's logging settings: the activity and debug logs, their folders, and
' W3C logging, all stored under the service path taken from the page data, possibly on another
' host. Initialise keeps the host, service path and display name in fields that every later read,
' save and the logging dialog button depend on. Control handlers mark the page dirty and, for
' activity or debug log changes, set a restart flag. ApplyChanges saves all five values and, if
' the flag is set, warns once that the service must restart.
Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports System
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports CylaTia.Administration
Imports CylaTia.Administration.WebServers
Imports CylaTia.Administration.MEAORA.OracleHandler
Imports CylaTia.Administration.MEAORA
Imports CylaTia.Core.Installation
Imports CylaTia.Core.Configuration
Imports CylaTia.Enterprise
Friend Class ppgLogging
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl
    ''' <summary>
    ''' Set by any change to the activity or debug log settings. It is cleared when the page loads
    ''' and after the restart warning is shown.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean
    Private msHost As String

    Private ServiceRelativeRegistryPath As String
    Private ServiceDisplayName As String

    ''' <summary>
    ''' Enabling the activity log needs a restart; the path box, browse button and label are only
    ''' usable while the box is checked.
    ''' </summary>
    Private Sub chkActivityLog_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkActivityLog.CheckStateChanged
        Dirty = True

        mbServiceRestartNeeded = True

        txtActivityLogPath.Enabled = chkActivityLog.Checked
        cmdBrowseActivity.Enabled = chkActivityLog.Checked
        lblActivityPath.Enabled = chkActivityLog.Checked
    End Sub
    Private Sub chkDebugLog_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDebugLog.CheckStateChanged
        Dirty = True

        mbServiceRestartNeeded = True

        txtDebugLogPath.Enabled = chkDebugLog.Checked
        cmdBrowseDebug.Enabled = chkDebugLog.Checked
        lblDebugPath.Enabled = chkDebugLog.Checked
    End Sub
    ''' <summary>
    ''' The dialog opens at the current path. Only OK copies the choice back; the resulting
    ''' TextChanged event also marks the page dirty.
    ''' </summary>
    Private Sub cmdBrowseActivity_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseActivity.Click
        Dim pobjForm As New FolderBrowserDialog

        pobjForm.SelectedPath = txtActivityLogPath.Text

        If pobjForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtActivityLogPath.Text = pobjForm.SelectedPath
            mbServiceRestartNeeded = True
        End If
    End Sub
    Private Sub cmdBrowseDebug_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseDebug.Click
        Dim pobjForm As New FolderBrowserDialog

        pobjForm.SelectedPath = txtDebugLogPath.Text

        If pobjForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDebugLogPath.Text = pobjForm.SelectedPath
            mbServiceRestartNeeded = True
        End If
    End Sub
    ''' <summary>
    ''' Unlike the log checkboxes, this does not set the restart flag, so W3C changes save without
    ''' the restart warning.
    ''' </summary>
    Private Sub chkEnableLogging_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableLogging.CheckStateChanged
        Dirty = True

        cboLoggingType.Enabled = chkEnableLogging.Checked
        cmdLogging.Enabled = chkEnableLogging.Checked
        lblActiveLogType.Enabled = chkEnableLogging.Checked

    End Sub

    Private Sub cboLoggingType_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboLoggingType.TextChanged
        Dirty = True
    End Sub
    Private Sub cmdLogging_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLogging.Click
        frmLogging.SetLogging(ServiceDisplayName, ServiceRelativeRegistryPath, msHost)
    End Sub
    ''' <summary>
    ''' Data must hold the keys "host", "ServiceRelativeRegistryPath" and "ServiceDisplayName". A
    ''' missing key makes the dictionary lookup throw. "W3CLoggingSupported" is optional and counts
    ''' as true when absent.
    ''' </summary>
    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msHost = CStr(Data("host"))
        ServiceRelativeRegistryPath = CStr(Data("ServiceRelativeRegistryPath"))
        ServiceDisplayName = CStr(Data("ServiceDisplayName"))

        Dim W3CLoggingSupported As Boolean = True

        If Data.ContainsKey("W3CLoggingSupported") Then
            W3CLoggingSupported = CBool(Data("W3CLoggingSupported"))
        End If

        If W3CLoggingSupported = False Then
            W3CLoggingFrame.Hide()
        End If

        ' The folder browser would show this machine's folders, so it is hidden when the host is
        ' remote.
        If IsRemote(msHost) = True Then
            cmdBrowseActivity.Visible = False
            cmdBrowseDebug.Visible = False
        End If


        cboLoggingType.Items.Add("W3C Extended Log File Format")
        cboLoggingType.SelectedIndex = 0


        ' The stored flags are integers, and only 1 counts as enabled. Setting Checked raises
        ' CheckStateChanged only when the state actually changes, so the enabled states are also
        ' set directly here.
        chkActivityLog.Checked = (GetActivityLogEnabled(ServiceRelativeRegistryPath, msHost) = 1)

        txtActivityLogPath.Enabled = chkActivityLog.Checked
        cmdBrowseActivity.Enabled = chkActivityLog.Checked

        chkDebugLog.Checked = (GetDebugLogEnabled(ServiceRelativeRegistryPath, msHost) = 1)
        txtDebugLogPath.Enabled = chkDebugLog.Checked
        cmdBrowseDebug.Enabled = chkDebugLog.Checked

        txtActivityLogPath.Text = GetActivityLogPath(ServiceRelativeRegistryPath, msHost)
        txtDebugLogPath.Text = GetDebugLogPath(ServiceRelativeRegistryPath, msHost)

        chkEnableLogging.Checked = (GetW3CLogging(ServiceRelativeRegistryPath, msHost) = 1)

        cboLoggingType.Enabled = chkEnableLogging.Checked
        cmdLogging.Enabled = chkEnableLogging.Checked
        lblActiveLogType.Enabled = chkEnableLogging.Checked

        ' Loading values above triggers the change handlers, which set both flags. They are reset
        ' here so a freshly opened page counts as unchanged.
        mbServiceRestartNeeded = False
        Dirty = False
    End Sub
    ''' <summary>
    ''' Success is only set to False, when any save throws. Values written before the failure stay
    ''' saved, and the restart warning is then skipped.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            'Save Logging Config
            SetActivityLogEnabled(ServiceRelativeRegistryPath, CType(IIf(chkActivityLog.Checked, 1, 0), Integer), msHost)
            SetDebugLogEnabled(ServiceRelativeRegistryPath, CType(IIf(chkDebugLog.Checked, 1, 0), Integer), msHost)
            SetActivityLogPath(ServiceRelativeRegistryPath, txtActivityLogPath.Text, msHost)
            SetDebugLogPath(ServiceRelativeRegistryPath, txtDebugLogPath.Text, msHost)
            SetW3CLogging(ServiceRelativeRegistryPath, CType(IIf(chkEnableLogging.Checked, 1, 0), Integer), msHost)


            If mbServiceRestartNeeded Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the " & ServiceDisplayName & " service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                mbServiceRestartNeeded = False
            End If
        Catch e As Exception
            BrateTecSnapIn.ReportSnapInException(e, Nothing)
            Success = False
        End Try
    End Sub

    ''' <summary>
    ''' Every keystroke in the path box marks the page dirty and requires a restart, even if the
    ''' text ends up unchanged.
    ''' </summary>
    Private Sub txtActivityLogPath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtActivityLogPath.TextChanged
        Dirty = True

        mbServiceRestartNeeded = True
    End Sub
    Private Sub txtDebugLogPath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDebugLogPath.TextChanged
        Dirty = True

        mbServiceRestartNeeded = True
    End Sub

    Private Sub FlowLayoutPanel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FlowLayoutPanel1.Paint

    End Sub
End Class
