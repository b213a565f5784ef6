' Stand-in for the mail server's Windows Forms helper library (CylaTia.Forms): the contracts of embeddable
' settings controls, the dialog that hosts such a control, a text prompt, an exception report and a
' scrolling line graph.
Imports System.Drawing
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace CylaTia.Forms

    ''' <summary>A settings control whose changes can be applied by the dialog or page hosting it.</summary>
    Public Interface IAppliable
        Sub Apply()
        ReadOnly Property CanApply As Boolean
        Event CanApplyChanged()
    End Interface

    ''' <summary>A control that checks its input before it is applied.</summary>
    Public Interface IValidatable
        Function Validate(ByRef ErrorMessage As String) As Boolean
    End Interface

    Public Module FormExtensions

        ''' <summary>
        ''' The colour that dominates the edge of a bitmap (used to paint the area around a splash image);
        ''' Transparent when the edge is mostly transparent.
        ''' </summary>
        <Extension()>
        Public Function GetBackgroundColour(ByVal image As Bitmap) As Color
            Dim counts As New Dictionary(Of Integer, Integer)
            Dim stepX As Integer = Math.Max(1, image.Width \ 64)
            Dim stepY As Integer = Math.Max(1, image.Height \ 64)
            Dim sample = Sub(x As Integer, y As Integer)
                             Dim argb As Integer = image.GetPixel(x, y).ToArgb()
                             If (argb >> 24 And &HFF) < 128 Then argb = 0
                             Dim n As Integer = 0
                             counts.TryGetValue(argb, n)
                             counts(argb) = n + 1
                         End Sub
            For x As Integer = 0 To image.Width - 1 Step stepX
                sample(x, 0)
                sample(x, image.Height - 1)
            Next
            For y As Integer = 0 To image.Height - 1 Step stepY
                sample(0, y)
                sample(image.Width - 1, y)
            Next
            Dim best As Integer = 0, bestCount As Integer = -1
            For Each pair In counts
                If pair.Value > bestCount Then
                    best = pair.Key
                    bestCount = pair.Value
                End If
            Next
            If best = 0 Then Return Color.Transparent
            Return Color.FromArgb(best)
        End Function

    End Module

    ''' <summary>
    ''' Dialog hosting one control with a row of buttons. The first button of the standard set (OK, Yes,
    ''' Retry, Abort) validates the control (IValidatable) and applies it (IAppliable, when it can apply)
    ''' before the dialog closes; it is enabled while an IAppliable control can apply.
    ''' </summary>
    Public Class UserControlHostForm
        Inherits Form

        Private ReadOnly HostedControl As Control
        Private ReadOnly ButtonRow As FlowLayoutPanel
        Private ConfirmButton As Button

        Public Sub New(ByVal control As Control, ByVal title As String)
            Me.New(control, title, If(TypeOf control Is IAppliable, MessageBoxButtons.OKCancel, CType(-1, MessageBoxButtons)))
        End Sub

        Public Sub New(ByVal control As Control, ByVal title As String, ByVal buttons As MessageBoxButtons)
            HostedControl = control
            Text = title
            StartPosition = FormStartPosition.CenterParent
            ShowInTaskbar = False

            ButtonRow = New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 38, .Padding = New Padding(4)}
            Dim body As New Panel With {.Dock = DockStyle.Fill, .Padding = New Padding(6)}
            Dim controlSize As Size = control.Size ' before docking fits the control to the panel
            control.Dock = DockStyle.Fill
            body.Controls.Add(control)
            Controls.Add(body)
            Controls.Add(ButtonRow)
            ClientSize = New Size(Math.Max(controlSize.Width, 240) + 12, controlSize.Height + 12 + ButtonRow.Height)

            Select Case buttons
                Case MessageBoxButtons.OK
                    AddConfirmButton("OK", DialogResult.OK)
                Case MessageBoxButtons.OKCancel
                    AddConfirmButton("OK", DialogResult.OK)
                    CancelButton = AddButton("Cancel", DialogResult.Cancel)
                Case MessageBoxButtons.YesNo
                    AddConfirmButton("Yes", DialogResult.Yes)
                    CancelButton = AddButton("No", DialogResult.No)
                Case MessageBoxButtons.YesNoCancel
                    AddConfirmButton("Yes", DialogResult.Yes)
                    AddButton("No", DialogResult.No)
                    CancelButton = AddButton("Cancel", DialogResult.Cancel)
                Case MessageBoxButtons.RetryCancel
                    AddConfirmButton("Retry", DialogResult.Retry)
                    CancelButton = AddButton("Cancel", DialogResult.Cancel)
                Case MessageBoxButtons.AbortRetryIgnore
                    AddConfirmButton("Abort", DialogResult.Abort)
                    AddButton("Retry", DialogResult.Retry)
                    AddButton("Ignore", DialogResult.Ignore)
            End Select

            Dim appliable As IAppliable = TryCast(control, IAppliable)
            If appliable IsNot Nothing AndAlso ConfirmButton IsNot Nothing Then
                AddHandler appliable.CanApplyChanged, AddressOf UpdateConfirmButton
                UpdateConfirmButton()
            End If
        End Sub

        Private Sub AddConfirmButton(ByVal caption As String, ByVal result As DialogResult)
            ConfirmButton = AddButton(caption, AddressOf ConfirmButtonClick, result)
            AcceptButton = ConfirmButton
        End Sub

        Private Sub UpdateConfirmButton()
            Dim appliable As IAppliable = TryCast(HostedControl, IAppliable)
            If appliable IsNot Nothing Then ConfirmButton.Enabled = appliable.CanApply
        End Sub

        Private Sub ConfirmButtonClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim validatable As IValidatable = TryCast(HostedControl, IValidatable)
            If validatable IsNot Nothing Then
                Dim message As String = String.Empty
                If Not validatable.Validate(message) Then
                    If Not String.IsNullOrEmpty(message) Then MessageBox.Show(Me, message, "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    DialogResult = DialogResult.None
                    Return
                End If
            End If
            Dim appliable As IAppliable = TryCast(HostedControl, IAppliable)
            If appliable IsNot Nothing AndAlso appliable.CanApply Then appliable.Apply()
        End Sub

        ''' <summary>Adds a button to the footer; clicking it closes the dialog with result.</summary>
        Public Function AddButton(ByVal text As String, ByVal result As DialogResult) As Button
            Return AddButton(text, Nothing, result)
        End Function

        ''' <summary>Adds a button that runs handler, then closes the dialog with result unless the handler sets DialogResult to None.</summary>
        Public Function AddButton(ByVal text As String, ByVal handler As EventHandler, ByVal result As DialogResult) As Button
            Dim button As New Button With {.Text = text, .DialogResult = result, .AutoSize = True, .MinimumSize = New Size(75, 23)}
            If handler IsNot Nothing Then AddHandler button.Click, handler
            ButtonRow.Controls.Add(button)
            Return button
        End Function

    End Class

    ''' <summary>Single-line text prompt.</summary>
    Public Class InputForm
        Inherits Form

        Private ReadOnly AnswerBox As TextBox

        Public Sub New(ByVal title As String, ByVal message As String)
            Text = title
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(380, 130)

            Dim prompt As New Label With {.Text = message, .Location = New Point(10, 10), .Size = New Size(360, 44)}
            AnswerBox = New TextBox With {.Location = New Point(10, 58), .Width = 360}
            Dim okButton As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(214, 94)}
            Dim cancelButtonControl As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(295, 94)}
            Controls.AddRange(New Control() {prompt, AnswerBox, okButton, cancelButtonControl})
            AcceptButton = okButton
            CancelButton = cancelButtonControl
        End Sub

        ''' <summary>The text entered.</summary>
        Public Property Answer As String
            Get
                Return AnswerBox.Text
            End Get
            Set(ByVal value As String)
                AnswerBox.Text = value
            End Set
        End Property

        ''' <summary>Shows the prompt with defaultAnswer filled in; True and the text in answer on OK.</summary>
        Public Shared Function Prompt(ByVal title As String, ByVal message As String, ByRef answer As String, ByVal defaultAnswer As String) As Boolean
            Using form As New InputForm(title, message)
                form.Answer = If(defaultAnswer, "")
                If form.ShowDialog() <> DialogResult.OK Then Return False
                answer = form.Answer
                Return True
            End Using
        End Function

    End Class

    ''' <summary>Shows an exception: its message, and the full details for copying.</summary>
    Public Class ExceptionReport
        Inherits Form

        Public Sub New(ByVal exception As Exception, ByVal title As String)
            Text = title
            StartPosition = FormStartPosition.CenterParent
            ShowInTaskbar = False
            ClientSize = New Size(520, 320)

            Dim details As String = If(exception Is Nothing, "", exception.ToString())
            Dim message As New Label With {.Text = If(exception Is Nothing, "", exception.Message), .Dock = DockStyle.Top, .Height = 48, .Padding = New Padding(8)}
            Dim detailsBox As New TextBox With {.Text = details, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill}
            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36, .Padding = New Padding(4)}
            Dim closeButton As New Button With {.Text = "Close", .DialogResult = DialogResult.OK}
            Dim copyButton As New Button With {.Text = "Copy"}
            AddHandler copyButton.Click, Sub() Clipboard.SetText(details)
            buttons.Controls.Add(closeButton)
            buttons.Controls.Add(copyButton)
            Controls.Add(detailsBox)
            Controls.Add(message)
            Controls.Add(buttons)
            AcceptButton = closeButton
            CancelButton = closeButton
        End Sub

    End Class

    ''' <summary>Scrolling line graph (one point per AddValue) with an optional grid and filled area.</summary>
    Public Class ScrollGrid
        Inherits UserControl

        Private ReadOnly Points As New List(Of Integer)
        Private GridOffset As Integer = 0

        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.Black
        End Sub

        ''' <summary>Scale the Y axis to the largest value shown, with a tenth above it, instead of MaxValue.</summary>
        Public Shadows Property AutoScale As Boolean = False
        Public Property DrawGrid As Boolean = True
        Public Property FillGraph As Boolean = False
        Public Property MaxPoints As Integer = 60
        Public Property MaxValue As Integer = 100
        Public Property MinValue As Integer = 0
        Public Property Title As String = ""

        Public Sub AddValue(ByVal value As Integer)
            Points.Add(value)
            While Points.Count > Math.Max(2, MaxPoints)
                Points.RemoveAt(0)
            End While
            GridOffset = (GridOffset + 1) Mod 12
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = ClientRectangle
            If area.Width < 2 OrElse area.Height < 2 Then Return

            Dim top As Integer = MaxValue
            If AutoScale AndAlso Points.Count > 0 Then
                Dim largest As Integer = MinValue + 1
                For Each p As Integer In Points
                    largest = Math.Max(largest, p)
                Next
                top = largest + Math.Max(1, (largest - MinValue) \ 10)
            End If
            Dim range As Integer = Math.Max(1, top - MinValue)

            If DrawGrid Then
                Using gridPen As New Pen(Color.FromArgb(0, 96, 0))
                    For y As Integer = area.Bottom - 1 To area.Top Step -12
                        g.DrawLine(gridPen, area.Left, y, area.Right, y)
                    Next
                    For x As Integer = area.Right - 1 - GridOffset To area.Left Step -12
                        g.DrawLine(gridPen, x, area.Top, x, area.Bottom)
                    Next
                End Using
            End If

            If Points.Count >= 2 Then
                Dim slots As Integer = Math.Max(2, MaxPoints) - 1
                Dim drawn As New List(Of PointF)
                For i As Integer = 0 To Points.Count - 1
                    Dim x As Single = area.Right - 1 - CSng((Points.Count - 1 - i) * (area.Width - 1) / slots)
                    Dim v As Integer = Math.Min(Math.Max(Points(i), MinValue), top)
                    Dim y As Single = area.Bottom - 1 - CSng((v - MinValue) * (area.Height - 1) / range)
                    drawn.Add(New PointF(x, y))
                Next
                If FillGraph Then
                    Dim outline As New List(Of PointF)(drawn)
                    outline.Add(New PointF(drawn(drawn.Count - 1).X, area.Bottom))
                    outline.Add(New PointF(drawn(0).X, area.Bottom))
                    Using fill As New SolidBrush(Color.FromArgb(96, 0, 192, 0))
                        g.FillPolygon(fill, outline.ToArray())
                    End Using
                End If
                Using linePen As New Pen(Color.Lime, 1.5F)
                    g.DrawLines(linePen, drawn.ToArray())
                End Using
            End If

            Using textBrush As New SolidBrush(Color.Lime)
                g.DrawString(If(Title, ""), Font, textBrush, 3, 3)
                If Points.Count > 0 Then
                    Dim current As String = Points(Points.Count - 1).ToString()
                    Dim size As SizeF = g.MeasureString(current, Font)
                    g.DrawString(current, Font, textBrush, area.Right - size.Width - 3, 3)
                End If
            End Using
        End Sub

    End Class

End Namespace
