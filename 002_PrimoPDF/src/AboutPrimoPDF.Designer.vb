<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutPrimoPDF
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutPrimoPDF))
        Me.OK_Button = New System.Windows.Forms.Button
        Me.AboutGroupBox = New System.Windows.Forms.GroupBox
        Me.lEntLicLbl = New System.Windows.Forms.Label
        Me.UGLink = New System.Windows.Forms.LinkLabel
        Me.Label7 = New System.Windows.Forms.Label
        Me.WelvitorLbl = New System.Windows.Forms.LinkLabel
        Me.EntLicLbl = New System.Windows.Forms.LinkLabel
        Me.ForumLbl = New System.Windows.Forms.LinkLabel
        Me.PrimoPDFLbl = New System.Windows.Forms.LinkLabel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ChkUpdatesBtn = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ProdVerLbl = New System.Windows.Forms.Label
        Me.AboutGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.AccessibleDescription = Nothing
        Me.OK_Button.AccessibleName = Nothing
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.BackgroundImage = Nothing
        Me.OK_Button.Font = Nothing
        Me.OK_Button.Name = "OK_Button"
        '
        'AboutGroupBox
        '
        Me.AboutGroupBox.AccessibleDescription = Nothing
        Me.AboutGroupBox.AccessibleName = Nothing
        resources.ApplyResources(Me.AboutGroupBox, "AboutGroupBox")
        Me.AboutGroupBox.BackColor = System.Drawing.Color.Transparent
        Me.AboutGroupBox.BackgroundImage = Nothing
        Me.AboutGroupBox.Controls.Add(Me.lEntLicLbl)
        Me.AboutGroupBox.Controls.Add(Me.UGLink)
        Me.AboutGroupBox.Controls.Add(Me.Label7)
        Me.AboutGroupBox.Controls.Add(Me.WelvitorLbl)
        Me.AboutGroupBox.Controls.Add(Me.EntLicLbl)
        Me.AboutGroupBox.Controls.Add(Me.ForumLbl)
        Me.AboutGroupBox.Controls.Add(Me.PrimoPDFLbl)
        Me.AboutGroupBox.Controls.Add(Me.Label5)
        Me.AboutGroupBox.Controls.Add(Me.Label6)
        Me.AboutGroupBox.Controls.Add(Me.Label3)
        Me.AboutGroupBox.Controls.Add(Me.Label2)
        Me.AboutGroupBox.Controls.Add(Me.ChkUpdatesBtn)
        Me.AboutGroupBox.Controls.Add(Me.Label1)
        Me.AboutGroupBox.Controls.Add(Me.ProdVerLbl)
        Me.AboutGroupBox.Font = Nothing
        Me.AboutGroupBox.Name = "AboutGroupBox"
        Me.AboutGroupBox.TabStop = False
        '
        'lEntLicLbl
        '
        Me.lEntLicLbl.AccessibleDescription = Nothing
        Me.lEntLicLbl.AccessibleName = Nothing
        resources.ApplyResources(Me.lEntLicLbl, "lEntLicLbl")
        Me.lEntLicLbl.Font = Nothing
        Me.lEntLicLbl.Name = "lEntLicLbl"
        '
        'UGLink
        '
        Me.UGLink.AccessibleDescription = Nothing
        Me.UGLink.AccessibleName = Nothing
        resources.ApplyResources(Me.UGLink, "UGLink")
        Me.UGLink.Font = Nothing
        Me.UGLink.Name = "UGLink"
        Me.UGLink.TabStop = True
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        '
        'WelvitorLbl
        '
        Me.WelvitorLbl.AccessibleDescription = Nothing
        Me.WelvitorLbl.AccessibleName = Nothing
        resources.ApplyResources(Me.WelvitorLbl, "WelvitorLbl")
        Me.WelvitorLbl.Font = Nothing
        Me.WelvitorLbl.Name = "WelvitorLbl"
        Me.WelvitorLbl.TabStop = True
        '
        'EntLicLbl
        '
        Me.EntLicLbl.AccessibleDescription = Nothing
        Me.EntLicLbl.AccessibleName = Nothing
        resources.ApplyResources(Me.EntLicLbl, "EntLicLbl")
        Me.EntLicLbl.Font = Nothing
        Me.EntLicLbl.Name = "EntLicLbl"
        Me.EntLicLbl.TabStop = True
        '
        'ForumLbl
        '
        Me.ForumLbl.AccessibleDescription = Nothing
        Me.ForumLbl.AccessibleName = Nothing
        resources.ApplyResources(Me.ForumLbl, "ForumLbl")
        Me.ForumLbl.Font = Nothing
        Me.ForumLbl.Name = "ForumLbl"
        Me.ForumLbl.TabStop = True
        '
        'PrimoPDFLbl
        '
        Me.PrimoPDFLbl.AccessibleDescription = Nothing
        Me.PrimoPDFLbl.AccessibleName = Nothing
        resources.ApplyResources(Me.PrimoPDFLbl, "PrimoPDFLbl")
        Me.PrimoPDFLbl.Font = Nothing
        Me.PrimoPDFLbl.Name = "PrimoPDFLbl"
        Me.PrimoPDFLbl.TabStop = True
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'ChkUpdatesBtn
        '
        Me.ChkUpdatesBtn.AccessibleDescription = Nothing
        Me.ChkUpdatesBtn.AccessibleName = Nothing
        resources.ApplyResources(Me.ChkUpdatesBtn, "ChkUpdatesBtn")
        Me.ChkUpdatesBtn.BackgroundImage = Nothing
        Me.ChkUpdatesBtn.Font = Nothing
        Me.ChkUpdatesBtn.Name = "ChkUpdatesBtn"
        Me.ChkUpdatesBtn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'ProdVerLbl
        '
        Me.ProdVerLbl.AccessibleDescription = Nothing
        Me.ProdVerLbl.AccessibleName = Nothing
        resources.ApplyResources(Me.ProdVerLbl, "ProdVerLbl")
        Me.ProdVerLbl.Name = "ProdVerLbl"
        '
        'AboutPrimoPDF
        '
        Me.AcceptButton = Me.OK_Button
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.background
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.AboutGroupBox)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutPrimoPDF"
        Me.ShowInTaskbar = False
        Me.AboutGroupBox.ResumeLayout(False)
        Me.AboutGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents AboutGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProdVerLbl As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ChkUpdatesBtn As System.Windows.Forms.Button
    Friend WithEvents ForumLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents PrimoPDFLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents WelvitorLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents EntLicLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents UGLink As System.Windows.Forms.LinkLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lEntLicLbl As System.Windows.Forms.Label

End Class
