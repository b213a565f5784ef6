''' <summary>
''' Asks which mailbox messages to delete (all of them, those older than a number of days, or those
''' before a chosen date) and then runs the deletion through DeleteMailMessages. The Delete handler
''' stores the choice in the form's fields and sets mbDoDelete. DeleteMessages reads those fields
''' after the modal dialog closes, shows a wait cursor while deleting, and returns True only when
''' the deletion ran without an exception.
''' </summary>
Friend Class frmDeleteMessages
	Inherits System.Windows.Forms.Form
	Private msPostoffice As String
	Private msMailbox As String
    Private mlDays As Integer
    Private mdDate As DateTime
	''' <summary>
	''' This is the mode passed to DeleteMailMessages: 1 deletes all, 2 deletes by days and 3
	''' deletes before a date, as set in cmdDelete_Click.
	''' </summary>
	Private mnDeleteType As Short
	Private mbDoDelete As Boolean

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		mbDoDelete = False
		Me.Close()
		
	End Sub

	Public Shared Function DeleteMessages(ByRef sPostoffice As String, ByRef sMailbox As String) As Boolean

        Try
            Dim frm As New frmDeleteMessages
            frm.msPostoffice = sPostoffice
            frm.msMailbox = sMailbox
            frm.mbDoDelete = False
            frm.ShowDialog()

            If frm.mbDoDelete Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                DeleteMailMessages(frm.mlDays, frm.mdDate, frm.msPostoffice, frm.mnDeleteType, frm.msMailbox)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                MessageBox.Show("Messages have been deleted from the Inbox.", "CylaTia", MessageBoxButtons.OK, MessageBoxIcon.Information)

                DeleteMessages = True
            Else
                DeleteMessages = False
            End If

        Catch ex As Exception
            ' An error from the dialog or from the deletion resets the cursor, is shown to the
            ' user and makes the function return False.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try


    End Function

	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click

        Try
            If optDeleteByDays.Checked = True Then

                ' A non-numeric entry keeps the dialog open with mbDoDelete still False.
                If Not IsNumeric(txtDays.Text) Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    MessageBox.Show("You need to enter a number for the amount of days.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtDays.Focus()
                    Exit Sub
                End If

                ' CInt rounds a fractional entry such as 2.5 to 2. A value too large for Integer
                ' throws, and the Catch below reports it.
                mlDays = CInt(txtDays.Text)
                mdDate = Now
                mnDeleteType = 2

            End If

            If optDeleteBefore.Checked = True Then
                mlDays = 0
                mdDate = dtpDate.Value
                mnDeleteType = 3
            End If

            If optDeleteAll.Checked = True Then
                mlDays = 0
                mdDate = Now
                mnDeleteType = 1
            End If

            mbDoDelete = True
            Me.Close()

        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

	End Sub

End Class
