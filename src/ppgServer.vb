' Server property page that shows whether stored passwords are encrypted and keeps a global
' Windows authentication setting. UpdateDisplay uses the host's encryption key to choose which
' frame to show, the encrypt one or the unencrypt one. It runs when the page loads and after each
' encrypt or decrypt button press. Initialise loads the checkbox from the AUTH query's
' WindowsAuthenticationEnabled value, and ApplyChanges writes it back as "1" or "0".
Option Strict Off
Option Explicit On
Imports CylaTia.Administration
#Region "ppgServer - Implements the property page"
Friend Class ppgServer
    Inherits GenericPropertyPageControl

#Region "Change Tracking"

    Private Sub chkWindowsAuthentication_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkWindowsAuthentication.CheckStateChanged
        Dirty = True
    End Sub
#End Region


    Private Sub cmdEncrypt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEncrypt.Click
        Dim EncyptPass As CylaTia.Administration.Console.frmEncryptWizard
        EncyptPass = New CylaTia.Administration.Console.frmEncryptWizard
        ' The wizard form is created only to run this call against gHost, and UpdateDisplay then
        ' re-reads the key so the frames match the new state.
        EncyptPass.EncrpytPasswords(gHost)
        UpdateDisplay()

    End Sub

    Private Sub cmdUnencrypt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUnencrypt.Click
        Dim EncyptPass As CylaTia.Administration.Console.frmEncryptWizard
        EncyptPass = New CylaTia.Administration.Console.frmEncryptWizard
        EncyptPass.DecryptPasswords(gHost)
        UpdateDisplay()

    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Dim lResult As Long

        Me.UpdateDisplay()

        Using objOptions As New CylaTia.Administration.SystemOption
            With objOptions
                .Host = gHost
                .SetHost()
                .Scope = CylaTia.Administration.SystemOption.ScopeTypes.Global
                .Query = "AUTH"
                .ValueName = "WindowsAuthenticationEnabled"

                lResult = .GetOption

                ' Only a result of 1 counts as a successful read; otherwise the checkbox keeps its
                ' current state. A stored " 1 " checks it after trimming, while "true" does not.
                If lResult = 1 Then
                    chkWindowsAuthentication.Checked = (.Value.Trim = "1")
                End If

            End With
        End Using

    End Sub

    Private Sub UpdateDisplay()
        Dim Key As String = Login.GetEncryptionKey(gHost)
        ' A null or empty key counts as not encrypted, so exactly one of the two frames is
        ' visible.
        Dim Encrypted As Boolean = Not String.IsNullOrEmpty(Key)

        EncryptFrame.Visible = Not Encrypted
        UnencryptFrame.Visible = Encrypted

    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Dim lResult As Long

        Try
            Using objOptions As New CylaTia.Administration.SystemOption
                With objOptions
                    .Host = gHost
                    .SetHost()
                    .Scope = CylaTia.Administration.SystemOption.ScopeTypes.Global
                    .Query = "AUTH"
                    .ValueName = "WindowsAuthenticationEnabled"
                    .Value = IIf(chkWindowsAuthentication.Checked, "1", "0")

                    lResult = .SetOption

                    ' Any result other than 1 becomes an exception so the catch reports it and
                    ' sets Success to False; on success, Success is left as passed in.
                    If lResult <> 1 Then
                        Throw New Exception("Failed to enable Windows authentication")
                    End If

                End With
            End Using

        Catch e As Exception
            BrateTecSnapIn.ReportSnapInException(e, Nothing)
            Success = False
        End Try

    End Sub


End Class
#End Region
