Public Class OptionsTests
    <Fact>
    Sub OptionsOkSavesAndAppliesCancelChangesNothing()
        Run(Sub()
                Dim m As Main = MainForm()
                Dim s As My.MySettings = My.MySettings.Default
                Dim desktop As String = Home & "/Desktop"
                Dim f7 As New KeyEventArgs(Keys.F7)
                Try
                    Answer(Sub(f)
                               Dim o As Options = f
                               o.tbSep.Text = "|"
                               o.cbBar.SelectedIndex = 3
                               o.bOK.PerformClick()
                           End Sub)
                    Raise(m, "OnKeyUp", f7)
                    Assert.Equal({ML("options")}, Seen)
                    Assert.Equal("|", s.separator)
                    Assert.Equal("right", s.toolbarLocation)
                    Assert.True(m.ts.Parent Is m.tsc.RightToolStripPanel)
                    Assert.Equal(IntelligentSize(GetFolderSize(desktop)) & " | " & ML("desktop"), Node(desktop).Text)
                    s.Reload()
                    Assert.Equal("|", s.separator)
                    Answer(Sub(f)
                               Dim o As Options = f
                               Assert.Equal("|", o.tbSep.Text)
                               o.tbSep.Text = "#"
                               o.cbBar.SelectedIndex = 1
                               o.bCancel.PerformClick()
                           End Sub)
                    Raise(m, "OnKeyUp", f7)
                    Assert.Equal(1, Seen.Count)
                    Assert.Equal("|", s.separator)
                    Assert.True(m.ts.Parent Is m.tsc.RightToolStripPanel)
                    Assert.Contains(" | ", Node(desktop).Text)
                Finally
                    Answer(Sub(f)
                               Dim o As Options = f
                               o.tbSep.Text = ""
                               o.cbBar.SelectedIndex = 0
                               o.bOK.PerformClick()
                           End Sub)
                    Raise(m, "OnKeyUp", f7)
                End Try
            End Sub)
    End Sub
End Class
