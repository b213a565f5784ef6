' Stand-in for the MMC 3.0 host (mmc.exe): the property sheet window, a tabbed dialog with OK, Cancel and Apply.
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.ManagementConsole

Namespace MmcHost

    ''' <summary>
    ''' A property sheet: one tab per page in the order added. Built by the console window, shown
    ''' modally for the user or non-modally for tests. Every public member runs on the dialog's thread.
    ''' </summary>
    Public Class PropertySheetDialog
        Inherits Form

        Private ReadOnly _Sheet As PropertySheet
        Private ReadOnly Pages As PropertyPage()
        Private ReadOnly Tabs As New TabControl
        Private ReadOnly PageArea As New Panel
        Private ReadOnly OkButton As New Button
        Private ReadOnly CancelBtn As New Button
        Private ReadOnly ApplyButton As New Button
        Private ActiveIndex As Integer = -1
        Private SwitchingByCode As Boolean
        Private _IsClosed As Boolean
        Private Destroyed As Boolean
        Private ClosingFromWindow As Boolean

        ''' <summary>
        ''' Sets each page's ParentSheet and initialises it, builds the tabs, then activates the first page. The
        ''' tabs are only the headers: as in MMC, where each page has a native window of its own, every page's
        ''' control stays visible to its code and the one in front covers the others.
        ''' </summary>
        Friend Sub New(title As String, pages As PropertyPage())
            Me.Pages = pages
            _Sheet = New PropertySheet(Me)
            Text = title
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent

            Dim pageSize As New Size(300, 200)
            For Each page As PropertyPage In pages
                page.SetParentSheet(_Sheet)
                ' MMC initialises a page while its control sits in a native page window (no managed
                ' parent, so the control counts as visible); it joins the sheet's page area afterwards.
                page.OnInitialize()
                Dim ctl As Control = page.Control
                If ctl IsNot Nothing Then
                    pageSize = New Size(Math.Max(pageSize.Width, ctl.Width), Math.Max(pageSize.Height, ctl.Height))
                    ctl.Dock = DockStyle.Fill
                    PageArea.Controls.Add(ctl)
                End If
                Tabs.TabPages.Add(New TabPage(page.Title))
            Next
            Tabs.Dock = DockStyle.Top
            Tabs.Height = Tabs.Font.Height + 12
            PageArea.Dock = DockStyle.Fill

            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36, .Padding = New Padding(4)}
            ApplyButton.Text = "&Apply"
            ApplyButton.Enabled = False
            CancelBtn.Text = "Cancel"
            OkButton.Text = "OK"
            buttons.Controls.Add(ApplyButton)
            buttons.Controls.Add(CancelBtn)
            buttons.Controls.Add(OkButton)
            Controls.Add(PageArea)
            Controls.Add(Tabs)
            Controls.Add(buttons)
            ClientSize = New Size(pageSize.Width + 16, pageSize.Height + Tabs.Height + buttons.Height)

            AddHandler OkButton.Click, Sub() ReportErrors(Sub() PressOK())
            AddHandler CancelBtn.Click, Sub() ReportErrors(Sub() PressCancel())
            AddHandler ApplyButton.Click, Sub() ReportErrors(Sub() PressApply())
            AddHandler Tabs.Selecting, AddressOf Tabs_Selecting
            AddHandler Tabs.Selected, AddressOf Tabs_Selected

            If pages.Length > 0 Then
                ActiveIndex = 0
                ShowPageInFront(0)
                pages(0).OnSetActive()
            End If
            UpdateApplyButton()
        End Sub

        Private Function OnThread(Of T)(work As Func(Of T)) As T
            If IsHandleCreated AndAlso InvokeRequired Then Return CType(InvokeOn(Me, work), T)
            Return work()
        End Function

        Private Sub ReportErrors(work As System.Action)
            Try
                work()
            Catch ex As Exception
                MessageBox.Show(Me, ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>The MMC PropertySheet object the pages see as ParentSheet.</summary>
        Public ReadOnly Property Sheet As PropertySheet
            Get
                Return _Sheet
            End Get
        End Property

        Public ReadOnly Property PageCount As Integer
            Get
                Return Pages.Length
            End Get
        End Property

        Public Function GetPage(index As Integer) As PropertyPage
            Return Pages(index)
        End Function

        ''' <summary>The index of the page in front.</summary>
        Public ReadOnly Property ActivePageIndex As Integer
            Get
                Return ActiveIndex
            End Get
        End Property

        ''' <summary>True once OK or Cancel closed the sheet.</summary>
        Public ReadOnly Property IsClosed As Boolean
            Get
                Return _IsClosed
            End Get
        End Property

        ''' <summary>True while a page is Dirty.</summary>
        Public ReadOnly Property ApplyEnabled As Boolean
            Get
                Return OnThread(Function() ApplyButton.Enabled)
            End Get
        End Property

        ''' <summary>The control named name on any page (see ControlValues.FindControl).</summary>
        Public Function FindControl(name As String) As Control
            Return OnThread(Function()
                                For Each page As PropertyPage In Pages
                                    Dim c As Control = ControlValues.FindControl(page.Control, name)
                                    If c IsNot Nothing Then Return c
                                Next
                                Return Nothing
                            End Function)
        End Function

        ''' <summary>Sets the value of the control named name as a user would (see ControlValues.SetValue).</summary>
        Public Sub SetValue(name As String, value As Object)
            OnThread(Function()
                         ControlValues.SetValue(RequireControl(name), value)
                         Return True
                     End Function)
        End Sub

        Public Function GetValue(name As String) As Object
            Return OnThread(Function() ControlValues.GetValue(RequireControl(name)))
        End Function

        ''' <summary>Clicks the button named name on a page.</summary>
        Public Sub PressButton(name As String)
            OnThread(Function()
                         ControlValues.Press(RequireControl(name))
                         Return True
                     End Function)
        End Sub

        Private Function RequireControl(name As String) As Control
            Dim c As Control = FindControl(name)
            If c Is Nothing Then Throw New ArgumentException("No control named " & name & " on the sheet")
            Return c
        End Function

        ''' <summary>Brings a page to the front as a tab click does: False when the current page refuses to be left.</summary>
        Public Function SelectPage(index As Integer) As Boolean
            Return OnThread(Function()
                                If index = ActiveIndex Then Return True
                                If ActiveIndex >= 0 AndAlso Not Pages(ActiveIndex).OnKillActive() Then Return False
                                ForceActivePage(index)
                                Return True
                            End Function)
        End Function

        ''' <summary>Apply: leaves the current page, then OnApply on every page. True when all applied.</summary>
        Public Function PressApply() As Boolean
            Return OnThread(Function()
                                If _IsClosed Then Return False
                                If ActiveIndex >= 0 AndAlso Not Pages(ActiveIndex).OnKillActive() Then Return False
                                For Each page As PropertyPage In Pages
                                    If Not page.OnApply() Then
                                        UpdateApplyButton()
                                        Return False
                                    End If
                                Next
                                UpdateApplyButton()
                                Return True
                            End Function)
        End Function

        ''' <summary>OK: leaves the current page, then OnOK on every page; closes when all return True.</summary>
        Public Function PressOK() As Boolean
            Return OnThread(Function()
                                If _IsClosed Then Return False
                                If ActiveIndex >= 0 AndAlso Not Pages(ActiveIndex).OnKillActive() Then Return False
                                For Each page As PropertyPage In Pages
                                    If Not page.OnOK() Then
                                        UpdateApplyButton()
                                        Return False
                                    End If
                                Next
                                CloseSheet(DialogResult.OK)
                                Return True
                            End Function)
        End Function

        ''' <summary>Cancel: QueryCancel on every page, then OnCancel; closes unless a page refused.</summary>
        Public Function PressCancel() As Boolean
            Return OnThread(Function()
                                If _IsClosed Then Return False
                                For Each page As PropertyPage In Pages
                                    If Not page.QueryCancel() Then Return False
                                Next
                                For Each page As PropertyPage In Pages
                                    page.OnCancel()
                                Next
                                CloseSheet(DialogResult.Cancel)
                                Return True
                            End Function)
        End Function

        Private Sub CloseSheet(result As DialogResult)
            _IsClosed = True
            DestroyPages()
            If ClosingFromWindow Then
                Return
            ElseIf Modal Then
                DialogResult = result
            ElseIf Visible Then
                Close()
            End If
        End Sub

        ''' <summary>OnDestroy on every page, once.</summary>
        Friend Sub DestroyPages()
            If Destroyed Then Return
            Destroyed = True
            _IsClosed = True
            For Each page As PropertyPage In Pages
                page.OnDestroy()
            Next
        End Sub

        ''' <summary>Brings a page to the front without asking the current one (PropertySheet.SetActivePage).</summary>
        Friend Sub ForceActivePage(index As Integer)
            If IsHandleCreated AndAlso InvokeRequired Then
                InvokeOn(Me, New System.Action(Of Integer)(AddressOf ForceActivePage), index)
                Return
            End If
            SwitchingByCode = True
            Try
                Tabs.SelectedIndex = index
            Finally
                SwitchingByCode = False
            End Try
            If ActiveIndex <> index Then
                ActiveIndex = index
                ShowPageInFront(index)
                Pages(index).OnSetActive()
            End If
        End Sub

        Private Sub ShowPageInFront(index As Integer)
            If Pages(index).Control IsNot Nothing Then Pages(index).Control.BringToFront()
        End Sub

        Friend Sub UpdateApplyButton()
            If IsHandleCreated AndAlso InvokeRequired Then
                BeginInvoke(New System.Action(AddressOf UpdateApplyButton))
                Return
            End If
            Dim anyDirty As Boolean = False
            For Each page As PropertyPage In Pages
                If page.Dirty Then anyDirty = True
            Next
            ApplyButton.Enabled = anyDirty AndAlso Not _IsClosed
        End Sub

        Private Sub Tabs_Selecting(sender As Object, e As TabControlCancelEventArgs)
            If SwitchingByCode OrElse ActiveIndex < 0 OrElse e.TabPageIndex = ActiveIndex Then Return
            Try
                If Not Pages(ActiveIndex).OnKillActive() Then e.Cancel = True
            Catch ex As Exception
                e.Cancel = True
                MessageBox.Show(Me, ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub Tabs_Selected(sender As Object, e As TabControlEventArgs)
            If SwitchingByCode OrElse e.TabPageIndex < 0 OrElse e.TabPageIndex = ActiveIndex Then Return
            ActiveIndex = e.TabPageIndex
            ShowPageInFront(ActiveIndex)
            ReportErrors(Sub() Pages(ActiveIndex).OnSetActive())
        End Sub

        ''' <summary>Closing with the window's close box is Cancel.</summary>
        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            If Not _IsClosed Then
                ClosingFromWindow = True
                Try
                    If Not PressCancel() Then e.Cancel = True
                Catch ex As Exception
                    e.Cancel = True
                    MessageBox.Show(Me, ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    ClosingFromWindow = False
                End Try
            End If
            MyBase.OnFormClosing(e)
        End Sub
    End Class

End Namespace
