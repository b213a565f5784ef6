' A property page that shows and edits a host's IMAP service settings. Initialise reads each
' setting into its control and hides the version-gated ones. ApplyChanges writes them back in a
' fixed order. The version number and the quota-visibility flag are kept in fields so that saving
' skips exactly the controls that loading hid. The change handlers mark the page dirty, and the
' extension checkboxes also flag that a service restart is needed.
Option Strict On
Option Explicit On
Imports CylaTia.Administration
Imports System.Collections.Generic

Friend Class ppgIMAPSettings
    Inherits GenericPropertyPageControl
    ''' <summary>
    ''' Cleared on each Initialise and set only by the extension checkbox handler.
    ''' </summary>
    Dim mbServiceRestartNeeded As Boolean
    Dim msHost As String

    Dim mEnterpriseInstalled As Boolean
    ''' <summary>
    ''' Product version read once in Initialise; 10 and above gets the enforce-quota option, 11 and
    ''' above the upload size.
    ''' </summary>
    Dim mVersion As Int16
    Dim mQuotasShown As Boolean

    Const IMAP_RegRoot As String = "SOFTWARE\cylatia\cylatia\services\IMAP"


    Protected Overrides Sub Initialise(Data As System.Collections.Generic.Dictionary(Of String, Object))
        mbServiceRestartNeeded = False

        ' The caller's dictionary must hold a "host" entry; every host-specific read and write
        ' goes to this host.
        msHost = CStr(Data("host"))

        mVersion = CShort(modConfig.GetCylaTiaProductVersion(msHost))


        ' Is the enterprise product function available ?
        mEnterpriseInstalled = IsEnterpriseInstalled(msHost)

        Dim nMEEdition = CylaTia.Administration.modLicense.GetCylaTiaEdition(msHost)

        chkPublicFolders.Visible = IsEnterpriseInstalled(msHost)

        If mVersion >= 10 Then
            chkEnforceQuotas.Visible = True
        Else
            chkEnforceQuotas.Visible = False
        End If

        If mVersion >= 11 Then
            pnUploadSize.Visible = True
        Else
            pnUploadSize.Visible = False
        End If

        ' Stored flags are integers, and only the value 1 counts as on.
        chkPublicFolders.Checked = (GetIMAPPublicFolders(msHost) = 1)

        ' Set the auth extensions
        chkNTLM.Checked = CylaTia.Administration.modConfig.IMAPAuthenticationExtension_Enabled("NTLM")
        chkCRAM.Checked = CylaTia.Administration.modConfig.IMAPAuthenticationExtension_Enabled("CRAM-MD5")
        chkXLIST.Checked = CylaTia.Administration.modConfig.IMAPExtension_Enabled("XLIST")
        chkEnforceQuotas.Checked = (0 <> RegistryAccess.GetRegistryLong(IMAP_RegRoot, "Enforce quota", 0L, msHost))
        txtUploadSize.Text = CStr(RegistryAccess.GetRegistryLong(IMAP_RegRoot, "APPEND Max Message Size", 0L, msHost))
        ' The quota extension is offered from version 10 on, except in the MEES edition.
        mQuotasShown = (mVersion > 9 AndAlso Not nMEEdition = CylaTia.CylaTiaEdition.MEES)
        chkQuotas.Visible = mQuotasShown


        If chkQuotas.Visible Then
            chkQuotas.Checked = CylaTia.Administration.modConfig.IMAPExtension_Enabled("QUOTA")
        End If

        imapStartTLS.Checked = (GetIMAPStartTLS(msHost) = 1)
        imapLoginDisabled.Checked = (GetIMAPLoginDisabled(msHost) = 1)
        imapAllowPlainAuthentication.Checked = (GetIMAPAllowPlainAuthentication(msHost) = 1)

        ' Stacks frGeneral 6 units under frSecurity: a Top of 10 and Height of 120 put it at 136.
        frGeneral.Top = CInt(frSecurity.Height + frSecurity.Top + 6)
    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean
        Return True

    End Function

    ''' <summary>
    ''' Success is only ever set to False, in the catch block. The writes run in order, so a failure
    ''' leaves every setting before it saved and every setting after it unsaved.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try

            ' Each checkbox is stored as 1 or 0, matching the "= 1" tests used when loading.
            SetIMAPPublicFolders(CInt(IIf(chkPublicFolders.Checked, 1, 0)), msHost)

            CylaTia.Administration.modConfig.SetIMAPAuthenticationExtensionEnabled("NTLM", chkNTLM.Checked)
            CylaTia.Administration.modConfig.SetIMAPAuthenticationExtensionEnabled("CRAM-MD5", chkCRAM.Checked)
            CylaTia.Administration.modConfig.SetIMAPExtensionEnabled("XLIST", chkXLIST.Checked)

            SetIMAPLoginDisabled(CInt(IIf(imapLoginDisabled.Checked, 1, 0)), msHost)
            SetIMAPStartTLS(CInt(IIf(imapStartTLS.Checked, 1, 0)), msHost)

            SetIMAPAllowPlainAuthentication(CInt(IIf(imapAllowPlainAuthentication.Checked, 1, 0)), msHost)

            ' Uses the same condition as loading, so a hidden, never-loaded checkbox cannot
            ' overwrite the stored value.
            If mQuotasShown Then
                CylaTia.Administration.modConfig.SetIMAPExtensionEnabled("QUOTA", chkQuotas.Checked)
            End If

            If mVersion >= 11 Then
                Dim intUploadSize As Integer = 0

                ' A non-numeric or out-of-range size resets the box to 0 and is not saved; the
                ' settings after it are still written.
                If Not Integer.TryParse(txtUploadSize.Text, intUploadSize) Then
                    txtUploadSize.Text = CStr(0)
                    ' Keeps the page marked changed so the reset value is still pending.
                    Dirty = True
                Else
                    modRegistry.SetRegistryLong(IMAP_RegRoot, "APPEND Max Message Size", intUploadSize, msHost)


                End If
            End If


            ' The flag is written as 1 or 0, and loading treats any nonzero value as on.
            If mVersion >= 10 Then
                'set it
                modRegistry.SetRegistryLong(IMAP_RegRoot, "Enforce quota", CInt(IIf(chkEnforceQuotas.Checked, 1, 0)), msHost)
            End If

        Catch ex As Exception

            ' The exception is reported and swallowed, so the caller learns of it only through
            ' Success.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False

        End Try
    End Sub

    Private Sub ppgIMAPSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Besides XLIST, this handles NTLM, CRAM-MD5 and QUOTA. These are the extension settings, so a
    ''' change to any of them also flags that the service needs a restart.
    ''' </summary>
    Private Sub chkXLIST_CheckedChanged(sender As Object, e As EventArgs) Handles chkNTLM.CheckStateChanged, chkCRAM.CheckStateChanged, chkXLIST.CheckedChanged, chkQuotas.CheckedChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub chkPublicFolders_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles chkPublicFolders.CheckStateChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Setting Checked or Text in Initialise can raise these handlers too.
    ''' </summary>
    Private Sub chkPublicFolders_CheckedChanged(sender As Object, e As EventArgs) Handles chkPublicFolders.CheckedChanged, chkEnforceQuotas.CheckedChanged
        Dirty = True
    End Sub

    Private Sub imapAllowPlainAuthentication_CheckedChanged(sender As Object, e As EventArgs) Handles imapAllowPlainAuthentication.CheckedChanged
        Dirty = True
    End Sub

    Private Sub imapLoginDisabled_CheckedChanged(sender As Object, e As EventArgs) Handles imapLoginDisabled.CheckedChanged
        Dirty = True
    End Sub

    Private Sub chkCRAM_CheckedChanged(sender As Object, e As EventArgs) Handles chkCRAM.CheckedChanged
        Dirty = True
    End Sub

    Private Sub chkNTLM_CheckedChanged(sender As Object, e As EventArgs) Handles chkNTLM.CheckedChanged
        Dirty = True
    End Sub

    Private Sub imapStartTLS_CheckedChanged(sender As Object, e As EventArgs) Handles imapStartTLS.CheckedChanged
        Dirty = True
    End Sub

    Private Sub txtUploadSize_TextChanged(sender As Object, e As EventArgs) Handles txtUploadSize.TextChanged
        Dirty = True
    End Sub
End Class
