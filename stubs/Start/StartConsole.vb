' Stand-in for mmc.exe loading a snap-in: the start program of the CylaTia administration console.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.ManagementConsole

Module StartConsole

    ''' <summary>
    ''' Loads the snap-in assembly (the first argument, or build/CylaTiaAdministrationConsole/CylaTiaAdministrationConsole.dll
    ''' of the repository), creates the class marked SnapInSettings, and runs the console window, which
    ''' calls the snap-in's OnInitialize once it is up, as MMC does.
    ''' </summary>
    <STAThread>
    Public Function Main(args As String()) As Integer
        Dim path As String
        If args.Length > 0 Then
            path = IO.Path.GetFullPath(args(0))
        Else
            path = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "build", "CylaTiaAdministrationConsole", "CylaTiaAdministrationConsole.dll"))
        End If

        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        Dim snapInType As Type = FindSnapInType(Assembly.LoadFrom(path))
        If snapInType Is Nothing Then
            Console.Error.WriteLine("No class marked SnapInSettings in " & path)
            Return 1
        End If

        Dim snapIn As SnapIn
        Try
            snapIn = CType(Activator.CreateInstance(snapInType), SnapIn)
        Catch ex As TargetInvocationException When ex.InnerException IsNot Nothing
            Console.Error.WriteLine(ex.InnerException.ToString())
            Return 1
        End Try

        Application.Run(MmcHost.ConsoleWindow.Create(snapIn))
        Return 0
    End Function

    Private Function FindSnapInType(snapInAssembly As Assembly) As Type
        Dim types As Type()
        Try
            types = snapInAssembly.GetTypes()
        Catch ex As ReflectionTypeLoadException
            types = ex.Types
        End Try
        For Each t As Type In types
            If t IsNot Nothing AndAlso GetType(SnapIn).IsAssignableFrom(t) AndAlso t.IsDefined(GetType(SnapInSettingsAttribute), False) Then Return t
        Next
        Return Nothing
    End Function

End Module
