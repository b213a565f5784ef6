' A user control that lists the custom Autodiscover protocol entries for one domain, or for the
' server-wide "$any" case, and lets the user add, edit, remove or auto-detect them. Initialise
' must run first: it builds and loads the configuration object that the other members read, then
' fills the list view from it. Each list row keeps its protocol object in Tag, so edits change the
' same objects the configuration holds. The Dirty flag, announced through CanApplyChanged, tells
' the host that Apply can save the configuration.
Imports CylaTia.Forms
Imports CylaTia.Installation.AutodiscoverCustomisation

Public Class AutodiscoverCustomisationControl
    Implements IAppliable

    ''' <summary>
    ''' Set by Initialise; the value "$any" switches the control into server-wide mode, where
    ''' detected hosts are replaced by a placeholder.
    ''' </summary>
    Private DomainName As String = String.Empty
    Private _Dirty As Boolean = False
    ''' <summary>
    ''' True only while LoadControl rebuilds the list, so that rows added there do not mark the
    ''' control dirty.
    ''' </summary>
    Private _Initialising As Boolean = False

    Public Event CanApplyChanged() Implements IAppliable.CanApplyChanged

    Public Property Config() As AutodiscoverCustomConfiguration

    ''' <summary>
    ''' Config is Nothing until this runs, so it must be called before the buttons or Apply are
    ''' used.
    ''' </summary>
    Public Sub Initialise(ByVal DomainName As String, Optional ByVal PostofficeName As String = "")
        Me.DomainName = DomainName
        ServerWideExplanation.Visible = DomainName = "$any"
        Config = New AutodiscoverCustomConfiguration(DomainName, PostofficeName, True)
        Config.Load()
        LoadControl()
    End Sub

    Public Sub Apply() Implements IAppliable.Apply
        Config.Save()
    End Sub

    ''' <summary>
    ''' True only in server-wide mode when at least one protocol still carries the example.com
    ''' placeholder left by detection; for example, two protocols where one host was edited and the
    ''' other was not gives True.
    ''' </summary>
    Public ReadOnly Property AutoDetectedServerWideHostNotModified As Boolean
        Get
            Dim Result As Boolean = False

            If DomainName = "$any" Then
                For Each Protocol As Protocol In Config.Protocols.Values
                    If Protocol.Host = "example.com" Then Result = True
                Next
            End If

            Return Result
        End Get
    End Property

    Public Property Dirty() As Boolean
        Get
            Return _Dirty
        End Get
        Set(ByVal value As Boolean)
            ' Changes made during initialisation are ignored. The event fires only on a
            ' false-to-true change, so a run of edits raises it once.
            If Not _Initialising Then
                If _Dirty <> value Then
                    _Dirty = value
                    If value Then RaiseEvent CanApplyChanged()
                End If
            End If
        End Set
    End Property

    Public ReadOnly Property CanApply() As Boolean Implements IAppliable.CanApply
        Get
            Return Dirty
        End Get
    End Property

    ''' <summary>
    ''' Clears and rebuilds every row from Config, then refreshes the button states for the now
    ''' empty selection.
    ''' </summary>
    Private Sub LoadControl()

        ' Each row update sets Dirty, which this flag holds back so that loading alone does not
        ' enable Apply.
        _Initialising = True

        ProtocolsList.Items.Clear()

        If Not Config Is Nothing Then
            For Each CurrentProtocol As ProtocolBase In Config.Protocols.Values
                AddProtocolToControl(CurrentProtocol)
            Next
        End If

        UpdateControlState()
        _Initialising = False
    End Sub

    Private Sub AddProtocolToControl(ByVal Protocol As ProtocolBase)
        ' The row starts with the protocol type as its text, which UpdateProtocolInControl
        ' immediately replaces with DisplayLabel.
        Dim NewItem As ListViewItem = ProtocolsList.Items.Add(Protocol.ProtocolType)
        UpdateProtocolInControl(Protocol, NewItem)
    End Sub

    Private Sub UpdateProtocolInControl(ByVal CurrentProtocol As ProtocolBase, ByVal ProtocolListItem As ListViewItem)
        ProtocolListItem.Tag = CurrentProtocol

        ' Columns are rebuilt in order: label, host, port, SSL.
        ProtocolListItem.SubItems.Clear()
        ProtocolListItem.Text = CurrentProtocol.DisplayLabel
        ProtocolListItem.SubItems.Add(CurrentProtocol.Host)

        ' An exact type comparison, so only objects whose runtime type is Protocol show port and
        ' SSL: Port 993 with UseSSL gives "993" and "Yes", and SSL off gives an empty cell. Any
        ' other type, such as EWSProtocol, shows "-" in both.
        If GetType(Protocol) Is CurrentProtocol.GetType Then
            Dim CurrentProtocolSpec As Protocol = CurrentProtocol
            ProtocolListItem.SubItems.Add(CurrentProtocolSpec.Port)
            ProtocolListItem.SubItems.Add(IIf(CurrentProtocolSpec.UseSSL, "Yes", String.Empty))
        Else
            ProtocolListItem.SubItems.Add("-")
            ProtocolListItem.SubItems.Add("-")
        End If

        Dirty = True
    End Sub

    ''' <summary>
    ''' Shared by add and edit; a Nothing protocol means add mode. The details control is filled
    ''' from the existing object and shown in a fixed-size OK/Cancel dialog. On OK its values are
    ''' copied back; Cancel leaves everything unchanged.
    ''' </summary>
    Private Sub EditProtocol(ByVal Protocol As ProtocolBase, ByVal ProtocolListItem As ListViewItem)
        Dim ProtocolForm As New ProtocolDetailsControl()
        ProtocolForm.Initialize()
        ProtocolForm.DomainName = DomainName
        Dim EditMode As Boolean = Not Protocol Is Nothing

        If EditMode Then
            ProtocolForm.ProtocolType = Protocol.ProtocolType
            ProtocolForm.Host = Protocol.Host


            If Protocol.GetType Is GetType(Protocol) Then
                Dim ProtocolSpecification As Protocol = Protocol
                ProtocolForm.Port = ProtocolSpecification.Port
                ProtocolForm.UseSSL = ProtocolSpecification.UseSSL
                ProtocolForm.UseSPA = ProtocolSpecification.UseSPA
                ' An existing plain protocol keeps its type; only its host, port and flags can be
                ' edited.
                ProtocolForm.AllowProtocolTypeModification = False

            ElseIf Protocol.GetType Is GetType(EWSProtocol) Then
                Dim CalendarService As EWSProtocol = Protocol
                ProtocolForm.OOFURL = CalendarService.OOFUrl
                ProtocolForm.ASURL = CalendarService.ASUrl
                ProtocolForm.EWSURL = CalendarService.EWSUrl
            End If
        End If

        ProtocolForm.UpdateControls()

        Dim UserControlHost As New UserControlHostForm(ProtocolForm, "Protocol Details", MessageBoxButtons.OKCancel)
        UserControlHost.MaximizeBox = False
        UserControlHost.MinimizeBox = False
        UserControlHost.ShowIcon = False
        UserControlHost.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog

        If UserControlHost.ShowDialog = Windows.Forms.DialogResult.OK Then

            If Not EditMode Then
                ' When in add mode the protocol object is created using the protocol type specified
                Select Case ProtocolForm.ProtocolType.ToLower
                    ' "expr" in any letter case creates an EWSProtocol; every other type creates a
                    ' plain Protocol.
                    Case "expr"
                        Protocol = New EWSProtocol(ProtocolForm.ProtocolType)
                    Case Else
                        Protocol = New Protocol(ProtocolForm.ProtocolType)
                End Select
            End If

            ' In edit mode this is the object held by the configuration and the row's Tag, so
            ' copying the values is enough and nothing is re-added.
            Protocol.Host = ProtocolForm.Host
            If Protocol.GetType Is GetType(Protocol) Then

                Dim ProtocolSpecification As Protocol = Protocol
                ProtocolSpecification.Port = ProtocolForm.Port
                ProtocolSpecification.UseSSL = ProtocolForm.UseSSL
                ProtocolSpecification.UseSPA = ProtocolForm.UseSPA

            ElseIf Protocol.GetType Is GetType(EWSProtocol) Then
                Dim EWSProtocol As EWSProtocol = Protocol

                EWSProtocol.EwsUrl = ProtocolForm.EWSURL
                EWSProtocol.OOFUrl = ProtocolForm.OOFURL
                EWSProtocol.ASUrl = ProtocolForm.ASURL
            End If

            If EditMode Then
                UpdateProtocolInControl(Protocol, ProtocolListItem)
            ElseIf Config.Protocols.ContainsKey(ProtocolForm.ProtocolType) Then
                MessageBox.Show(String.Format("The {0} protocol already exists in the configuration.", ProtocolForm.ProtocolType), _
                    "Duplicate Protocol", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Add mode
                Config.AddProtocol(Protocol)
                AddProtocolToControl(Protocol)
            End If
        End If
    End Sub

    Private Sub AddNewProtocol()
        ' Both arguments are Nothing because add mode creates its own row.
        EditProtocol(Nothing, Nothing)
    End Sub

    Private Sub RemoveSelectedProtocols()

        ' Selected rows are copied first because removing rows while enumerating SelectedItems
        ' would change the collection being looped over.
        Dim ListViewItems As New List(Of ListViewItem)

        For Each Item As ListViewItem In ProtocolsList.SelectedItems
            ListViewItems.Add(Item)
        Next

        For Each ListViewItem As ListViewItem In ListViewItems
            Dim Protocol As Protocol = ListViewItem.Tag
            Config.RemoveProtocol(Protocol)
            ProtocolsList.Items.Remove(ListViewItem)
        Next

        Dirty = True
    End Sub

    Private Sub EditSelectedProtocol()
        ' Takes the first selected row; the Edit button is enabled only when exactly one row is
        ' selected.
        Dim ProtocolRecord As ListViewItem = ProtocolsList.SelectedItems(0)
        Dim CurrentProtocol As ProtocolBase = ProtocolRecord.Tag
        EditProtocol(CurrentProtocol, ProtocolRecord)
    End Sub

    Private Sub UpdateControlState()
        ' Edit needs exactly one selected row; Remove accepts any non-empty selection.
        EditProtocolButton.Enabled = ProtocolsList.SelectedItems.Count = 1
        RemoveProtocolButton.Enabled = ProtocolsList.SelectedItems.Count > 0
    End Sub

    Private Sub AddProtocolButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddProtocolButton.Click
        AddNewProtocol()
    End Sub

    Private Sub ProtocolsList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProtocolsList.SelectedIndexChanged
        UpdateControlState()
    End Sub

    Private Sub RemoveProtocolButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveProtocolButton.Click
        RemoveSelectedProtocols()
    End Sub

    Private Sub EditProtocolButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditProtocolButton.Click
        EditSelectedProtocol()
    End Sub

    Private Sub ProtocolsList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProtocolsList.DoubleClick
        EditSelectedProtocol()
    End Sub

    Private Sub DetectSettingsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetectSettingsButton.Click
        If MessageBox.Show("Automatically detecting likely settings for Autodiscover protocols will erase any existing Autodiscover configuration." & _
                 " Would you like to automatically detect these settings?", _
                    "Detect Configuration", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            ' As the prompt warns, detection replaces the existing protocol entries.
            Config.DetectSettings(Nothing, True)
            Dirty = True

            ' No common host can be detected for all domains, so in server-wide mode every
            ' detected host is overwritten with the placeholder for the user to edit.
            If DomainName = "$any" Then

                For Each Protocol As Protocol In Config.Protocols.Values
                    Protocol.Host = "example.com"
                Next

                If Config.Protocols.Count > 0 Then
                    MessageBox.Show("Autodiscover customisation is unable to automatically detect a common host for all domains. You must edit the example.com placeholder host names to provide a common host for all domains.", "Autodiscover Detection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            End If

            ' The reload does not clear Dirty, which was set above, so Apply stays available. The
            ' empty check runs afterwards, once the list shows no rows.
            LoadControl()
            If Config.Protocols.Count = 0 Then
                MessageBox.Show("Unable to detect settings for any protocols for Autodiscover.", "Autodiscover Detection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

End Class
