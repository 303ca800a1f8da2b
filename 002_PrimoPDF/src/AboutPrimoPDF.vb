' An about dialog that shows the product name and version, turns five labels into clickable links
' and offers a manual update check. The constructor keeps the passed settings; in enterprise mode
' it hides the update button and the enterprise licence labels, and the update handler also
' returns early in that mode. Clicked links open only when their data starts with "http".
Imports PrimoSet, System.Diagnostics.Process, APDB
Public Class AboutPrimoPDF
    Private settings As PrimoSet.PrimoSet
    Public Sub New(ByRef pSet As PrimoSet.PrimoSet)
        InitializeComponent()
        If pSet.AppSet.EntMode = True Then
            ChkUpdatesBtn.Enabled = False
            ChkUpdatesBtn.Visible = False
            EntLicLbl.Visible = False
            lEntLicLbl.Visible = False
        End If
        settings = pSet
        ProdVerLbl.Text = Me.ProductName & " " & Me.ProductVersion

        PrimoPDFLbl.Links.Add(0, Me.PrimoPDFLbl.Text.Length, "http://" & Me.PrimoPDFLbl.Text)
        ForumLbl.Links.Add(0, Me.ForumLbl.Text.Length, "http://" & Me.ForumLbl.Text)
        ' Resource links get no prefix, so the click handler ignores them unless the resource text
        ' already starts with "http".
        UGLink.Links.Add(0, Me.UGLink.Text.Length, My.Resources.Link_UserGuide)
        EntLicLbl.Links.Add(0, Me.EntLicLbl.Text.Length, My.Resources.Link_Enterprise)
        WelvitorLbl.Links.Add(0, Me.WelvitorLbl.Text.Length, "http://" & Me.WelvitorLbl.Text)

    End Sub
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ForumLbl.LinkClicked, WelvitorLbl.LinkClicked, EntLicLbl.LinkClicked, UGLink.LinkClicked, PrimoPDFLbl.LinkClicked
        ' StartsWith is case-sensitive here, so data beginning "HTTP" is not opened.
        If e.Link.LinkData.ToString().StartsWith("http") Then System.Diagnostics.Process.Start(e.Link.LinkData)
    End Sub
    Private Sub ChkUpdatesBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkUpdatesBtn.Click
        ' Still guarded here, so a click on the hidden button in enterprise mode does nothing.
        If settings.AppSet.EntMode = True Then Return
        Dim u As New StartUpdateInfo("PrimoPDF", Convert.ToInt32(My.Resources.PIDString), Me.ProductVersion)
        Dim apu As APUpdate = Nothing
        u.uType = settings.UpdateSet.UpdateFrequency
        u.CheckNow = True
        u.DispAdminPrompt = settings.UpdateSet.DispAdminUpdate
        u.AllowAdmin = settings.UpdateSet.AllowAdminUpdates
        ' A True result shows the update prompt built from apu.
        Dim status As Boolean = PrimoPDF.CheckUpdates(u, apu)
        If status = True Then
            Dim prompt As New PromptUpdate(apu)
            prompt.ShowDialog()
        End If


    End Sub
End Class
