' A TextBox that checks its text with a pluggable ValidationTest and reports any failure.
' ApplyCommonRestrictionSettings picks one of the built-in tests and, for integers, a minimum.
' Validate runs the chosen test, then shows any message through an ErrorProvider, a property-page
' message box, or a plain message box. IntegerRestriction parses the text and hands the number to
' RangeRestriction, which checks it against the optional bounds.
Imports System.Windows.Forms

Public Class RestrictedInputTextBox
    Inherits TextBox

    Public Enum CommonRestriction
        PositiveInteger
        ExistingDirectory
        NonEmpty
    End Enum

    Public Class ValidationResult
        Public Property Valid As Boolean = True
        Public Property Message As String = String.Empty
    End Class

    Public Delegate Function ValidationTest(ByVal Text As String) As ValidationResult

    Public Sub ApplyCommonRestrictionSettings(ByVal Restriction As CommonRestriction, Optional ErrorProvider As ErrorProvider = Nothing)
        ' Omitting the provider leaves any provider already set in place.
        If (ErrorProvider IsNot Nothing) Then
            Me.ErrorProvider = ErrorProvider
        End If

        Select Case Restriction
            Case CommonRestriction.PositiveInteger
                ' Only the lower bound is set here; MaximumValue keeps whatever it held before.
                Me.MinimumValue = 1
                Me.RestrictionFunction = AddressOf Me.IntegerRestriction
            Case CommonRestriction.ExistingDirectory
                Me.RestrictionFunction = AddressOf Me.ExistingDirectoryRestriction
            Case CommonRestriction.NonEmpty
                Me.RestrictionFunction = AddressOf Me.NonEmptyRestriction
        End Select
    End Sub

    Public Property ErrorProvider As ErrorProvider = Nothing

    Public Property RestrictionFunction As ValidationTest = Nothing

    Public Property MinimumValue As IComparable = Nothing

    Public Property MaximumValue As IComparable = Nothing

    Public Function Validate(Optional Page As GenericPropertyPage = Nothing) As Boolean
        Dim Valid As Boolean = True

        ' With no test set, Validate returns True and changes nothing.
        If (Me.RestrictionFunction IsNot Nothing) Then
            Dim Result As ValidationResult = Me.RestrictionFunction(Me.Text)
            Valid = Result.Valid

            If Not Valid Then
                ' An empty message means nothing is shown, but the box still takes focus below.
                If Not String.IsNullOrEmpty(Result.Message) Then
                    If Me.ErrorProvider IsNot Nothing Then
                        Me.ErrorProvider.SetError(Me, Result.Message)
                    ElseIf Page IsNot Nothing Then
                        modMain.ShowMessageboxForPropertyPage(Page, Result.Message, "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        MessageBox.Show(Result.Message, "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                Me.Focus()
            ElseIf Me.ErrorProvider IsNot Nothing Then
                Me.ErrorProvider.SetError(Me, String.Empty)
            End If
        End If

        Return Valid
    End Function

    Public Function ExistingDirectoryRestriction(ByVal Text As String) As ValidationResult
        Dim Result As New ValidationResult()
        ' Directory.Exists returns False for empty or malformed paths as well as missing ones, so
        ' those inputs fail here without throwing.
        Result.Valid = IO.Directory.Exists(Text)
        If Not Result.Valid Then
            Result.Message = "Must be a valid path to an existing directory."
        End If
        Return Result
    End Function

    Public Function NonEmptyRestriction(ByVal Text As String) As ValidationResult
        Dim Result As New ValidationResult
        ' Trim makes whitespace-only text fail as empty too.
        Result.Valid = Not String.IsNullOrEmpty(Text.Trim)
        If Not Result.Valid Then
            Result.Message = "Must not be empty."
        End If
        Return Result
    End Function

    Public Function IntegerRestriction(ByVal Text As String) As ValidationResult
        Dim Result As New ValidationResult()
        Result.Valid = False

        Try
            ' Parse failures, such as text that isn't a number or is outside Integer's range like
            ' "3000000000", land in the Catch with the exception text included in the message.
            Dim Value As Integer = Integer.Parse(Text)
            Result = RangeRestriction(Value)
        Catch ex As Exception
            Result.Message = String.Format("Must be a whole number ({0}).", ex.Message)
            Result.Valid = False
        End Try

        Return Result
    End Function

    Private Function RangeRestriction(ByVal Value As IComparable) As ValidationResult
        Dim Result As New ValidationResult
        Result.Valid = True

        ' CompareTo is called on the bound, so a positive result means the bound is larger. With
        ' MinimumValue 1 and text "0", 1.CompareTo(0) returns 1 and the value is invalid.
        If (Me.MinimumValue IsNot Nothing) AndAlso Me.MinimumValue.CompareTo(Value) > 0 Then
            Result.Valid = False
            Result.Message = String.Format("Must be greater than or equal to {0}.", Me.MinimumValue.ToString)
        End If

        ' If both bounds fail, this message replaces the minimum's, since only one Message is
        ' kept.
        If (Me.MaximumValue IsNot Nothing) AndAlso Me.MaximumValue.CompareTo(Value) < 0 Then
            Result.Valid = False
            Result.Message = String.Format("Must be less than or equal to {0}.", Me.MaximumValue.ToString)
        End If

        Return Result
    End Function
End Class
