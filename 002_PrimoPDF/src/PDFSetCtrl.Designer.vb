<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PDFSetCtrl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PDFSetCtrl))
        Me.General = New System.Windows.Forms.GroupBox
        Me.AutoRotate = New System.Windows.Forms.CheckBox
        Me.Resolution = New System.Windows.Forms.TextBox
        Me.ResolutionLabel = New System.Windows.Forms.Label
        Me.PDFVer = New System.Windows.Forms.ComboBox
        Me.Version = New System.Windows.Forms.Label
        Me.General.SuspendLayout()
        Me.SuspendLayout()
        '
        'General
        '
        Me.General.AccessibleDescription = Nothing
        Me.General.AccessibleName = Nothing
        resources.ApplyResources(Me.General, "General")
        Me.General.BackgroundImage = Nothing
        Me.General.Controls.Add(Me.AutoRotate)
        Me.General.Controls.Add(Me.Resolution)
        Me.General.Controls.Add(Me.ResolutionLabel)
        Me.General.Controls.Add(Me.PDFVer)
        Me.General.Controls.Add(Me.Version)
        Me.General.Font = Nothing
        Me.General.Name = "General"
        Me.General.TabStop = False
        '
        'AutoRotate
        '
        Me.AutoRotate.AccessibleDescription = Nothing
        Me.AutoRotate.AccessibleName = Nothing
        resources.ApplyResources(Me.AutoRotate, "AutoRotate")
        Me.AutoRotate.BackgroundImage = Nothing
        Me.AutoRotate.Checked = True
        Me.AutoRotate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoRotate.Font = Nothing
        Me.AutoRotate.Name = "AutoRotate"
        Me.AutoRotate.UseVisualStyleBackColor = True
        '
        'Resolution
        '
        Me.Resolution.AccessibleDescription = Nothing
        Me.Resolution.AccessibleName = Nothing
        resources.ApplyResources(Me.Resolution, "Resolution")
        Me.Resolution.BackgroundImage = Nothing
        Me.Resolution.Font = Nothing
        Me.Resolution.Name = "Resolution"
        '
        'ResolutionLabel
        '
        Me.ResolutionLabel.AccessibleDescription = Nothing
        Me.ResolutionLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.ResolutionLabel, "ResolutionLabel")
        Me.ResolutionLabel.Font = Nothing
        Me.ResolutionLabel.Name = "ResolutionLabel"
        '
        'PDFVer
        '
        Me.PDFVer.AccessibleDescription = Nothing
        Me.PDFVer.AccessibleName = Nothing
        resources.ApplyResources(Me.PDFVer, "PDFVer")
        Me.PDFVer.BackgroundImage = Nothing
        Me.PDFVer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PDFVer.Font = Nothing
        Me.PDFVer.FormattingEnabled = True
        Me.PDFVer.Items.AddRange(New Object() {resources.GetString("PDFVer.Items"), resources.GetString("PDFVer.Items1"), resources.GetString("PDFVer.Items2"), resources.GetString("PDFVer.Items3")})
        Me.PDFVer.Name = "PDFVer"
        '
        'Version
        '
        Me.Version.AccessibleDescription = Nothing
        Me.Version.AccessibleName = Nothing
        resources.ApplyResources(Me.Version, "Version")
        Me.Version.Font = Nothing
        Me.Version.Name = "Version"
        '
        'PDFSetCtrl
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.General)
        Me.Font = Nothing
        Me.Name = "PDFSetCtrl"
        Me.General.ResumeLayout(False)
        Me.General.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents General As System.Windows.Forms.GroupBox
    Friend WithEvents AutoRotate As System.Windows.Forms.CheckBox
    Friend WithEvents Resolution As System.Windows.Forms.TextBox
    Friend WithEvents ResolutionLabel As System.Windows.Forms.Label
    Friend WithEvents PDFVer As System.Windows.Forms.ComboBox
    Friend WithEvents Version As System.Windows.Forms.Label
End Class
