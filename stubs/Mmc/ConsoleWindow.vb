' Stand-in for the MMC 3.0 host (mmc.exe): the console window showing a snap-in, and its programmatic surface for tests.
Imports System.Drawing
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.ManagementConsole

Namespace MmcHost

    ''' <summary>An entry of the Action menu or a context menu: an action or a standard verb.</summary>
    Friend NotInheritable Class MenuEntry
        Public ReadOnly Text As String
        Public ReadOnly Enabled As Boolean
        Public ReadOnly ImageIndex As Integer
        Public ReadOnly Verb As StandardVerbs
        Public ReadOnly Run As System.Action

        Public Sub New(text As String, enabled As Boolean, imageIndex As Integer, verb As StandardVerbs, run As System.Action)
            Me.Text = text
            Me.Enabled = enabled AndAlso run IsNot Nothing
            Me.ImageIndex = imageIndex
            Me.Verb = verb
            Me.Run = run
        End Sub
    End Class

    ''' <summary>
    ''' A plain console window as MMC shows a snap-in: the scope tree on the left, the selected node's
    ''' view on the right, an Action menu and context menus built from the node's, the view's and the
    ''' selection's actions and verbs, and property sheets. The public members below are what the
    ''' window's own menus and tree use; tests call them from any thread (they run on the window's thread).
    ''' </summary>
    Public Class ConsoleWindow
        Inherits Form

        Private ReadOnly _SnapIn As SnapIn
        Private ReadOnly Tree As New TreeView
        Private ReadOnly ResultPane As New Panel
        Private ReadOnly ResultHeader As New Label
        Private ReadOnly ActionMenu As New ToolStripMenuItem("&Action")
        Private ReadOnly StatusLabel As New ToolStripStatusLabel
        Private ReadOnly StatusProgress As New ToolStripProgressBar
        Private ReadOnly TreeNodes As New Dictionary(Of ScopeNode, TreeNode)
        Private ReadOnly OpenedNodes As New HashSet(Of ScopeNode)
        Private _SelectedNode As ScopeNode
        Private _CurrentView As FormView
        ' Form views kept while their node is not shown, as MMC caches up to ten (least recently used last out).
        Private ReadOnly CachedViews As New List(Of FormView)
        Private Const ViewCacheSize As Integer = 10
        Private _CurrentControl As Control
        Private SelectingByCode As Boolean

        Private ReadOnly PendingLock As New Object
        Private ReadOnly PendingNodes As New HashSet(Of ScopeNode)
        Private ReadOnly PendingViews As New HashSet(Of ScopeNode)
        Private PendingRoot As Boolean
        Private FlushPosted As Boolean
        Private _StatusText As String = String.Empty
        Private StatusDone As Integer
        Private StatusTotal As Integer
        Private StatusPosted As Boolean

        Private SnapInInitialized As Boolean
        Private ReadOnly InitializedEvent As New ManualResetEvent(False)
        Private InitializeError As Exception
        Private TestDriven As Boolean
        Private _LastError As Exception

        Public Sub New(snapIn As SnapIn)
            _SnapIn = snapIn
            Text = WindowTitle()
            Size = New Size(1000, 700)
            StartPosition = FormStartPosition.CenterScreen

            Tree.Dock = DockStyle.Fill
            Tree.HideSelection = False
            ResultPane.Dock = DockStyle.Fill
            ResultHeader.Dock = DockStyle.Top
            ResultHeader.Height = 24
            ResultHeader.TextAlign = ContentAlignment.MiddleLeft
            ResultHeader.Font = New Font(Font, FontStyle.Bold)
            ResultHeader.BackColor = SystemColors.ControlLight

            Dim split As New SplitContainer With {.Dock = DockStyle.Fill}
            split.Panel1.Controls.Add(Tree)
            split.Panel2.Controls.Add(ResultPane)
            split.Panel2.Controls.Add(ResultHeader)

            Dim menu As New MenuStrip
            Dim fileMenu As New ToolStripMenuItem("&File")
            fileMenu.DropDownItems.Add("E&xit", Nothing, Sub() Close())
            ActionMenu.DropDownItems.Add("(No actions)").Enabled = False
            menu.Items.Add(fileMenu)
            menu.Items.Add(ActionMenu)

            Dim status As New StatusStrip
            StatusLabel.Spring = True
            StatusLabel.TextAlign = ContentAlignment.MiddleLeft
            StatusProgress.Visible = False
            status.Items.Add(StatusLabel)
            status.Items.Add(StatusProgress)

            Controls.Add(split)
            Controls.Add(status)
            Controls.Add(menu)
            MainMenuStrip = menu
            split.SplitterDistance = 280

            AddHandler ActionMenu.DropDownOpening, AddressOf ActionMenu_DropDownOpening
            AddHandler Tree.BeforeExpand, AddressOf Tree_BeforeExpand
            AddHandler Tree.BeforeCollapse, AddressOf Tree_BeforeCollapse
            AddHandler Tree.AfterSelect, AddressOf Tree_AfterSelect
            AddHandler Tree.NodeMouseClick, AddressOf Tree_NodeMouseClick

            snapIn.Window = Me
        End Sub

#Region "Test-driving surface"

        ''' <summary>
        ''' Shows a console window for the snap-in on a new STA thread with its own message loop, as the
        ''' start program does, and returns once the snap-in's OnInitialize has run.
        ''' </summary>
        Public Shared Function Start(snapIn As SnapIn, Optional timeoutMilliseconds As Integer = 60000) As ConsoleWindow
            Return Start(Function() snapIn, timeoutMilliseconds)
        End Function

        ''' <summary>As Start(snapIn), creating the snap-in on the window's thread first.</summary>
        Public Shared Function Start(createSnapIn As Func(Of SnapIn), Optional timeoutMilliseconds As Integer = 60000) As ConsoleWindow
            Dim window As ConsoleWindow = Nothing
            Dim failure As Exception = Nothing
            Dim created As New ManualResetEvent(False)
            Dim t As New Thread(Sub()
                                    Try
                                        window = Create(createSnapIn())
                                        window.TestDriven = True
                                    Catch ex As Exception
                                        failure = ex
                                        created.Set()
                                        Return
                                    End Try
                                    created.Set()
                                    Application.Run(window)
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            If Not created.WaitOne(timeoutMilliseconds) Then Throw New TimeoutException("The console window was not created")
            If failure IsNot Nothing Then Throw New InvalidOperationException("Creating the console failed", failure)
            If Not window.InitializedEvent.WaitOne(timeoutMilliseconds) Then Throw New TimeoutException("The snap-in's OnInitialize did not finish")
            If window.InitializeError IsNot Nothing Then Throw New InvalidOperationException("The snap-in's OnInitialize failed", window.InitializeError)
            Return window
        End Function

        ''' <summary>
        ''' The console window for the snap-in, made on this thread as the start program and Start make it: as in MMC,
        ''' an error that escapes the console's and its dialogs' handlers on this thread is reported and the console goes on.
        ''' </summary>
        Public Shared Function Create(snapIn As SnapIn) As ConsoleWindow
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
            Dim window As New ConsoleWindow(snapIn)
            AddHandler Application.ThreadException, Sub(s, e) window.ReportError(e.Exception)
            Return window
        End Function

        ''' <summary>Runs work on the window's thread and waits for it.</summary>
        Public Sub Execute(work As System.Action)
            If IsHandleCreated AndAlso InvokeRequired Then
                InvokeOn(Me, work)
            Else
                work()
            End If
        End Sub

        ''' <summary>Evaluates work on the window's thread and returns its result.</summary>
        Public Function Evaluate(Of T)(work As Func(Of T)) As T
            If IsHandleCreated AndAlso InvokeRequired Then Return CType(InvokeOn(Me, work), T)
            Return work()
        End Function

        ''' <summary>Polls condition on the window's thread until it is True (True) or the time is up (False).</summary>
        Public Function WaitFor(condition As Func(Of Boolean), Optional timeoutMilliseconds As Integer = 30000) As Boolean
            Dim clock As Stopwatch = Stopwatch.StartNew()
            Do
                If Evaluate(condition) Then Return True
                If clock.ElapsedMilliseconds > timeoutMilliseconds Then Return False
                If IsHandleCreated AndAlso InvokeRequired Then
                    Thread.Sleep(50)
                Else
                    Application.DoEvents()
                    Thread.Sleep(10)
                End If
            Loop
        End Function

        Public ReadOnly Property SnapIn As SnapIn
            Get
                Return _SnapIn
            End Get
        End Property

        ''' <summary>The scope node whose view is shown.</summary>
        Public ReadOnly Property SelectedNode As ScopeNode
            Get
                Return Evaluate(Function() _SelectedNode)
            End Get
        End Property

        ''' <summary>The FormView shown (Nothing for an HTML or message view, or none).</summary>
        Public ReadOnly Property CurrentView As FormView
            Get
                Return Evaluate(Function() _CurrentView)
            End Get
        End Property

        ''' <summary>The control in the result pane (the FormView's control, or the host's HTML / message panel).</summary>
        Public ReadOnly Property CurrentControl As Control
            Get
                Return Evaluate(Function() _CurrentControl)
            End Get
        End Property

        ''' <summary>The last text a Status reported.</summary>
        Public ReadOnly Property StatusText As String
            Get
                SyncLock PendingLock
                    Return _StatusText
                End SyncLock
            End Get
        End Property

        ''' <summary>The last error the window caught from a callback run by a menu, the tree or the message loop.</summary>
        Public ReadOnly Property LastError As Exception
            Get
                Return _LastError
            End Get
        End Property

        ''' <summary>
        ''' The scope node at a path of DisplayNames below the root (the root's own name may lead the
        ''' path). Nodes on the way are opened as a user opens them (OnExpand the first time). Nothing
        ''' when a name is not (yet) there.
        ''' </summary>
        Public Function FindNode(ParamArray path As String()) As ScopeNode
            Return Evaluate(Function() FindNodeHere(path))
        End Function

        ''' <summary>FindNode, repeated until the node exists (children may arrive from worker threads) or the time is up.</summary>
        Public Function WaitForNode(timeoutMilliseconds As Integer, ParamArray path As String()) As ScopeNode
            Dim found As ScopeNode = Nothing
            WaitFor(Function()
                        found = FindNodeHere(path)
                        Return found IsNot Nothing
                    End Function, timeoutMilliseconds)
            Return found
        End Function

        ''' <summary>Selects the node in the tree as a click does and returns its FormView (Nothing for other views).</summary>
        Public Function SelectNode(node As ScopeNode) As FormView
            Return Evaluate(Function()
                                FlushChanges()
                                Dim tn As TreeNode = Nothing
                                If TreeNodes.TryGetValue(node, tn) Then
                                    SelectingByCode = True
                                    Try
                                        Tree.SelectedNode = tn
                                    Finally
                                        SelectingByCode = False
                                    End Try
                                End If
                                SelectScopeNode(node)
                                Return _CurrentView
                            End Function)
        End Function

        ''' <summary>Selects the node at a path of DisplayNames (see FindNode); throws when there is none.</summary>
        Public Function SelectNode(ParamArray path As String()) As FormView
            Dim node As ScopeNode = FindNode(path)
            If node Is Nothing Then Throw New ArgumentException("No scope node " & String.Join("\", path))
            Return SelectNode(node)
        End Function

        ''' <summary>
        ''' The entries of the Action menu: onSelection False gives the scope node's and the view's
        ''' actions and the node's verbs, True the selection's actions and verbs (empty with no selection).
        ''' Verbs appear as "Refresh", "Delete", "Properties", "Rename", "Print".
        ''' </summary>
        Public Function GetActions(Optional onSelection As Boolean = False) As String()
            Return Evaluate(Function() GetEntries(onSelection).ConvertAll(Function(e) e.Text).ToArray())
        End Function

        ''' <summary>True when the entry exists and is enabled.</summary>
        Public Function IsActionEnabled(displayName As String, Optional onSelection As Boolean = False) As Boolean
            Return Evaluate(Function()
                                Dim entry As MenuEntry = FindEntry(displayName, onSelection)
                                Return entry IsNot Nothing AndAlso entry.Enabled
                            End Function)
        End Function

        ''' <summary>Runs the entry as a menu click does (False when it is missing or disabled). Errors from the callback are thrown.</summary>
        Public Function RunAction(displayName As String, Optional onSelection As Boolean = False) As Boolean
            Return Evaluate(Function()
                                Dim entry As MenuEntry = FindEntry(displayName, onSelection)
                                If entry Is Nothing OrElse Not entry.Enabled Then Return False
                                entry.Run()
                                Return True
                            End Function)
        End Function

        ''' <summary>Runs a standard verb of the node (onSelection False) or of the selection, as RunAction does.</summary>
        Public Function RunVerb(verb As StandardVerbs, Optional onSelection As Boolean = False) As Boolean
            Return Evaluate(Function()
                                For Each entry As MenuEntry In GetEntries(onSelection)
                                    If entry.Verb = verb Then
                                        If Not entry.Enabled Then Return False
                                        entry.Run()
                                        Return True
                                    End If
                                Next
                                Return False
                            End Function)
        End Function

        ''' <summary>
        ''' Opens the property sheet of the selected node (or of the view's selection) without blocking:
        ''' the sheet is shown non-modally and returned, or Nothing when the Properties verb is not
        ''' enabled or no page was added.
        ''' </summary>
        Public Function OpenPropertySheet(Optional onSelection As Boolean = False) As PropertySheetDialog
            Return Evaluate(Function()
                                Dim view As FormView = Nothing
                                Dim title As String
                                If onSelection Then
                                    If _CurrentView Is Nothing OrElse Not _CurrentView.SelectionData.HasSelection Then Return Nothing
                                    If (_CurrentView.SelectionData.EnabledStandardVerbs And StandardVerbs.Properties) = 0 Then Return Nothing
                                    view = _CurrentView
                                    title = view.SelectionData.DisplayName
                                Else
                                    If _SelectedNode Is Nothing OrElse (_SelectedNode.EnabledStandardVerbs And StandardVerbs.Properties) = 0 Then Return Nothing
                                    title = _SelectedNode.DisplayName
                                End If
                                Dim sheet As PropertySheetDialog = BuildPropertySheet(view, title)
                                If sheet IsNot Nothing Then sheet.Show(Me)
                                Return sheet
                            End Function)
        End Function

        ''' <summary>The first-column texts of the list in the current view.</summary>
        Public Function GetResultItems() As String()
            Return Evaluate(Function()
                                Dim lv As ListView = RequireListView()
                                Dim texts As New List(Of String)
                                Dim count As Integer = If(lv.VirtualMode, lv.VirtualListSize, lv.Items.Count)
                                For i As Integer = 0 To count - 1
                                    texts.Add(lv.Items(i).Text)
                                Next
                                Return texts.ToArray()
                            End Function)
        End Function

        ''' <summary>Selects the rows of the list in the current view whose first column is one of texts (the others are deselected), as clicks do. Returns how many were selected.</summary>
        Public Function SelectResultItems(ParamArray texts As String()) As Integer
            Return Evaluate(Function()
                                Dim lv As ListView = RequireListView()
                                Dim wanted As New HashSet(Of String)(texts)
                                lv.SelectedIndices.Clear()
                                Dim count As Integer = If(lv.VirtualMode, lv.VirtualListSize, lv.Items.Count)
                                Dim selected As Integer = 0
                                For i As Integer = 0 To count - 1
                                    If wanted.Contains(lv.Items(i).Text) Then
                                        lv.SelectedIndices.Add(i)
                                        selected += 1
                                    End If
                                Next
                                Return selected
                            End Function)
        End Function

        ''' <summary>Sets the value of the control named name in the current view (see ControlValues.SetValue).</summary>
        Public Sub SetViewValue(name As String, value As Object)
            Execute(Sub() ControlValues.SetValue(ControlValues.Require(_CurrentControl, name), value))
        End Sub

        Public Function GetViewValue(name As String) As Object
            Return Evaluate(Function() ControlValues.GetValue(ControlValues.Require(_CurrentControl, name)))
        End Function

        ''' <summary>Clicks the button named name in the current view.</summary>
        Public Sub PressViewButton(name As String)
            Execute(Sub() ControlValues.Press(ControlValues.Require(_CurrentControl, name)))
        End Sub

        ''' <summary>Closes the window (the view is shut down) and ends its message loop.</summary>
        Public Sub CloseConsole()
            Execute(Sub() Close())
        End Sub

#End Region

#Region "Window lifecycle"

        Private Function WindowTitle() As String
            Dim root As ScopeNode = _SnapIn.RootNode
            If root IsNot Nothing AndAlso Not String.IsNullOrEmpty(root.DisplayName) Then Return root.DisplayName
            Dim settings As SnapInSettingsAttribute = CType(Attribute.GetCustomAttribute(_SnapIn.GetType(), GetType(SnapInSettingsAttribute)), SnapInSettingsAttribute)
            If settings IsNot Nothing AndAlso Not String.IsNullOrEmpty(settings.DisplayName) Then Return settings.DisplayName
            Return "Console"
        End Function

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            _SnapIn.FlushPendingCalls()
            SyncLock PendingLock
                If PendingNodes.Count > 0 OrElse PendingViews.Count > 0 OrElse PendingRoot Then PostFlush()
            End SyncLock
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Dim images As New ImageList With {.ImageSize = New Size(16, 16), .ColorDepth = ColorDepth.Depth32Bit}
            For Each image As Image In _SnapIn.SmallImages
                images.Images.Add(image)
            Next
            Tree.ImageList = images
            RebuildRoot()
        End Sub

        ''' <summary>As MMC does once its console is up, the snap-in's OnInitialize runs when the window is first shown.</summary>
        Protected Overrides Sub OnShown(e As EventArgs)
            MyBase.OnShown(e)
            If SnapInInitialized Then Return
            SnapInInitialized = True
            Try
                _SnapIn.OnInitialize()
            Catch ex As Exception
                InitializeError = ex
                ReportError(ex)
            Finally
                InitializedEvent.Set()
            End Try
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            MyBase.OnFormClosing(e)
            If e.Cancel Then Return
            Try
                ShutdownView()
                For Each view As FormView In CachedViews.ToArray()
                    CachedViews.Remove(view)
                    view.OnShutdown(New SyncStatus(Me))
                Next
            Catch ex As Exception
                _LastError = ex
            End Try
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            If _SnapIn.Window Is Me Then _SnapIn.Window = Nothing
            MyBase.OnFormClosed(e)
        End Sub

        Private Sub ReportError(ex As Exception)
            _LastError = ex
            StatusLabel.Text = "Error: " & ex.Message
            If Not TestDriven Then MessageBox.Show(Me, ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Private Sub Post(work As System.Action)
            Try
                BeginInvoke(work)
            Catch ex As InvalidOperationException
                ' The window is closing (or closed): nothing is shown any more.
            End Try
        End Sub

#End Region

#Region "Changes from any thread"

        Friend Sub QueueNodeChanged(node As ScopeNode)
            SyncLock PendingLock
                PendingNodes.Add(node)
                PostFlush()
            End SyncLock
        End Sub

        Friend Sub QueueViewsChanged(node As ScopeNode)
            SyncLock PendingLock
                PendingViews.Add(node)
                PostFlush()
            End SyncLock
        End Sub

        Friend Sub QueueRootChanged()
            SyncLock PendingLock
                PendingRoot = True
                PostFlush()
            End SyncLock
        End Sub

        ''' <summary>Called holding PendingLock.</summary>
        Private Sub PostFlush()
            If FlushPosted OrElse Not IsHandleCreated OrElse IsDisposed Then Return
            FlushPosted = True
            Post(AddressOf FlushChanges)
        End Sub

        Friend Sub QueueStatus(text As String, workProcessed As Integer, totalWork As Integer)
            SyncLock PendingLock
                _StatusText = text
                StatusDone = workProcessed
                StatusTotal = totalWork
                If StatusPosted OrElse Not IsHandleCreated OrElse IsDisposed Then Return
                StatusPosted = True
            End SyncLock
            Post(AddressOf ShowStatus)
        End Sub

        Private Sub ShowStatus()
            Dim text As String
            Dim done, total As Integer
            SyncLock PendingLock
                StatusPosted = False
                text = _StatusText
                done = StatusDone
                total = StatusTotal
            End SyncLock
            StatusLabel.Text = text
            If total > 0 Then
                StatusProgress.Maximum = total
                StatusProgress.Value = Math.Max(0, Math.Min(done, total))
                StatusProgress.Visible = True
            Else
                StatusProgress.Visible = False
            End If
        End Sub

        ''' <summary>Brings the tree and the view up to date with the changes queued from any thread.</summary>
        Private Sub FlushChanges()
            Dim nodes, views As ScopeNode()
            Dim root As Boolean
            SyncLock PendingLock
                nodes = PendingNodes.ToArray()
                views = PendingViews.ToArray()
                root = PendingRoot
                PendingNodes.Clear()
                PendingViews.Clear()
                PendingRoot = False
                FlushPosted = False
            End SyncLock
            If Not Created Then Return

            If root Then
                RebuildRoot()
            ElseIf nodes.Length > 0 Then
                Tree.BeginUpdate()
                Try
                    For Each node As ScopeNode In nodes
                        Dim tn As TreeNode = Nothing
                        If TreeNodes.TryGetValue(node, tn) Then SyncTreeNode(node, tn)
                    Next
                Finally
                    Tree.EndUpdate()
                End Try
                Text = WindowTitle()
            End If

            If _SelectedNode IsNot Nothing AndAlso Not TreeNodes.ContainsKey(_SelectedNode) Then
                ' The selected node left the tree: show whatever the tree selects now.
                ShutdownView()
                _SelectedNode = Nothing
                Dim sel As TreeNode = Tree.SelectedNode
                If sel IsNot Nothing AndAlso TypeOf sel.Tag Is ScopeNode AndAlso (CType(sel.Tag, ScopeNode).Parent IsNot Nothing OrElse sel.Tag Is _SnapIn.RootNode) Then
                    Try
                        SelectScopeNode(CType(sel.Tag, ScopeNode))
                    Catch ex As Exception
                        ReportError(ex)
                    End Try
                End If
            ElseIf _SelectedNode IsNot Nothing AndAlso Array.IndexOf(views, _SelectedNode) >= 0 Then
                ShutdownView()
                Try
                    ShowView(_SelectedNode)
                Catch ex As Exception
                    ReportError(ex)
                End Try
            End If
        End Sub

#End Region

#Region "Scope tree"

        Private Sub RebuildRoot()
            ShutdownView()
            _SelectedNode = Nothing
            Tree.BeginUpdate()
            Try
                Tree.Nodes.Clear()
                TreeNodes.Clear()
                Text = WindowTitle()
                Dim root As ScopeNode = _SnapIn.RootNode
                If root IsNot Nothing Then
                    Dim tn As TreeNode = GetTreeNode(root)
                    Tree.Nodes.Add(tn)
                    SyncTreeNode(root, tn)
                End If
            Finally
                Tree.EndUpdate()
            End Try
            If Tree.Nodes.Count > 0 Then Tree.Nodes(0).Expand()
        End Sub

        Private Function GetTreeNode(node As ScopeNode) As TreeNode
            Dim tn As TreeNode = Nothing
            If Not TreeNodes.TryGetValue(node, tn) Then
                tn = New TreeNode With {.Tag = node}
                TreeNodes(node) = tn
            End If
            Return tn
        End Function

        ''' <summary>Shows the node's name, icons and children (recursively); a node never opened shows an expander unless it hides it.</summary>
        Private Sub SyncTreeNode(node As ScopeNode, tn As TreeNode)
            Dim name As String = If(node.DisplayName, String.Empty)
            If tn.Text <> name Then tn.Text = name
            Dim imageCount As Integer = If(Tree.ImageList Is Nothing, 0, Tree.ImageList.Images.Count)
            Dim image As Integer = If(node.ImageIndex >= 0 AndAlso node.ImageIndex < imageCount, node.ImageIndex, 0)
            Dim selectedImage As Integer = If(node.SelectedImageIndex >= 0 AndAlso node.SelectedImageIndex < imageCount, node.SelectedImageIndex, image)
            If tn.ImageIndex <> image Then tn.ImageIndex = image
            If tn.SelectedImageIndex <> selectedImage Then tn.SelectedImageIndex = selectedImage

            Dim wanted As New List(Of TreeNode)
            For Each child As ScopeNode In node.Children.ToArray()
                Dim childNode As TreeNode = GetTreeNode(child)
                SyncTreeNode(child, childNode)
                wanted.Add(childNode)
            Next
            If wanted.Count = 0 AndAlso Not node.HideExpandIcon AndAlso Not node.ExpandCalled Then
                ' Placeholder child: gives the node an expander until it is opened.
                If tn.Nodes.Count = 1 AndAlso tn.Nodes(0).Tag Is Nothing Then
                    wanted.Add(tn.Nodes(0))
                Else
                    wanted.Add(New TreeNode())
                End If
            End If

            Dim same As Boolean = (tn.Nodes.Count = wanted.Count)
            For i As Integer = 0 To wanted.Count - 1
                If Not same Then Exit For
                If tn.Nodes(i) IsNot wanted(i) Then same = False
            Next
            If Not same Then
                For Each old As TreeNode In tn.Nodes
                    If Not wanted.Contains(old) Then Forget(old)
                Next
                tn.Nodes.Clear()
                For Each childNode As TreeNode In wanted
                    If childNode.Parent IsNot Nothing Then childNode.Remove()
                    tn.Nodes.Add(childNode)
                Next
            End If
            If wanted.Count > 0 AndAlso OpenedNodes.Contains(node) AndAlso Not tn.IsExpanded AndAlso tn.TreeView IsNot Nothing Then tn.Expand()
        End Sub

        ''' <summary>Closes the views kept for a node that is not shown, as closing its window does in MMC: the next selection makes a new view.</summary>
        Public Sub CloseViews(node As ScopeNode)
            Execute(Sub() CloseViewsHere(node))
        End Sub

        Private Sub CloseViewsHere(node As ScopeNode)
            For Each view As FormView In CachedViews.FindAll(Function(v) v.ScopeNode Is node AndAlso v IsNot _CurrentView)
                CachedViews.Remove(view)
                view.OnShutdown(New SyncStatus(Me))
            Next
        End Sub

        ''' <summary>Drops a tree node that left the tree, and its descendants, from the map.</summary>
        Private Sub Forget(tn As TreeNode)
            Dim node As ScopeNode = TryCast(tn.Tag, ScopeNode)
            If node IsNot Nothing Then
                Dim mapped As TreeNode = Nothing
                If TreeNodes.TryGetValue(node, mapped) AndAlso mapped Is tn AndAlso node.Parent Is Nothing Then
                    TreeNodes.Remove(node)
                    OpenedNodes.Remove(node)
                    CloseViewsHere(node)
                End If
            End If
            For Each child As TreeNode In tn.Nodes
                Forget(child)
            Next
        End Sub

        ''' <summary>Calls OnExpand the first time a node is opened or selected.</summary>
        Private Sub ExpandNode(node As ScopeNode)
            If node.ExpandCalled Then Return
            node.ExpandCalled = True
            RunWithStatus(Sub(status) node.OnExpand(status))
            Dim tn As TreeNode = Nothing
            If TreeNodes.TryGetValue(node, tn) Then SyncTreeNode(node, tn)
        End Sub

        Private Function FindNodeHere(path As String()) As ScopeNode
            Dim node As ScopeNode = _SnapIn.RootNode
            If node Is Nothing Then Return Nothing
            Dim first As Integer = 0
            If path.Length > 0 AndAlso String.Equals(path(0), node.DisplayName, StringComparison.OrdinalIgnoreCase) AndAlso FindChild(node, path(0)) Is Nothing Then first = 1
            For i As Integer = first To path.Length - 1
                ExpandNode(node)
                node = FindChild(node, path(i))
                If node Is Nothing Then Return Nothing
            Next
            Return node
        End Function

        Private Shared Function FindChild(node As ScopeNode, name As String) As ScopeNode
            For Each child As ScopeNode In node.Children.ToArray()
                If String.Equals(child.DisplayName, name, StringComparison.OrdinalIgnoreCase) Then Return child
            Next
            Return Nothing
        End Function

        Private Sub Tree_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs)
            Dim node As ScopeNode = TryCast(e.Node.Tag, ScopeNode)
            If node Is Nothing Then Return
            OpenedNodes.Add(node)
            Try
                ExpandNode(node)
            Catch ex As Exception
                ReportError(ex)
            End Try
        End Sub

        Private Sub Tree_BeforeCollapse(sender As Object, e As TreeViewCancelEventArgs)
            Dim node As ScopeNode = TryCast(e.Node.Tag, ScopeNode)
            If node IsNot Nothing Then OpenedNodes.Remove(node)
        End Sub

        Private Sub Tree_AfterSelect(sender As Object, e As TreeViewEventArgs)
            If SelectingByCode Then Return
            Dim node As ScopeNode = TryCast(e.Node.Tag, ScopeNode)
            ' A node the snap-in took out of the tree (the tree view selects another while it drops them) is not shown.
            If node Is Nothing OrElse (node.Parent Is Nothing AndAlso node IsNot _SnapIn.RootNode) Then Return
            Try
                SelectScopeNode(node)
            Catch ex As Exception
                ReportError(ex)
            End Try
        End Sub

        Private Sub Tree_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs)
            If e.Button <> MouseButtons.Right OrElse TypeOf e.Node.Tag IsNot ScopeNode Then Return
            Tree.SelectedNode = e.Node
            ShowMenu(GetEntries(False), Tree.PointToScreen(e.Location))
        End Sub

#End Region

#Region "Result pane"

        ''' <summary>Selecting a node: the old view is hidden (kept in the cache), the node opened (OnExpand the first time) and its view shown.</summary>
        Private Sub SelectScopeNode(node As ScopeNode)
            If node Is _SelectedNode AndAlso _CurrentControl IsNot Nothing Then Return
            HideView()
            _SelectedNode = node
            ExpandNode(node)
            ShowView(node)
        End Sub

        ''' <summary>
        ''' Shows the node's first view description: a FormView is created with its control, the control
        ''' initialised with the view, then the view's OnInitialize; HTML and message views are drawn here.
        ''' </summary>
        Private Sub ShowView(node As ScopeNode)
            Dim description As ViewDescription = node.ViewDescriptions.First()
            ResultHeader.Text = If(description IsNot Nothing AndAlso Not String.IsNullOrEmpty(description.DisplayName), description.DisplayName, node.DisplayName)
            If description Is Nothing Then Return

            If TypeOf description Is FormViewDescription AndAlso description.ViewType IsNot Nothing AndAlso GetType(FormView).IsAssignableFrom(description.ViewType) Then
                Dim cached As FormView = CachedViews.Find(Function(v) v.ScopeNode Is node AndAlso v.GetType() Is description.ViewType)
                If cached IsNot Nothing Then
                    ' A cached view comes back as it was left, without a second OnInitialize.
                    CachedViews.Remove(cached)
                    CachedViews.Add(cached)
                    _CurrentView = cached
                    ShowResultControl(cached.Control)
                    Return
                End If
                Dim formDescription As FormViewDescription = CType(description, FormViewDescription)
                Dim view As FormView = CType(CreateInstance(description.ViewType), FormView)
                Dim ctl As Control = CType(CreateInstance(formDescription.ControlType), Control)
                view.Attach(node, _SnapIn, Me, ctl)
                ctl.Dock = DockStyle.Fill
                _CurrentView = view
                CachedViews.Add(view)
                If CachedViews.Count > ViewCacheSize Then
                    Dim oldest As FormView = CachedViews(0)
                    CachedViews.RemoveAt(0)
                    oldest.OnShutdown(New SyncStatus(Me))
                End If
                ShowResultControl(ctl)
                If TypeOf ctl Is IFormViewControl Then CType(ctl, IFormViewControl).Initialize(view)
                RunWithStatus(Sub(status) view.OnInitialize(status))
            ElseIf TypeOf description Is HtmlViewDescription Then
                ShowResultControl(MakeHtmlPane(CType(description, HtmlViewDescription)))
            ElseIf TypeOf description Is MessageViewDescription Then
                ShowResultControl(MakeMessagePane(CType(description, MessageViewDescription)))
            End If
        End Sub

        Private Shared Function CreateInstance(type As Type) As Object
            Try
                Return Activator.CreateInstance(type)
            Catch ex As Reflection.TargetInvocationException When ex.InnerException IsNot Nothing
                Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Return Nothing
            End Try
        End Function

        Private Sub ShowResultControl(ctl As Control)
            ResultPane.Controls.Clear()
            ResultPane.Controls.Add(ctl)
            _CurrentControl = ctl
        End Sub

        ''' <summary>
        ''' OnShutdown on the view, and its control leaves the pane. The control is not disposed: worker
        ''' threads of the view may still post work to it.
        ''' </summary>
        Private Sub ShutdownView()
            Dim view As FormView = _CurrentView
            HideView()
            If view IsNot Nothing Then
                CachedViews.Remove(view)
                view.OnShutdown(New SyncStatus(Me))
            End If
        End Sub

        ''' <summary>The view leaves the pane and stays cached (see ShowView).</summary>
        Private Sub HideView()
            _CurrentView = Nothing
            _CurrentControl = Nothing
            ResultPane.Controls.Clear()
            ResultHeader.Text = String.Empty
        End Sub

        Private Shared Function MakeHtmlPane(description As HtmlViewDescription) As Control
            Dim pane As New Panel With {.Dock = DockStyle.Fill, .BackColor = SystemColors.Window}
            Dim caption As New Label With {.Text = "This page is shown in a web browser:", .AutoSize = True, .Location = New Point(12, 12)}
            Dim link As New LinkLabel With {.Name = "HtmlViewAddress", .AutoSize = True, .UseMnemonic = False, .Location = New Point(12, 36)}
            If description.Url IsNot Nothing Then link.Text = description.Url.ToString()
            AddHandler link.LinkClicked, Sub()
                                             Try
                                                 Process.Start(link.Text)
                                             Catch ex As Exception
                                                 MessageBox.Show(ex.Message, "Open page", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                             End Try
                                         End Sub
            pane.Controls.Add(caption)
            pane.Controls.Add(link)
            Return pane
        End Function

        Private Shared Function MakeMessagePane(description As MessageViewDescription) As Control
            Dim pane As New Panel With {.Dock = DockStyle.Fill, .BackColor = SystemColors.Window}
            Dim icon As New PictureBox With {.Image = SystemIcons.Information.ToBitmap(), .Size = New Size(32, 32), .Location = New Point(12, 12)}
            Dim title As New Label With {.Name = "MessageViewTitle", .Text = description.Title, .AutoSize = True, .Location = New Point(56, 12)}
            title.Font = New Font(title.Font, FontStyle.Bold)
            Dim body As New Label With {.Name = "MessageViewBody", .Text = description.BodyText, .AutoSize = True, .MaximumSize = New Size(560, 0), .Location = New Point(56, 40)}
            pane.Controls.Add(icon)
            pane.Controls.Add(title)
            pane.Controls.Add(body)
            Return pane
        End Function

        Private Function RequireListView() As ListView
            Dim lv As ListView = FindListView(_CurrentControl)
            If lv Is Nothing Then Throw New InvalidOperationException("The current view has no list")
            Return lv
        End Function

        Private Shared Function FindListView(root As Control) As ListView
            If root Is Nothing Then Return Nothing
            If TypeOf root Is ListView Then Return CType(root, ListView)
            For Each child As Control In root.Controls
                Dim found As ListView = FindListView(child)
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function

#End Region

#Region "Actions, verbs and menus"

        ''' <summary>Runs a callback with a fresh AsyncStatus, completed on return unless the callback asked for manual completion.</summary>
        Private Sub RunWithStatus(work As System.Action(Of AsyncStatus))
            Dim status As New AsyncStatus(Me)
            work(status)
            If Not status.ManualCompletion AndAlso Not status.Completed Then status.Complete("Ready", True)
        End Sub

        ''' <summary>
        ''' The scope section (onSelection False: the node's actions, the view's actions, the node's verbs)
        ''' or the selection section (the selection's actions and verbs, while a selection exists).
        ''' </summary>
        Friend Function GetEntries(onSelection As Boolean) As List(Of MenuEntry)
            Dim entries As New List(Of MenuEntry)
            Dim node As ScopeNode = _SelectedNode
            Dim view As FormView = _CurrentView
            If onSelection Then
                If view Is Nothing OrElse Not view.SelectionData.HasSelection Then Return entries
                Dim selection As SelectionData = view.SelectionData
                For Each item As ActionsPaneItem In selection.ActionsPaneItems.ToArray()
                    Dim action As Action = TryCast(item, Action)
                    If action IsNot Nothing Then entries.Add(New MenuEntry(action.DisplayName, action.Enabled, action.ImageIndex, StandardVerbs.None, Sub() RunWithStatus(Sub(status) view.OnSelectionAction(action, status))))
                Next
                Dim verbs As StandardVerbs = selection.EnabledStandardVerbs
                AddVerb(entries, verbs, StandardVerbs.Refresh, Sub() RunWithStatus(Sub(status) view.OnRefresh(status)))
                AddVerb(entries, verbs, StandardVerbs.Delete, Sub() view.OnDelete(New SyncStatus(Me)))
                AddVerb(entries, verbs, StandardVerbs.Properties, Sub() ShowPropertySheet(view, selection.DisplayName))
                AddVerb(entries, verbs, StandardVerbs.Rename, Nothing)
                AddVerb(entries, verbs, StandardVerbs.Print, Nothing)
            Else
                If node Is Nothing Then Return entries
                For Each item As ActionsPaneItem In node.ActionsPaneItems.ToArray()
                    Dim action As Action = TryCast(item, Action)
                    If action IsNot Nothing Then entries.Add(New MenuEntry(action.DisplayName, action.Enabled, action.ImageIndex, StandardVerbs.None, Sub() RunWithStatus(Sub(status) node.OnAction(action, status))))
                Next
                If view IsNot Nothing Then
                    For Each item As ActionsPaneItem In view.ActionsPaneItems.ToArray()
                        Dim action As Action = TryCast(item, Action)
                        If action IsNot Nothing Then entries.Add(New MenuEntry(action.DisplayName, action.Enabled, action.ImageIndex, StandardVerbs.None, Sub() RunWithStatus(Sub(status) view.OnAction(action, status))))
                    Next
                End If
                Dim verbs As StandardVerbs = node.EnabledStandardVerbs
                If (verbs And StandardVerbs.Refresh) <> 0 Then
                    AddVerb(entries, verbs, StandardVerbs.Refresh, Sub() RunWithStatus(Sub(status) node.OnRefresh(status)))
                ElseIf view IsNot Nothing AndAlso Not view.SelectionData.HasSelection Then
                    ' The result pane's own Refresh while nothing in it is selected.
                    AddVerb(entries, view.SelectionData.EnabledStandardVerbs, StandardVerbs.Refresh, Sub() RunWithStatus(Sub(status) view.OnRefresh(status)))
                End If
                AddVerb(entries, verbs, StandardVerbs.Properties, Sub() ShowPropertySheet(Nothing, node.DisplayName))
                AddVerb(entries, verbs, StandardVerbs.Rename, Nothing)
                AddVerb(entries, verbs, StandardVerbs.Print, Nothing)
            End If
            Return entries
        End Function

        ''' <summary>Adds the verb when enabled; with no handler it is listed disabled.</summary>
        Private Shared Sub AddVerb(entries As List(Of MenuEntry), verbs As StandardVerbs, verb As StandardVerbs, run As System.Action)
            If (verbs And verb) = verb Then entries.Add(New MenuEntry(verb.ToString(), True, -1, verb, run))
        End Sub

        Private Function FindEntry(displayName As String, onSelection As Boolean) As MenuEntry
            For Each entry As MenuEntry In GetEntries(onSelection)
                If String.Equals(entry.Text, displayName, StringComparison.OrdinalIgnoreCase) Then Return entry
            Next
            Return Nothing
        End Function

        Private Sub AddMenuItems(items As ToolStripItemCollection, entries As List(Of MenuEntry))
            For Each entry As MenuEntry In entries
                Dim run As System.Action = entry.Run
                Dim item As New ToolStripMenuItem(entry.Text) With {.Enabled = entry.Enabled}
                If entry.ImageIndex >= 0 AndAlso entry.ImageIndex < _SnapIn.SmallImages.Count Then item.Image = _SnapIn.SmallImages(entry.ImageIndex)
                AddHandler item.Click, Sub()
                                           Try
                                               run()
                                           Catch ex As Exception
                                               ReportError(ex)
                                           End Try
                                       End Sub
                items.Add(item)
            Next
        End Sub

        Private Sub ActionMenu_DropDownOpening(sender As Object, e As EventArgs)
            ActionMenu.DropDownItems.Clear()
            AddMenuItems(ActionMenu.DropDownItems, GetEntries(False))
            Dim selection As List(Of MenuEntry) = GetEntries(True)
            If selection.Count > 0 Then
                If ActionMenu.DropDownItems.Count > 0 Then ActionMenu.DropDownItems.Add(New ToolStripSeparator())
                ActionMenu.DropDownItems.Add(_CurrentView.SelectionData.DisplayName).Enabled = False
                AddMenuItems(ActionMenu.DropDownItems, selection)
            End If
            If ActionMenu.DropDownItems.Count = 0 Then ActionMenu.DropDownItems.Add("(No actions)").Enabled = False
        End Sub

        Private Sub ShowMenu(entries As List(Of MenuEntry), screenPoint As Point)
            If entries.Count = 0 Then Return
            Dim menu As New ContextMenuStrip
            AddMenuItems(menu.Items, entries)
            menu.Show(screenPoint)
        End Sub

        ''' <summary>FormView.ShowContextMenu: the selection's entries when onResultItem, else the scope section.</summary>
        Friend Sub ShowContextMenu(screenPoint As Point, onResultItem As Boolean)
            Execute(Sub() ShowMenu(GetEntries(onResultItem), screenPoint))
        End Sub

#End Region

#Region "Property sheets"

        ''' <summary>Asks the node (view Nothing) or the view's selection for pages; Nothing when none was added.</summary>
        Private Function BuildPropertySheet(view As FormView, title As String) As PropertySheetDialog
            Dim pages As New PropertyPageCollection
            If view Is Nothing Then
                _SelectedNode.OnAddPropertyPages(pages)
            Else
                view.OnAddPropertyPages(pages)
            End If
            Dim list As PropertyPage() = pages.ToArray()
            If list.Length = 0 Then Return Nothing
            Return New PropertySheetDialog(title, list)
        End Function

        ''' <summary>The Properties verb and SelectionData.ShowPropertySheet: the sheet shown modally over the console (through the test hook when set).</summary>
        Friend Sub ShowPropertySheet(view As FormView, title As String)
            Execute(Sub()
                        Dim sheet As PropertySheetDialog = BuildPropertySheet(view, title)
                        If sheet Is Nothing Then Return
                        Try
                            Dialogs.ShowForm(Me, sheet)
                        Finally
                            sheet.DestroyPages()
                            sheet.Dispose()
                        End Try
                    End Sub)
        End Sub

#End Region

    End Class

End Namespace
