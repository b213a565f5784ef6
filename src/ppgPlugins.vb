' Edits the filter activity log setting and directory for one host, plus the scratch directory
' stored under "MTAFILTER", through modConfig. Initialise reads the host from Data("host") and
' loads the controls. Each user edit marks the page dirty and sets a restart flag. ApplyChanges
' writes the values back and, if the flag is set, warns that the MTA service must restart.
Option Strict Off
Option Explicit On

Imports CylaTia.Forms

Friend Class ppgPlugins
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Set in Initialise, and every host-specific modConfig read and write uses it, so Initialise
    ''' must run before ApplyChanges.
    ''' </summary>
    Private msHost As String
    ''' <summary>
    ''' Every edit handler sets this and nothing here clears it, so once it is true, each later
    ''' ApplyChanges shows the restart warning.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean


    Private Sub chkActivityLog_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkActivityLog.CheckStateChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True

        ' The path box and browse button can be used only while logging is checked.
        Me.txtActivityLogPath.Enabled = Me.chkActivityLog.Checked
        Me.cmdBrowseActivity.Enabled = Me.chkActivityLog.Checked
    End Sub

    Private Sub cmdBrowseActivity_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseActivity.Click
        Dim brwsFolder As New FolderBrowserDialog

        ' The dialog opens at the currently typed path.
        brwsFolder.SelectedPath = Me.txtActivityLogPath.Text

        If brwsFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtActivityLogPath.Text = brwsFolder.SelectedPath
            Me.Dirty = True
            mbServiceRestartNeeded = True
        End If
    End Sub

    Private Sub cmdSelectScratch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectScratch.Click
        Dim brwsFolder As New FolderBrowserDialog

        brwsFolder.SelectedPath = Me.txtScratch.Text

        If brwsFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtScratch.Text = brwsFolder.SelectedPath
            Me.Dirty = True
            mbServiceRestartNeeded = True
        End If
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try

            ' Stores 1 when checked and 0 otherwise, which matches the = 1 test in Initialise.
            modConfig.SetFilterActivityLogEnabled(IIf(Me.chkActivityLog.Checked = True, 1, 0), msHost)

            ' When logging is unchecked, the stored directory is not overwritten.
            If Me.chkActivityLog.Checked = True Then
                modConfig.SetFilterActivityLogDirectory(Me.txtActivityLogPath.Text, msHost)
            End If

            ' The scratch directory uses a fixed key, not msHost.
            modConfig.SetScratchDir("MTAFILTER", Me.txtScratch.Text)


            If mbServiceRestartNeeded = True Then
                modMain.ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the MTA service before they become active.", "Warning", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


        Catch ex As Exception
            ' Writes made before the failing call are not undone here, and Success is left
            ' unchanged when no exception occurs.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msHost = CStr(Data("host"))

        Me.chkActivityLog.Checked = (modConfig.GetFilterActivityLogEnabled(msHost) = 1)
        Me.txtActivityLogPath.Enabled = Me.chkActivityLog.Checked
        Me.cmdBrowseActivity.Enabled = Me.chkActivityLog.Checked
        Me.txtActivityLogPath.Text = modConfig.GetFilterActivityLogPath(Me.msHost)
        Me.txtScratch.Text = modConfig.GetScratchDir("MTAFILTER")
    End Sub

    Private Sub txtActivityLogPath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtActivityLogPath.TextChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub


    Private Sub txtScratch_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScratch.TextChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub
End Class
