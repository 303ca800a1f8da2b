<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GrayPDF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GrayPDF))
        Me.GrayGroup = New System.Windows.Forms.GroupBox
        Me.Gray3rd = New System.Windows.Forms.Label
        Me.Gray4th = New System.Windows.Forms.Label
        Me.GrayTo = New System.Windows.Forms.TextBox
        Me.Gray2nd = New System.Windows.Forms.Label
        Me.GrayAbove = New System.Windows.Forms.TextBox
        Me.Gray1st = New System.Windows.Forms.Label
        Me.GrayDownsample = New System.Windows.Forms.ComboBox
        Me.GraySampleLabel = New System.Windows.Forms.Label
        Me.GrayGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrayGroup
        '
        Me.GrayGroup.AccessibleDescription = Nothing
        Me.GrayGroup.AccessibleName = Nothing
        resources.ApplyResources(Me.GrayGroup, "GrayGroup")
        Me.GrayGroup.BackgroundImage = Nothing
        Me.GrayGroup.Controls.Add(Me.Gray3rd)
        Me.GrayGroup.Controls.Add(Me.Gray4th)
        Me.GrayGroup.Controls.Add(Me.GrayTo)
        Me.GrayGroup.Controls.Add(Me.Gray2nd)
        Me.GrayGroup.Controls.Add(Me.GrayAbove)
        Me.GrayGroup.Controls.Add(Me.Gray1st)
        Me.GrayGroup.Controls.Add(Me.GrayDownsample)
        Me.GrayGroup.Controls.Add(Me.GraySampleLabel)
        Me.GrayGroup.Font = Nothing
        Me.GrayGroup.Name = "GrayGroup"
        Me.GrayGroup.TabStop = False
        '
        'Gray3rd
        '
        Me.Gray3rd.AccessibleDescription = Nothing
        Me.Gray3rd.AccessibleName = Nothing
        resources.ApplyResources(Me.Gray3rd, "Gray3rd")
        Me.Gray3rd.Font = Nothing
        Me.Gray3rd.Name = "Gray3rd"
        '
        'Gray4th
        '
        Me.Gray4th.AccessibleDescription = Nothing
        Me.Gray4th.AccessibleName = Nothing
        resources.ApplyResources(Me.Gray4th, "Gray4th")
        Me.Gray4th.Font = Nothing
        Me.Gray4th.Name = "Gray4th"
        '
        'GrayTo
        '
        Me.GrayTo.AccessibleDescription = Nothing
        Me.GrayTo.AccessibleName = Nothing
        resources.ApplyResources(Me.GrayTo, "GrayTo")
        Me.GrayTo.BackgroundImage = Nothing
        Me.GrayTo.Font = Nothing
        Me.GrayTo.Name = "GrayTo"
        '
        'Gray2nd
        '
        Me.Gray2nd.AccessibleDescription = Nothing
        Me.Gray2nd.AccessibleName = Nothing
        resources.ApplyResources(Me.Gray2nd, "Gray2nd")
        Me.Gray2nd.Font = Nothing
        Me.Gray2nd.Name = "Gray2nd"
        '
        'GrayAbove
        '
        Me.GrayAbove.AccessibleDescription = Nothing
        Me.GrayAbove.AccessibleName = Nothing
        resources.ApplyResources(Me.GrayAbove, "GrayAbove")
        Me.GrayAbove.BackgroundImage = Nothing
        Me.GrayAbove.Font = Nothing
        Me.GrayAbove.Name = "GrayAbove"
        '
        'Gray1st
        '
        Me.Gray1st.AccessibleDescription = Nothing
        Me.Gray1st.AccessibleName = Nothing
        resources.ApplyResources(Me.Gray1st, "Gray1st")
        Me.Gray1st.Font = Nothing
        Me.Gray1st.Name = "Gray1st"
        '
        'GrayDownsample
        '
        Me.GrayDownsample.AccessibleDescription = Nothing
        Me.GrayDownsample.AccessibleName = Nothing
        resources.ApplyResources(Me.GrayDownsample, "GrayDownsample")
        Me.GrayDownsample.BackgroundImage = Nothing
        Me.GrayDownsample.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GrayDownsample.Font = Nothing
        Me.GrayDownsample.FormattingEnabled = True
        Me.GrayDownsample.Items.AddRange(New Object() {resources.GetString("GrayDownsample.Items"), resources.GetString("GrayDownsample.Items1"), resources.GetString("GrayDownsample.Items2"), resources.GetString("GrayDownsample.Items3")})
        Me.GrayDownsample.Name = "GrayDownsample"
        '
        'GraySampleLabel
        '
        Me.GraySampleLabel.AccessibleDescription = Nothing
        Me.GraySampleLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.GraySampleLabel, "GraySampleLabel")
        Me.GraySampleLabel.Font = Nothing
        Me.GraySampleLabel.Name = "GraySampleLabel"
        '
        'GrayPDF
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.GrayGroup)
        Me.Font = Nothing
        Me.Name = "GrayPDF"
        Me.GrayGroup.ResumeLayout(False)
        Me.GrayGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrayGroup As System.Windows.Forms.GroupBox
    Friend WithEvents Gray3rd As System.Windows.Forms.Label
    Friend WithEvents Gray4th As System.Windows.Forms.Label
    Friend WithEvents GrayTo As System.Windows.Forms.TextBox
    Friend WithEvents Gray2nd As System.Windows.Forms.Label
    Friend WithEvents GrayAbove As System.Windows.Forms.TextBox
    Friend WithEvents Gray1st As System.Windows.Forms.Label
    Friend WithEvents GrayDownsample As System.Windows.Forms.ComboBox
    Friend WithEvents GraySampleLabel As System.Windows.Forms.Label

End Class
