' Shows a dialog that imports email addresses from a comma- or tab-delimited text file into a
' group. Choosing a file, delimiter, qualifier or header option rebuilds the column list from the
' file's first line and refreshes a preview of the chosen column. The delimiter is kept in
' msDelimiter, which LoadColumns sets and Preview and the import read. Callers open the dialog
' through the shared ImportMembers, which supplies the group, post office and TargetList before
' showing it.
Imports System.IO

Friend Class frmImportMembers
	Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Set by the file dialog; while empty, LoadColumns and Preview do nothing and import is refused.
  ''' </summary>
  Private msFile As String
  ''' <summary>
  ''' Field separator, wrapped in double quotes when the qualifier is on; set only by LoadColumns
  ''' once a file is chosen.
  ''' </summary>
  Private msDelimiter As String
  Private msGroup As String
  Private msPostoffice As String
  Private TargetList As Boolean
	Private Sub cboEmail_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboEmail.SelectedIndexChanged
		Call Preview()
	End Sub

	Private Sub cboFileType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFileType.SelectedIndexChanged
		Call LoadColumns()
		Call Preview()
	End Sub

	Private Sub cboPassword_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPassword.SelectedIndexChanged
		Call Preview()
	End Sub

	Private Sub cboQualifier_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboQualifier.SelectedIndexChanged
		Call LoadColumns()
		Call Preview()
	End Sub

  Private Sub chkIgnoreFirst_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIgnoreFirst.CheckStateChanged
    Call LoadColumns()
    Call Preview()
  End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

  Private Sub cmdFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFile.Click
    Dim oFile As New OpenFileDialog()
    oFile.Filter = "Text files (*.txt)|*.txt|CSV files (*.csv)|*.csv|All files (*.*)|*.*"

    If (oFile.ShowDialog() = Windows.Forms.DialogResult.OK) Then
      msFile = oFile.FileName
      txtFile.Text = msFile
      ' Columns must load before the preview, because LoadColumns sets the delimiter that the
      ' preview uses.
      Call LoadColumns()
      Call Preview()
    End If
    oFile.Dispose()

  End Sub

  Private Sub cmdImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImport.Click
    Dim bInvalidAddresses As Boolean

    'Validate
    If String.IsNullOrEmpty(msFile) Then
      MessageBox.Show("Please select a file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Exit Sub
    End If

    If cboEmail.SelectedIndex < 0 Then
      MessageBox.Show("Please select a column to import.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Exit Sub
    End If

    Cursor.Current = Cursors.WaitCursor
    ' The column index is zero-based in the combo box, so one is added to pass a one-based column
    ' number; picking "1: ..." sends 1. A True result means some addresses were rejected.
    bInvalidAddresses = ImportGroupMembers(msFile, msGroup, msPostoffice, cboEmail.SelectedIndex + 1, msDelimiter, chkIgnoreFirst.Checked, TargetList)
    Cursor.Current = Cursors.Default

    If bInvalidAddresses Then
      MessageBox.Show("There were errors importing the list due to invalid email addresses. Not all addresses could be imported.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End If

    Me.Close()

  End Sub

  Private Sub frmImportMembers_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    ' Setting SelectedIndex here fires the change handlers, but they exit at once because no file
    ' has been chosen yet.
    cboQualifier.Items.Add("Double quote {""}")
    cboQualifier.Items.Add("none")
    cboQualifier.SelectedIndex = 0
    cboFileType.Items.Add("Comma Delimited")
    cboFileType.Items.Add("Tab Delimited")
    cboFileType.SelectedIndex = 0
  End Sub

  Private Sub Preview()
    Try
      Dim oFileInfo As FileInfo
      Dim oFileStream As StreamReader

      If String.IsNullOrEmpty(msFile) Then Exit Sub

      oFileInfo = New FileInfo(msFile)
      If Not oFileInfo.Exists Then Exit Sub

      oFileStream = New StreamReader(oFileInfo.OpenRead)

      Dim sReadString As String
      Dim lCount As Integer
      Dim sItem As String
      lvwResult.Items.Clear()

      lCount = 1
      ' Reads at most 50 lines, stopping early at end of file. When the header option is ticked,
      ' the first line is read but not shown, so at most 49 rows appear.
      For lCount = 1 To 50
        sReadString = oFileStream.ReadLine()
        If chkIgnoreFirst.Checked = False Or lCount > 1 Then
          If Not String.IsNullOrEmpty(sReadString) Then
            sItem = GetListItem(sReadString, msDelimiter, cboEmail.SelectedIndex + 1)
            If Not String.IsNullOrEmpty(sItem) Then
              lvwResult.Items.Add(sItem)
            End If

          End If


        End If
        If oFileStream.EndOfStream Then
          Exit For
        End If
      Next

      oFileStream.Close()

    Catch ErrObj As Exception
      MessageBox.Show(ErrObj.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  Private Sub LoadColumns()
    Dim oFileInfo As FileInfo

    If String.IsNullOrEmpty(msFile) Then Exit Sub

    Select Case cboFileType.SelectedIndex
      Case 0 'Comma Delimited
        msDelimiter = ","
      Case Else 'Tab Delimited
        msDelimiter = vbTab
    End Select

    Select Case cboQualifier.SelectedIndex
      Case 0 'Double quote
        ' With a qualifier, a comma becomes the three-character separator quote-comma-quote. The
        ' line "a","b" then splits into "a and b", and the outer quotes stay on the first and last
        ' items.
        msDelimiter = """" + msDelimiter + """"
      Case 1 'None
    End Select


    oFileInfo = New FileInfo(msFile)
    If oFileInfo.Exists Then
      Dim oFileStream As StreamReader
      Dim sString As String
      Dim sItem As String
      Dim asItems() As String
      Dim lCount As Integer


      oFileStream = New StreamReader(oFileInfo.OpenRead)
      sString = oFileStream.ReadLine()
      oFileStream.Close()
      ' ReadLine returns Nothing on an empty file. Using an empty string instead makes Split give
      ' one empty item, so the list shows "1: ".
      If sString Is Nothing Then sString = String.Empty

      cboEmail.Items.Clear()
      cboPassword.Items.Clear()
      ' Split on the whole delimiter, as the preview and the import do.
      asItems = sString.Split(New String() {msDelimiter}, StringSplitOptions.None)
      lCount = 1

      For Each sItem In asItems

        cboEmail.Items.Add(String.Format("{0}: {1}", lCount, sItem))

        lCount = lCount + 1

      Next


      If cboEmail.Items.Count > 0 Then
        ' Selecting the first column raises cboEmail's change event, which runs Preview.
        cboEmail.SelectedIndex = 0
      End If

    End If
  End Sub

  ''' <summary>
  ''' Creates the form, sets its target fields before showing it modally, and then disposes it
  ''' because a closed modal form is not disposed automatically. The ByRef arguments are only read.
  ''' </summary>
  Public Shared Sub ImportMembers(ByRef sGroup As String, ByRef sPostoffice As String, ByVal TargetList As Boolean)
    Dim myMemberImport As frmImportMembers
    myMemberImport = New frmImportMembers
    myMemberImport.msGroup = sGroup
    myMemberImport.msPostoffice = sPostoffice
    myMemberImport.TargetList = TargetList
    myMemberImport.ShowDialog()
    myMemberImport.Dispose()
  End Sub
End Class
