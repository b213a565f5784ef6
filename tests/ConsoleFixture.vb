' Starts the console once, as the start program does, and answers the dialogs the jobs open.
Imports System.Threading
Imports Microsoft.ManagementConsole
Imports MmcHost
Imports CylaTia.Administration.Console

Public Class ConsoleFixture
    Implements IDisposable

    Public ReadOnly Window As ConsoleWindow
    Private ReadOnly Seen As New List(Of String)
    Private WatchTimer As System.Windows.Forms.Timer

    ''' <summary>Called on the window's thread with each modal form or message box that opens; True when it dealt with it.</summary>
    Public Property OnDialog As Func(Of Form, Boolean)

    ''' <summary>Answer for the console's own message boxes (Console.ShowDialog(MessageBoxParameters)).</summary>
    Public Property MessageBoxAnswer As DialogResult = DialogResult.Yes

    Public Sub New()
        Microsoft.ManagementConsole.Advanced.Console.MessageBoxHook =
            Function(p)
                Record("MessageBox: " & p.Text)
                Return MessageBoxAnswer
            End Function
        Window = ConsoleWindow.Start(Function() New BrateTecSnapIn())
        Window.Execute(Sub()
                           WatchTimer = New System.Windows.Forms.Timer With {.Interval = 150}
                           AddHandler WatchTimer.Tick, AddressOf Watch
                           WatchTimer.Start()
                       End Sub)
    End Sub

    ' Every modal form other than the console window is offered to OnDialog, else recorded and closed.
    Private Sub Watch(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f Is Window OrElse Not f.Visible OrElse Not f.Modal OrElse f.Tag Is Me Then Continue For
            f.Tag = Me
            ' Mono's finalizer of an undisposed, closed dialog can take the runner down: dialogs are left to their callers.
            f.Owner = Nothing
            GC.SuppressFinalize(f)
            Record(f.GetType().Name & ": " & f.Text & " " & Describe(f))
            Dim handler = OnDialog
            ' Posted, so that dialogs the handler's clicks open are watched as well.
            f.BeginInvoke(New MethodInvoker(Sub()
                                                Dim handled As Boolean = False
                                                Try
                                                    handled = handler IsNot Nothing AndAlso handler(f)
                                                Catch ex As Exception
                                                    Record("OnDialog failed: " & ex.ToString())
                                                End Try
                                                If Not handled Then
                                                    f.DialogResult = DialogResult.Cancel
                                                    f.Close()
                                                End If
                                            End Sub))
        Next
    End Sub

    Private Shared Function Describe(f As Control) As String
        Dim texts As New List(Of String)
        Dim message = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If message IsNot Nothing Then texts.Add(CStr(message.GetValue(f)))
        For Each c As Control In f.Controls
            If TypeOf c Is Label OrElse TypeOf c Is TextBox Then texts.Add(c.Text)
            texts.Add(Describe(c))
        Next
        Return String.Join(" ", texts.Where(Function(t) t <> "")).Trim()
    End Function

    Private Sub Record(text As String)
        SyncLock Seen
            Seen.Add(text)
        End SyncLock
    End Sub

    ''' <summary>The dialogs seen since the last call.</summary>
    Public Function TakeDialogs() As String()
        SyncLock Seen
            Dim result = Seen.ToArray()
            Seen.Clear()
            Return result
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.CloseConsole()
    End Sub
End Class

<CollectionDefinition("Console")>
Public Class ConsoleCollection
    Implements ICollectionFixture(Of ConsoleFixture)
End Class
