<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocProps
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocProps))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.AuthorLabel = New System.Windows.Forms.Label()
        Me.SubjectLabel = New System.Windows.Forms.Label()
        Me.KeywordsLabel = New System.Windows.Forms.Label()
        Me.DocTitle = New System.Windows.Forms.TextBox()
        Me.DocAuthor = New System.Windows.Forms.TextBox()
        Me.DocSubject = New System.Windows.Forms.TextBox()
        Me.DocKeywords = New System.Windows.Forms.TextBox()
        Me.PersistDocInfo = New System.Windows.Forms.CheckBox()
        Me.ClearAll = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        Me.OK_Button.AccessibleDescription = Nothing
        Me.OK_Button.AccessibleName = Nothing
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.BackgroundImage = Nothing
        Me.OK_Button.Font = Nothing
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.AccessibleDescription = Nothing
        Me.Cancel_Button.AccessibleName = Nothing
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.BackgroundImage = Nothing
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = Nothing
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'TitleLabel
        '
        Me.TitleLabel.AccessibleDescription = Nothing
        Me.TitleLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.TitleLabel, "TitleLabel")
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.Font = Nothing
        Me.TitleLabel.Name = "TitleLabel"
        '
        'AuthorLabel
        '
        Me.AuthorLabel.AccessibleDescription = Nothing
        Me.AuthorLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.AuthorLabel, "AuthorLabel")
        Me.AuthorLabel.BackColor = System.Drawing.Color.Transparent
        Me.AuthorLabel.Font = Nothing
        Me.AuthorLabel.Name = "AuthorLabel"
        '
        'SubjectLabel
        '
        Me.SubjectLabel.AccessibleDescription = Nothing
        Me.SubjectLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.SubjectLabel, "SubjectLabel")
        Me.SubjectLabel.BackColor = System.Drawing.Color.Transparent
        Me.SubjectLabel.Font = Nothing
        Me.SubjectLabel.Name = "SubjectLabel"
        '
        'KeywordsLabel
        '
        Me.KeywordsLabel.AccessibleDescription = Nothing
        Me.KeywordsLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.KeywordsLabel, "KeywordsLabel")
        Me.KeywordsLabel.BackColor = System.Drawing.Color.Transparent
        Me.KeywordsLabel.Font = Nothing
        Me.KeywordsLabel.Name = "KeywordsLabel"
        '
        'DocTitle
        '
        Me.DocTitle.AccessibleDescription = Nothing
        Me.DocTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.DocTitle, "DocTitle")
        Me.DocTitle.BackgroundImage = Nothing
        Me.DocTitle.Font = Nothing
        Me.DocTitle.Name = "DocTitle"
        '
        'DocAuthor
        '
        Me.DocAuthor.AccessibleDescription = Nothing
        Me.DocAuthor.AccessibleName = Nothing
        resources.ApplyResources(Me.DocAuthor, "DocAuthor")
        Me.DocAuthor.BackgroundImage = Nothing
        Me.DocAuthor.Font = Nothing
        Me.DocAuthor.Name = "DocAuthor"
        '
        'DocSubject
        '
        Me.DocSubject.AccessibleDescription = Nothing
        Me.DocSubject.AccessibleName = Nothing
        resources.ApplyResources(Me.DocSubject, "DocSubject")
        Me.DocSubject.BackgroundImage = Nothing
        Me.DocSubject.Font = Nothing
        Me.DocSubject.Name = "DocSubject"
        '
        'DocKeywords
        '
        Me.DocKeywords.AccessibleDescription = Nothing
        Me.DocKeywords.AccessibleName = Nothing
        resources.ApplyResources(Me.DocKeywords, "DocKeywords")
        Me.DocKeywords.BackgroundImage = Nothing
        Me.DocKeywords.Font = Nothing
        Me.DocKeywords.Name = "DocKeywords"
        '
        'PersistDocInfo
        '
        Me.PersistDocInfo.AccessibleDescription = Nothing
        Me.PersistDocInfo.AccessibleName = Nothing
        resources.ApplyResources(Me.PersistDocInfo, "PersistDocInfo")
        Me.PersistDocInfo.BackColor = System.Drawing.Color.Transparent
        Me.PersistDocInfo.BackgroundImage = Nothing
        Me.PersistDocInfo.Checked = True
        Me.PersistDocInfo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PersistDocInfo.Font = Nothing
        Me.PersistDocInfo.Name = "PersistDocInfo"
        Me.PersistDocInfo.UseVisualStyleBackColor = False
        '
        'ClearAll
        '
        Me.ClearAll.AccessibleDescription = Nothing
        Me.ClearAll.AccessibleName = Nothing
        resources.ApplyResources(Me.ClearAll, "ClearAll")
        Me.ClearAll.BackgroundImage = Nothing
        Me.ClearAll.Font = Nothing
        Me.ClearAll.Name = "ClearAll"
        Me.ClearAll.UseVisualStyleBackColor = True
        '
        'DocProps
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.background
        Me.Controls.Add(Me.ClearAll)
        Me.Controls.Add(Me.PersistDocInfo)
        Me.Controls.Add(Me.DocKeywords)
        Me.Controls.Add(Me.DocSubject)
        Me.Controls.Add(Me.DocAuthor)
        Me.Controls.Add(Me.DocTitle)
        Me.Controls.Add(Me.KeywordsLabel)
        Me.Controls.Add(Me.SubjectLabel)
        Me.Controls.Add(Me.AuthorLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DocProps"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents AuthorLabel As System.Windows.Forms.Label
    Friend WithEvents SubjectLabel As System.Windows.Forms.Label
    Friend WithEvents KeywordsLabel As System.Windows.Forms.Label
    Friend WithEvents DocTitle As System.Windows.Forms.TextBox
    Friend WithEvents DocAuthor As System.Windows.Forms.TextBox
    Friend WithEvents DocSubject As System.Windows.Forms.TextBox
    Friend WithEvents DocKeywords As System.Windows.Forms.TextBox
    Friend WithEvents PersistDocInfo As System.Windows.Forms.CheckBox
    Friend WithEvents ClearAll As System.Windows.Forms.Button

End Class
