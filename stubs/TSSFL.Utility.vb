' Stand-in for the maker's utility library TSSFL.Utility, which no registry serves: only the
' members 1Tree calls. The Windows shell's property sheet is not here; ShowProperty shows a
' plain message box instead.
Imports System.IO
Imports System.Windows.Forms

Namespace TSSFL.Utility
    Public Class TFile
        Public Enum SpecialFolder
            MyDownloads
            MyVideos
        End Enum

        Public Shared Function GetSpecialFolder(ByVal folder As SpecialFolder) As String
            If folder = SpecialFolder.MyVideos Then Return Environment.GetFolderPath(Environment.SpecialFolder.MyVideos)
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Downloads")
        End Function

        ' Opens the file or folder with the desktop's default program.
        Public Shared Sub ExecFileFolder(ByVal path As String)
            Process.Start("xdg-open", """" & path & """")
        End Sub

        Public Shared Sub ShowProperty(ByVal handle As IntPtr, ByVal path As String)
            Dim info As FileSystemInfo = New FileInfo(path)
            Dim size As Long
            If Directory.Exists(path) Then
                info = New DirectoryInfo(path)
                size = SizeOf(info)
            Else
                size = CType(info, FileInfo).Length
            End If
            MessageBox.Show(Control.FromHandle(handle),
                            "Path: " & info.FullName & vbCrLf &
                            "Type: " & If(TypeOf info Is DirectoryInfo, "Folder", "File") & vbCrLf &
                            "Size: " & size.ToString("N0") & " bytes" & vbCrLf &
                            "Created: " & info.CreationTime & vbCrLf &
                            "Modified: " & info.LastWriteTime & vbCrLf &
                            "Accessed: " & info.LastAccessTime & vbCrLf &
                            "Attributes: " & info.Attributes.ToString(), info.Name)
        End Sub

        ' Bytes of all files below a folder; links are not followed, unreadable parts count nothing.
        Private Shared Function SizeOf(ByVal dir As DirectoryInfo) As Long
            Dim size As Long
            Try
                For Each fsi As FileSystemInfo In dir.GetFileSystemInfos()
                    If (fsi.Attributes And FileAttributes.ReparsePoint) <> 0 Then Continue For
                    If TypeOf fsi Is FileInfo Then size += CType(fsi, FileInfo).Length Else size += SizeOf(CType(fsi, DirectoryInfo))
                Next
            Catch ex As Exception
            End Try
            Return size
        End Function
    End Class
End Namespace
