' Shows the user's special folders and ready drives as a tree of nodes ranked by size, then lets
' the user browse, delete, copy, move, rename and open the listed items. Each node keeps its full
' path in Name and its byte count in Tag, and SizeSorter ranks siblings by that Tag. Folder
' contents are listed lazily: tv_AfterSelect fills a node's children only the first time it is
' selected empty, and every file operation afterwards clears the affected nodes and calls
' tv_AfterSelect again so the tree matches the disk. Long steps run between WaitPrompt and
' AfterPrompt, which disable and re-enable the form. Most handlers use On Error Resume Next
' whenever startPath does not end in "Debug", so a failing statement is skipped instead of
' raising.
Imports System.IO, System.Xml, System.Text, System.Reflection
Imports IWshRuntimeLibrary
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports TSSFL.Utility
Imports Microsoft.Win32

Public Class Main
    ''' <summary>
    ''' Comparer for sibling nodes that puts the larger Tag first; file nodes carry a string Tag and
    ''' folder or drive nodes a Long, and CLng converts both to numbers before comparing.
    ''' </summary>
    Private Class SizeSorter
        Implements IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            If Not startPath Like "*Debug" Then On Error Resume Next
            ' y is compared with x rather than x with y, which reverses the order: Tags 500 and
            ' 2000 give 2000 first, then 500.
            Return CLng(CType(y, TreeNode).Tag).CompareTo(CLng(CType(x, TreeNode).Tag))
        End Function
    End Class
    ''' <summary>
    ''' Builds the top level of the tree; the reload-tree menu command calls it again after clearing
    ''' all nodes, so everything here must be safe to repeat.
    ''' </summary>
    Public Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Places the form 0.382 of the way into the spare screen space rather than centring it: a
        ' 1920-wide working area and an 800-wide form give (1920 - 800) * 0.382 = 427.84, stored
        ' as 428.
        Me.Left = ((System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width) * 0.382)
        Me.Top = ((System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height) * 0.382)
        ' The order of these images sets the indexes the nodes use below: 0 drive, 1 folder, 2
        ' file, 3 CD-ROM, 4 network, 5 system drive, 6 to 11 desktop, documents, downloads, music,
        ' pictures and videos.
        With ilTV.Images
            .Clear()
            .Add(My.Resources.drive16) : .Add(My.Resources.folder16) : .Add(My.Resources.file16) : .Add(My.Resources.rom16) : .Add(My.Resources.network16) : .Add(My.Resources.sys_drive16)
            .Add(My.Resources.desktop16) : .Add(My.Resources.documents16) : .Add(My.Resources.downloads16) : .Add(My.Resources.music16) : .Add(My.Resources.pictures16) : .Add(My.Resources.videos16)
        End With

        LoadLangText()
        SetTreeFont(My.Settings.fontName, My.Settings.fontSize)
        AdjustToolbar(My.Settings.toolbarLocation)

        ' Sizing the special folders can take a while, so the form is locked first; AfterPrompt at
        ' the end of this method unlocks it.
        WaitPrompt(ML("computing"))

        Dim aryDrives As DriveInfo() = DriveInfo.GetDrives
        ' Set before any node is added, so the root nodes below are ranked by their Tag sizes.
        tv.TreeViewNodeSorter = New SizeSorter()

        ' Each special-folder node shows its size first, then the separator setting and its
        ' caption; Name holds the path so later operations can find it on disk.
        Dim sPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Dim lSize As Long = GetFolderSize(sPath)
        Dim t As New TreeNode(IntelligentSize(lSize) & " " & My.Settings.separator & " " & ML("desktop"), 6, 6)
        t.Name = sPath
        t.Tag = lSize
        tv.Nodes.Add(t)

        sPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        lSize = GetFolderSize(sPath)
        t = New TreeNode(IntelligentSize(lSize) & " " & My.Settings.separator & " " & ML("documents"), 7, 7)
        t.Name = sPath
        t.Tag = lSize
        tv.Nodes.Add(t)

        sPath = TFile.GetSpecialFolder(TFile.SpecialFolder.MyDownloads)
        lSize = GetFolderSize(sPath)
        t = New TreeNode(IntelligentSize(lSize) & " " & My.Settings.separator & " " & ML("downloads"), 8, 8)
        t.Name = sPath
        t.Tag = lSize
        tv.Nodes.Add(t)

        sPath = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
        lSize = GetFolderSize(sPath)
        t = New TreeNode(IntelligentSize(lSize) & " " & My.Settings.separator & " " & ML("music"), 9, 9)
        t.Name = sPath
        t.Tag = lSize
        tv.Nodes.Add(t)

        sPath = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        lSize = GetFolderSize(sPath)
        t = New TreeNode(IntelligentSize(lSize) & " " & My.Settings.separator & " " & ML("pictures"), 10, 10)
        t.Name = sPath
        t.Tag = lSize
        tv.Nodes.Add(t)

        sPath = TFile.GetSpecialFolder(TFile.SpecialFolder.MyVideos)
        lSize = GetFolderSize(sPath)
        t = New TreeNode(IntelligentSize(lSize) & " " & My.Settings.separator & " " & ML("videos"), 11, 11)
        t.Name = sPath
        t.Tag = lSize
        tv.Nodes.Add(t)

        Dim drvInfo, drvDesc As String
        Dim tn As TreeNode

        ' Drives that are not ready are skipped, and CD-ROM and network drives are skipped unless
        ' the cd and net settings allow them.
        For Each di As DriveInfo In aryDrives
            If Not di.IsReady Then Continue For
            If di.DriveType = DriveType.CDRom AndAlso Not My.Settings.cd Then Continue For
            If di.DriveType = DriveType.Network AndAlso Not My.Settings.net Then Continue For

            ' Turns "C:\" into "C:" for the caption, then appends total and free space.
            drvInfo = di.VolumeLabel & " (" & di.Name.Replace(":\", ":") & ") " & My.Settings.separator & " " & ML("total_size") & IntelligentSize(di.TotalSize) & ML("free_space") & IntelligentSize(di.TotalFreeSpace)

            If di.DriveType = DriveType.CDRom Then
                tn = New TreeNode(drvInfo, 3, 3)
            ElseIf di.DriveType = DriveType.Network Then
                ' Network drives are labelled with their share name instead of the volume label,
                ' and this caption has no space before the separator.
                drvDesc = New IWshRuntimeLibrary.FileSystemObject().GetDrive(di.Name).ShareName
                drvInfo = drvDesc & " (" & di.Name.Replace(":\", ":") & ")" & My.Settings.separator & " " & ML("total_size") & IntelligentSize(di.TotalSize) & ML("free_space") & IntelligentSize(di.TotalFreeSpace)
                tn = New TreeNode(drvInfo, 4, 4)
            ElseIf di.Name.ToLower.Contains(Environment.GetEnvironmentVariable("SystemDrive").ToLower) Then
                tn = New TreeNode(drvInfo, 5, 5)
            Else
                tn = New TreeNode(drvInfo, 0, 0)
            End If

            tn.Name = di.Name.ToLower
            ' Drives are ranked by used space, total minus free: a 500 GB drive with 200 GB free
            ' gets a Tag of 300 GB in bytes.
            tn.Tag = di.TotalSize - di.TotalFreeSpace

            tv.Nodes.Add(tn)
        Next

        ' Selecting the last root node raises AfterSelect, which lists that node's contents before
        ' the wait prompt is cleared.
        tv.SelectedNode = tv.Nodes(tv.Nodes.Count - 1)
        AfterPrompt()
    End Sub

    ''' <summary>
    ''' Lists a folder or drive node's contents the first time it is selected; file nodes are
    ''' ignored, and nodes that already have children are left as they are, so callers refresh a
    ''' node by clearing its children first.
    ''' </summary>
    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        If Not FileExists(e.Node.Name) Then
            ' CheckExisting also removes the node and warns the user when its path has vanished
            ' from disk.
            If CheckExisting(e.Node) AndAlso e.Node.Nodes.Count <= 0 Then
                Dim folder As IWshRuntimeLibrary.Folder = New IWshRuntimeLibrary.FileSystemObject().GetFolder(e.Node.Name)

                Dim sizeText As String = String.Empty
                Dim sizeTag As String = String.Empty
                ' These two reads test whether the folder can be enumerated at all; on failure the
                ' method returns before WaitPrompt, so the form is never left disabled.
                Try
                    Dim subCount As Integer = folder.SubFolders.Count
                Catch ex As Exception
                    Exit Sub
                End Try
                Try
                    Dim fileCount As Integer = folder.Files.Count
                Catch ex As Exception
                    Exit Sub
                End Try

                WaitPrompt(ML("computing"))

                For Each dir As IWshRuntimeLibrary.Folder In folder.SubFolders
                    ' Any path of three characters or fewer, such as a bare "C:\", is skipped.
                    If dir.Path.Length < 4 Then Continue For

                    ' Each subfolder's total size is computed now, so a folder with many large
                    ' subtrees makes this loop slow.
                    Dim lSize As Long = GetFolderSize(dir.Path)
                    Dim newTn As New TreeNode(dir.Name & " " & My.Settings.separator & " " & IntelligentSize(lSize), 1, 1)

                    newTn.Name = dir.Path
                    newTn.Tag = lSize
                    e.Node.Nodes.Add(newTn)
                Next

                For Each file As IWshRuntimeLibrary.File In folder.Files
                    Try
                        ' A size that cannot be read becomes 0 bytes instead of stopping the
                        ' listing, so that file ranks last among its siblings.
                        sizeText = IntelligentSize(CLng(file.Size))
                        sizeTag = file.Size.ToString
                    Catch ex As Exception
                        sizeText = "0" & ML("byte")
                        sizeTag = "0"
                    End Try

                    Dim newTn As New TreeNode(file.Name & " " & My.Settings.separator & " " & sizeText, 2, 2)
                    newTn.Tag = sizeTag
                    newTn.Name = file.Path
                    e.Node.Nodes.Add(newTn)
                Next

                ' Expanding shows the new children, ranked by size through the sorter, before the
                ' form is re-enabled.
                e.Node.Expand()
                AfterPrompt()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Undoes WaitPrompt: restores the cursor, re-enables the form and hides the progress label.
    ''' </summary>
    Private Sub AfterPrompt()
        If Not startPath Like "*Debug" Then On Error Resume Next
        Cursor.Current = Cursors.Default
        Me.Enabled = True
        lProgress.Visible = False
    End Sub

    Private Sub ts_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts.ItemClicked
        If Not startPath Like "*Debug" Then On Error Resume Next
        ToolbarClicked(e.ClickedItem)
    End Sub

    ''' <summary>
    ''' Toolbar buttons (tsb...) and context-menu items (tsmi...) share one action per name pair, so
    ''' both routes act on the currently selected node.
    ''' </summary>
    Private Sub ToolbarClicked(ByRef tsi As ToolStripItem)
        If Not startPath Like "*Debug" Then On Error Resume Next

        Select Case tsi.Name
            Case "tsbDel", "tsmiDel" : DeleteResources(True)
            Case "tsbRecycle", "tsmiRecycle" : DeleteResources(False)
            ' Path, run and properties first confirm the selected path still exists; if not,
            ' CheckExisting drops the node and nothing else happens.
            Case "tsbPath", "tsmiPath" : If CheckExisting(tv.SelectedNode) Then Clipboard.Clear() : Clipboard.SetText(tv.SelectedNode.Name) : MsgBox(ML("copied_path"), MsgBoxStyle.Information)
            Case "tsbRun", "tsmiRun" : If CheckExisting(tv.SelectedNode) Then TFile.ExecFileFolder(tv.SelectedNode.Name)
            Case "tsbProp", "tsmiProp" : If CheckExisting(tv.SelectedNode) Then TFile.ShowProperty(Me.Handle, tv.SelectedNode.Name)
            Case "tsbCopy", "tsmiCopy" : CopyResources()
            Case "tsbRename", "tsmiRename" : RenameResource()
            Case "tsbMove", "tsmiMove" : MoveResources()
            Case "tsbOpt" : Options.ShowDialog()
        End Select
    End Sub

    ''' <summary>
    ''' Deletes the selected item, to the recycle bin or permanently, then updates the tree from
    ''' what is left on disk. Root nodes are refused.
    ''' </summary>
    Private Sub DeleteResources(ByVal permanently As Boolean)
        If tv.SelectedNode.Level = 0 Then
            MsgBox(ML("root_node"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If FileExists(tv.SelectedNode.Name) Then
            ' Items on a CD-ROM drive are read-only, so they are refused.
            If New IWshRuntimeLibrary.FileSystemObject().GetFile(tv.SelectedNode.Name).Drive.DriveType = IWshRuntimeLibrary.DriveTypeConst.CDRom Then
                MsgBox(ML("rom") & vbCrLf & tv.SelectedNode.Name, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        ElseIf DirectoryExists(tv.SelectedNode.Name) Then
            If New IWshRuntimeLibrary.FileSystemObject().GetFolder(tv.SelectedNode.Name).Drive.DriveType = IWshRuntimeLibrary.DriveTypeConst.CDRom Then
                MsgBox(ML("rom") & vbCrLf & tv.SelectedNode.Name, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        ' Captured before deleting, because once the item is gone FileExists can no longer tell a
        ' file from a folder.
        Dim isFile As Boolean = FileExists(tv.SelectedNode.Name)
        ' The dialogs let the user cancel and a cancel raises an exception; it is swallowed here,
        ' and the disk check below decides what happened.
        Try
            If isFile Then
                If permanently Then
                    DeleteFile(tv.SelectedNode.Name, UIOption.AllDialogs, RecycleOption.DeletePermanently)
                Else
                    DeleteFile(tv.SelectedNode.Name, UIOption.AllDialogs, RecycleOption.SendToRecycleBin)
                End If
            Else
                If permanently Then
                    DeleteDirectory(tv.SelectedNode.Name, UIOption.AllDialogs, RecycleOption.DeletePermanently)
                Else
                    DeleteDirectory(tv.SelectedNode.Name, UIOption.AllDialogs, RecycleOption.SendToRecycleBin)
                End If
            End If
        Catch ex As Exception
        End Try

        ' A file that still exists means the delete did not happen, so the tree is left alone. A
        ' folder that still exists, perhaps only partly deleted, is cleared and relisted.
        If isFile Then
            If FileExists(tv.SelectedNode.Name) Then
                Exit Sub
            Else
                tv.SelectedNode.Remove()
            End If
        Else
            If DirectoryExists(tv.SelectedNode.Name) Then
                tv.SelectedNode.Nodes.Clear()
                tv_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tv.SelectedNode))
            Else
                tv.SelectedNode.Remove()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected file or folder into a folder the user picks, then relists the
    ''' destination node if it is in the tree.
    ''' </summary>
    Private Sub CopyResources()
        If tv.SelectedNode.Level = 0 Then
            MsgBox(ML("root_node"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim diag As New FolderBrowserDialog
        diag.Description = ML("copy_res2")
        diag.ShowDialog()
        ' A cancelled dialog leaves SelectedPath empty.
        If diag.SelectedPath.Length < 1 Then Exit Sub

        ' This refuses a target inside the source itself. Copying "d:\a" into "d:\a\b" starts
        ' with "d:\a\".
        If diag.SelectedPath.ToLower.StartsWith(tv.SelectedNode.Name.ToLower & Path.DirectorySeparatorChar) Then
            MsgBox(ML("cannot_copy") & vbCrLf & tv.SelectedNode.Name & " -> " & diag.SelectedPath, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Try
            If FileExists(tv.SelectedNode.Name) Then
                Dim file As New FileInfo(tv.SelectedNode.Name)
                ' Copying into the item's own folder makes a numbered copy instead, trying numbers
                ' 0 to 1000 in turn: copying d:\x\a.txt into d:\x makes the name with 0, or with 1
                ' if that one exists. If all 1001 names are taken, nothing is copied.
                If diag.SelectedPath.ToLower = file.DirectoryName.ToLower Then 'Duplicate
                    Dim i As Integer = 0
                    While i <= 1000
                        If Not FileExists(diag.SelectedPath & "\1T Copy " & i & " - " & file.Name) Then
                            CopyFile(tv.SelectedNode.Name, diag.SelectedPath & "\1T Copy " & i & " - " & file.Name, UIOption.AllDialogs)
                            Exit While
                        End If
                        i += 1
                    End While
                Else
                    ' Copying into any other folder keeps the original name, and the copy dialogs
                    ' handle any name clash.
                    CopyFile(tv.SelectedNode.Name, diag.SelectedPath & "\" & file.Name, UIOption.AllDialogs)
                End If
            Else
                Dim folder As New DirectoryInfo(tv.SelectedNode.Name)
                If diag.SelectedPath.ToLower = folder.Parent.FullName.ToLower Then 'Duplicate
                    Dim i As Integer = 0
                    While i <= 1000
                        If Not DirectoryExists(diag.SelectedPath & "\1T Copy " & i & " - " & folder.Name) Then
                            CopyDirectory(tv.SelectedNode.Name, diag.SelectedPath & "\1T Copy " & i & " - " & folder.Name, UIOption.AllDialogs)
                            Exit While
                        End If
                        i += 1
                    End While
                Else
                    CopyDirectory(tv.SelectedNode.Name, diag.SelectedPath & "\" & folder.Name, UIOption.AllDialogs)
                End If
            End If
        Catch ex As Exception
        End Try

        ' The destination is relisted only when it is not on a CD-ROM and a node for that exact
        ' path is already in the tree.
        If New IWshRuntimeLibrary.FileSystemObject().GetFolder(diag.SelectedPath).Drive.DriveType <> IWshRuntimeLibrary.DriveTypeConst.CDRom Then
            Dim tn As TreeNode() = tv.Nodes.Find(diag.SelectedPath, True)
            If tn.Length > 0 Then
                tn(0).Nodes.Clear()
                tv_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tn(0)))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected file or folder to a folder the user picks, then refreshes both the source
    ''' and the destination in the tree. Root nodes and items on CD-ROM drives are refused.
    ''' </summary>
    Private Sub MoveResources()
        If tv.SelectedNode.Level = 0 Then
            MsgBox(ML("root_node"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If FileExists(tv.SelectedNode.Name) Then
            If New IWshRuntimeLibrary.FileSystemObject().GetFile(tv.SelectedNode.Name).Drive.DriveType = IWshRuntimeLibrary.DriveTypeConst.CDRom Then
                MsgBox(ML("rom") & vbCrLf & tv.SelectedNode.Name, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        ElseIf DirectoryExists(tv.SelectedNode.Name) Then
            If New IWshRuntimeLibrary.FileSystemObject().GetFolder(tv.SelectedNode.Name).Drive.DriveType = IWshRuntimeLibrary.DriveTypeConst.CDRom Then
                MsgBox(ML("rom") & vbCrLf & tv.SelectedNode.Name, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If
        Dim diag As New FolderBrowserDialog
        diag.Description = ML("move_res2")
        diag.ShowDialog()
        If diag.SelectedPath.Length < 1 Then Exit Sub

        ' Refuses moving a folder into itself or one of its own subfolders, with the same prefix
        ' test that CopyResources uses.
        If diag.SelectedPath.ToLower.StartsWith(tv.SelectedNode.Name.ToLower & Path.DirectorySeparatorChar) Then
            MsgBox(ML("cannot_move") & vbCrLf & tv.SelectedNode.Name & " -> " & diag.SelectedPath, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim isFile As Boolean = FileExists(tv.SelectedNode.Name)
        Try
            If isFile Then
                Dim file As New FileInfo(tv.SelectedNode.Name)
                ' Moving into the folder that already holds the item would change nothing, so it
                ' is refused with an information message.
                If diag.SelectedPath.ToLower = file.DirectoryName.ToLower Then
                    MsgBox(ML("cannot_move2") & vbCrLf & tv.SelectedNode.Name & " -> " & diag.SelectedPath, MsgBoxStyle.Information)
                    Exit Sub
                Else
                    MoveFile(tv.SelectedNode.Name, diag.SelectedPath & "\" & file.Name, UIOption.AllDialogs)
                End If
            Else
                Dim folder As New DirectoryInfo(tv.SelectedNode.Name)
                If diag.SelectedPath.ToLower = folder.Parent.FullName.ToLower Then
                    MsgBox(ML("cannot_move2") & vbCrLf & tv.SelectedNode.Name & " -> " & diag.SelectedPath, MsgBoxStyle.Information)
                    Exit Sub
                Else
                    MoveDirectory(tv.SelectedNode.Name, diag.SelectedPath & "\" & folder.Name, UIOption.AllDialogs)
                End If
            End If
        Catch ex As Exception
        End Try

        ' A source that is gone from disk means the move succeeded and its node is removed; a
        ' folder that still exists is relisted, since part of it may have moved.
        If isFile Then
            If Not FileExists(tv.SelectedNode.Name) Then
                tv.SelectedNode.Remove()
            End If
        Else
            If DirectoryExists(tv.SelectedNode.Name) Then
                tv.SelectedNode.Nodes.Clear()
                tv_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tv.SelectedNode))
            Else
                tv.SelectedNode.Remove()
            End If
        End If

        ' The destination is relisted the same way as after a copy.
        If New IWshRuntimeLibrary.FileSystemObject().GetFolder(diag.SelectedPath).Drive.DriveType <> IWshRuntimeLibrary.DriveTypeConst.CDRom Then
            Dim tn As TreeNode() = tv.Nodes.Find(diag.SelectedPath, True)
            If tn.Length > 0 Then
                tn(0).Nodes.Clear()
                tv_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tn(0)))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames the selected file or folder in place, asking for a name until it is valid, then
    ''' updates the node's caption and path.
    ''' </summary>
    Private Sub RenameResource()
        If tv.SelectedNode.Level = 0 Then
            MsgBox(ML("root_node"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If Not CheckExisting(tv.SelectedNode) Then Exit Sub
        If FileExists(tv.SelectedNode.Name) Then
            If New IWshRuntimeLibrary.FileSystemObject().GetFile(tv.SelectedNode.Name).Drive.DriveType = IWshRuntimeLibrary.DriveTypeConst.CDRom Then
                MsgBox(ML("rom") & vbCrLf & tv.SelectedNode.Name, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        ElseIf DirectoryExists(tv.SelectedNode.Name) Then
            If New IWshRuntimeLibrary.FileSystemObject().GetFolder(tv.SelectedNode.Name).Drive.DriveType = IWshRuntimeLibrary.DriveTypeConst.CDRom Then
                MsgBox(ML("rom") & vbCrLf & tv.SelectedNode.Name, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        ' diskFile is the current name alone, and path is the parent folder with a trailing
        ' backslash, so path & newFile gives the new full path.
        Dim diskFile As String = ""
        Dim newFile As String = ""
        Dim path As String = ""

        If FileExists(tv.SelectedNode.Name) Then
            Dim file As New FileInfo(tv.SelectedNode.Name)
            diskFile = file.Name
            path = file.DirectoryName
        ElseIf DirectoryExists(tv.SelectedNode.Name) Then
            Dim folder As New DirectoryInfo(tv.SelectedNode.Name)
            diskFile = folder.Name
            path = folder.Parent.FullName
        End If
        ' A parent such as "C:\a" becomes "C:\a\"; a drive root "C:\" already ends in a backslash
        ' and is left as it is.
        If Strings.Right(path, 1) <> "\" Then path = path & "\"

        ' An empty answer, which is what a cancelled prompt gives, or the same name in any letter
        ' case ends the rename. Names with characters Windows forbids in file names show a warning
        ' and ask again.
        While True
            newFile = InputBox(ML("rename_res2"), , diskFile).Trim
            If newFile.ToLower = diskFile.ToLower OrElse newFile.Length < 1 Then
                Exit Sub
            ElseIf newFile.Contains("\") OrElse newFile.Contains("/") OrElse newFile.Contains(":") OrElse newFile.Contains("*") OrElse newFile.Contains("?") OrElse
                    newFile.Contains("""") OrElse newFile.Contains("|") OrElse newFile.Contains("<") OrElse newFile.Contains(">") Then
                MsgBox(ML("invalid_char1"), MsgBoxStyle.Exclamation)
            Else
                Exit While
            End If
        End While

        Try
            ' Any failure here jumps to the error message below.
            Rename(tv.SelectedNode.Name, path & newFile)
        Catch ex As Exception
            GoTo Err
        End Try

        ' Success is judged by the new path existing on disk. Name must change too, or later
        ' operations on this node would look for the old path.
        If DirectoryExists(path & newFile) OrElse FileExists(path & newFile) Then
            tv.SelectedNode.Text = tv.SelectedNode.Text.Replace(diskFile, newFile)
            tv.SelectedNode.Name = path & newFile
        Else
Err:
            MsgBox(ML("cannot_rename"), MsgBoxStyle.Exclamation)
        End If

        ' A renamed folder's children still hold paths under the old name, so they are cleared and
        ' listed again.
        If DirectoryExists(path & newFile) Then
            tv.SelectedNode.Nodes.Clear()
            tv_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tv.SelectedNode))
        End If
    End Sub

    ''' <summary>
    ''' A right-click selects the clicked node first, so context-menu commands act on that node
    ''' rather than the earlier selection.
    ''' </summary>
    Private Sub tv_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tv.NodeMouseClick
        If Not startPath Like "*Debug" Then On Error Resume Next
        If e.Button = Windows.Forms.MouseButtons.Right Then
            tv.SelectedNode = e.Node
        End If
    End Sub

    ''' <summary>
    ''' The menu is hidden before the action runs, because actions may open dialogs or message
    ''' boxes.
    ''' </summary>
    Private Sub cms_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cms.ItemClicked
        If Not startPath Like "*Debug" Then On Error Resume Next
        cms.Visible = False
        ToolbarClicked(e.ClickedItem)
    End Sub

    ''' <summary>
    ''' F7 opens the options dialog through the same route as the toolbar's options button.
    ''' </summary>
    Private Sub Me_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If Not startPath Like "*Debug" Then On Error Resume Next
        If e.KeyCode = Keys.F7 Then
            ts_ItemClicked(Me, New ToolStripItemClickedEventArgs(tsbOpt))
        End If
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Mono does not hand the context menu's shortcut keys to its items, so the form routes
        ' them as if the item were clicked. Where the menu takes them, this event is not raised.
        For Each tsmi As ToolStripMenuItem In cms.Items.OfType(Of ToolStripMenuItem)()
            If tsmi.ShortcutKeys = e.KeyData Then cms_ItemClicked(cms, New ToolStripItemClickedEventArgs(tsmi))
        Next
    End Sub

    ''' <summary>
    ''' Locks the form and shows a centred message for a long step; every call must be followed by
    ''' AfterPrompt, or the form stays disabled.
    ''' </summary>
    Public Sub WaitPrompt(ByVal prompt As String)
        If Not startPath Like "*Debug" Then On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        Me.Enabled = False
        lProgress.Visible = True
        lProgress.Text = prompt
        ' Centres the label in the client area: an 800x600 client area and a 200x30 label give
        ' (300, 285).
        lProgress.Location = New Point((Me.ClientSize.Width - lProgress.Width) / 2, (Me.ClientSize.Height - lProgress.Height) / 2)
        lProgress.BringToFront()
        ' Repaints now, because the work that follows runs on the same thread and would block
        ' painting the label.
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Handles the help and reload drop-downs. Most help items open a link stored in settings,
    ''' picking the language-specific one for the languages that have one and the default link
    ''' otherwise.
    ''' </summary>
    Private Sub tsddb_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsddbHelp.DropDownItemClicked, tsddbReload.DropDownItemClicked
        If Not startPath Like "*Debug" Then On Error Resume Next
        tsddbHelp.HideDropDown() : tsddbReload.HideDropDown()
        Select Case e.ClickedItem.Name
            ' Reloads the selected node: a folder is cleared and relisted, an existing file is
            ' left alone, and a node whose path is gone is removed.
            Case "tsmiReloadSel" : If DirectoryExists(tv.SelectedNode.Name) Then tv.SelectedNode.Nodes.Clear() : tv_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tv.SelectedNode)) Else If Not FileExists(tv.SelectedNode.Name) Then tv.SelectedNode.Remove()
            Case "tsmiReloadTree"
                ' After confirmation the whole tree is rebuilt by clearing all nodes and running
                ' the load handler again, which recomputes every size.
                If MsgBox(ML("reload_tree"), MsgBoxStyle.OkCancel + MsgBoxStyle.Question) = MsgBoxResult.Ok Then
                    tv.Nodes.Clear()
                    Me_Load(Me, New EventArgs)
                End If

            Case "tsmiHelp"
                Select Case My.Settings.lang
                    Case "de" : OpenRes(My.Settings.u_usage_de)
                    Case "sc" : OpenRes(My.Settings.u_usage_sc)
                    Case "tc" : OpenRes(My.Settings.u_usage_tc)
                    Case Else : OpenRes(My.Settings.u_usage)
                End Select
            Case "tsmiNew"
                Select Case My.Settings.lang
                    Case "sc" : OpenRes(My.Settings.u_updates_sc)
                    Case "tc" : OpenRes(My.Settings.u_updates_tc)
                    Case Else : OpenRes(My.Settings.u_updates)
                End Select
            Case "tsmiSupport"
                Select Case My.Settings.lang
                    Case "de" : OpenRes(My.Settings.u_support_de)
                    Case "sc" : OpenRes(My.Settings.u_support_sc)
                    Case "tc" : OpenRes(My.Settings.u_support_tc)
                    Case Else : OpenRes(My.Settings.u_support)
                End Select

            Case "tsmiHome"
                Select Case My.Settings.lang
                    Case "de" : OpenRes(My.Settings.u_home_de)
                    Case "sc" : OpenRes(My.Settings.u_home_sc)
                    Case "tc" : OpenRes(My.Settings.u_home_tc)
                    Case Else : OpenRes(My.Settings.u_home)
                End Select
            Case "tsmiSolution"
                Select Case My.Settings.lang
                    Case "de" : OpenRes(My.Settings.u_solution_de)
                    Case "sc" : OpenRes(My.Settings.u_solution_sc)
                    Case "tc" : OpenRes(My.Settings.u_solution_tc)
                    Case Else : OpenRes(My.Settings.u_solution)
                End Select
            Case "tsmiAllFree"
                Select Case My.Settings.lang
                    Case "de" : OpenRes(My.Settings.u_free_de)
                    Case "fr" : OpenRes(My.Settings.u_free_fr)
                    Case "sc" : OpenRes(My.Settings.u_free_sc)
                    Case "tc" : OpenRes(My.Settings.u_free_tc)
                    Case Else : OpenRes(My.Settings.u_free)
                End Select
            Case "tsmiCHome"
                Select Case My.Settings.lang
                    Case "de" : OpenRes(My.Settings.u_company_de)
                    Case "fr" : OpenRes(My.Settings.u_company_fr)
                    Case "sc" : OpenRes(My.Settings.u_company_sc)
                    Case "tc" : OpenRes(My.Settings.u_company_tc)
                    Case Else : OpenRes(My.Settings.u_company)
                End Select
            Case "tsmiHTrans" : OpenRes(My.Settings.u_translate)

            ' The version check runs inside the wait prompt, so the form stays locked until
            ' CheckLatestVer returns.
            Case "tsmiCheckVersion" : WaitPrompt(ML("checking_new")) : CheckLatestVer(False) : AfterPrompt()
            Case "tsmiRecommend"
                Select Case My.Settings.lang
                    Case "de" : OpenRes(My.Settings.u_recommend_de)
                    Case "sc" : OpenRes(My.Settings.u_recommend_sc)
                    Case "tc" : OpenRes(My.Settings.u_recommend_tc)
                    Case Else : OpenRes(My.Settings.u_recommend)
                End Select

            Case "tsmiHFB" : OpenRes(My.Settings.u_facebook)
            Case "tsmiHTwitter" : OpenRes(My.Settings.u_twitter)

            Case "tsmiAbout" : About.ShowDialog()
        End Select
    End Sub

    ''' <summary>
    ''' Double-clicking opens the node's path, and opening does not depend on whether it is a file
    ''' or a folder.
    ''' </summary>
    Private Sub tv_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tv.NodeMouseDoubleClick
        If Not startPath Like "*Debug" Then On Error Resume Next
        TFile.ExecFileFolder(e.Node.Name)
    End Sub

    ''' <summary>
    ''' Returns whether the node's path still exists as a file or folder. When it does not, it warns
    ''' the user and removes the node from the tree as a side effect, so callers must not use the
    ''' node after a False result.
    ''' </summary>
    Private Function CheckExisting(ByRef tn As TreeNode) As Boolean
        If Not startPath Like "*Debug" Then On Error Resume Next
        If FileExists(tn.Name) OrElse DirectoryExists(tn.Name) Then
            CheckExisting = True
        Else
            MsgBox(ML("no_removed") & vbCrLf & tn.Name, MsgBoxStyle.Exclamation)
            tv.Nodes.Remove(tn)
            CheckExisting = False
        End If
    End Function

    ''' <summary>
    ''' Switches the interface language from the clicked item's text, which must match the captions
    ''' built in LoadLangText exactly.
    ''' </summary>
    Private Sub tsddbLang_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsddbLang.DropDownItemClicked
        If Not startPath Like "*Debug" Then On Error Resume Next
        tsddbLang.HideDropDown()
        Dim oLang As String = My.Settings.lang
        Select Case e.ClickedItem.Text
            Case "English" : My.Settings.lang = "en"
            Case "简体中文" : My.Settings.lang = "sc"
            Case "Italiano" : My.Settings.lang = "it"
            Case "Deutsch" : My.Settings.lang = "de"
            Case "Nederlands" : My.Settings.lang = "nl"
            Case "Slovenščina" : My.Settings.lang = "sl" 'Slovene
            Case "Magyar" : My.Settings.lang = "hu" 'Hungarian
            Case "Tiếng Việt" : My.Settings.lang = "vi" 'Vietnamese
            Case "Svenska" : My.Settings.lang = "sv" 'Swedish
            Case "Norsk" : My.Settings.lang = "no" 'Norwegian
            Case "Español" : My.Settings.lang = "es"
            Case "العربية" : My.Settings.lang = "ar" 'Arabic
            Case "Polski" : My.Settings.lang = "pl" 'Polish
            Case "Русский" : My.Settings.lang = "ru" 'Russian
            Case "Українська" : My.Settings.lang = "uk" 'Ukrainian
            Case "Français" : My.Settings.lang = "fr"
            Case "繁體中文" : My.Settings.lang = "tc"
            ' The translate item opens a link and leaves the language unchanged, so the reload
            ' below is skipped.
            Case ML("translate") : OpenRes(My.Settings.u_translate)
        End Select
        ' Settings are saved on every click, even when the language does not change.
        My.Settings.Save()
        ' Only a real change loads the new language file from the langs folder under startPath and
        ' refreshes the interface from its LANG_TEXT root element.
        If Not oLang = My.Settings.lang Then
            xdL.Load(startPath & "\langs\" & My.Settings.lang & ".xml")
            xeL = xdL("LANG_TEXT")
            ReloadInterfacesWithLang()
        End If
    End Sub

    ''' <summary>
    ''' Applies the current language's texts to the widgets and rebuilds the language menu.
    ''' </summary>
    Public Sub LoadLangText()
        If Not startPath Like "*Debug" Then On Error Resume Next

        '===============================Widgets===============================
        tsmiAbout.Text = ML("about") & "1Tree"
        Dim tsddb As ToolStripDropDownButton
        For Each tsi As ToolStripItem In ts.Items
            ' Toolbar items keep their tooltip key in AccessibleName, and drop-down and
            ' context-menu items keep their text key in AccessibleDescription; items without a key
            ' keep their current text.
            If tsi.AccessibleName IsNot Nothing AndAlso tsi.AccessibleName.Length > 0 Then tsi.ToolTipText = ML(tsi.AccessibleName)
            If TypeOf tsi Is ToolStripDropDownButton Then
                tsddb = tsi
                For Each dItem As ToolStripItem In tsddb.DropDownItems
                    If dItem.AccessibleDescription IsNot Nothing AndAlso dItem.AccessibleDescription.Length > 0 Then dItem.Text = ML(dItem.AccessibleDescription)
                Next
            End If
        Next
        tsslGoPro.Text = "# " & ML(tsslGoPro.AccessibleDescription) & " #"
        tsslDonate.Text = "# " & ML(tsslDonate.AccessibleDescription) & " #"

        For Each dItem As ToolStripItem In cms.Items
            If dItem.AccessibleDescription IsNot Nothing AndAlso dItem.AccessibleDescription.Length > 0 Then dItem.Text = ML(dItem.AccessibleDescription)
        Next

        '===============================Menus===============================
        tsmiRun.ShortcutKeyDisplayString = ML("dclick")

        ' The menu is rebuilt from scratch on every call, so no check mark from the previous
        ' language remains.
        With tsddbLang
            .DropDownItems.Clear()
            .DropDownItems.Add("Deutsch")
            .DropDownItems.Add("English")
            .DropDownItems.Add("Español")
            .DropDownItems.Add("Français")
            .DropDownItems.Add("Italiano")
            .DropDownItems.Add("Magyar")
            .DropDownItems.Add("Nederlands")
            .DropDownItems.Add("Norsk")
            .DropDownItems.Add("Polski")
            .DropDownItems.Add("Slovenščina")
            .DropDownItems.Add("Svenska")
            .DropDownItems.Add("Tiếng Việt")
            .DropDownItems.Add("Русский")
            .DropDownItems.Add("Українська")
            .DropDownItems.Add("العربية")
            .DropDownItems.Add("简体中文")
            .DropDownItems.Add("繁體中文")
            .DropDownItems.Add("-")
            .DropDownItems.Add(ML("translate"))
        End With

        ' Puts a check mark on the item whose caption matches the saved language code, stopping at
        ' the first match.
        Dim found As Boolean
        Dim tsmi As ToolStripMenuItem

        For Each item In tsddbLang.DropDownItems
            If TypeOf item Is ToolStripMenuItem Then
                tsmi = item
                If (My.Settings.lang = "en" AndAlso tsmi.Text = "English") OrElse (My.Settings.lang = "sc" AndAlso tsmi.Text = "简体中文") OrElse
                        (My.Settings.lang = "es" AndAlso tsmi.Text = "Español") OrElse (My.Settings.lang = "nl" AndAlso tsmi.Text = "Nederlands") OrElse
                        (My.Settings.lang = "sv" AndAlso tsmi.Text = "Svenska") OrElse (My.Settings.lang = "it" AndAlso tsmi.Text = "Italiano") OrElse
                        (My.Settings.lang = "ar" AndAlso tsmi.Text = "العربية") OrElse (My.Settings.lang = "hu" AndAlso tsmi.Text = "Magyar") OrElse
                        (My.Settings.lang = "ru" AndAlso tsmi.Text = "Русский") OrElse (My.Settings.lang = "uk" AndAlso tsmi.Text = "Українська") OrElse
                        (My.Settings.lang = "vi" AndAlso tsmi.Text = "Tiếng Việt") OrElse (My.Settings.lang = "de" AndAlso tsmi.Text = "Deutsch") OrElse
                        (My.Settings.lang = "no" AndAlso tsmi.Text = "Norsk") OrElse (My.Settings.lang = "pl" AndAlso tsmi.Text = "Polski") OrElse
                        (My.Settings.lang = "fr" AndAlso tsmi.Text = "Français") OrElse (My.Settings.lang = "sl" AndAlso tsmi.Text = "Slovenščina") OrElse
                        (My.Settings.lang = "tc" AndAlso tsmi.Text = "繁體中文") Then
                    tsmi.Checked = True
                    found = True
                    Exit For
                End If
            End If
        Next

        ' A code with no listed item, such as an unknown value in settings, falls back to checking
        ' English.
        If Not found Then
            For Each item In tsddbLang.DropDownItems
                If TypeOf item Is ToolStripMenuItem Then
                    tsmi = item
                    If tsmi.Text = "English" Then tsmi.Checked = True : Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Opens the upgrade link for the current language, using the default link for languages
    ''' without their own.
    ''' </summary>
    Private Sub tsslGoPro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsslGoPro.Click
        If Not startPath Like "*Debug" Then On Error Resume Next
        Select Case My.Settings.lang
            Case "de" : OpenRes(My.Settings.u_gopro_de)
            Case "sc" : OpenRes(My.Settings.u_gopro_sc)
            Case "tc" : OpenRes(My.Settings.u_gopro_tc)
            Case Else : OpenRes(My.Settings.u_gopro)
        End Select
    End Sub
    ''' <summary>
    ''' Only simplified Chinese has its own donation link; all other languages use the default link.
    ''' </summary>
    Private Sub tsslDonate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsslDonate.Click
        If Not startPath Like "*Debug" Then On Error Resume Next
        Select Case My.Settings.lang
            Case "sc" : OpenRes(My.Settings.u_donate_sc)
            Case Else : OpenRes(My.Settings.u_donate)
        End Select
    End Sub
End Class
