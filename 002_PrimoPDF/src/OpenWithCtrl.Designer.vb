<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpenWithCtrl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OpenWithCtrl))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ExeBrowse = New System.Windows.Forms.Button
        Me.ExePath = New System.Windows.Forms.TextBox
        Me.CustomProgram = New System.Windows.Forms.RadioButton
        Me.DefPDFViewer = New System.Windows.Forms.RadioButton
        Me.OpenFileExe = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.ExeBrowse)
        Me.GroupBox1.Controls.Add(Me.ExePath)
        Me.GroupBox1.Controls.Add(Me.CustomProgram)
        Me.GroupBox1.Controls.Add(Me.DefPDFViewer)
        Me.GroupBox1.Font = Nothing
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'ExeBrowse
        '
        Me.ExeBrowse.AccessibleDescription = Nothing
        Me.ExeBrowse.AccessibleName = Nothing
        resources.ApplyResources(Me.ExeBrowse, "ExeBrowse")
        Me.ExeBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.ExeBrowse.BackgroundImage = Nothing
        Me.ExeBrowse.Font = Nothing
        Me.ExeBrowse.Name = "ExeBrowse"
        Me.ExeBrowse.UseVisualStyleBackColor = True
        '
        'ExePath
        '
        Me.ExePath.AccessibleDescription = Nothing
        Me.ExePath.AccessibleName = Nothing
        resources.ApplyResources(Me.ExePath, "ExePath")
        Me.ExePath.BackgroundImage = Nothing
        Me.ExePath.Font = Nothing
        Me.ExePath.Name = "ExePath"
        '
        'CustomProgram
        '
        Me.CustomProgram.AccessibleDescription = Nothing
        Me.CustomProgram.AccessibleName = Nothing
        resources.ApplyResources(Me.CustomProgram, "CustomProgram")
        Me.CustomProgram.BackgroundImage = Nothing
        Me.CustomProgram.Font = Nothing
        Me.CustomProgram.Name = "CustomProgram"
        Me.CustomProgram.UseVisualStyleBackColor = True
        '
        'DefPDFViewer
        '
        Me.DefPDFViewer.AccessibleDescription = Nothing
        Me.DefPDFViewer.AccessibleName = Nothing
        resources.ApplyResources(Me.DefPDFViewer, "DefPDFViewer")
        Me.DefPDFViewer.BackgroundImage = Nothing
        Me.DefPDFViewer.Checked = True
        Me.DefPDFViewer.Font = Nothing
        Me.DefPDFViewer.Name = "DefPDFViewer"
        Me.DefPDFViewer.TabStop = True
        Me.DefPDFViewer.UseVisualStyleBackColor = True
        '
        'OpenFileExe
        '
        Me.OpenFileExe.DefaultExt = "exe"
        resources.ApplyResources(Me.OpenFileExe, "OpenFileExe")
        '
        'OpenWithCtrl
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = Nothing
        Me.Name = "OpenWithCtrl"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ExeBrowse As System.Windows.Forms.Button
    Friend WithEvents ExePath As System.Windows.Forms.TextBox
    Friend WithEvents CustomProgram As System.Windows.Forms.RadioButton
    Friend WithEvents DefPDFViewer As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileExe As OpenFileDialog
End Class
