' Stand-in for a part of Visual Basic's runtime, compiled into both programs: My.Computer.FileSystem
' with only the members that the forms call. On Mono "\" is part of a file name, so each member
' turns "\" into the machine's separator and hands on to Microsoft.VisualBasic.FileIO.FileSystem,
' which does the work. The paths it hands back use "\" again, so the forms' own cuts at "\" work as
' written. On Windows it changes nothing.
Namespace My

    Partial Friend Class MyComputer
        Private ReadOnly m_FileSystem As New PathFileSystem

        Public Shadows ReadOnly Property FileSystem() As PathFileSystem
            Get
                Return m_FileSystem
            End Get
        End Property
    End Class

    Friend Class PathFileSystem

        Private Shared Function LocalPath(ByVal strPath As String) As String
            Return strPath.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function

        Private Shared Function WindowsPath(ByVal strPath As String) As String
            Return strPath.Replace(IO.Path.DirectorySeparatorChar, "\"c)
        End Function

        Public ReadOnly Property CurrentDirectory() As String
            Get
                Return WindowsPath(FileIO.FileSystem.CurrentDirectory)
            End Get
        End Property

        Public Function DirectoryExists(ByVal strDirectory As String) As Boolean
            Return FileIO.FileSystem.DirectoryExists(LocalPath(strDirectory))
        End Function

        Public Function FileExists(ByVal strFile As String) As Boolean
            Return FileIO.FileSystem.FileExists(LocalPath(strFile))
        End Function

        Public Sub CreateDirectory(ByVal strDirectory As String)
            FileIO.FileSystem.CreateDirectory(LocalPath(strDirectory))
        End Sub

        Public Sub CopyDirectory(ByVal strSource As String, ByVal strDestination As String, ByVal fOverwrite As Boolean)
            FileIO.FileSystem.CopyDirectory(LocalPath(strSource), LocalPath(strDestination), fOverwrite)
        End Sub

        Public Sub CopyFile(ByVal strSource As String, ByVal strDestination As String, ByVal fOverwrite As Boolean)
            FileIO.FileSystem.CopyFile(LocalPath(strSource), LocalPath(strDestination), fOverwrite)
        End Sub

        Public Sub DeleteDirectory(ByVal strDirectory As String, ByVal onDirectoryNotEmpty As FileIO.DeleteDirectoryOption)
            FileIO.FileSystem.DeleteDirectory(LocalPath(strDirectory), onDirectoryNotEmpty)
        End Sub

        Public Sub DeleteFile(ByVal strFile As String)
            FileIO.FileSystem.DeleteFile(LocalPath(strFile))
        End Sub

        Public Function GetFiles(ByVal strDirectory As String, ByVal searchType As FileIO.SearchOption, ByVal ParamArray wildcards() As String) As List(Of String)
            Dim files As New List(Of String)
            For Each strFile As String In FileIO.FileSystem.GetFiles(LocalPath(strDirectory), searchType, wildcards)
                files.Add(WindowsPath(strFile))
            Next
            Return files
        End Function

    End Class

End Namespace
