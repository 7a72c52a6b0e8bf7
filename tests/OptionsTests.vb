''' <summary>
''' Checks the Options dialog through the main window. OK must save the separator and toolbar
''' position, move the toolbar and rebuild the root texts, and Cancel must leave everything as it
''' was.
''' </summary>
Public Class OptionsTests
    ' Opens Options with F7, sets the separator and toolbar position and presses OK or Cancel;
    ' returns the separator it opened with.
    Private Shared Function SetOptions(ByVal sep As String, ByVal bar As Integer, ByVal ok As Boolean) As String
        Dim shown As String = Nothing
        ' The answer is set up before the key press that opens the dialog.
        Answer(Sub(f)
                   Dim o As Options = f
                   shown = o.tbSep.Text
                   o.tbSep.Text = sep
                   o.cbBar.SelectedIndex = bar
                   If ok Then o.bOK.PerformClick() Else o.bCancel.PerformClick()
               End Sub)
        Raise(MainForm, "OnKeyUp", New KeyEventArgs(Keys.F7))
        Return shown
    End Function

    <Fact>
    Sub OptionsOkSavesAndAppliesCancelChangesNothing()
        Run(Sub()
                Dim m As Main = MainForm()
                Dim s As My.MySettings = My.MySettings.Default
                Dim desktop As String = Home & "/Desktop"
                Try
                    ' Index 3 is "right" in locations, so the toolbar moves to the right panel.
                    SetOptions("|", 3, True)
                    Assert.Equal({ML("options")}, Seen)
                    Assert.Equal("|", s.separator)
                    Assert.Equal("right", s.toolbarLocation)
                    Assert.True(m.ts.Parent Is m.tsc.RightToolStripPanel)
                    ' The separator sits between spaces: the size, then " | ", then the root's
                    ' name.
                    Assert.Equal(IntelligentSize(GetFolderSize(desktop)) & " | " & ML("desktop"), Node(desktop).Text)
                    s.Reload()
                    Assert.Equal("|", s.separator)
                    ' The returned "|" shows that the dialog opened with the saved separator, and
                    ' Cancel leaves it unchanged.
                    Assert.Equal("|", SetOptions("#", 1, False))
                    Assert.Equal("|", s.separator)
                    Assert.True(m.ts.Parent Is m.tsc.RightToolStripPanel)
                    Assert.Contains(" | ", Node(desktop).Text)
                Finally
                    ' Resets to an empty separator and the top position for the other tests.
                    SetOptions("", 0, True)
                End Try
            End Sub)
    End Sub
End Class
