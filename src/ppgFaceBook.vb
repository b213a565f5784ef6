''' <summary>
''' A property page for Facebook login settings: an application ID, an application secret and a
''' method combo. Initialise reads the "host" and the optional "postoffice" and "mailbox" entries.
''' With no postoffice, the values come from registry values stored under the authentication
''' providers key for that host. With a postoffice, they come through named Settings controls, keyed
''' by the arrParams dictionary that Initialise fills. ApplyChanges writes back by the same branch
''' and reuses arrParams, so Initialise must run first. UpdateControlStates sets which controls are
''' enabled, both after loading and on each method change.
''' </summary>
Class ppgFaceBook
#Region " Private variables "

    Private msHost As String
    Private msPostoffice As String
    Private msMailbox As String
    ''' <summary>
    ''' Holds "Postoffice", "Host" when one is given, and later "Filter-Postoffice". ApplyChanges
    ''' passes the same dictionary, so its writes also carry the filter key.
    ''' </summary>
    Private arrParams As Dictionary(Of String, String) = New Dictionary(Of String, String)

#End Region

#Region " Constructors "

    Public Sub New()
        Me.InitializeComponent()
    End Sub

#End Region

#Region " Property Page Overrides "

    ''' <summary>
    ''' Always allows applying; the ID and secret are not checked before ApplyChanges runs.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean

        Return True
    End Function

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Only a combo value of 1 enables the ID, secret and binding controls; 0 and any other value
    ''' disable them.
    ''' </summary>
    Public Sub UpdateControlStates()
        Select Case SettingControls.GetDelegatedCombo(cboMethod)
            Case 1
                txtApplicationId.Enabled = True
                txtApplicationSecret.Enabled = True
                lblBindingLabel.Enabled = True
                lstBindings.Enabled = True
            Case Else
                txtApplicationId.Enabled = False
                txtApplicationSecret.Enabled = False
                lblBindingLabel.Enabled = False
                lstBindings.Enabled = False
        End Select
    End Sub

#End Region

#Region " Property Page Overrides "

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Try
            ' "host" is read without a ContainsKey check. If it is absent, the outer Catch
            ' swallows the error and the page stays unpopulated.
            Me.msHost = CType(Data("host"), String)

            If (Data.ContainsKey("postoffice") = True) Then
                Me.msPostoffice = CType(Data("postoffice"), String)
            Else
                Me.msPostoffice = ""
            End If

            If (Data.ContainsKey("mailbox") = True) Then
                Me.msMailbox = CType(Data("mailbox"), String)
            Else
                Me.msMailbox = ""
            End If

            ' Run through the general options on the form
            Dim lStatus As Integer = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "Facebook Status", 0, Me.msHost)
            Dim lCount As Integer

            ' An empty or missing postoffice means the page edits the host-wide registry values.
            If String.IsNullOrEmpty(msPostoffice) = True Then

                txtApplicationId.Text = RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "FacebookAppID", "", Me.msHost)
                txtApplicationSecret.Text = RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "FacebookAppSecret", "", msHost)
                SettingControls.PopulateDelegatedCombo(cboMethod)
                SettingControls.SetDelegatedCombo(cboMethod, lStatus)

                ' Host isnt bound to any mailbox, hide the binding list
                lblBindingLabel.Visible = False
                lstBindings.Visible = False

            Else ' postoffice specified, show the private settings, in addition to the general ones
                ' Called before any GetControl lookup, here and again in ApplyChanges.
                Settings.GetSettingList(Nothing)

                Me.arrParams.Add("Postoffice", msPostoffice)
                If String.IsNullOrEmpty(msHost) = False Then
                    Me.arrParams.Add("Host", Me.msHost)
                End If
                lCount = 0
                ' A host status of 0 disables the combo and forces it to 0. Because ApplyChanges
                ' writes poFacebookStatus only while the combo is enabled, the postoffice status
                ' then stays untouched.
                If (lStatus = 0) Then
                    cboMethod.Enabled = False
                    lCount = 0
                Else
                    Try
                        ' A failed read or conversion falls back to 0, which UpdateControlStates
                        ' treats as disabled.
                        lCount = CLng(Settings.GetControl("poFacebookStatus", Nothing).GetSettingValue(arrParams))
                    Catch ex As Exception
                        lCount = 0
                    End Try
                End If
                ' The combo is filled with the postoffice choices but is selected through the same
                ' delegated setter as the host case.
                SettingControls.PopulatePostofficeCombo(cboMethod)
                SettingControls.SetDelegatedCombo(cboMethod, lCount)

                txtApplicationId.Text = Settings.GetControl("poFacebookAppID", Nothing).GetSettingValue(arrParams)
                txtApplicationSecret.Text = Settings.GetControl("poFacebookAppSecret", Nothing).GetSettingValue(arrParams)


                ' See what host are bound to facebook
                arrParams.Add("Filter-Postoffice", msPostoffice)
                Dim webmailBindingsSetting As Settings.Setting = Settings.GetControl("webmailBindings", Nothing)
                webmailBindingsSetting.FetchControlValue(arrParams)

                ' With no table or no rows, only the explanatory label shows and the list stays
                ' hidden.
                If webmailBindingsSetting.valuetable Is Nothing OrElse webmailBindingsSetting.valuetable.Rows.Count <= 0 Then
                    lblBindingLabel.Visible = True
                    lstBindings.Visible = False

                    lblBindingLabel.Text = "Webmail must be configured to bind at least one host header to this account in order to allow Facebook logins."
                Else

                    lblBindingLabel.Visible = True
                    lstBindings.Visible = True

                    lblBindingLabel.Text = "Your Facebook application should allow access to any of the following hosts/domains:"
                    lstBindings.Items.Clear()

                    If webmailBindingsSetting.valuetable IsNot Nothing Then
                        Try

                            For Each lRow As DataRow In webmailBindingsSetting.valuetable.Rows
                                Try
                                    ' Each row contributes its "Host" column. A row that fails is
                                    ' skipped alone, without stopping the loop.
                                    lstBindings.Items.Add(lRow("Host"))
                                Catch ex As Exception

                                End Try
                            Next

                        Catch ex As Exception
                        End Try
                    End If
                End If ' some hosts bound

            End If

            ' Runs last so the enabled state matches the combo value set above. For example, host
            ' status 0 gives combo 0, which leaves the ID and secret disabled.
            UpdateControlStates()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Success is set to True after every write completes. Any exception sets it to False and is
    ''' reported instead of propagating.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Try

            If String.IsNullOrEmpty(Me.msPostoffice) = True Then
                ' The combo's current value becomes the host status that later Initialise calls
                ' read as lStatus.
                SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "Facebook Status", SettingControls.GetDelegatedCombo(cboMethod), Me.msHost)

                SetRegistryString("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "FacebookAppID", txtApplicationId.Text, msHost)
                SetRegistryString("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "FacebookAppSecret", txtApplicationSecret.Text, msHost)

            Else
                Dim lsetting As Settings.Setting
                Settings.GetSettingList(Nothing)

                ' A disabled combo means the host status was 0, so no postoffice status is saved.
                If Me.cboMethod.Enabled Then
                    lsetting = Settings.GetControl("poFacebookStatus", Nothing)
                    lsetting.value = SettingControls.GetDelegatedCombo(Me.cboMethod)
                    lsetting.SetValue(Me.arrParams)
                    lsetting = Nothing
                End If

                lsetting = Settings.GetControl("poFacebookAppID", Nothing)
                lsetting.value = Me.txtApplicationId.Text
                lsetting.SetValue(Me.arrParams)
                lsetting = Nothing

                lsetting = Settings.GetControl("poFacebookAppSecret", Nothing)
                lsetting.value = Me.txtApplicationSecret.Text
                lsetting.SetValue(Me.arrParams)
                lsetting = Nothing
            End If
            Success = True
        Catch ex As Exception
            Success = False
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

#End Region

#Region " Form Event Handlers "

    Private Sub ppgFaceBook_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cboMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMethod.SelectedIndexChanged
        ' Marks the page changed and immediately re-evaluates which fields the new method enables.
        Me.Dirty = True
        UpdateControlStates()
    End Sub

    Private Sub txtApplicationId_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtApplicationId.TextChanged
        ' Any edit to the ID or secret marks the page changed.
        Me.Dirty = True
    End Sub

    Private Sub txtApplicationSecret_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtApplicationSecret.TextChanged
        Me.Dirty = True
    End Sub

#End Region

End Class
