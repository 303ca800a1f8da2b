<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TroubleCtrl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TroubleCtrl))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SavePS = New System.Windows.Forms.CheckBox()
        Me.SaveLog = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.SavePS)
        Me.GroupBox1.Controls.Add(Me.SaveLog)
        Me.GroupBox1.Font = Nothing
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'SavePS
        '
        Me.SavePS.AccessibleDescription = Nothing
        Me.SavePS.AccessibleName = Nothing
        resources.ApplyResources(Me.SavePS, "SavePS")
        Me.SavePS.BackgroundImage = Nothing
        Me.SavePS.Font = Nothing
        Me.SavePS.Name = "SavePS"
        Me.SavePS.UseVisualStyleBackColor = True
        '
        'SaveLog
        '
        Me.SaveLog.AccessibleDescription = Nothing
        Me.SaveLog.AccessibleName = Nothing
        resources.ApplyResources(Me.SaveLog, "SaveLog")
        Me.SaveLog.BackgroundImage = Nothing
        Me.SaveLog.Font = Nothing
        Me.SaveLog.Name = "SaveLog"
        Me.SaveLog.UseVisualStyleBackColor = True
        '
        'TroubleCtrl
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = Nothing
        Me.Name = "TroubleCtrl"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SavePS As System.Windows.Forms.CheckBox
    Friend WithEvents SaveLog As System.Windows.Forms.CheckBox

End Class
