<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NotificationCtrl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NotificationCtrl))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DispStreamlineMsg = New System.Windows.Forms.CheckBox
        Me.DispInvChar = New System.Windows.Forms.CheckBox
        Me.DisplayAdminMsg = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.DispStreamlineMsg)
        Me.GroupBox1.Controls.Add(Me.DispInvChar)
        Me.GroupBox1.Controls.Add(Me.DisplayAdminMsg)
        Me.GroupBox1.Font = Nothing
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'DispStreamlineMsg
        '
        Me.DispStreamlineMsg.AccessibleDescription = Nothing
        Me.DispStreamlineMsg.AccessibleName = Nothing
        resources.ApplyResources(Me.DispStreamlineMsg, "DispStreamlineMsg")
        Me.DispStreamlineMsg.BackgroundImage = Nothing
        Me.DispStreamlineMsg.Checked = True
        Me.DispStreamlineMsg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DispStreamlineMsg.Font = Nothing
        Me.DispStreamlineMsg.Name = "DispStreamlineMsg"
        Me.DispStreamlineMsg.UseVisualStyleBackColor = True
        '
        'DispInvChar
        '
        Me.DispInvChar.AccessibleDescription = Nothing
        Me.DispInvChar.AccessibleName = Nothing
        resources.ApplyResources(Me.DispInvChar, "DispInvChar")
        Me.DispInvChar.BackgroundImage = Nothing
        Me.DispInvChar.Checked = True
        Me.DispInvChar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DispInvChar.Font = Nothing
        Me.DispInvChar.Name = "DispInvChar"
        Me.DispInvChar.UseVisualStyleBackColor = True
        '
        'DisplayAdminMsg
        '
        Me.DisplayAdminMsg.AccessibleDescription = Nothing
        Me.DisplayAdminMsg.AccessibleName = Nothing
        resources.ApplyResources(Me.DisplayAdminMsg, "DisplayAdminMsg")
        Me.DisplayAdminMsg.BackgroundImage = Nothing
        Me.DisplayAdminMsg.Checked = True
        Me.DisplayAdminMsg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DisplayAdminMsg.Font = Nothing
        Me.DisplayAdminMsg.Name = "DisplayAdminMsg"
        Me.DisplayAdminMsg.UseVisualStyleBackColor = True
        '
        'NotificationCtrl
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = Nothing
        Me.Name = "NotificationCtrl"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DispStreamlineMsg As System.Windows.Forms.CheckBox
    Friend WithEvents DispInvChar As System.Windows.Forms.CheckBox
    Friend WithEvents DisplayAdminMsg As System.Windows.Forms.CheckBox
End Class
