' Webmail settings page: Initialise loads the request content-length limit control, the per-server
' Services option and two checkboxes, then clears Dirty. Each change handler sets Dirty, and
' ApplyChanges writes values back only while Dirty is set, then clears it. The sign-up checkbox is
' shown, read and written only when the product version is 10 or above.
Imports CylaTia.Administration

Public Class AdvancedWebMailProperties
    Inherits GenericPropertyPageControl

    Private sVal As Integer
    Private arrParams As New Dictionary(Of String, String)

    ' Overrides and additional required initialisation
    Protected Overrides Sub Initialise(Data As System.Collections.Generic.Dictionary(Of String, Object))

        ' Set contents from configuration here ...
        WebApplicationRequestContentLengthLimitControl.Initialise()
        Settings.GetSettingList(Nothing)

        ' A stored 1 selects index 0, and any other value selects index 1, so a stored 0 shows the
        ' second entry.
        Dim lVal As Integer = modConfig.GetLongWebmailOption(modRemoteAdmin.gHost, "Services", 1)
        If lVal = 1 Then
            cboServiceScreen.SelectedIndex = 0
        Else
            cboServiceScreen.SelectedIndex = 1
        End If

        SettingControls.ReadCheckbox(chkwebmailSMS, "webmailSMS", Nothing)
        ' Reading below depends on this visibility, so older versions never load sysSignUpStatus.
        chkwebmailSignUp.Visible = (CylaTia.Administration.modConfig.GetProductVersion("") >= 10)

        If chkwebmailSignUp.Visible Then
            SettingControls.ReadCheckbox(chkwebmailSignUp, "sysSignUpStatus", Nothing)
        End If

        ' Reset dirty ...
        Dirty = False

    End Sub

    ' Apply the changes made on this page
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        If Me.Dirty Then
            'Apply changes here
            If WebApplicationRequestContentLengthLimitControl.CanApply Then WebApplicationRequestContentLengthLimitControl.Apply()

            ' Set per server settings
            Select Case cboServiceScreen.SelectedIndex
                ' This inverts the Initialise mapping: index 0 stores 1 and index 1 stores 0. With
                ' no selection, nothing is written.
                Case 0
                    Call modConfig.SetLongWebmailOption(1, modRemoteAdmin.gHost, "Services")

                Case 1
                    Call modConfig.SetLongWebmailOption(0, modRemoteAdmin.gHost, "Services")
            End Select

            SettingControls.WriteCheckbox(chkwebmailSMS, "webmailSMS", Nothing)

            ' The version is checked again here instead of using Visible, matching Initialise's
            ' condition.
            If CylaTia.Administration.modConfig.GetProductVersion("") >= 10 Then
                SettingControls.WriteCheckbox(chkwebmailSignUp, "sysSignUpStatus", Nothing)
            End If

            Dirty = False
        End If
    End Sub


    Private Sub PageDirty(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkwebmailSMS.CheckStateChanged, chkwebmailSignUp.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub WebApplicationRequestContentLengthLimitControl_Changed() Handles WebApplicationRequestContentLengthLimitControl.CanApplyChanged
        Dirty = True
    End Sub

    Private Sub AdvancedWebMailProperties_Load(sender As Object, e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' This also fires when Initialise sets the index, which is why Initialise resets Dirty last.
    ''' </summary>
    Private Sub cboServiceScreen_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboServiceScreen.SelectedIndexChanged
        Dirty = True
    End Sub
End Class
