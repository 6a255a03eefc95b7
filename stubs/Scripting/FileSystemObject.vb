' Stand-in for COM's Scripting.FileSystemObject (there is no COM here): CreateObject("Scripting.FileSystemObject")
' finds this class by its full name. Only the drive members that the program calls.
Public Class FileSystemObject
    ''' <summary>The mount point of the file system that holds path.</summary>
    Public Function GetDriveName(path As String) As String
        Return DriveInfo.GetDrives().Select(Function(d) d.Name.TrimEnd("/"c) & "/").Where(Function(n) (path & "/").StartsWith(n)).OrderBy(Function(n) n.Length).Last()
    End Function

    Public Function GetDrive(name As String) As Drive
        Return New Drive With {.Path = name}
    End Function
End Class

Public Class Drive
    Public Path As String

    Public ReadOnly Property IsReady As Boolean
        Get
            Return Directory.Exists(Path)
        End Get
    End Property

    ''' <summary>The volume serial: here the id of the file system (its device number), as a 32-bit Integer.</summary>
    Public ReadOnly Property SerialNumber As Integer
        Get
            Return CInt(New Mono.Unix.UnixDirectoryInfo(Path).Device And &H7FFFFFFF)
        End Get
    End Property
End Class
