' Stand-in for the mail server's administration library (CylaTia.Administration): folders of the message store.
' The public folder root of a postoffice is <mail root>\<po>\public; a folder is a directory under it.
Imports CylaTiaAdministrationRecordsStore

Namespace CylaTia.Administration

    Public Class StoreFolders

        Public Enum FolderRootType
            PublicFolder = 1
        End Enum

        Public Property ParentFolderPath As String = ""
        Public Property FolderName As String = ""

        ''' <summary>Store path of a root folder of the postoffice ("" when the mail root is not configured).</summary>
        Public Function GetFolderRoot(ByVal rootType As FolderRootType, ByVal postoffice As String) As String
            If String.IsNullOrEmpty(postoffice) Then Return ""
            Select Case rootType
                Case FolderRootType.PublicFolder
                    Return RecordStore.MailRootPath(postoffice, "public")
            End Select
            Return ""
        End Function

        ''' <summary>Creates FolderName under ParentFolderPath (FolderName "" makes sure the parent exists).</summary>
        Public Sub AddFolder()
            If String.IsNullOrEmpty(ParentFolderPath) Then Return
            Dim path As String = ParentFolderPath
            If Not String.IsNullOrEmpty(FolderName) Then path = RecordStore.Child(path, FolderName)
            If Not System.IO.Directory.Exists(path) Then System.IO.Directory.CreateDirectory(path)
        End Sub

    End Class

End Namespace
