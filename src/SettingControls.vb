''' <summary>
''' Binds Windows Forms controls to named settings: each Read method looks up a Settings.Setting by
''' name and puts its stored value into a control. Each Write method copies the control's state into
''' the setting's value and calls SetValue to store it. The optional parameter dictionary goes
''' unchanged to both the lookup and the value calls. Value-backed combos are filled by
''' PopulateCombo with ComboItem entries whose integer Value is matched and saved, while ordinal
''' combos get fixed labels and save their selected index. When the setting is not found, the
''' lookup-based methods leave the control untouched, except ReadCheckbox, which disables the
''' checkbox.
''' </summary>
Public Class SettingControls
    ''' <summary>
    ''' Pairs display text with an integer key; PopulateCombo sets DisplayMember to "Text" so the
    ''' box shows Text, while ReadComboValue and WriteComboValue work only with Value.
    ''' </summary>
    Public Class ComboItem
        Private t As String
        Private v As Integer
        Sub New(ByVal text As String, ByVal value As Integer)
            t = text
            v = value
        End Sub
        Property Text As String
            Get
                Return t
            End Get
            Set(ByVal value As String)
                t = value
            End Set
        End Property
        Property Value As Integer
            Get
                Return v
            End Get
            Set(ByVal value As Integer)
                v = value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' Returns before clearing when the setting is unknown, so existing items stay in the box.
    ''' </summary>
    Public Shared Sub PopulateCombo(ByRef lst As ComboBox, ByVal sSettingName As String, Optional ByVal arrParams As System.Collections.Generic.Dictionary(Of String, String) = Nothing)
        Dim o As Settings.Setting = Settings.GetControl(sSettingName, arrParams)
        If o Is Nothing Then
            Exit Sub
        End If

        lst.Items.Clear()

        ' Value sets are expanded on demand only when absent; if they are still Nothing
        ' afterwards, the box is left cleared and empty.
        If o.valuesets Is Nothing Then
            Settings.ExpandSystemReferences(o, arrParams)
        End If
        If Not o.valuesets Is Nothing Then
            Dim oItem As Settings.SettingKeyValuePair
            lst.DisplayMember = "Text"
            For Each oItem In o.valuesets
                ' sValue becomes the shown text and sKey is converted with CInt, so a key "5"
                ' gives Value 5; a non-numeric key throws out of this method.
                lst.Items.Add(New ComboItem(oItem.sValue, CInt(oItem.sKey)))
            Next
        End If

    End Sub
    ''' <summary>
    ''' The label order is the stored value: WriteCombo saves index 0, 1 or 2 and
    ''' ReadOrdinalComboValue restores it, so reordering these lines changes what saved numbers
    ''' mean.
    ''' </summary>
    Public Shared Sub PopulateDelegatedCombo(ByRef lst As ComboBox)
        If lst Is Nothing Then
            Exit Sub
        End If
        lst.Items.Clear()
        lst.Items.Add("Disabled")
        lst.Items.Add("Enabled for Everyone")
        lst.Items.Add("Configured per Postoffice")
    End Sub

    ''' <summary>
    ''' Two-choice ordinal list: index 0 is stored for Disabled and 1 for Enabled.
    ''' </summary>
    Public Shared Sub PopulatePostofficeCombo(ByRef lst As ComboBox)
        If lst Is Nothing Then
            Exit Sub
        End If
        lst.Items.Clear()
        lst.Items.Add("Disabled")
        lst.Items.Add("Enabled")
    End Sub

    ''' <summary>
    ''' Any exception, such as a Nothing control, yields 0; with no selection the index -1 is
    ''' returned as is.
    ''' </summary>
    Public Shared Function GetDelegatedCombo(ByRef lst As ComboBox) As Integer
        Dim iVal As Integer = 0
        Try
            iVal = lst.SelectedIndex
        Catch ex As Exception
            iVal = 0
        End Try
        Return iVal
    End Function

    Public Shared Sub SetDelegatedCombo(ByRef lst As ComboBox, ByVal iSelectedIndex As Integer)
        Try
            ' An index outside the item range throws, and the catch falls back to the first item,
            ' so a stored 5 on the two-item postoffice list shows Disabled.
            lst.SelectedIndex = iSelectedIndex
        Catch ex As Exception
            lst.SelectedIndex = 0
        End Try
    End Sub

    Public Shared Sub ReadTextBox(ByVal oControl As Object, ByVal sSettingName As String, Optional ByVal arrParams As System.Collections.Generic.Dictionary(Of String, String) = Nothing)

        If oControl Is Nothing Then
            Exit Sub
        End If

        Dim oSetting As Settings.Setting = Settings.GetControl(sSettingName, arrParams)
        If oSetting Is Nothing Then
            Exit Sub
        End If

        ' oControl is typed Object, so Text is bound late and any control with a Text property
        ' works.
        oControl.Text = oSetting.GetSettingValue(arrParams)

    End Sub
    Public Shared Sub WriteTextBox(ByVal oControl As Object, ByVal sSettingName As String, Optional ByVal arrParams As System.Collections.Generic.Dictionary(Of String, String) = Nothing)
        If oControl Is Nothing Then
            Exit Sub
        End If

        Dim oSetting As Settings.Setting = Settings.GetControl(sSettingName, arrParams)
        If oSetting Is Nothing Then
            Exit Sub
        End If
        With oSetting
            ' value must be set before SetValue, which stores whatever value holds at that moment.
            .value = oControl.Text
            .SetValue(arrParams)
        End With
    End Sub
    Public Shared Sub ReadCheckbox(ByVal oControl As CheckBox, ByVal sSettingName As String, Optional ByVal arrParams As System.Collections.Generic.Dictionary(Of String, String) = Nothing)

        Dim oSetting As Settings.Setting = Settings.GetControl(sSettingName, arrParams)
        If oSetting Is Nothing Then
            oControl.Enabled = False
            Exit Sub
        End If

        ' The localized label replaces the caption only when the designer left the setting name as
        ' the checkbox text.
        If oControl.Text = sSettingName Then
            oControl.Text = oSetting.GetLocalizedLabel("")
        End If

        Dim iValue As Integer = 0

        Try
            ' Empty or non-numeric stored text counts as 0; any nonzero number, such as "2" or
            ' "-1", checks the box.
            If Not Integer.TryParse(oSetting.GetSettingValue(arrParams), iValue) Then
                iValue = 0
            End If
        Catch ex As Exception
            iValue = 0
        End Try
        oControl.Checked = iValue <> 0

    End Sub
    Public Shared Sub WriteCheckbox(ByVal oControl As Object, ByVal sSettingName As String, Optional ByVal arrParams As System.Collections.Generic.Dictionary(Of String, String) = Nothing)

        If oControl Is Nothing Then
            Exit Sub
        End If

        Dim oSetting As Settings.Setting = Settings.GetControl(sSettingName, arrParams)
        If oSetting Is Nothing Then
            Exit Sub
        End If

        ' Stored as 1 or 0 so ReadCheckbox can parse it back as an integer.
        oSetting.value = IIf(oControl.Checked, 1, 0)
        oSetting.SetValue(arrParams)

    End Sub
    Public Shared Sub ReadOrdinalComboValue(ByVal oControl As Object, ByVal sSettingName As String, Optional ByVal arrParams As System.Collections.Generic.Dictionary(Of String, String) = Nothing)

        Dim oSetting As Settings.Setting = Settings.GetControl(sSettingName, arrParams)
        If oSetting Is Nothing Then
            Exit Sub
        End If
        ' Convert.ToInt32 throws on non-numeric text; SetDelegatedCombo then handles values
        ' outside the list's range.
        Dim iValue As Integer = Convert.ToInt32(oSetting.GetSettingValue(arrParams))
        SetDelegatedCombo(oControl, iValue)
    End Sub

    Public Shared Sub ReadComboValue(ByVal oControl As ComboBox, ByVal sSettingName As String, Optional ByVal arrParams As System.Collections.Generic.Dictionary(Of String, String) = Nothing)

        Dim oSetting As Settings.Setting = Settings.GetControl(sSettingName, arrParams)
        If oSetting Is Nothing Then
            Exit Sub
        End If

        Dim sValue As String = oSetting.GetSettingValue(arrParams)
        ' An empty stored value leaves the current selection unchanged.
        If String.IsNullOrEmpty(sValue) Then
            Exit Sub
        End If

        ' Every item must be a ComboItem, so this only suits boxes filled by PopulateCombo; the
        ' first Value equal to the stored text is selected, and no match leaves the selection as
        ' it was.
        For Each oValue As ComboItem In oControl.Items
            If oValue.Value = sValue Then
                oControl.SelectedItem = oValue
                Exit Sub
            End If
        Next

    End Sub
    Public Shared Sub WriteCombo(ByVal oControl As Object, ByVal sSettingName As String, Optional ByVal arrParams As System.Collections.Generic.Dictionary(Of String, String) = Nothing)

        Dim oSetting As Settings.Setting = Settings.GetControl(sSettingName, arrParams)
        If oSetting Is Nothing Then
            Exit Sub
        End If

        With oSetting
            ' The selected index is stored, or -1 when nothing is selected, or 0 if reading the
            ' index threw.
            Dim iVal As Integer = GetDelegatedCombo(oControl)
            .value = iVal
            .SetValue(arrParams)
        End With

    End Sub
    Public Shared Sub WriteComboValue(ByRef lst As ComboBox, ByVal sSettingName As String, Optional ByVal arrParams As System.Collections.Generic.Dictionary(Of String, String) = Nothing)

        Dim oSetting As Settings.Setting = Settings.GetControl(sSettingName, arrParams)
        If oSetting Is Nothing Then
            Exit Sub
        End If

        ' With no selection the stored value is left as it was.
        Dim oValue As ComboItem = lst.SelectedItem
        If Not oValue Is Nothing Then
            With oSetting
                .value = oValue.Value
                .SetValue(arrParams)
            End With
        End If

    End Sub
    ''' <summary>
    ''' Empty text fails first with its own message; otherwise the domain check runs with the SMTP
    ''' IPv6 setting, so whether IP literals in IPv6 form pass depends on that setting.
    ''' </summary>
    Public Shared Function ValidateDomain(ByVal Text As String) As RestrictedInputTextBox.ValidationResult
        ValidateDomain = New RestrictedInputTextBox.ValidationResult()
        ValidateDomain.Valid = Not String.IsNullOrEmpty(Text)
        If Not ValidateDomain.Valid Then
            ValidateDomain.Message = "You must enter a domain name."
            Exit Function
        End If
        ValidateDomain.Valid = CylaTia.Provision.Domain.ValidDomain(Text, CylaTia.Administration.Console.modConfig.GetIPv6SupportEnabled("SMTP"))
        If Not ValidateDomain.Valid Then
            ValidateDomain.Message = "Must be a valid IP or domain name."
        End If
    End Function
End Class
