Option Strict Off
Option Explicit On

''' <summary>
''' A ListView with check boxes whose rows do not change their check state on a double-click, so
''' that a double-click can open the row (frmManage edits the action) without also switching it on
''' or off. A single click on a check box still toggles it, and setting Checked in code is never
''' blocked.
''' </summary>
Public Class NoDoubleClickAutoCheckListview
    Inherits System.Windows.Forms.ListView

    ''' <summary>
    ''' True from the second mouse-down of a double-click until the double-click is reported or the
    ''' button is released. The toggle that the list makes for a double-click happens in that span.
    ''' </summary>
    Private mbInDoubleClick As Boolean = False

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The list raises MouseDown before it toggles the row for a double-click.
        mbInDoubleClick = (e.Button = System.Windows.Forms.MouseButtons.Left And e.Clicks > 1)
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' True while OnItemChecked puts a row back, so that change is not reported either.
    ''' </summary>
    Private mbReverting As Boolean = False

    Protected Overrides Sub OnItemCheck(ByVal ice As System.Windows.Forms.ItemCheckEventArgs)
        If mbInDoubleClick Then
            ' Keep the state the row had; where the list honours NewValue no change follows.
            ice.NewValue = ice.CurrentValue
        End If
        MyBase.OnItemCheck(ice)
    End Sub

    Protected Overrides Sub OnItemChecked(ByVal e As System.Windows.Forms.ItemCheckedEventArgs)
        If mbReverting Then
            Exit Sub
        End If
        If mbInDoubleClick Then
            ' A list that ignores NewValue (Mono's) has switched the row all the same: put it back
            ' without telling the handlers of ItemChecked about either change.
            mbReverting = True
            Try
                e.Item.Checked = Not e.Item.Checked
            Finally
                mbReverting = False
            End Try
            Exit Sub
        End If
        MyBase.OnItemChecked(e)
    End Sub

    ' The flag is cleared before the double-click handlers run, because they may reload the rows
    ' and set Checked in code.
    Protected Overrides Sub OnDoubleClick(ByVal e As System.EventArgs)
        mbInDoubleClick = False
        MyBase.OnDoubleClick(e)
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        mbInDoubleClick = False
        MyBase.OnMouseDoubleClick(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        mbInDoubleClick = False
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The space bar toggles the focused row; that is never part of a double-click.
        mbInDoubleClick = False
        MyBase.OnKeyDown(e)
    End Sub
End Class
