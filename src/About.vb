''' <summary>
''' An about dialog that fills its caption, labels and tooltips with text looked up through ML,
''' opens a language-specific resource when either logo is clicked, and passes its two link-label
''' clicks on to status-strip items on Main. Each handler turns on On Error Resume Next unless
''' startPath ends with "Debug", so errors surface only when running from such a path.
''' </summary>
Public Class About
    Private Sub Pictures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles pbProdLogo.Click, pbCompLogo.Click
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' Any sender other than pbCompLogo, meaning pbProdLogo, takes the home-page branch below.
        If CType(sender, Control).Name = "pbCompLogo" Then
            Select Case My.Settings.lang
                Case "de"
                    OpenRes(My.Settings.u_company_de)
                Case "fr"
                    OpenRes(My.Settings.u_company_fr)
                Case "sc"
                    OpenRes(My.Settings.u_company_sc)
                Case "tc"
                    OpenRes(My.Settings.u_company_tc)
                Case Else
                    OpenRes(My.Settings.u_company)
            End Select
        Else
            ' There is no "fr" case here, so French falls through to the default u_home setting,
            ' unlike the company branch.
            Select Case My.Settings.lang
                Case "de"
                    OpenRes(My.Settings.u_home_de)
                Case "sc"
                    OpenRes(My.Settings.u_home_sc)
                Case "tc"
                    OpenRes(My.Settings.u_home_tc)
                Case Else
                    OpenRes(My.Settings.u_home)
            End Select
        End If
    End Sub

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not startPath Like "*Debug" Then On Error Resume Next
        Text = ML("about") + "1Tree"
        lMember.Text = ML("twes")
        lVer.Text = ML("version") + "7.0 (" + ML("build") + "078)"
        lCopyright.Text = ML("copyright") + copyright + " ZaldaNor Software Limited. " + ML("rights")
        tt.SetToolTip(pbCompLogo, ML("comp_home"))
        tt.SetToolTip(pbProdLogo, ML("prod_home"))
        ' AccessibleDescription holds the ML key, so the shown text follows the current language
        ' and is framed by "#" marks.
        llGoPro.Text = "# " + ML(llGoPro.AccessibleDescription) + " #"
        llDonate.Text = "# " + ML(llDonate.AccessibleDescription) + " #"
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Right-aligns the company logo inside panel p with a 3-pixel margin, and must run after
        ' InitializeComponent has created and sized both controls.
        pbCompLogo.Left = p.Width - pbCompLogo.Width - 3
    End Sub

    Private Sub llGoPro_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llGoPro.LinkClicked
        If Not startPath Like "*Debug" Then On Error Resume Next
        Main.tsslGoPro.PerformClick()
    End Sub

    Private Sub llDonate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llDonate.LinkClicked
        If Not startPath Like "*Debug" Then On Error Resume Next
        Main.tsslDonate.PerformClick()
    End Sub
End Class
