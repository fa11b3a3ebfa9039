' Stand-in for the Windows Scripting.FileSystemObject (no COM here): CreateObject finds this class
' by its ProgId. Only the members the program calls, done with System.IO.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject
    Public Function GetAbsolutePathName(ByVal path As Object) As String
        If CStr(path) = "" Then Return Directory.GetCurrentDirectory()
        Return IO.Path.GetFullPath(CStr(path))
    End Function

    Public Function GetDriveName(ByVal path As String) As String
        Return IO.Path.GetPathRoot(path)
    End Function

    Public Function GetDrive(ByVal name As String) As DriveInfo
        Return New DriveInfo(name)
    End Function

    Public Function FolderExists(ByVal path As String) As Boolean
        Return Directory.Exists(path)
    End Function

    Public Function FileExists(ByVal path As String) As Boolean
        Return File.Exists(path)
    End Function
End Class
