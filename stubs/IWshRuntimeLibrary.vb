' Stand-in for the Windows Script Host object model (IWshRuntimeLibrary), a COM library that
' is not here: only the members 1Tree calls, reading the disk through System.IO.
Imports System.IO

Namespace IWshRuntimeLibrary
    Public Enum DriveTypeConst
        UnknownType = 0
        Removable = 1
        Fixed = 2
        Remote = 3
        CDRom = 4
        RamDisk = 5
    End Enum

    Public Class FileSystemObject
        Public Function GetFolder(ByVal path As String) As Folder
            Return New Folder(New DirectoryInfo(path))
        End Function

        Public Function GetFile(ByVal path As String) As File
            Return New File(New FileInfo(path))
        End Function

        Public Function GetDrive(ByVal name As String) As Drive
            Return New Drive(New DriveInfo(name))
        End Function
    End Class

    Public Class Folder
        Private ReadOnly di As DirectoryInfo

        Friend Sub New(ByVal info As DirectoryInfo)
            If Not info.Exists Then Throw New DirectoryNotFoundException(info.FullName)
            di = info
        End Sub

        Public ReadOnly Property Path As String
            Get
                Return di.FullName
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return di.Name
            End Get
        End Property

        ' Read anew on each call, so a folder that cannot be listed throws here.
        Public ReadOnly Property SubFolders As List(Of Folder)
            Get
                ' This stub returns a plain List, whereas the real library returns a Folders
                ' collection.
                Return di.GetDirectories().Select(Function(d) New Folder(d)).ToList()
            End Get
        End Property

        Public ReadOnly Property Files As List(Of File)
            Get
                ' This stub returns a plain List, whereas the real library returns a Files
                ' collection.
                Return di.GetFiles().Select(Function(f) New File(f)).ToList()
            End Get
        End Property

        Public ReadOnly Property Drive As Drive
            Get
                Return Drive.ForPath(di.FullName)
            End Get
        End Property
    End Class

    Public Class File
        Private ReadOnly fi As FileInfo

        Friend Sub New(ByVal info As FileInfo)
            If Not info.Exists Then Throw New FileNotFoundException(info.FullName)
            fi = info
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return fi.Name
            End Get
        End Property

        Public ReadOnly Property Path As String
            Get
                Return fi.FullName
            End Get
        End Property

        Public ReadOnly Property Size As Object
            Get
                Return fi.Length
            End Get
        End Property

        Public ReadOnly Property Drive As Drive
            Get
                Return Drive.ForPath(fi.FullName)
            End Get
        End Property
    End Class

    Public Class Drive
        Private ReadOnly info As DriveInfo

        Friend Sub New(ByVal di As DriveInfo)
            info = di
        End Sub

        ' The drive that holds a path: the one whose root is the longest prefix of it.
        Friend Shared Function ForPath(ByVal path As String) As Drive
            Return New Drive(DriveInfo.GetDrives().Where(Function(d) path.StartsWith(d.RootDirectory.FullName)).
                             OrderByDescending(Function(d) d.RootDirectory.FullName.Length).First())
        End Function

        Public ReadOnly Property DriveType As DriveTypeConst
            Get
                Select Case info.DriveType
                    Case IO.DriveType.Removable : Return DriveTypeConst.Removable
                    Case IO.DriveType.Fixed : Return DriveTypeConst.Fixed
                    Case IO.DriveType.Network : Return DriveTypeConst.Remote
                    Case IO.DriveType.CDRom : Return DriveTypeConst.CDRom
                    Case IO.DriveType.Ram : Return DriveTypeConst.RamDisk
                    Case Else : Return DriveTypeConst.UnknownType
                End Select
            End Get
        End Property

        ' The source a network drive mounts, as /proc/mounts lists it.
        Public ReadOnly Property ShareName As String
            Get
                If info.DriveType <> IO.DriveType.Network Then Return ""
                For Each line As String In IO.File.ReadAllLines("/proc/mounts")
                    Dim f As String() = line.Split(" "c)
                    If f.Length > 1 AndAlso f(1).TrimEnd("/"c) = info.RootDirectory.FullName.TrimEnd("/"c) Then Return f(0)
                Next
                Return ""
            End Get
        End Property
    End Class
End Namespace
