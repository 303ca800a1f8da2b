<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MonoPDF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MonoPDF))
        Me.MonoGroup = New System.Windows.Forms.GroupBox
        Me.MonoCompression = New System.Windows.Forms.ComboBox
        Me.CompressionLabel = New System.Windows.Forms.Label
        Me.Mono3rd = New System.Windows.Forms.Label
        Me.Mono4th = New System.Windows.Forms.Label
        Me.MonoTo = New System.Windows.Forms.TextBox
        Me.Mono2nd = New System.Windows.Forms.Label
        Me.MonoAbove = New System.Windows.Forms.TextBox
        Me.Mono1st = New System.Windows.Forms.Label
        Me.MonoDownsample = New System.Windows.Forms.ComboBox
        Me.MonoDownLabel = New System.Windows.Forms.Label
        Me.MonoGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'MonoGroup
        '
        Me.MonoGroup.AccessibleDescription = Nothing
        Me.MonoGroup.AccessibleName = Nothing
        resources.ApplyResources(Me.MonoGroup, "MonoGroup")
        Me.MonoGroup.BackgroundImage = Nothing
        Me.MonoGroup.Controls.Add(Me.MonoCompression)
        Me.MonoGroup.Controls.Add(Me.CompressionLabel)
        Me.MonoGroup.Controls.Add(Me.Mono3rd)
        Me.MonoGroup.Controls.Add(Me.Mono4th)
        Me.MonoGroup.Controls.Add(Me.MonoTo)
        Me.MonoGroup.Controls.Add(Me.Mono2nd)
        Me.MonoGroup.Controls.Add(Me.MonoAbove)
        Me.MonoGroup.Controls.Add(Me.Mono1st)
        Me.MonoGroup.Controls.Add(Me.MonoDownsample)
        Me.MonoGroup.Controls.Add(Me.MonoDownLabel)
        Me.MonoGroup.Font = Nothing
        Me.MonoGroup.Name = "MonoGroup"
        Me.MonoGroup.TabStop = False
        '
        'MonoCompression
        '
        Me.MonoCompression.AccessibleDescription = Nothing
        Me.MonoCompression.AccessibleName = Nothing
        resources.ApplyResources(Me.MonoCompression, "MonoCompression")
        Me.MonoCompression.BackgroundImage = Nothing
        Me.MonoCompression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MonoCompression.Font = Nothing
        Me.MonoCompression.FormattingEnabled = True
        Me.MonoCompression.Items.AddRange(New Object() {resources.GetString("MonoCompression.Items"), resources.GetString("MonoCompression.Items1"), resources.GetString("MonoCompression.Items2")})
        Me.MonoCompression.Name = "MonoCompression"
        '
        'CompressionLabel
        '
        Me.CompressionLabel.AccessibleDescription = Nothing
        Me.CompressionLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.CompressionLabel, "CompressionLabel")
        Me.CompressionLabel.Font = Nothing
        Me.CompressionLabel.Name = "CompressionLabel"
        '
        'Mono3rd
        '
        Me.Mono3rd.AccessibleDescription = Nothing
        Me.Mono3rd.AccessibleName = Nothing
        resources.ApplyResources(Me.Mono3rd, "Mono3rd")
        Me.Mono3rd.Font = Nothing
        Me.Mono3rd.Name = "Mono3rd"
        '
        'Mono4th
        '
        Me.Mono4th.AccessibleDescription = Nothing
        Me.Mono4th.AccessibleName = Nothing
        resources.ApplyResources(Me.Mono4th, "Mono4th")
        Me.Mono4th.Font = Nothing
        Me.Mono4th.Name = "Mono4th"
        '
        'MonoTo
        '
        Me.MonoTo.AccessibleDescription = Nothing
        Me.MonoTo.AccessibleName = Nothing
        resources.ApplyResources(Me.MonoTo, "MonoTo")
        Me.MonoTo.BackgroundImage = Nothing
        Me.MonoTo.Font = Nothing
        Me.MonoTo.Name = "MonoTo"
        '
        'Mono2nd
        '
        Me.Mono2nd.AccessibleDescription = Nothing
        Me.Mono2nd.AccessibleName = Nothing
        resources.ApplyResources(Me.Mono2nd, "Mono2nd")
        Me.Mono2nd.Font = Nothing
        Me.Mono2nd.Name = "Mono2nd"
        '
        'MonoAbove
        '
        Me.MonoAbove.AccessibleDescription = Nothing
        Me.MonoAbove.AccessibleName = Nothing
        resources.ApplyResources(Me.MonoAbove, "MonoAbove")
        Me.MonoAbove.BackgroundImage = Nothing
        Me.MonoAbove.Font = Nothing
        Me.MonoAbove.Name = "MonoAbove"
        '
        'Mono1st
        '
        Me.Mono1st.AccessibleDescription = Nothing
        Me.Mono1st.AccessibleName = Nothing
        resources.ApplyResources(Me.Mono1st, "Mono1st")
        Me.Mono1st.Font = Nothing
        Me.Mono1st.Name = "Mono1st"
        '
        'MonoDownsample
        '
        Me.MonoDownsample.AccessibleDescription = Nothing
        Me.MonoDownsample.AccessibleName = Nothing
        resources.ApplyResources(Me.MonoDownsample, "MonoDownsample")
        Me.MonoDownsample.BackgroundImage = Nothing
        Me.MonoDownsample.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MonoDownsample.Font = Nothing
        Me.MonoDownsample.FormattingEnabled = True
        Me.MonoDownsample.Items.AddRange(New Object() {resources.GetString("MonoDownsample.Items"), resources.GetString("MonoDownsample.Items1"), resources.GetString("MonoDownsample.Items2"), resources.GetString("MonoDownsample.Items3")})
        Me.MonoDownsample.Name = "MonoDownsample"
        '
        'MonoDownLabel
        '
        Me.MonoDownLabel.AccessibleDescription = Nothing
        Me.MonoDownLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.MonoDownLabel, "MonoDownLabel")
        Me.MonoDownLabel.Font = Nothing
        Me.MonoDownLabel.Name = "MonoDownLabel"
        '
        'MonoPDF
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.MonoGroup)
        Me.Font = Nothing
        Me.MinimumSize = New System.Drawing.Size(259, 150)
        Me.Name = "MonoPDF"
        Me.MonoGroup.ResumeLayout(False)
        Me.MonoGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MonoGroup As System.Windows.Forms.GroupBox
    Friend WithEvents MonoCompression As System.Windows.Forms.ComboBox
    Friend WithEvents CompressionLabel As System.Windows.Forms.Label
    Friend WithEvents Mono3rd As System.Windows.Forms.Label
    Friend WithEvents Mono4th As System.Windows.Forms.Label
    Friend WithEvents MonoTo As System.Windows.Forms.TextBox
    Friend WithEvents Mono2nd As System.Windows.Forms.Label
    Friend WithEvents MonoAbove As System.Windows.Forms.TextBox
    Friend WithEvents Mono1st As System.Windows.Forms.Label
    Friend WithEvents MonoDownsample As System.Windows.Forms.ComboBox
    Friend WithEvents MonoDownLabel As System.Windows.Forms.Label

End Class
