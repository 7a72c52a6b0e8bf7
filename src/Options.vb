''' <summary>
''' Lets the user change the tree's font, the size separator, the toolbar position and the cd and
''' net settings. Me_Load fills the texts from the language file and the controls from My.Settings,
''' and bFont_Click only changes the font held in fd. bOK_Click writes every control back, saves,
''' and then either rebuilds Main's tree or applies just the font and toolbar. cbBar's index and the
''' locations array are matched by position in both directions.
''' </summary>
Public Class Options
    ' The toolbarLocation values that AdjustToolbar reads, in the order of cbBar's items.
    Private ReadOnly locations As String() = {"top", "bottom", "left", "right"}

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Errors are passed over unless the program runs from a path ending in Debug, where they
        ' surface.
        If Not startPath Like "*Debug" Then On Error Resume Next
        Text = ML("options")
        bFont.Text = ML("font")
        lSep.Text = ML("separator")
        lBar.Text = ML("toolbar")
        chkCD.Text = ML("show_cd")
        chkNet.Text = ML("show_net")
        bCancel.Text = ML("cancel")
        cbBar.Items.Clear()
        cbBar.Items.AddRange({ML("top"), ML("bottom"), ML("left"), ML("right")})
        ' A saved value not in locations, such as an empty one, gives -1, which Math.Max turns
        ' into 0, the top.
        cbBar.SelectedIndex = Math.Max(0, Array.IndexOf(locations, My.Settings.toolbarLocation))
        tbSep.Text = My.Settings.separator
        chkCD.Checked = My.Settings.cd
        chkNet.Checked = My.Settings.net
        fd.Font = Main.tv.Font
        lFont.Text = fd.Font.Name & ", " & fd.Font.Size
    End Sub

    Private Sub bFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bFont.Click
        If Not startPath Like "*Debug" Then On Error Resume Next
        If fd.ShowDialog() = DialogResult.OK Then lFont.Text = fd.Font.Name & ", " & fd.Font.Size
    End Sub

    Private Sub bOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' The tree is rebuilt only when what its nodes show changes.
        Dim rebuild As Boolean = tbSep.Text <> My.Settings.separator OrElse chkCD.Checked <> My.Settings.cd OrElse chkNet.Checked <> My.Settings.net
        My.Settings.fontName = fd.Font.Name
        My.Settings.fontSize = fd.Font.Size
        My.Settings.separator = tbSep.Text
        ' The selected index turns back into the setting's word; for example, index 3 becomes
        ' "right".
        My.Settings.toolbarLocation = locations(cbBar.SelectedIndex)
        My.Settings.cd = chkCD.Checked
        My.Settings.net = chkNet.Checked
        My.Settings.Save()
        ' Me_Load applies the font and toolbar position itself when it rebuilds the tree.
        If rebuild Then
            Main.tv.Nodes.Clear()
            Main.Me_Load(Main, New EventArgs)
        Else
            SetTreeFont(My.Settings.fontName, My.Settings.fontSize)
            AdjustToolbar(My.Settings.toolbarLocation)
        End If
    End Sub
End Class
