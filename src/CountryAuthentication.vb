' Lets an administrator restrict logins by country through a checked list read from a text file
' and two option buttons. One option blacklists every country and whitelists the checked ones, the
' other does the reverse. The constructor fills the list and sets Postoffice and Mailbox to empty
' strings. Callers then set Host, Postoffice and Mailbox before LoadSettings or SaveSettings,
' which use them to choose server, post office or mailbox scope. The state is stored as
' Geo-Login-Whitelist and Geo-Login-Blacklist: one holds "*" and the other a comma-separated list
' of country codes.
Imports CylaTia.Administration.modRemoteAdmin
Imports CylaTia.Forms
Imports System.IO
Imports System.Text
Imports System.Net.Sockets

Public Class CountryAuthentication
    Implements CylaTia.Forms.IAppliable

    Private nOption As Integer

    ''' <summary>
    ''' Immutable code and name pair; the list shows CountryName through DisplayMember, and the code
    ''' is read back by late binding.
    ''' </summary>
    Public Class CountryDetails
        Sub New(ByVal sCountryCode As String, ByVal sCountryName As String)
            myCountryCode = sCountryCode
            myCountryName = sCountryName
        End Sub
        Private myCountryCode As String
        Public ReadOnly Property CountryCode() As String
            Get
                Return myCountryCode
            End Get
        End Property

        Private myCountryName As String
        Public ReadOnly Property CountryName() As String
            Get
                Return myCountryName
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Keeps the Enabled state of the three input controls equal to the control's own, the same
    ''' effect EnableAll gives on request.
    ''' </summary>
    Private Sub CountryAuthentication_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        If Me.Enabled Then
            optBlacklistAll.Enabled = True
            optWhitelistAll.Enabled = True
            lstCountries.Enabled = True
        Else
            optBlacklistAll.Enabled = False
            optWhitelistAll.Enabled = False
            lstCountries.Enabled = False
        End If
    End Sub

    Private Sub CountryAuthentication_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Reads countries.txt from the GeoIPData folder under the mail configuration directory of
    ''' gHost. Each non-empty line adds one CountryDetails, built from items 1 and 2 that
    ''' GetListItem returns for a comma separator. A missing file leaves the list empty, and each
    ''' call appends to the existing items.
    ''' </summary>
    Public Sub LoadData()
        Dim sFile As String
        Dim sCountryList As String
        Dim oData As CountryDetails

        sFile = modConfig.GetMailConfigDirectory(gHost) + "\GeoIPData\countries.txt"
        If FileExists(sFile) Then
            Using srCodes As New StreamReader(File.OpenRead(sFile), Encoding.UTF8)
                Do Until srCodes.EndOfStream
                    sCountryList = srCodes.ReadLine
                    If Not String.IsNullOrEmpty(sCountryList) Then
                        oData = New CountryDetails(CylaTia.Administration.modConfig.GetListItem(sCountryList, ",", 1), CylaTia.Administration.modConfig.GetListItem(sCountryList, ",", 2))
                        lstCountries.Items.Add(oData)
                    End If
                Loop
                srCodes.Close()
            End Using
        End If
    End Sub

    Private msPostoffice As String
    Public Property Postoffice() As String
        Get
            Return msPostoffice
        End Get
        Set(ByVal Value As String)
            msPostoffice = Value
        End Set
    End Property

    Private msMailbox As String
    Public Property Mailbox() As String
        Get
            Return msMailbox
        End Get
        Set(ByVal value As String)
            msMailbox = value
        End Set
    End Property

    Private msHost As String
    Public Property Host() As String
        Get
            Return msHost
        End Get
        Set(ByVal value As String)
            msHost = value
        End Set
    End Property


    Public Sub LoadSettings()
        Dim oSysOpt As New CylaTia.Administration.SystemOption
        Dim sWhitelist As String
        Dim sBlacklist As String

        sWhitelist = ""
        sBlacklist = ""

        With oSysOpt
            .Host = msHost
            .SetHost()
            ' A non-empty Mailbox selects mailbox options keyed "postoffice/mailbox"; otherwise an
            ' empty Postoffice selects the server's GLOBAL options; otherwise post-office options
            ' keyed by its name. Postoffice "sales" with Mailbox "" reads post-office options for
            ' "sales". Neither field may be Nothing because of the Length checks.
            If msMailbox.Length > 0 Then
                .Scope = CylaTia.Administration.ConfigSubject.MailboxOptions
                .Query = msPostoffice & "/" & msMailbox
            ElseIf msPostoffice.Length = 0 Then
                .Scope = CylaTia.Administration.ConfigSubject.ServerOptions
                .Query = "GLOBAL"
            Else
                .Scope = ConfigSubject.PostOfficeOptions
                .Query = msPostoffice
            End If
            .ValueName = "Geo-Login-Whitelist"
            .GetOption()
            sWhitelist = .Value
            .ValueName = "Geo-Login-Blacklist"
            .GetOption()
            sBlacklist = .Value
        End With

        ' A blacklist of exactly "*" means blacklist-all mode, where the whitelist holds the
        ' exception codes; any other blacklist value, empty included, selects whitelist-all mode
        ' and is treated as the exception list.
        If sBlacklist = "*" Then
            optBlacklistAll.Checked = True
            SelectCountries(sWhitelist)
        Else
            optWhitelistAll.Checked = True
            SelectCountries(sBlacklist)
        End If
    End Sub

    ''' <summary>
    ''' Checks every item whose code followed by a comma occurs in sList with a comma appended:
    ''' "DE,FR" becomes "DE,FR,", so DE and FR match. It never unchecks items, so earlier checks
    ''' remain.
    ''' </summary>
    Public Sub SelectCountries(ByVal sList As String)
        Dim iCount As Integer
        Dim svar As String

        svar = sList & ","
        iCount = 0
        For iCount = 0 To lstCountries.Items.Count - 1
            ' The item is an Object, so CountryCode is resolved by late binding at run time.
            If svar.Contains(lstCountries.Items.Item(iCount).countrycode & ",") Then
                lstCountries.SetItemChecked(iCount, True)
            End If
        Next
    End Sub

    Public Sub EnableAll(ByVal bEnabled As Boolean)
        optBlacklistAll.Enabled = bEnabled
        optWhitelistAll.Enabled = bEnabled
        lstCountries.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Joins the codes of the checked items in list order, separated by commas with no trailing
    ''' comma. Checking DE and FR gives "DE,FR", and nothing checked gives an empty string.
    ''' </summary>
    Public Function GetSelectedCountryCodes() As String
        Dim oItem As Object
        Dim sList As String

        sList = ""
        For Each oItem In lstCountries.CheckedItems
            If (sList.Length = 0) Then
                sList = oItem.countrycode
            Else
                sList = sList + "," + oItem.countrycode
            End If
        Next

        Return sList
    End Function

    Public Sub SaveSettings()
        Dim oSysOpt As New CylaTia.Administration.SystemOption

        With oSysOpt
            .Host = msHost
            .SetHost()
            If msMailbox.Length > 0 Then
                .Scope = ConfigSubject.MailboxOptions
                .Query = msPostoffice & "/" & msMailbox
            ElseIf msPostoffice.Length = 0 Then
                .Scope = ConfigSubject.ServerOptions
                .Query = "GLOBAL"
            Else
                .Scope = ConfigSubject.PostOfficeOptions
                .Query = msPostoffice
            End If

            ' The current mode's own setting is written as "*" first. ValueName is then switched
            ' to the other setting, so the SetOption below stores the checked codes there. In
            ' blacklist-all mode with DE checked, the blacklist becomes "*" and the whitelist
            ' "DE".
            If optBlacklistAll.Checked Then
                .ValueName = "Geo-Login-Blacklist"
                .Value = "*"
                .SetOption()
                .ValueName = "Geo-Login-Whitelist"
            ElseIf optWhitelistAll.Checked Then
                .ValueName = "Geo-Login-Whitelist"
                .Value = "*"
                .SetOption()
                .ValueName = "Geo-Login-Blacklist"
            End If

            .Value = GetSelectedCountryCodes()
            .SetOption()
        End With
    End Sub

    ''' <summary>
    ''' LoadData runs here, so gHost must already name the host whose configuration directory holds
    ''' the countries file; the empty strings let LoadSettings and SaveSettings run their Length
    ''' checks before the properties are set.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        optBlacklistAll.Checked = True

        lstCountries.DisplayMember = "CountryName"
        lstCountries.ValueMember = "CountryCode"

        LoadData()

        msPostoffice = ""
        msMailbox = ""
    End Sub

    ''' <summary>
    ''' Raised when either option button's Checked state or the list's selected index changes;
    ''' CanApply always returns True.
    ''' </summary>
    Public Event CanApplyChanged() Implements CylaTia.Forms.IAppliable.CanApplyChanged

    Private Sub optBlacklistAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBlacklistAll.CheckedChanged
        RaiseEvent CanApplyChanged()
    End Sub

    Public Sub Apply() Implements CylaTia.Forms.IAppliable.Apply

    End Sub

    Public ReadOnly Property CanApply() As Boolean Implements CylaTia.Forms.IAppliable.CanApply
        Get
            Return True
        End Get
    End Property

    Private Sub optWhitelistAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWhitelistAll.CheckedChanged
        RaiseEvent CanApplyChanged()
    End Sub

    Private Sub lstCountries_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCountries.SelectedIndexChanged
        RaiseEvent CanApplyChanged()
    End Sub
End Class
