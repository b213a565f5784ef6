''' <summary>
''' Shows a modal dialog that reads a service's W3C logging settings (log directory, rollover period
''' and which extended fields are logged) through helper calls keyed by a registry path and host,
''' and writes them back. SetLogging fills the path and host fields before ShowDialog, OnShown reads
''' the current values into the controls, and OKButton_Click writes the edited values back and
''' closes. LogOptions links field keys to their display names, and the checked list is matched to
''' it by position. Nothing is written unless OK is clicked.
''' </summary>
Public Class frmLogging
    Private msHost As String

    Private Service As String
    Private RelativeServiceRegistryPath As String

    Private LogOptions As New Dictionary(Of String, String)

    ''' <summary>
    ''' The form is disposed by Using only after ShowDialog returns, once the user has closed the
    ''' dialog.
    ''' </summary>
    Public Shared Sub SetLogging(ByVal Service As String, ByVal RelativeServiceRegistryPath As String, ByVal sHost As String)
        Using oForm As New frmLogging
            oForm.Text = Service & " Logging"
            oForm.msHost = sHost
            oForm.Service = Service
            oForm.RelativeServiceRegistryPath = RelativeServiceRegistryPath
            oForm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Loading happens here rather than in the constructor because the host and path fields are
    ''' only set after the form is created.
    ''' </summary>
    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)

        ' The folder browser lists this machine's folders, so it is hidden for a remote host and
        ' the path must be typed.
        If IsRemote(msHost) Then
            Me.BrowseLogDirectory.Visible = False
        End If

        ' Period codes 0 to 3 map to the four radio buttons. Any other value leaves none checked,
        ' so the file name label stays empty and OK writes no rollover.
        Dim iPeriod As Integer = GetW3CLogRollOver(Me.RelativeServiceRegistryPath, msHost)
        If iPeriod = 0 Then
            ' Setting Checked raises CheckedChanged, which updates the file name label.
            Me.Hourly.Checked = True
        ElseIf iPeriod = 1 Then
            Me.Daily.Checked = True
        ElseIf iPeriod = 2 Then
            Me.Weekly.Checked = True
        ElseIf iPeriod = 3 Then
            Me.Monthly.Checked = True
        End If

        Me.LogDirectory.Text = GetW3CLogDirectory(Me.RelativeServiceRegistryPath, msHost)

        ' Each option is added to the list at the same index as its place in this dictionary's
        ' enumeration, which the OK handler relies on.
        Me.LogOptions = New Dictionary(Of String, String)
        Me.LogOptions.Add("date", "Date")
        Me.LogOptions.Add("time", "Time")
        Me.LogOptions.Add("c-ip", "Client IP Address")
        Me.LogOptions.Add("s-ip", "Server IP Address")
        Me.LogOptions.Add("s-port", "Server Port")
        Me.LogOptions.Add("cs-method", "Method")
        Me.LogOptions.Add("cs-uri-stem", "URI Strem")
        Me.LogOptions.Add("cs-uri-query", "URI Query")
        Me.LogOptions.Add("s-computername", "Server Name")
        Me.LogOptions.Add("sc-bytes", "Bytes Sent")
        Me.LogOptions.Add("cs-bytes", "Bytes Received")
        Me.LogOptions.Add("time-taken", "Time Taken")
        Me.LogOptions.Add("agent", "User Agent")

        'Logging options
        For Each sKey As KeyValuePair(Of String, String) In Me.LogOptions
            ' An option is checked only when its stored value is exactly "1".
            Me.ExtendedPropertiesList.Items.Add(sKey.Value, (GetLogOption(Me.RelativeServiceRegistryPath, sKey.Key, msHost) = "1"))
        Next

    End Sub
    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click
        'Setup the appropriate settings...

        ''''''''''''''''''''''''
        'Log Directory
        ''''''''''''''''''''''''
        SetW3CLogDirectory(Me.RelativeServiceRegistryPath, Me.LogDirectory.Text, msHost)

        ''''''''''''''''''''''''
        'Rollover
        ''''''''''''''''''''''''

        Dim iPeriod As Integer = -1
        If Me.Hourly.Checked Then
            iPeriod = 0
        ElseIf Me.Daily.Checked Then
            iPeriod = 1
        ElseIf Me.Weekly.Checked Then
            iPeriod = 2
        ElseIf Me.Monthly.Checked Then
            iPeriod = 3
        End If

        ' When iPeriod is still -1, no radio is checked and the stored rollover is left unchanged.
        If iPeriod <> -1 Then
            SetW3CLogRollOver(Me.RelativeServiceRegistryPath, iPeriod, msHost)
        End If

        ''''''''''''''''''''''''
        'Logging options
        ''''''''''''''''''''''''
        Dim iIdx As Integer = 0
        ' iIdx advances with the dictionary, so the third entry ("c-ip") is written 1 only if list
        ' index 2 is checked.
        For Each sKey As KeyValuePair(Of String, String) In Me.LogOptions
            SetLogOption(Me.RelativeServiceRegistryPath, sKey.Key, IIf(Me.ExtendedPropertiesList.CheckedIndices.Contains(iIdx), 1, 0), msHost)
            iIdx += 1
        Next

        Me.Close()
    End Sub

    Private Sub BrowseLogDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseLogDirectory.Click

        Dim oFolderBrowser As New System.Windows.Forms.FolderBrowserDialog
        oFolderBrowser.SelectedPath = Me.LogDirectory.Text
        If oFolderBrowser.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.LogDirectory.Text = oFolderBrowser.SelectedPath
        End If

    End Sub
    ''' <summary>
    ''' The pattern shows the placeholder parts of the log file name. For example, Daily gives
    ''' exyymmdd.log.
    ''' </summary>
    Private Sub UpdateLogFileNameDisplay()
        If Me.Hourly.Checked Then
            Me.LogFileName.Text = "exyymmddhh.log"
        ElseIf Me.Daily.Checked Then
            Me.LogFileName.Text = "exyymmdd.log"
        ElseIf Me.Weekly.Checked Then
            Me.LogFileName.Text = "exyymmww.log"
        ElseIf Me.Monthly.Checked Then
            Me.LogFileName.Text = "exyymm.log"
        Else
            Me.LogFileName.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Each radio fires on both check and uncheck, and every handler recomputes the label from the
    ''' checked button.
    ''' </summary>
    Private Sub Hourly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Hourly.CheckedChanged
        UpdateLogFileNameDisplay()
    End Sub

    Private Sub Daily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Daily.CheckedChanged
        UpdateLogFileNameDisplay()
    End Sub

    Private Sub Weekly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Weekly.CheckedChanged
        UpdateLogFileNameDisplay()
    End Sub

    Private Sub Monthly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Monthly.CheckedChanged
        UpdateLogFileNameDisplay()
    End Sub
End Class
