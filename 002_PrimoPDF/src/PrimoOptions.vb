''' <summary>
''' Shows an options dialog in which a tree of named nodes picks which settings page fills the
''' OptionDisplay panel. The constructor clones the passed settings and hands that one clone to all
''' seven page controls, so edits made on the pages land on the clone rather than on pSet.
''' CreateNodes builds the tree (leaving out the updates branch in enterprise mode), and each
''' selection goes through SetOptionCtrl, which swaps in the matching page and stores its node name
''' in LastOptionCtrl so the dialog can reopen on it. OK and Cancel only set DialogResult and close.
''' </summary>
Public Class PrimoOptions
    Private NotCtrl As NotificationCtrl
    Private UpCtrl As UpdatesCtrl
    Private OpSaveCtrl As SaveCtrl
    Private GenCtrl As PDFSetCtrl
    Private TroCtrl As TroubleCtrl
    Private OpenCtrl As OpenWithCtrl
    Private StreamCtrl As StreamlinePrimo
    Public Settings As PrimoSet.PrimoSet
    Private cCtrl As String = ""

    Public Sub New(ByVal pSet As PrimoSet.PrimoSet)
        Me.InitializeComponent()
        ' The clone has to exist before CreateNodes runs, because CreateNodes reads
        ' Settings.AppSet.EntMode.
        Settings = pSet.Clone
        CreateNodes()
        NotCtrl = New NotificationCtrl(Settings)
        UpCtrl = New UpdatesCtrl(Settings)
        OpSaveCtrl = New SaveCtrl(Settings)
        GenCtrl = New PDFSetCtrl(Settings)
        TroCtrl = New TroubleCtrl(Settings)
        OpenCtrl = New OpenWithCtrl(Settings)
        StreamCtrl = New StreamlinePrimo(Settings)
        ' The page is shown before the tree is selected. The AfterSelect that follows passes the
        ' same name, and SetOptionCtrl then returns early because cCtrl already matches.
        SetOptionCtrl(pSet.AppSet.LastOptionCtrl)
        ' The tree selects its first node when it gets the focus unless one is selected already.
        OptionTree.SelectedNode = OptionTree.Nodes.Find(Settings.AppSet.LastOptionCtrl, True).FirstOrDefault()

    End Sub

    ''' <summary>
    ''' SetOptionCtrl keys on each node's Name, not its Tag. The two root nodes, CheckUpdatesRoot
    ''' and CreationRoot, open the same page as their first child.
    ''' </summary>
    Private Sub CreateNodes()
        Dim UpdatesRoot As New TreeNode
        UpdatesRoot.Name = "CheckUpdatesRoot"
        UpdatesRoot.Tag = "CheckUpdates"
        UpdatesRoot.Text = My.Resources.OptionsNode_CheckUpdatesRoot
        Dim Updates As New TreeNode
        Updates.Name = "CheckUpdates"
        Updates.Tag = "CheckUpdates"
        Updates.Text = My.Resources.OptionsNode_UpdatesNode

        Dim Stream As New TreeNode
        Stream.Name = "StreamlinePrimo"
        Stream.Tag = "StreamlinePrimo"
        Stream.Text = My.Resources.OptionsNode_StreamlineNode

        Dim Opt As New TreeNode
        Opt.Name = "CreationRoot"
        Opt.Tag = "Creation"
        Opt.Text = My.Resources.OptionsNode_CreationRoot

        Dim Pdf As New TreeNode
        Pdf.Name = "PDFSettings"
        Pdf.Tag = "PDFSettings"
        Pdf.Text = My.Resources.OptionsNode_PDFSettingsNode

        Dim Open As New TreeNode
        Open.Name = "OpenWith"
        Open.Tag = "OpenWith"
        Open.Text = My.Resources.OptionsNode_OpenWithNode

        Dim Save As New TreeNode
        Save.Name = "SavingPDF"
        Save.Tag = "SavingPDF"
        Save.Text = My.Resources.OptionsNode_SavingPDFNode

        Dim Notification As New TreeNode
        Notification.Name = "Notification"
        Notification.Tag = "Notification"
        Notification.Text = My.Resources.OptionsNode_NotificationRoot

        Dim Trouble As New TreeNode
        Trouble.Name = "Troubleshoot"
        Trouble.Tag = "Troubleshooting"
        Trouble.Text = My.Resources.OptionsNode_TroubleshootRoot

        ' In enterprise mode UpdatesRoot is never added to the tree, so neither the update nor the
        ' streamline page can be selected.
        If Not Settings.AppSet.EntMode Then
            UpdatesRoot.Nodes.AddRange(New TreeNode() {Updates, Stream})
        End If


        Opt.Nodes.AddRange(New TreeNode() {Pdf, Open, Save})
        If Not Settings.AppSet.EntMode Then
            OptionTree.Nodes.AddRange(New TreeNode() {UpdatesRoot, Opt, Notification, Trouble})
        Else
            OptionTree.Nodes.AddRange(New TreeNode() {Opt, Notification, Trouble})

        End If
 
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' Expanding the selected node means clicking a root node also reveals its child pages.
    ''' </summary>
    Private Sub OptionTree_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles OptionTree.AfterSelect
        SetOptionCtrl(e.Node.Name)
        e.Node.Expand()
    End Sub

    Private Sub SetOptionCtrl(ByVal Name As String)
        ' An empty name, as when no page was stored yet, falls back to the PDF settings page.
        If Name = "" Then
            Name = "CreationRoot"
        End If
        ' Reselecting the current page skips the clear and re-add steps.
        If cCtrl = Name Then Exit Sub
        Me.ClearControls()
        Me.cCtrl = Name
        ' The name is recorded before the match, so an unknown name is stored too.
        Me.Settings.AppSet.LastOptionCtrl = Name
        Select Case Name
            Case "CheckUpdates", "CheckUpdatesRoot"
                UpCtrl.Visible = True
                OptionDisplay.Controls.Add(UpCtrl)
            Case "StreamlinePrimo"
                StreamCtrl.Visible = True
                OptionDisplay.Controls.Add(StreamCtrl)
            Case "PDFSettings", "CreationRoot"
                GenCtrl.Visible = True
                OptionDisplay.Controls.Add(GenCtrl)
            Case "OpenWith"
                OpenCtrl.Visible = True
                OptionDisplay.Controls.Add(OpenCtrl)
            Case "SavingPDF"
                OpSaveCtrl.Visible = True
                OptionDisplay.Controls.Add(OpSaveCtrl)
            Case "Notification"
                NotCtrl.Visible = True
                OptionDisplay.Controls.Add(NotCtrl)
            Case "Troubleshoot"
                TroCtrl.Visible = True
                OptionDisplay.Controls.Add(TroCtrl)
            ' An unknown name, for example "Foo", leaves the panel empty while cCtrl and
            ' LastOptionCtrl both hold "Foo".
            Case Else
                Me.ClearControls()
        End Select
    End Sub
    ''' <summary>
    ''' Controls.Clear only detaches the pages without disposing them, so the same page instances,
    ''' with their state, are added back on later selections.
    ''' </summary>
    Private Sub ClearControls()
        Me.OptionDisplay.Controls.Clear()
    End Sub
End Class
