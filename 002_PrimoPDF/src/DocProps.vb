''' <summary>
''' A dialog for editing document information (title, author, subject, keywords and a persist flag)
''' on the result of cloning the given settings, which it exposes through the public settings field.
''' The constructor fills the controls from that copy, and each control's change handler writes its
''' new value straight back into the copy, so the copy always matches the form. OK and Cancel only
''' set DialogResult and close.
''' </summary>
Public Class DocProps

    Public settings As New PrimoSet.PrimoSet


    Public Sub New(ByVal pSet As PrimoSet.PrimoSet)
        InitializeComponent()
        ' The clone must be in place before SetUp runs, because filling the text boxes raises
        ' their TextChanged handlers, which write into settings.
        settings = pSet.Clone
        SetUp()
    End Sub


    Private Sub SetUp()
        With settings
            PersistDocInfo.Checked = .DocOps.PersistDocInfo
            DocTitle.Text = .DocOps.DocTitle
            DocAuthor.Text = .DocOps.DocAuthor
            DocSubject.Text = .DocOps.DocSubject
            DocKeywords.Text = .DocOps.DocKeywords
        End With
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub PersistDocInfo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PersistDocInfo.CheckedChanged
        settings.DocOps.PersistDocInfo = PersistDocInfo.Checked
    End Sub

    Private Sub DocTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocTitle.TextChanged
        settings.DocOps.DocTitle = DocTitle.Text
    End Sub

    Private Sub DocAuthor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocAuthor.TextChanged
        settings.DocOps.DocAuthor = DocAuthor.Text
    End Sub

    Private Sub DocSubject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocSubject.TextChanged
        settings.DocOps.DocSubject = DocSubject.Text
    End Sub

    Private Sub DocKeywords_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocKeywords.TextChanged
        settings.DocOps.DocKeywords = DocKeywords.Text
    End Sub

    Private Sub DocProps_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAll.Click
        ' Each assignment raises that box's TextChanged handler, so the matching settings field is
        ' emptied too; the persist checkbox is left as is.
        DocTitle.Text = ""
        DocAuthor.Text = ""
        DocSubject.Text = ""
        DocKeywords.Text = ""
    End Sub
End Class
