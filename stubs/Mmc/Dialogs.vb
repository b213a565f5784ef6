' Stand-in for the MMC 3.0 host (mmc.exe): modal dialogs over the console, and reading / setting control values for tests.
Imports System.Windows.Forms
Imports Microsoft.ManagementConsole.Advanced

Namespace MmcHost

    ''' <summary>Runs delegates on a control's thread, throwing the delegate's own exception (not the wrapper) to the caller.</summary>
    Friend Module UiThread

        Public Function InvokeOn(target As Control, method As [Delegate], ParamArray args As Object()) As Object
            Try
                Return target.Invoke(method, args)
            Catch ex As Reflection.TargetInvocationException When ex.InnerException IsNot Nothing
                Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Return Nothing
            End Try
        End Function
    End Module

    ''' <summary>Modal forms and message boxes of the console, on the owner's thread, through the test hooks when set.</summary>
    Friend Module Dialogs

        Private Function NeedsInvoke(owner As Control) As Boolean
            Return owner IsNot Nothing AndAlso owner.IsHandleCreated AndAlso Not owner.IsDisposed AndAlso owner.InvokeRequired
        End Function

        Public Function ShowForm(owner As Form, form As Form) As DialogResult
            If NeedsInvoke(owner) Then
                Return CType(InvokeOn(owner, New Func(Of DialogResult)(Function() ShowForm(owner, form))), DialogResult)
            End If
            Dim hook As Func(Of Form, DialogResult) = Console.FormDialogHook
            If hook IsNot Nothing Then Return hook(form)
            If owner IsNot Nothing AndAlso owner.Visible Then Return form.ShowDialog(owner)
            Return form.ShowDialog()
        End Function

        Public Function ShowMessage(owner As Form, parameters As MessageBoxParameters) As DialogResult
            If NeedsInvoke(owner) Then
                Return CType(InvokeOn(owner, New Func(Of DialogResult)(Function() ShowMessage(owner, parameters))), DialogResult)
            End If
            Dim hook As Func(Of MessageBoxParameters, DialogResult) = Console.MessageBoxHook
            If hook IsNot Nothing Then Return hook(parameters)
            If owner IsNot Nothing AndAlso owner.Visible Then
                Return MessageBox.Show(owner, parameters.Text, parameters.Caption, parameters.Buttons, parameters.Icon)
            End If
            Return MessageBox.Show(parameters.Text, parameters.Caption, parameters.Buttons, parameters.Icon)
        End Function
    End Module

    ''' <summary>Finds controls by Name and reads or sets their value as a user would.</summary>
    Public Module ControlValues

        ''' <summary>The first control named name under root (root itself included); Nothing if none.</summary>
        Public Function FindControl(root As Control, name As String) As Control
            If root Is Nothing Then Return Nothing
            If String.Equals(root.Name, name, StringComparison.OrdinalIgnoreCase) Then Return root
            For Each child As Control In root.Controls
                Dim found As Control = FindControl(child, name)
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Check boxes and radio buttons take a Boolean, numeric boxes and track bars a number, date
        ''' pickers a date, list and combo boxes the text of an item (or free text), others their Text.
        ''' </summary>
        Public Sub SetValue(control As Control, value As Object)
            If TypeOf control Is CheckBox Then
                ' Through CheckState, as a click goes: Mono's Checked setter raises no CheckStateChanged.
                CType(control, CheckBox).CheckState = If(CBool(value), CheckState.Checked, CheckState.Unchecked)
            ElseIf TypeOf control Is RadioButton Then
                CType(control, RadioButton).Checked = CBool(value)
            ElseIf TypeOf control Is NumericUpDown Then
                CType(control, NumericUpDown).Value = CDec(value)
            ElseIf TypeOf control Is TrackBar Then
                CType(control, TrackBar).Value = CInt(value)
            ElseIf TypeOf control Is DateTimePicker Then
                CType(control, DateTimePicker).Value = CDate(value)
            ElseIf TypeOf control Is ListControl Then
                Dim lc As ListControl = CType(control, ListControl)
                Dim index As Integer = -1
                If TypeOf control Is ComboBox Then
                    index = CType(control, ComboBox).FindStringExact(CStr(value))
                ElseIf TypeOf control Is ListBox Then
                    index = CType(control, ListBox).FindStringExact(CStr(value))
                End If
                If index >= 0 Then
                    lc.SelectedIndex = index
                ElseIf TypeOf control Is ComboBox AndAlso CType(control, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList Then
                    control.Text = CStr(value)
                Else
                    Throw New ArgumentException(String.Format("'{0}' has no item '{1}'", control.Name, value))
                End If
            Else
                control.Text = CStr(value)
            End If
        End Sub

        ''' <summary>Checked for check boxes and radio buttons, Value for numeric boxes, track bars and date pickers, else Text.</summary>
        Public Function GetValue(control As Control) As Object
            If TypeOf control Is CheckBox Then Return CType(control, CheckBox).Checked
            If TypeOf control Is RadioButton Then Return CType(control, RadioButton).Checked
            If TypeOf control Is NumericUpDown Then Return CType(control, NumericUpDown).Value
            If TypeOf control Is TrackBar Then Return CType(control, TrackBar).Value
            If TypeOf control Is DateTimePicker Then Return CType(control, DateTimePicker).Value
            Return control.Text
        End Function

        ''' <summary>Clicks a button (raises its Click as a user's click does); a disabled control cannot be pressed.</summary>
        Public Sub Press(control As Control)
            If Not control.Enabled Then Throw New InvalidOperationException(control.Name & " is disabled")
            Try
                GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(control, New Object() {EventArgs.Empty})
            Catch ex As Reflection.TargetInvocationException When ex.InnerException IsNot Nothing
                Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            End Try
        End Sub

        Friend Function Require(root As Control, name As String) As Control
            Dim c As Control = FindControl(root, name)
            If c Is Nothing Then Throw New ArgumentException("No control named " & name)
            Return c
        End Function
    End Module

End Namespace
