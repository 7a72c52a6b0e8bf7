Imports System.Reflection, System.Threading

' Runs the program on one UI thread, as its start does, and answers its modal dialogs from a
' timer as a person would.
Module Ui
    Public ReadOnly Home As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
    ' The text of each dialog answered since the last Answer.
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly answered As New HashSet(Of Form)
    Private WithEvents tmr As Windows.Forms.Timer
    Private host As Control
    ' What went wrong inside an answer, for the test to report.
    Private failure As Exception
    Private ReadOnly bin As String = Path.GetTempPath & "1tree-opener"

    Private Class TestApp
        Inherits My.MyApplication
        Sub Start()
            OnStartup(New ApplicationServices.StartupEventArgs(New ObjectModel.ReadOnlyCollection(Of String)({})))
        End Sub
    End Class

    Function MainForm() As Main
        Return My.MyProject.Forms.Main
    End Function

    ' Runs body on the UI thread; the first call makes the special folders under the test HOME,
    ' starts the program and shows Main.
    Sub Run(ByVal body As Action)
        If host Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim t As New Thread(Sub()
                                    Try
                                        host = New Control
                                        host.CreateControl()
                                        tmr = New Windows.Forms.Timer With {.Interval = 100}
                                    Catch ex As Exception
                                        failure = ex
                                        host = Nothing
                                    End Try
                                    ready.Set()
                                    If host IsNot Nothing Then Application.Run()
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            ready.WaitOne()
            ' Without a display the UI thread cannot start; the test says why instead of waiting.
            If host Is Nothing Then Throw New InvalidOperationException("Windows Forms did not start.", failure)
            host.Invoke(Sub() Start())
        End If
        Dim err As Exception = Nothing
        Dim done As IAsyncResult = host.BeginInvoke(Sub()
                                                        failure = Nothing
                                                        Try
                                                            body()
                                                        Catch ex As Exception
                                                            err = ex
                                                        End Try
                                                        tmr.Stop()
                                                        answers.Clear()
                                                        If failure IsNot Nothing Then err = failure
                                                    End Sub)
        If Not done.AsyncWaitHandle.WaitOne(60000) Then Throw New TimeoutException("A dialog was left open.")
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    Private Sub Start()
        ' The folders below HOME are wiped, so only a HOME of the tests' own is taken.
        If Path.GetFileName(Home) <> "1tree-test-home" Then Throw New InvalidOperationException("Run the tests with HOME=/tmp/1tree-test-home, as the README says.")
        For Each d As String In Directory.GetFileSystemEntries(Home)
            If Directory.Exists(d) Then Directory.Delete(d, True) Else File.Delete(d)
        Next
        MakeFiles(Home & "/Desktop", 3000)
        MakeFiles(Home & "/Music", 9000, 500)
        MakeFiles(Home & "/Pictures/Holiday", 2000, 100)
        MakeFiles(Home & "/Videos/clips", 100, 5000)
        MakeFiles(Home & "/Videos", 700, 9000)
        MakeFiles(Home & "/Downloads/sub", 20)
        MakeFiles(Home & "/Downloads", 50)
        ' The desktop's opener is a script of the test's own, which notes what it was handed.
        Directory.CreateDirectory(bin)
        File.Delete(bin & "/opened")
        File.WriteAllText(bin & "/xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" >> " & bin & "/opened" & vbLf)
        Process.Start("chmod", "+x " & bin & "/xdg-open").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Call New TestApp().Start()
        MainForm.Show()
    End Sub

    ' Makes a folder with one file of each size, named f<size>.bin.
    Sub MakeFiles(ByVal folder As String, ByVal ParamArray sizes As Integer())
        Directory.CreateDirectory(folder)
        For Each s As Integer In sizes
            File.WriteAllBytes(folder & "/f" & s & ".bin", New Byte(s - 1) {})
        Next
    End Sub

    ' Answers the next modal dialogs in order.
    Sub Answer(ByVal ParamArray acts As Action(Of Form)())
        Seen.Clear()
        answered.Clear()
        For Each a As Action(Of Form) In acts
            answers.Enqueue(a)
        Next
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms
            If answers.Count > 0 AndAlso f.Modal AndAlso f.Visible AndAlso answered.Add(f) Then
                Dim text As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Seen.Add(If(text Is Nothing, f.Text, text.GetValue(f)))
                Try
                    answers.Dequeue()(f)
                Catch ex As Exception
                    failure = ex
                    f.Close()
                End Try
                Exit For
            End If
        Next
    End Sub

    Function Press(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    ' Types text into an InputBox and presses OK.
    Function Type(ByVal text As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox).First.Text = text
                   f.DialogResult = DialogResult.OK
               End Sub
    End Function

    ' Chooses a folder in a FolderBrowserDialog and presses OK.
    Function Pick(ByVal folder As String) As Action(Of Form)
        Return Sub(f)
                   Dim owner As FieldInfo = GetType(CommonDialog).GetNestedType("DialogForm", BindingFlags.NonPublic).GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)
                   CType(owner.GetValue(f), FolderBrowserDialog).SelectedPath = folder
                   f.DialogResult = DialogResult.OK
               End Sub
    End Function

    ' What the desktop's opener was handed since the last call.
    Function Opened() As String
        Dim log As String = bin & "/opened"
        For i As Integer = 1 To 50
            If File.Exists(log) AndAlso File.ReadAllText(log).EndsWith(vbLf) Then Exit For
            Thread.Sleep(100)
        Next
        Opened = If(File.Exists(log), File.ReadAllText(log).Trim, "")
        File.Delete(log)
    End Function

    ' Selects the node of a path as clicks do, reloading (F5) each folder on the way down.
    Function Open(ByVal path As String) As TreeNode
        Dim tv As TreeView = MainForm.tv
        Dim n As TreeNode = tv.Nodes.Cast(Of TreeNode).Where(Function(r) path.StartsWith(r.Name)).OrderBy(Function(r) r.Name.Length).Last
        Do
            tv.SelectedNode = n
            If n.Name = path Then Return n
            Click(MainForm.tsmiReloadSel)
            n = n.Nodes.Cast(Of TreeNode).First(Function(c) (path & "/").StartsWith(c.Name & "/"))
        Loop
    End Function

    ' Raises a control's event as the user's click or key would.
    Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ' Clicks a toolbar or menu item as the mouse does: a drop-down's item clicks itself, and the
    ' toolbar and context menu report the click of theirs.
    Sub Click(ByVal item As ToolStripItem)
        If TypeOf item.OwnerItem Is ToolStripDropDownItem Then
            item.PerformClick()
        Else
            Raise(item.Owner, "OnItemClicked", New ToolStripItemClickedEventArgs(item))
        End If
    End Sub

    ' The tree node whose key is the path.
    Function Node(ByVal path As String) As TreeNode
        Return MainForm.tv.Nodes.Find(path, True).FirstOrDefault
    End Function
End Module
