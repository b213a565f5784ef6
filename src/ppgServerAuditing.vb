' A property page that shows and edits server auditing for the host named in its initial data.
' Initialise loads the master switch from the host's registry and two further flags from the
' settings store. ApplyChanges writes all three back. Any checkbox change marks the page dirty and
' raises a restart notice on apply.
Imports System.Collections.Generic
Imports CylaTia.Administration

Friend Class ppgServerAuditing
    Inherits GenericPropertyPageControl
#Region "Events"
    ''' <summary>
    ''' Shared by all three checkboxes, so toggling any of them marks the page dirty and flags a
    ''' service restart.
    ''' </summary>
    Private Sub chkEnable_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnable.CheckStateChanged, sysLoginAuditing.CheckStateChanged, sysMailboxAuditing.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub
#End Region
#Region "enums"
#End Region
#Region "Methods"
    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
        msHost = CStr(Data.Item("host"))
        Settings.GetSettingList(Nothing)
        SettingControls.ReadCheckbox(sysLoginAuditing, "sysLoginAuditing", Nothing)
        SettingControls.ReadCheckbox(sysMailboxAuditing, "sysMailboxAuditing", Nothing)
        ' Only a stored Status of exactly 1 checks the box; a missing value falls back to the
        ' default 0, which leaves it unchecked.
        chkEnable.Checked = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Auditing", "Status", 0, msHost) = 1
        ' Cleared after loading, because assigning chkEnable.Checked above can raise
        ' CheckStateChanged and set the flag.
        mbServiceRestartNeeded = False
    End Sub
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            ' Writes 1 or 0 to the same key and value that Initialise reads, on the same host.
            modRegistry.SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Auditing", "Status", CInt(IIf(chkEnable.Checked, 1, 0)), msHost)
            SettingControls.WriteCheckbox(sysLoginAuditing, "sysLoginAuditing", Nothing)
            SettingControls.WriteCheckbox(sysMailboxAuditing, "sysMailboxAuditing", Nothing)
            If mbServiceRestartNeeded Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of all the CylaTia services before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Success is set only here; on a normal run it keeps whatever value the caller passed
            ' in.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub
#End Region
#Region "Properties"
#End Region
#Region "Data"
    Private msHost As String

    Dim mbServiceRestartNeeded As Boolean
#End Region
#Region "New and destructors"
#End Region

    Private Sub ppgServerAuditing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
