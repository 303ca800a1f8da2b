<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorPDF
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ColorPDF))
        Me.ColorGroup = New System.Windows.Forms.GroupBox
        Me.Color3rd = New System.Windows.Forms.Label
        Me.Color4th = New System.Windows.Forms.Label
        Me.ColorTo = New System.Windows.Forms.TextBox
        Me.Color2nd = New System.Windows.Forms.Label
        Me.ColorAbove = New System.Windows.Forms.TextBox
        Me.Color1st = New System.Windows.Forms.Label
        Me.ColorDownsample = New System.Windows.Forms.ComboBox
        Me.ColorSampleLabel = New System.Windows.Forms.Label
        Me.CMYK2RGB = New System.Windows.Forms.CheckBox
        Me.ColorGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorGroup
        '
        Me.ColorGroup.AccessibleDescription = Nothing
        Me.ColorGroup.AccessibleName = Nothing
        resources.ApplyResources(Me.ColorGroup, "ColorGroup")
        Me.ColorGroup.BackgroundImage = Nothing
        Me.ColorGroup.Controls.Add(Me.Color3rd)
        Me.ColorGroup.Controls.Add(Me.Color4th)
        Me.ColorGroup.Controls.Add(Me.ColorTo)
        Me.ColorGroup.Controls.Add(Me.Color2nd)
        Me.ColorGroup.Controls.Add(Me.ColorAbove)
        Me.ColorGroup.Controls.Add(Me.Color1st)
        Me.ColorGroup.Controls.Add(Me.ColorDownsample)
        Me.ColorGroup.Controls.Add(Me.ColorSampleLabel)
        Me.ColorGroup.Controls.Add(Me.CMYK2RGB)
        Me.ColorGroup.Font = Nothing
        Me.ColorGroup.Name = "ColorGroup"
        Me.ColorGroup.TabStop = False
        '
        'Color3rd
        '
        Me.Color3rd.AccessibleDescription = Nothing
        Me.Color3rd.AccessibleName = Nothing
        resources.ApplyResources(Me.Color3rd, "Color3rd")
        Me.Color3rd.Font = Nothing
        Me.Color3rd.Name = "Color3rd"
        '
        'Color4th
        '
        Me.Color4th.AccessibleDescription = Nothing
        Me.Color4th.AccessibleName = Nothing
        resources.ApplyResources(Me.Color4th, "Color4th")
        Me.Color4th.Font = Nothing
        Me.Color4th.Name = "Color4th"
        '
        'ColorTo
        '
        Me.ColorTo.AccessibleDescription = Nothing
        Me.ColorTo.AccessibleName = Nothing
        resources.ApplyResources(Me.ColorTo, "ColorTo")
        Me.ColorTo.BackgroundImage = Nothing
        Me.ColorTo.Font = Nothing
        Me.ColorTo.Name = "ColorTo"
        '
        'Color2nd
        '
        Me.Color2nd.AccessibleDescription = Nothing
        Me.Color2nd.AccessibleName = Nothing
        resources.ApplyResources(Me.Color2nd, "Color2nd")
        Me.Color2nd.Font = Nothing
        Me.Color2nd.Name = "Color2nd"
        '
        'ColorAbove
        '
        Me.ColorAbove.AccessibleDescription = Nothing
        Me.ColorAbove.AccessibleName = Nothing
        resources.ApplyResources(Me.ColorAbove, "ColorAbove")
        Me.ColorAbove.BackgroundImage = Nothing
        Me.ColorAbove.Font = Nothing
        Me.ColorAbove.Name = "ColorAbove"
        '
        'Color1st
        '
        Me.Color1st.AccessibleDescription = Nothing
        Me.Color1st.AccessibleName = Nothing
        resources.ApplyResources(Me.Color1st, "Color1st")
        Me.Color1st.Font = Nothing
        Me.Color1st.Name = "Color1st"
        '
        'ColorDownsample
        '
        Me.ColorDownsample.AccessibleDescription = Nothing
        Me.ColorDownsample.AccessibleName = Nothing
        resources.ApplyResources(Me.ColorDownsample, "ColorDownsample")
        Me.ColorDownsample.BackgroundImage = Nothing
        Me.ColorDownsample.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColorDownsample.Font = Nothing
        Me.ColorDownsample.FormattingEnabled = True
        Me.ColorDownsample.Items.AddRange(New Object() {resources.GetString("ColorDownsample.Items"), resources.GetString("ColorDownsample.Items1"), resources.GetString("ColorDownsample.Items2"), resources.GetString("ColorDownsample.Items3")})
        Me.ColorDownsample.Name = "ColorDownsample"
        '
        'ColorSampleLabel
        '
        Me.ColorSampleLabel.AccessibleDescription = Nothing
        Me.ColorSampleLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.ColorSampleLabel, "ColorSampleLabel")
        Me.ColorSampleLabel.Font = Nothing
        Me.ColorSampleLabel.Name = "ColorSampleLabel"
        '
        'CMYK2RGB
        '
        Me.CMYK2RGB.AccessibleDescription = Nothing
        Me.CMYK2RGB.AccessibleName = Nothing
        resources.ApplyResources(Me.CMYK2RGB, "CMYK2RGB")
        Me.CMYK2RGB.BackgroundImage = Nothing
        Me.CMYK2RGB.Font = Nothing
        Me.CMYK2RGB.Name = "CMYK2RGB"
        Me.CMYK2RGB.UseVisualStyleBackColor = True
        '
        'ColorPDF
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.ColorGroup)
        Me.Font = Nothing
        Me.Name = "ColorPDF"
        Me.ColorGroup.ResumeLayout(False)
        Me.ColorGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorGroup As System.Windows.Forms.GroupBox
    Friend WithEvents Color3rd As System.Windows.Forms.Label
    Friend WithEvents Color4th As System.Windows.Forms.Label
    Friend WithEvents ColorTo As System.Windows.Forms.TextBox
    Friend WithEvents Color2nd As System.Windows.Forms.Label
    Friend WithEvents ColorAbove As System.Windows.Forms.TextBox
    Friend WithEvents Color1st As System.Windows.Forms.Label
    Friend WithEvents ColorDownsample As System.Windows.Forms.ComboBox
    Friend WithEvents ColorSampleLabel As System.Windows.Forms.Label
    Friend WithEvents CMYK2RGB As System.Windows.Forms.CheckBox

End Class
