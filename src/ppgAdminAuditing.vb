''' <summary>
''' Declares a Friend class that adds no members of its own in this file.
''' </summary>
Friend Class ppgAdminAuditing
End Class
