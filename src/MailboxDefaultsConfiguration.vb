''' <summary>
''' Lets a user view and edit default settings as name/value rows, either the postoffice-wide
''' defaults when no postoffice name is given or the mailbox defaults of one named postoffice. On
''' load it copies the helper's dictionary into a list of Setting rows bound to the grid. Apply
''' rebuilds a dictionary from those rows and writes it back through the matching helper setter. The
''' name passed at construction picks both the getter and the setter.
''' </summary>
Public Class MailboxDefaultsConfiguration
    Implements CylaTia.Forms.IAppliable

    Private _Postoffice As String

    Public Property Postoffice() As String
        Get
            Return _Postoffice
        End Get
        Set(ByVal value As String)
            _Postoffice = value
        End Set
    End Property

    Class Setting
        Public Property Name As String
        Public Property Value As String

        Public Sub New(ByVal Name As String, ByVal Value As String)
            Me.Name = Name
            Me.Value = Value
        End Sub

        Public Sub New()
        End Sub
    End Class

    Public Sub New(Optional Postoffice As String = "")
        InitializeComponent()

        Me.Postoffice = Postoffice

        If String.IsNullOrEmpty(Postoffice) Then
            ' An empty name means postoffice-wide defaults are being edited, so the designer
            ' captions are reworded to match.
            Me.RootContainer.Text = Me.RootContainer.Text.Replace("Mailbox", "Postoffice")
            Me.ExplanationLabel.Text = ExplanationLabel.Text.Replace("mailboxes", "postoffices")
        End If

    End Sub

    ''' <summary>
    ''' Stays Nothing until OnLoad fills it, so calling Apply before the control has loaded writes
    ''' nothing.
    ''' </summary>
    Private Defaults As List(Of Setting) = Nothing

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        'Load the current settings
        Dim MailboxDefaults As Dictionary(Of String, String) = Nothing
        If String.IsNullOrEmpty(Me.Postoffice) Then
            MailboxDefaults = CylaTia.Provision.CylaTiaHelper.GetDefaultPostofficeSettings(True)
        Else
            MailboxDefaults = CylaTia.Provision.CylaTiaHelper.GetDefaultMailboxSettings(Me.Postoffice, True)
        End If
        Defaults = New List(Of Setting)
        For Each Setting In MailboxDefaults
            Defaults.Add(New Setting(Setting.Key, Setting.Value))
        Next

        'Configure the view
        Dim ds As New BindingSource
        ds.DataSource = Defaults
        Me.SettingsView.DataSource = ds

    End Sub

    Public Sub Apply() Implements CylaTia.Forms.IAppliable.Apply

        'Build the mailbox defaults settings
        If Me.Defaults IsNot Nothing Then

            Dim MailboxDefaults As New Dictionary(Of String, String)
            For Each Setting In Me.Defaults
                ' Dictionary.Add throws on a duplicate or Nothing name, so an edited grid holding
                ' two rows with the same name makes Apply fail.
                MailboxDefaults.Add(Setting.Name, Setting.Value)
            Next

            If String.IsNullOrEmpty(Me.Postoffice) Then
                CylaTia.Provision.CylaTiaHelper.SetDefaultPostofficeSettings(MailboxDefaults)
            Else
                CylaTia.Provision.CylaTiaHelper.SetDefaultMailboxSettings(Me.Postoffice, MailboxDefaults)
            End If

        End If
    End Sub

    Public ReadOnly Property CanApply() As Boolean Implements CylaTia.Forms.IAppliable.CanApply
        Get
            ' Always True, so a hosting dialog never disables its OK button because of this
            ' control, and CanApplyChanged is not raised here.
            Return True
        End Get
    End Property

    Public Event CanApplyChanged As CylaTia.Forms.IAppliable.CanApplyChangedEventHandler Implements CylaTia.Forms.IAppliable.CanApplyChanged
End Class
