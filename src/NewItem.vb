Imports CylaTia.Forms

''' <summary>
''' Dialog hosting a creation control. OK validates through IValidatable and applies through
''' IAppliable when the control supports them, then closes with DialogResult.OK.
''' </summary>
Public Class NewItem

    Private NewItemControl As UserControl

    Public Property SplashImage() As Image
        Get
            Return Me.SplashImageControl.Image
        End Get
        Set(ByVal value As Image)
            Me.SplashImageControl.Image = value
            ' With no image the box is hidden, so its column collapses and only the hosted control
            ' shows.
            Me.SplashImageControl.Visible = Not value Is Nothing

            If value IsNot Nothing Then
                ' The column sizes to the image, so a wide image widens the dialog.
                Me.SplashImageControl.Width = value.Width

                ' Only Bitmap images get a background colour. A transparent result keeps the
                ' existing BackColor.
                If (value.GetType Is GetType(Bitmap)) Then
                    Dim src As Bitmap = DirectCast(value, Bitmap)
                    Dim BgColor As Drawing.Color = src.GetBackgroundColour()
                    If Not BgColor = Color.Transparent Then
                        Me.SplashImageControl.BackColor = BgColor
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Create a new item window
    ''' </summary>
    ''' <param name="Title">The window title, defaults to "Create New Item"</param>
    ''' <param name="NewItemControl">The UserControl that will be displayed on a blank form to configure the item at creation time</param>
    Public Sub New(ByVal Title As String, ByVal NewItemControl As UserControl)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = Title

        Me.NewItemControl = NewItemControl
        NewItemControlHost.Controls.Add(NewItemControl)
        'Center the NewItemControl on the host (if possible)
        If NewItemControl.Height < NewItemControlHost.Height Then NewItemControl.Top = CInt((NewItemControlHost.Height - NewItemControl.Height) / 2)
        ' Centring only applies to smaller controls, e.g. 200 high in the 225 host gives Top 12. A
        ' larger control keeps its position and the auto-sized host grows.
        If NewItemControl.Width < NewItemControlHost.Width Then NewItemControl.Left = CInt((NewItemControlHost.Width - NewItemControl.Width) / 2)

        'Do the initialize based on the host form control
        SetControlsStatus()

        'If the host control is an IAppliable then handle the status changed event
        If Not AppliableNewItemControl Is Nothing Then
            ' Keeps the OK button's enabled state following CanApply while the dialog is open.
            AddHandler AppliableNewItemControl.CanApplyChanged, AddressOf SetControlsStatus
        End If

    End Sub

    Private Sub SetControlsStatus()
        'Set the status of the OK button based on the status of the host item
        If Not Me.AppliableNewItemControl Is Nothing Then
            Me.OKButton.Enabled = Me.AppliableNewItemControl.CanApply
        Else
            Me.OKButton.Enabled = True
        End If

    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click


        ' Both buttons are disabled so a second click cannot rerun Validate or Apply while the
        ' first is still running.
        Me.OKButton.Enabled = False
        Me.CancelWindowButton.Enabled = False
        Dim CanContinue As Boolean = True

        If Not Me.ValidatableNewItemControl Is Nothing Then
            'Ask the item to validate itself
            Dim ErrorMessage As String = String.Empty
            CanContinue = Me.ValidatableNewItemControl.Validate(ErrorMessage)

            'If the item is not valid show an error message
            If Not CanContinue And Not String.IsNullOrEmpty(ErrorMessage) Then
                MessageBox.Show(ErrorMessage, "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        ' If validation fails with an empty message, the dialog stays open without any
        ' explanation. It still closes with OK when CanApply is False, skipping Apply.
        If CanContinue Then

            'Ask the item to apply itself
            If Not Me.AppliableNewItemControl Is Nothing AndAlso Me.AppliableNewItemControl.CanApply Then Me.AppliableNewItemControl.Apply()

            'Close the window
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

        ' Re-enabled on failure so the user can correct the data and retry.
        Me.OKButton.Enabled = True
        Me.CancelWindowButton.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns the IValidatable interface for the hosted control, Nothing if the control does not support validation
    ''' </summary>
    Private ReadOnly Property ValidatableNewItemControl() As IValidatable
        Get
            ' TryCast gives Nothing when the control lacks the interface, and callers then skip
            ' that step.
            Return TryCast(Me.NewItemControl, IValidatable)
        End Get
    End Property

    ''' <summary>
    ''' Returns the IAppliable interface for the hosted control, Nothing if the control does not support the interface
    ''' </summary>
    Private ReadOnly Property AppliableNewItemControl() As IAppliable
        Get
            Return TryCast(Me.NewItemControl, IAppliable)
        End Get
    End Property

End Class
