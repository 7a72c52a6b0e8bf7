''' <summary>
''' Checks what the main window shows at start and when a folder is selected. It expects one root
''' per home folder with its size, and the root "/" with its total size. Roots are ordered by size
''' with the last one selected, and children are listed largest first.
''' </summary>
Public Class StartTests
    <Fact>
    Sub StartListsRootsBySizeAndOpensTheLast()
        Run(Sub()
                ' A new main form, as the program's start makes it.
                My.MyProject.Forms.Main = Nothing
                MainForm.Show()
                Dim tv As TreeView = MainForm.tv
                Dim roots As TreeNode() = tv.Nodes.Cast(Of TreeNode).ToArray
                Dim names As String() = {"Desktop", "Documents", "Downloads", "Music", "Pictures", "Videos"}
                For Each n As String In names
                    ' The Documents root is the home folder itself.
                    Dim path As String = If(n = "Documents", Home, Home & "/" & n)
                    Dim root As TreeNode = roots.Single(Function(r) r.Name = path)
                    Assert.Equal(IntelligentSize(GetFolderSize(path)) & " " & My.MySettings.Default.separator & " " & n, root.Text)
                Next
                Assert.Contains(roots, Function(r) r.Name = "/" AndAlso r.Text.StartsWith("/ (/)") AndAlso r.Text.Contains("Total size: "))
                ' Roots must be in descending order of the size held in Tag.
                Assert.Equal(roots.OrderByDescending(Function(r) CLng(r.Tag)).Select(Function(r) r.Name), roots.Select(Function(r) r.Name))
                Assert.Same(roots.Last, tv.SelectedNode)
                Assert.Equal(Home & "/Downloads", tv.SelectedNode.Name)
                ' Children are ordered by size whatever their kind, so the 50-byte file comes
                ' before the 20-byte folder.
                Assert.Equal({"f50.bin  50 bytes", "sub  20 bytes"}, tv.SelectedNode.Nodes.Cast(Of TreeNode).Select(Function(c) c.Text))
            End Sub)
    End Sub

    <Fact>
    Sub SelectingAFolderListsItsFoldersAndFilesBySize()
        Run(Sub()
                Dim n As TreeNode = Open(Home & "/Videos")
                ' The children are cleared and the node deselected first, so selecting it again
                ' makes the tree list it anew.
                n.Nodes.Clear()
                MainForm.tv.SelectedNode = Nothing
                MainForm.tv.SelectedNode = n
                Assert.Equal({"f9000.bin", "clips", "f700.bin"}, n.Nodes.Cast(Of TreeNode).Select(Function(c) Path.GetFileName(c.Name)))
                ' 5100 bytes is 4.98 KB, since 5100 / 1024 = 4.98.
                Assert.Equal("clips  " & IntelligentSize(5100), n.Nodes(1).Text)
                Assert.True(n.IsExpanded)
            End Sub)
    End Sub
End Class
