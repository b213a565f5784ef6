' Two property pages edit Autodiscover customisation through an embedded
' AutodiscoverCustomisationControl: a server-wide page, which also toggles iPhone automatic
' configuration, and a per-domain page. Each page passes a domain and post office to the control's
' Initialise, marks itself dirty when the control raises CanApplyChanged, and calls the control's
' Apply when changes are applied. Only the server-wide page overrides CanApplyChanges, and it
' blocks applying while the auto-detected placeholder hosts are left unchanged.
Imports Microsoft.Win32
Imports CylaTia.Administration
Imports CylaTia.Forms

#Region "Domain General"
Partial Public Class AutodiscoveryServerSettings
    Inherits GenericPropertyPageControl

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "InitialiseApply"
    Protected Overloads Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))

        Me.iPhoneAutomaticConfigurationEnabledCheckBox.Checked = GetiPhoneAutomaticConfigurationEnabled()
        Me.iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox.Checked = GetiPhoneAutomaticConfigurationAutoDetectionEnabled()
        ' Auto-detection is only editable while automatic configuration is checked. The
        ' CheckedChanged handler keeps this in step after the page loads.
        Me.iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox.Enabled = Me.iPhoneAutomaticConfigurationEnabledCheckBox.Checked
        ' Passes "$any" and an empty post office where the per-domain page passes a real domain
        ' and post office.
        AutodiscoverCustomisationControl.Initialise("$any", "")
    End Sub

#End Region

    Private Sub AutodiscoverCustomisationControl_CanApplyChanged() Handles AutodiscoverCustomisationControl.CanApplyChanged
        Dirty = True
    End Sub

    Protected Overloads Overrides Function CanApplyChanges() As Boolean
        Dim CanApply As Boolean = True

        ' Applying is refused while the control still holds the example.com placeholder hosts. The
        ' error is shown both beside the control and in a message box.
        If AutodiscoverCustomisationControl.AutoDetectedServerWideHostNotModified Then
            CanApply = False
            Dim ErrorText As String = "Autodiscover customisation is unable to automatically detect a common host for all domains. You must edit the example.com placeholder host names to provide a common host for all domains."
            ErrorProvider.SetError(AutodiscoverCustomisationControl, ErrorText)
            MessageBox.Show(ErrorText, "AutoDetection Incomplete", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return CanApply
    End Function

#Region "Apply"
    Protected Overloads Overrides Sub ApplyChanges(ByRef Success As Boolean)
        SetiPhoneAutomaticConfigurationEnabled(iPhoneAutomaticConfigurationEnabledCheckBox.Checked)
        SetiPhoneAutomaticConfigurationAutoDetectionEnabled(iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox.Checked)
        AutodiscoverCustomisationControl.Apply()
        ' Clears the control's own dirty flag after saving, which the per-domain page's
        ' ApplyChanges does not do.
        AutodiscoverCustomisationControl.Dirty = False
    End Sub
#End Region

    Private Sub iPhoneAutomaticConfigurationEnabledCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles iPhoneAutomaticConfigurationEnabledCheckBox.CheckedChanged
        iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox.Enabled = iPhoneAutomaticConfigurationEnabledCheckBox.Checked
        Dirty = True
    End Sub

    Private Sub iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox.CheckedChanged
        Dirty = True
    End Sub

    Private Sub AutodiscoverCustomisationControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutodiscoverCustomisationControl.Load

    End Sub
End Class


Partial Public Class DomainAutoDiscoverCustomisationPage
    Inherits GenericPropertyPageControl

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "InitialiseApply"
    Protected Overloads Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' Data must contain "domain" and "postoffice" keys, because the Dictionary indexer throws
        ' KeyNotFoundException for a missing key.
        AutodiscoverCustomisationControl.Initialise(CStr(Data("domain")), CStr(Data("postoffice")))
    End Sub

#End Region

    Private Sub AutodiscoverCustomisationControl_CanApplyChanged() Handles AutodiscoverCustomisationControl.CanApplyChanged
        Dirty = True
    End Sub
#Region "Apply"
    Protected Overloads Overrides Sub ApplyChanges(ByRef Success As Boolean)
        AutodiscoverCustomisationControl.Apply()
    End Sub
#End Region

End Class
#End Region
