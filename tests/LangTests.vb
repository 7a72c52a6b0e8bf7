Imports System.Xml

Public Class LangTests
    ''' <summary>
    ''' Returns the names of one language file's LANG_TEXT child elements, in file order.
    ''' </summary>
    Private Shared Function Keys(ByVal code As String) As String()
        Dim doc As New XmlDocument
        doc.Load(startPath & "/langs/" & code & ".xml")
        Return doc("LANG_TEXT").ChildNodes.Cast(Of XmlNode).Select(Function(n) n.Name).ToArray
    End Function

    <Fact>
    Sub EveryLanguageFileHasTheKeysOfEnglish()
        Run(Sub()
                Dim codes As String() = Directory.GetFiles(startPath & "/langs").Select(Function(f) Path.GetFileNameWithoutExtension(f)).ToArray
                ' The langs folder is expected to hold seventeen language files.
                Assert.Equal(17, codes.Length)
                For Each code As String In codes
                    ' The arrays are compared in order, so each file needs English's keys in the
                    ' same order, with none missing or extra.
                    Assert.Equal(Keys("en"), Keys(code))
                Next
            End Sub)
    End Sub

    <Fact>
    Sub PickingALanguageChangesTheTextsAndIsSaved()
        Run(Sub()
                Dim m As Main = MainForm()
                Dim de As New XmlDocument
                de.Load(startPath & "/langs/de.xml")
                Try
                    Click(m.tsddbLang.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Deutsch"))
                    Assert.Equal(de("LANG_TEXT")("rb_1tb").InnerText, m.tsbRecycle.ToolTipText)
                    Assert.Equal(de("LANG_TEXT")("recycle_menu").InnerText, m.tsmiRecycle.Text)
                    Assert.Equal(de("LANG_TEXT")("check_new").InnerText, m.tsmiCheckVersion.Text)
                    ' Reloading from the saved settings shows that the choice was saved and not
                    ' only set in memory.
                    My.MySettings.Default.Reload()
                    Assert.Equal("de", My.MySettings.Default.lang)
                    Assert.Equal({"Deutsch"}, m.tsddbLang.DropDownItems.OfType(Of ToolStripMenuItem).Where(Function(i) i.Checked).Select(Function(i) i.Text))
                Finally
                    ' Switching back to English in Finally leaves the texts that other tests
                    ' expect.
                    Click(m.tsddbLang.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "English"))
                End Try
            End Sub)
    End Sub
End Class
