' An empty view class that inherits FormView and adds no members.
Imports Microsoft.ManagementConsole
Imports CylaTia.Forms

Public Class TrackMessageView
    Inherits FormView
End Class
