''' <summary>
''' Runs the main window's file jobs against real folders under Home: recycle, delete, copy, move,
''' rename, copying the path, opening, properties, reloading, the language links, About and the
''' right-click menu. Each test makes its own folder through Work and selects a node with Open. It
''' sets up the dialog answers with Answer before clicking, then checks the disk, the tree's nodes
''' and the dialogs seen.
''' </summary>
Public Class JobTests
    ' A folder of its own under Pictures for each test, listed in the tree.
    Private Shared Function Work(ByVal name As String, ByVal ParamArray sizes As Integer()) As String
        Dim folder As String = Home & "/Pictures/" & name
        ' Leftovers of an earlier run are removed so each test starts with exactly the files it
        ' asks for.
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        MakeFiles(folder, sizes)
        Open(folder)
        ' The folder is reloaded in the tree so that nodes for the new files exist before the test
        ' looks them up.
        Click(MainForm.tsmiReloadSel)
        Return folder
    End Function

    <Fact>
    Sub RecycleAndDeleteRemoveTheItemButNotARoot()
        Run(Sub()
                Dim m As Main = MainForm()
                Dim folder As String = Work("del", 10, 20)
                Open(folder & "/f10.bin")
                Click(m.tsbRecycle)
                Assert.False(File.Exists(folder & "/f10.bin"))
                Assert.Null(Node(folder & "/f10.bin"))
                Open(folder)
                ' Shift+Delete on the form deletes the selected folder, and no dialog is answered
                ' first.
                Raise(m, "OnKeyDown", New KeyEventArgs(Keys.Shift Or Keys.Delete))
                Assert.False(Directory.Exists(folder))
                Assert.Null(Node(folder))
                ' Music is a root node, so deleting it is refused with root_node and the folder
                ' stays.
                Open(Home & "/Music")
                Answer(Press(DialogResult.OK))
                Click(m.tsbDel)
                Assert.Equal({ML("root_node")}, Seen)
                Assert.True(Directory.Exists(Home & "/Music"))
            End Sub)
    End Sub

    <Fact>
    Sub CopyPutsTheItemInTheChosenFolderOrACopyBesideIt()
        Run(Sub()
                Dim m As Main = MainForm()
                Dim target As String = Work("copyto")
                Dim folder As String = Work("copy", 30)
                Open(folder & "/f30.bin")
                Answer(Pick(target))
                Click(m.tsbCopy)
                Assert.True(File.Exists(target & "/f30.bin"))
                Assert.NotNull(Node(target & "/f30.bin"))
                ' Copying into the item's own folder makes numbered copies beside it. The first is
                ' "1T Copy 0 - f30.bin", and the next is "1T Copy 1 - f30.bin" because that name
                ' is already taken.
                For i As Integer = 0 To 1
                    Open(folder & "/f30.bin")
                    Answer(Pick(folder))
                    Click(m.tsbCopy)
                    Assert.True(File.Exists(folder & "/1T Copy " & i & " - f30.bin"))
                Next
            End Sub)
    End Sub

    <Fact>
    Sub MoveTakesTheItemToTheChosenFolderButNotToItsOwn()
        Run(Sub()
                Dim m As Main = MainForm()
                Dim target As String = Work("moveto")
                Dim folder As String = Work("move", 40)
                Open(folder & "/f40.bin")
                Answer(Pick(target))
                Click(m.tsbMove)
                Assert.False(File.Exists(folder & "/f40.bin"))
                Assert.Null(Node(folder & "/f40.bin"))
                Assert.NotNull(Node(target & "/f40.bin"))
                Open(target & "/f40.bin")
                ' Picking the folder the item is already in is refused. The refusal is the second
                ' dialog seen, after the picker, and the file stays.
                Answer(Pick(target), Press(DialogResult.OK))
                Click(m.tsbMove)
                Assert.StartsWith(ML("cannot_move2"), Seen(1))
                Assert.True(File.Exists(target & "/f40.bin"))
            End Sub)
    End Sub

    <Fact>
    Sub RenameRefusesBadCharactersThenRenamesFileAndNode()
        Run(Sub()
                Dim folder As String = Work("ren", 50)
                Dim n As TreeNode = Open(folder & "/f50.bin")
                ' A name with "?" is refused with invalid_char1, that message is dismissed, and
                ' the second name is taken, so exactly three dialogs are seen.
                Answer(Type("a?b"), Press(DialogResult.OK), Type("new.bin"))
                Click(MainForm.tsbRename)
                Assert.Equal(ML("invalid_char1"), Seen(1))
                Assert.Equal(3, Seen.Count)
                Assert.True(File.Exists(folder & "/new.bin"))
                Assert.False(File.Exists(folder & "/f50.bin"))
                Assert.StartsWith("new.bin ", n.Text)
                ' The node's Name joins folder and file with a backslash, while the file on disk
                ' is reached with a slash.
                Assert.Equal(folder & "\new.bin", n.Name)
            End Sub)
    End Sub

    <Fact>
    Sub GetFullPathPutsThePathOnTheClipboard()
        Run(Sub()
                Dim folder As String = Work("path", 60)
                Open(folder & "/f60.bin")
                Answer(Press(DialogResult.OK))
                Raise(MainForm, "OnKeyDown", New KeyEventArgs(Keys.F4))
                Assert.Equal(folder & "/f60.bin", Clipboard.GetText)
                Assert.Equal({ML("copied_path")}, Seen)
            End Sub)
    End Sub

    <Fact>
    Sub RunOpensTheItemAndPropertiesDescribesIt()
        Run(Sub()
                Dim m As Main = MainForm()
                Dim folder As String = Work("run", 70)
                Dim n As TreeNode = Open(folder & "/f70.bin")
                Click(m.tsbRun)
                Assert.Equal(folder & "/f70.bin", Opened())
                ' A double-click on the node opens the item just as the run button does.
                Raise(m.tv, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(n, MouseButtons.Left, 2, 0, 0))
                Assert.Equal(folder & "/f70.bin", Opened())
                Answer(Press(DialogResult.OK))
                Click(m.tsbProp)
                Assert.Contains("Path: " & folder & "/f70.bin", Seen(0))
                ' The stub shows properties in a message box and formats the size with "N0", so 70
                ' bytes reads "70".
                Assert.Contains("Size: 70 bytes", Seen(0))
            End Sub)
    End Sub

    <Fact>
    Sub ReloadShowsWhatIsOnDiskNow()
        Run(Sub()
                Dim m As Main = MainForm()
                Dim folder As String = Work("reload", 80)
                ' This file is made after Work's reload, so it appears only once the selected node
                ' is reloaded again.
                MakeFiles(folder, 90)
                Open(folder)
                Click(m.tsmiReloadSel)
                Assert.NotNull(Node(folder & "/f90.bin"))
                ' Reloading the whole tree first asks with reload_tree. The Desktop root then
                ' shows a size that includes the new 100000-byte file.
                MakeFiles(Home & "/Desktop", 100000)
                Answer(Press(DialogResult.OK))
                Click(m.tsmiReloadTree)
                Assert.Equal({ML("reload_tree")}, Seen)
                Assert.StartsWith(IntelligentSize(GetFolderSize(Home & "/Desktop")) & " ", Node(Home & "/Desktop").Text)
                ' The large file is removed so that later tests see Desktop's size as before.
                File.Delete(Home & "/Desktop/f100000.bin")
            End Sub)
    End Sub

    <Fact>
    Sub LinksOpenTheAddressesOfTheLanguageAndAboutShowsTheVersion()
        Run(Sub()
                Dim m As Main = MainForm()
                Dim s As My.MySettings = My.MySettings.Default
                ' The addresses are the settings' defaults, kept through a save and a new load.
                Dim address As Func(Of String, String) = Function(name) s.Properties(name).DefaultValue
                s.Save()
                s.Reload()
                Try
                    s.lang = "de"
                    Click(m.tsmiHelp)
                    Assert.Equal(address("u_usage_de"), Opened())
                    m.tsslGoPro.PerformClick()
                    Assert.Equal(address("u_gopro_de"), Opened())
                    s.lang = "fr"
                    Click(m.tsmiAllFree)
                    Assert.Equal(address("u_free_fr"), Opened())
                    ' With French, Help opens the general u_usage address, while the all-free link
                    ' has a French address.
                    Click(m.tsmiHelp)
                    Assert.Equal(address("u_usage"), Opened())
                    m.tsslDonate.PerformClick()
                    Assert.Equal(address("u_donate"), Opened())
                Finally
                    ' English is restored even if an assertion fails, for the tests that read
                    ' English texts.
                    s.lang = "en"
                End Try
                Answer(Sub(f)
                           Dim a As About = f
                           ' The version label shows major.minor followed by the build in three
                           ' digits: "7.0 (" build "078)".
                           Assert.Equal(ML("version") & "7.0 (" & ML("build") & "078)", a.lVer.Text)
                           Assert.StartsWith(ML("copyright") & copyright, a.lCopyright.Text)
                           Raise(a.pbProdLogo, "OnClick", EventArgs.Empty)
                           Assert.Equal(address("u_home"), Opened())
                           Raise(a.pbCompLogo, "OnClick", EventArgs.Empty)
                           Assert.Equal(address("u_company"), Opened())
                           f.Close()
                       End Sub)
                Click(m.tsmiAbout)
                Assert.Equal({ML("about") & "1Tree"}, Seen)
            End Sub)
    End Sub

    <Fact>
    Sub RightClickSelectsTheNodeTheMenuActsOn()
        Run(Sub()
                Dim m As Main = MainForm()
                Dim folder As String = Work("right", 110)
                Dim n As TreeNode = Node(folder & "/f110.bin")
                ' A right click selects the node under the pointer, so the menu's commands act on
                ' that node and not on the previous selection.
                Raise(m.tv, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(n, MouseButtons.Right, 1, 0, 0))
                Assert.Same(n, m.tv.SelectedNode)
                Answer(Press(DialogResult.OK))
                Click(m.tsmiPath)
                Assert.Equal(folder & "/f110.bin", Clipboard.GetText)
            End Sub)
    End Sub
End Class
