' Stand-in for the Windows shell's Shell32 COM library (not on Mono). A folder's item is the file
' named folder & "\" & name, as the program's own paths join them. A link file is plain text, one
' line each: Path=target, Arguments=..., Description=..., WorkingDirectory=...
Namespace Global.Shell32
    Public Class Shell
        Public Function [NameSpace](folder As Object) As Folder
            Return New Folder With {.Path = CStr(folder)}
        End Function
    End Class

    Public Class Folder
        Public Property Path As String

        Public ReadOnly Property Items As FolderItems
            Get
                Return New FolderItems With {.Folder = Me}
            End Get
        End Property
    End Class

    Public Class FolderItems
        Friend Folder As Folder

        ' Nothing where the folder holds no item of that name, as the shell does.
        Public Function Item(name As Object) As FolderItem
            Dim file = Folder.Path & "\" & CStr(name)
            Return If(IO.File.Exists(file), New FolderItem With {.Path = file}, Nothing)
        End Function
    End Class

    Public Class FolderItem
        Public Property Path As String

        Public ReadOnly Property GetLink As ShellLinkObject
            Get
                Return New ShellLinkObject With {.File = Path}
            End Get
        End Property
    End Class

    Public Class ShellLinkObject
        Friend File As String
        Public Property Path As String = ""
        Public Property Arguments As String = ""
        Public Property Description As String = ""
        Public Property WorkingDirectory As String = ""

        Public Sub Save()
            IO.File.WriteAllLines(File, {"Path=" & Path, "Arguments=" & Arguments, "Description=" & Description, "WorkingDirectory=" & WorkingDirectory})
        End Sub
    End Class
End Namespace
