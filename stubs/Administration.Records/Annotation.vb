' Stand-in for the mail server's administration library (CylaTia.Administration): message annotations (footers).
' Files: <config>\postoffices\<po>\annotations\<name> (server-wide, po "": <config>\annotations\<name>).
' A switched-off annotation is kept under its name with "_" in front (FOOTER.TXT -> _FOOTER.TXT).
Imports System.IO
Imports CylaTiaAdministrationRecordsStore

Namespace CylaTia.Administration

    Public Class Annotation

        Private Shared Function AnnotationFolder(ByVal postoffice As String) As String
            If String.IsNullOrEmpty(postoffice) Then Return RecordStore.ConfigPath("annotations")
            Return RecordStore.ConfigPath("postoffices", postoffice, "annotations")
        End Function

        Private Shared Function AnnotationFile(ByVal postoffice As String, ByVal name As String) As String
            Dim folder As String = AnnotationFolder(postoffice)
            If folder.Length = 0 OrElse String.IsNullOrEmpty(name) Then Return ""
            Return RecordStore.Child(folder, name)
        End Function

        ''' <summary>True when the annotation is on (its file carries its own name).</summary>
        Public Shared Function AnnotationIsEnabled(ByVal postoffice As String, ByVal name As String) As Boolean
            Dim path As String = AnnotationFile(postoffice, name)
            Return path.Length > 0 AndAlso File.Exists(path)
        End Function

        ''' <summary>Switches the annotation on: _name becomes name.</summary>
        Public Shared Sub EnableAnnotation(ByVal postoffice As String, ByVal name As String)
            Rename(AnnotationFile(postoffice, "_" & name), AnnotationFile(postoffice, name))
        End Sub

        ''' <summary>Switches the annotation off: name becomes _name.</summary>
        Public Shared Sub DisableAnnotation(ByVal postoffice As String, ByVal name As String)
            Rename(AnnotationFile(postoffice, name), AnnotationFile(postoffice, "_" & name))
        End Sub

        Private Shared Sub Rename(ByVal source As String, ByVal target As String)
            If source.Length = 0 OrElse Not File.Exists(source) Then Return
            If File.Exists(target) Then File.Delete(target)
            File.Move(source, target)
        End Sub

        ''' <summary>The text of the annotation file called name ("" when there is none).</summary>
        Public Shared Function GetAnnotation(ByVal postoffice As String, ByVal name As String) As String
            Dim path As String = AnnotationFile(postoffice, name)
            If path.Length = 0 OrElse Not File.Exists(path) Then Return ""
            Return File.ReadAllText(path)
        End Function

        ''' <summary>
        ''' Full path of the file that holds the annotation's text now: name while it is on, _name while
        ''' it is off. The folder is created so the file can be written.
        ''' </summary>
        Public Shared Function GetAnnotationContentPath(ByVal postoffice As String, ByVal name As String) As String
            Dim folder As String = AnnotationFolder(postoffice)
            If folder.Length = 0 OrElse String.IsNullOrEmpty(name) Then Return ""
            If Not System.IO.Directory.Exists(folder) Then System.IO.Directory.CreateDirectory(folder)
            If AnnotationIsEnabled(postoffice, name) Then Return AnnotationFile(postoffice, name)
            Return AnnotationFile(postoffice, "_" & name)
        End Function

    End Class

End Namespace
