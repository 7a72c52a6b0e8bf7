Imports System.IO, System.Xml, System.Reflection

Public Module Common
    ' The folder the program runs from; set by the application's Startup handler.
    Public startPath As String = ""
    Public copyright As String = "2009-2026"
    ' The loaded language file and its LANG_TEXT element, read by ML.
    Public xdL As New XmlDocument
    Public xeL As XmlElement

    ' The current language's text for a key, exactly as written, spaces included.
    Public Function ML(ByVal key As String) As String
        Return xeL(key).InnerText
    End Function

    ' Opens a web address with the desktop's default program.
    Public Sub OpenRes(ByVal res As String)
        Process.Start("xdg-open", """" & res & """")
    End Sub

    ' Total bytes of all files below a folder. What cannot be read counts as nothing, and
    ' symbolic links are not followed.
    Public Function GetFolderSize(ByVal path As String) As Long
        Dim dir As New DirectoryInfo(path)
        Dim size As Long
        Try
            For Each fi As FileInfo In dir.GetFiles()
                If (fi.Attributes And FileAttributes.ReparsePoint) = 0 Then size += fi.Length
            Next
            For Each sd As DirectoryInfo In dir.GetDirectories()
                If (sd.Attributes And FileAttributes.ReparsePoint) = 0 Then size += GetFolderSize(sd.FullName)
            Next
        Catch ex As Exception
        End Try
        Return size
    End Function

    ' The size for people: bytes under 1 KB, else the largest unit that fits, two decimals.
    Public Function IntelligentSize(ByVal bytes As Long) As String
        Dim units As String() = {"KB", "MB", "GB", "TB"}
        If bytes < 1024 Then Return bytes & ML("byte")
        Dim size As Double = bytes / 1024
        Dim i As Integer = 0
        While size >= 1024 AndAlso i < units.Length - 1
            size /= 1024
            i += 1
        End While
        Return size.ToString("0.00") & " " & units(i)
    End Function

    ' Compares the version number at My.Settings.u_ver with this program's and offers the newer.
    Public Sub CheckLatestVer(ByVal silent As Boolean)
        Dim latest As Version
        Try
            Using wc As New Net.WebClient
                latest = New Version(wc.DownloadString(My.Settings.u_ver).Trim)
            End Using
        Catch ex As Exception
            MsgBox(ML("check_failed"), MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        If latest > Assembly.GetExecutingAssembly.GetName.Version Then
            If MsgBox(ML("new_ver") & latest.ToString, MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then OpenRes(My.Settings.u_package)
        ElseIf Not silent Then
            MsgBox(ML("latest_ver"), MsgBoxStyle.Information)
        End If
    End Sub

    ' Puts the current language's texts on the open windows.
    Public Sub ReloadInterfacesWithLang()
        Main.LoadLangText()
    End Sub

    ' The settings' defaults (no name, size 0) keep the form's font.
    Public Sub SetTreeFont(ByVal fontName As String, ByVal fontSize As Integer)
        If fontName.Length > 0 AndAlso fontSize > 0 Then Main.tv.Font = New Font(fontName, fontSize)
    End Sub

    ' Moves the toolbar into the panel named by the toolbarLocation setting; empty means top.
    Public Sub AdjustToolbar(ByVal location As String)
        With Main.tsc
            Select Case location
                Case "bottom" : .BottomToolStripPanel.Controls.Add(Main.ts)
                Case "left" : .LeftToolStripPanel.Controls.Add(Main.ts)
                Case "right" : .RightToolStripPanel.Controls.Add(Main.ts)
                Case Else : .TopToolStripPanel.Controls.Add(Main.ts)
            End Select
        End With
    End Sub
End Module
