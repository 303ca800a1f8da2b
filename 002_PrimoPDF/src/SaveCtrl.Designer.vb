<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SaveCtrl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SaveCtrl))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.AskBeforeAction = New System.Windows.Forms.CheckBox
        Me.ActionBox = New System.Windows.Forms.ComboBox
        Me.PDFExtLbl = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.AskBeforeAction)
        Me.GroupBox1.Controls.Add(Me.ActionBox)
        Me.GroupBox1.Controls.Add(Me.PDFExtLbl)
        Me.GroupBox1.Font = Nothing
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'AskBeforeAction
        '
        Me.AskBeforeAction.AccessibleDescription = Nothing
        Me.AskBeforeAction.AccessibleName = Nothing
        resources.ApplyResources(Me.AskBeforeAction, "AskBeforeAction")
        Me.AskBeforeAction.BackgroundImage = Nothing
        Me.AskBeforeAction.Checked = True
        Me.AskBeforeAction.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AskBeforeAction.Font = Nothing
        Me.AskBeforeAction.Name = "AskBeforeAction"
        Me.AskBeforeAction.UseVisualStyleBackColor = True
        '
        'ActionBox
        '
        Me.ActionBox.AccessibleDescription = Nothing
        Me.ActionBox.AccessibleName = Nothing
        resources.ApplyResources(Me.ActionBox, "ActionBox")
        Me.ActionBox.BackgroundImage = Nothing
        Me.ActionBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ActionBox.Font = Nothing
        Me.ActionBox.FormattingEnabled = True
        Me.ActionBox.Items.AddRange(New Object() {resources.GetString("ActionBox.Items"), resources.GetString("ActionBox.Items1")})
        Me.ActionBox.Name = "ActionBox"
        '
        'PDFExtLbl
        '
        Me.PDFExtLbl.AccessibleDescription = Nothing
        Me.PDFExtLbl.AccessibleName = Nothing
        resources.ApplyResources(Me.PDFExtLbl, "PDFExtLbl")
        Me.PDFExtLbl.Font = Nothing
        Me.PDFExtLbl.Name = "PDFExtLbl"
        '
        'SaveCtrl
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = Nothing
        Me.Name = "SaveCtrl"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents AskBeforeAction As System.Windows.Forms.CheckBox
    Friend WithEvents ActionBox As System.Windows.Forms.ComboBox
    Friend WithEvents PDFExtLbl As System.Windows.Forms.Label
End Class
