<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdatesCtrl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdatesCtrl))
        Me.Updates = New System.Windows.Forms.GroupBox()
        Me.WithAdminRights = New System.Windows.Forms.CheckBox()
        Me.Never = New System.Windows.Forms.RadioButton()
        Me.EveryMonth = New System.Windows.Forms.RadioButton()
        Me.EveryWeek = New System.Windows.Forms.RadioButton()
        Me.Everyday = New System.Windows.Forms.RadioButton()
        Me.Updates.SuspendLayout()
        Me.SuspendLayout()
        '
        'Updates
        '
        Me.Updates.AccessibleDescription = Nothing
        Me.Updates.AccessibleName = Nothing
        resources.ApplyResources(Me.Updates, "Updates")
        Me.Updates.BackgroundImage = Nothing
        Me.Updates.Controls.Add(Me.WithAdminRights)
        Me.Updates.Controls.Add(Me.Never)
        Me.Updates.Controls.Add(Me.EveryMonth)
        Me.Updates.Controls.Add(Me.EveryWeek)
        Me.Updates.Controls.Add(Me.Everyday)
        Me.Updates.Font = Nothing
        Me.Updates.Name = "Updates"
        Me.Updates.TabStop = False
        '
        'WithAdminRights
        '
        Me.WithAdminRights.AccessibleDescription = Nothing
        Me.WithAdminRights.AccessibleName = Nothing
        resources.ApplyResources(Me.WithAdminRights, "WithAdminRights")
        Me.WithAdminRights.BackgroundImage = Nothing
        Me.WithAdminRights.Checked = True
        Me.WithAdminRights.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WithAdminRights.Font = Nothing
        Me.WithAdminRights.Name = "WithAdminRights"
        Me.WithAdminRights.UseVisualStyleBackColor = True
        '
        'Never
        '
        Me.Never.AccessibleDescription = Nothing
        Me.Never.AccessibleName = Nothing
        resources.ApplyResources(Me.Never, "Never")
        Me.Never.BackgroundImage = Nothing
        Me.Never.Font = Nothing
        Me.Never.Name = "Never"
        Me.Never.TabStop = True
        Me.Never.UseVisualStyleBackColor = True
        '
        'EveryMonth
        '
        Me.EveryMonth.AccessibleDescription = Nothing
        Me.EveryMonth.AccessibleName = Nothing
        resources.ApplyResources(Me.EveryMonth, "EveryMonth")
        Me.EveryMonth.BackgroundImage = Nothing
        Me.EveryMonth.Font = Nothing
        Me.EveryMonth.Name = "EveryMonth"
        Me.EveryMonth.TabStop = True
        Me.EveryMonth.UseVisualStyleBackColor = True
        '
        'EveryWeek
        '
        Me.EveryWeek.AccessibleDescription = Nothing
        Me.EveryWeek.AccessibleName = Nothing
        resources.ApplyResources(Me.EveryWeek, "EveryWeek")
        Me.EveryWeek.BackgroundImage = Nothing
        Me.EveryWeek.Font = Nothing
        Me.EveryWeek.Name = "EveryWeek"
        Me.EveryWeek.TabStop = True
        Me.EveryWeek.UseVisualStyleBackColor = True
        '
        'Everyday
        '
        Me.Everyday.AccessibleDescription = Nothing
        Me.Everyday.AccessibleName = Nothing
        resources.ApplyResources(Me.Everyday, "Everyday")
        Me.Everyday.BackgroundImage = Nothing
        Me.Everyday.Checked = True
        Me.Everyday.Font = Nothing
        Me.Everyday.Name = "Everyday"
        Me.Everyday.TabStop = True
        Me.Everyday.UseVisualStyleBackColor = True
        '
        'UpdatesCtrl
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Updates)
        Me.Font = Nothing
        Me.Name = "UpdatesCtrl"
        Me.Updates.ResumeLayout(False)
        Me.Updates.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Updates As System.Windows.Forms.GroupBox
    Friend WithEvents WithAdminRights As System.Windows.Forms.CheckBox
    Friend WithEvents Never As System.Windows.Forms.RadioButton
    Friend WithEvents EveryMonth As System.Windows.Forms.RadioButton
    Friend WithEvents EveryWeek As System.Windows.Forms.RadioButton
    Friend WithEvents Everyday As System.Windows.Forms.RadioButton

End Class
