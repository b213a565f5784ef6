' Lets installer tools register the management console snap-in.
Imports System.ComponentModel

<RunInstaller(True)> _
Public Class BrateTecSnapInInstaller
    Inherits Microsoft.ManagementConsole.SnapInInstaller
End Class
