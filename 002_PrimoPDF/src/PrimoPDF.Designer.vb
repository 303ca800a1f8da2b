<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrimoPDF
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrimoPDF))
        Me.Options = New System.Windows.Forms.Button
        Me.SavePrimoPDF = New System.Windows.Forms.SaveFileDialog
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnCreate = New System.Windows.Forms.Button
        Me.SettingsPanel = New System.Windows.Forms.Panel
        Me.lblPresetDesc = New System.Windows.Forms.Label
        Me.eBook = New System.Windows.Forms.PictureBox
        Me.Screen = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Print = New System.Windows.Forms.PictureBox
        Me.Custom = New System.Windows.Forms.PictureBox
        Me.PrePress = New System.Windows.Forms.PictureBox
        Me.SecPanel = New System.Windows.Forms.Panel
        Me.lblSecStatus = New System.Windows.Forms.Label
        Me.lblPDFSec = New System.Windows.Forms.Label
        Me.Security = New System.Windows.Forms.Button
        Me.PropPanel = New System.Windows.Forms.Panel
        Me.DocProps = New System.Windows.Forms.Button
        Me.lblDocStatus = New System.Windows.Forms.Label
        Me.lblDocProps = New System.Windows.Forms.Label
        Me.SaveLabel = New System.Windows.Forms.Label
        Me.PostProcessSel = New System.Windows.Forms.ComboBox
        Me.lblPostProcess = New System.Windows.Forms.Label
        Me.SavePanel = New System.Windows.Forms.Panel
        Me.SaveAsBox = New System.Windows.Forms.ComboBox
        Me.ExpandBrowser = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.AboutBtn = New System.Windows.Forms.PictureBox
        Me.SavePrimoDir = New System.Windows.Forms.FolderBrowserDialog
        Me.AbtToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SettingsPanel.SuspendLayout()
        CType(Me.eBook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Screen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Print, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Custom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrePress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SecPanel.SuspendLayout()
        Me.PropPanel.SuspendLayout()
        Me.SavePanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.AboutBtn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Options
        '
        Me.Options.AccessibleDescription = Nothing
        Me.Options.AccessibleName = Nothing
        resources.ApplyResources(Me.Options, "Options")
        Me.Options.BackgroundImage = Nothing
        Me.Options.Font = Nothing
        Me.Options.Name = "Options"
        Me.AbtToolTip.SetToolTip(Me.Options, resources.GetString("Options.ToolTip"))
        Me.Options.UseVisualStyleBackColor = True
        '
        'SavePrimoPDF
        '
        resources.ApplyResources(Me.SavePrimoPDF, "SavePrimoPDF")
        '
        'wbContent
        '
        Me.wbContent.AccessibleDescription = Nothing
        Me.wbContent.AccessibleName = Nothing
        Me.wbContent.AllowWebBrowserDrop = False
        resources.ApplyResources(Me.wbContent, "wbContent")
        Me.wbContent.IsWebBrowserContextMenuEnabled = False
        Me.wbContent.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbContent.Name = "wbContent"
        Me.wbContent.ScrollBarsEnabled = False
        Me.AbtToolTip.SetToolTip(Me.wbContent, resources.GetString("wbContent.ToolTip"))
        Me.wbContent.Url = New System.Uri("http://www.google.com/", System.UriKind.Absolute)
        Me.wbContent.WebBrowserShortcutsEnabled = False
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = Nothing
        Me.btnCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackgroundImage = Nothing
        Me.btnCancel.Font = Nothing
        Me.btnCancel.Name = "btnCancel"
        Me.AbtToolTip.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnCreate
        '
        Me.btnCreate.AccessibleDescription = Nothing
        Me.btnCreate.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCreate, "btnCreate")
        Me.btnCreate.BackgroundImage = Nothing
        Me.btnCreate.Font = Nothing
        Me.btnCreate.Name = "btnCreate"
        Me.AbtToolTip.SetToolTip(Me.btnCreate, resources.GetString("btnCreate.ToolTip"))
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'SettingsPanel
        '
        Me.SettingsPanel.AccessibleDescription = Nothing
        Me.SettingsPanel.AccessibleName = Nothing
        resources.ApplyResources(Me.SettingsPanel, "SettingsPanel")
        Me.SettingsPanel.BackColor = System.Drawing.Color.Transparent
        Me.SettingsPanel.BackgroundImage = My.Resources.Resources.background_buttons
        Me.SettingsPanel.Controls.Add(Me.lblPresetDesc)
        Me.SettingsPanel.Controls.Add(Me.eBook)
        Me.SettingsPanel.Controls.Add(Me.Screen)
        Me.SettingsPanel.Controls.Add(Me.PictureBox2)
        Me.SettingsPanel.Controls.Add(Me.Print)
        Me.SettingsPanel.Controls.Add(Me.Custom)
        Me.SettingsPanel.Controls.Add(Me.PrePress)
        Me.SettingsPanel.Controls.Add(Me.SecPanel)
        Me.SettingsPanel.Controls.Add(Me.PropPanel)
        Me.SettingsPanel.Font = Nothing
        Me.SettingsPanel.Name = "SettingsPanel"
        Me.AbtToolTip.SetToolTip(Me.SettingsPanel, resources.GetString("SettingsPanel.ToolTip"))
        '
        'lblPresetDesc
        '
        Me.lblPresetDesc.AccessibleDescription = Nothing
        Me.lblPresetDesc.AccessibleName = Nothing
        resources.ApplyResources(Me.lblPresetDesc, "lblPresetDesc")
        Me.lblPresetDesc.Font = Nothing
        Me.lblPresetDesc.Image = My.Resources.Resources.bar_tooltip
        Me.lblPresetDesc.Name = "lblPresetDesc"
        Me.AbtToolTip.SetToolTip(Me.lblPresetDesc, resources.GetString("lblPresetDesc.ToolTip"))
        '
        'eBook
        '
        Me.eBook.AccessibleDescription = Nothing
        Me.eBook.AccessibleName = Nothing
        resources.ApplyResources(Me.eBook, "eBook")
        Me.eBook.BackgroundImage = Nothing
        Me.eBook.Font = Nothing
        Me.eBook.Image = My.Resources.Resources.btn_ebook_off
        Me.eBook.ImageLocation = Nothing
        Me.eBook.Name = "eBook"
        Me.eBook.TabStop = False
        Me.AbtToolTip.SetToolTip(Me.eBook, resources.GetString("eBook.ToolTip"))
        '
        'Screen
        '
        Me.Screen.AccessibleDescription = Nothing
        Me.Screen.AccessibleName = Nothing
        resources.ApplyResources(Me.Screen, "Screen")
        Me.Screen.BackgroundImage = Nothing
        Me.Screen.Font = Nothing
        Me.Screen.Image = My.Resources.Resources.btn_screen_on
        Me.Screen.ImageLocation = Nothing
        Me.Screen.Name = "Screen"
        Me.Screen.TabStop = False
        Me.AbtToolTip.SetToolTip(Me.Screen, resources.GetString("Screen.ToolTip"))
        '
        'PictureBox2
        '
        Me.PictureBox2.AccessibleDescription = Nothing
        Me.PictureBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.bar_tooltip
        Me.PictureBox2.Font = Nothing
        Me.PictureBox2.ImageLocation = Nothing
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.AbtToolTip.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
        '
        'Print
        '
        Me.Print.AccessibleDescription = Nothing
        Me.Print.AccessibleName = Nothing
        resources.ApplyResources(Me.Print, "Print")
        Me.Print.BackgroundImage = Nothing
        Me.Print.Font = Nothing
        Me.Print.Image = My.Resources.Resources.btn_print_off
        Me.Print.ImageLocation = Nothing
        Me.Print.Name = "Print"
        Me.Print.TabStop = False
        Me.AbtToolTip.SetToolTip(Me.Print, resources.GetString("Print.ToolTip"))
        '
        'Custom
        '
        Me.Custom.AccessibleDescription = Nothing
        Me.Custom.AccessibleName = Nothing
        resources.ApplyResources(Me.Custom, "Custom")
        Me.Custom.BackgroundImage = Nothing
        Me.Custom.Font = Nothing
        Me.Custom.Image = My.Resources.Resources.btn_custom_off
        Me.Custom.ImageLocation = Nothing
        Me.Custom.Name = "Custom"
        Me.Custom.TabStop = False
        Me.AbtToolTip.SetToolTip(Me.Custom, resources.GetString("Custom.ToolTip"))
        '
        'PrePress
        '
        Me.PrePress.AccessibleDescription = Nothing
        Me.PrePress.AccessibleName = Nothing
        resources.ApplyResources(Me.PrePress, "PrePress")
        Me.PrePress.BackgroundImage = Nothing
        Me.PrePress.Font = Nothing
        Me.PrePress.Image = My.Resources.Resources.btn_prepress_off
        Me.PrePress.ImageLocation = Nothing
        Me.PrePress.Name = "PrePress"
        Me.PrePress.TabStop = False
        Me.AbtToolTip.SetToolTip(Me.PrePress, resources.GetString("PrePress.ToolTip"))
        '
        'SecPanel
        '
        Me.SecPanel.AccessibleDescription = Nothing
        Me.SecPanel.AccessibleName = Nothing
        resources.ApplyResources(Me.SecPanel, "SecPanel")
        Me.SecPanel.BackgroundImage = My.Resources.Resources.bar_security_off
        Me.SecPanel.Controls.Add(Me.lblSecStatus)
        Me.SecPanel.Controls.Add(Me.lblPDFSec)
        Me.SecPanel.Controls.Add(Me.Security)
        Me.SecPanel.Font = Nothing
        Me.SecPanel.Name = "SecPanel"
        Me.AbtToolTip.SetToolTip(Me.SecPanel, resources.GetString("SecPanel.ToolTip"))
        '
        'lblSecStatus
        '
        Me.lblSecStatus.AccessibleDescription = Nothing
        Me.lblSecStatus.AccessibleName = Nothing
        resources.ApplyResources(Me.lblSecStatus, "lblSecStatus")
        Me.lblSecStatus.Font = Nothing
        Me.lblSecStatus.Name = "lblSecStatus"
        Me.AbtToolTip.SetToolTip(Me.lblSecStatus, resources.GetString("lblSecStatus.ToolTip"))
        '
        'lblPDFSec
        '
        Me.lblPDFSec.AccessibleDescription = Nothing
        Me.lblPDFSec.AccessibleName = Nothing
        resources.ApplyResources(Me.lblPDFSec, "lblPDFSec")
        Me.lblPDFSec.Font = Nothing
        Me.lblPDFSec.Name = "lblPDFSec"
        Me.AbtToolTip.SetToolTip(Me.lblPDFSec, resources.GetString("lblPDFSec.ToolTip"))
        '
        'Security
        '
        Me.Security.AccessibleDescription = Nothing
        Me.Security.AccessibleName = Nothing
        resources.ApplyResources(Me.Security, "Security")
        Me.Security.BackColor = System.Drawing.SystemColors.Control
        Me.Security.BackgroundImage = Nothing
        Me.Security.Font = Nothing
        Me.Security.Name = "Security"
        Me.AbtToolTip.SetToolTip(Me.Security, resources.GetString("Security.ToolTip"))
        Me.Security.UseVisualStyleBackColor = True
        '
        'PropPanel
        '
        Me.PropPanel.AccessibleDescription = Nothing
        Me.PropPanel.AccessibleName = Nothing
        resources.ApplyResources(Me.PropPanel, "PropPanel")
        Me.PropPanel.BackgroundImage = My.Resources.Resources.bar_docprop_off
        Me.PropPanel.Controls.Add(Me.DocProps)
        Me.PropPanel.Controls.Add(Me.lblDocStatus)
        Me.PropPanel.Controls.Add(Me.lblDocProps)
        Me.PropPanel.Font = Nothing
        Me.PropPanel.Name = "PropPanel"
        Me.AbtToolTip.SetToolTip(Me.PropPanel, resources.GetString("PropPanel.ToolTip"))
        '
        'DocProps
        '
        Me.DocProps.AccessibleDescription = Nothing
        Me.DocProps.AccessibleName = Nothing
        resources.ApplyResources(Me.DocProps, "DocProps")
        Me.DocProps.BackColor = System.Drawing.SystemColors.Control
        Me.DocProps.BackgroundImage = Nothing
        Me.DocProps.Font = Nothing
        Me.DocProps.Name = "DocProps"
        Me.AbtToolTip.SetToolTip(Me.DocProps, resources.GetString("DocProps.ToolTip"))
        Me.DocProps.UseVisualStyleBackColor = True
        '
        'lblDocStatus
        '
        Me.lblDocStatus.AccessibleDescription = Nothing
        Me.lblDocStatus.AccessibleName = Nothing
        resources.ApplyResources(Me.lblDocStatus, "lblDocStatus")
        Me.lblDocStatus.Font = Nothing
        Me.lblDocStatus.Name = "lblDocStatus"
        Me.AbtToolTip.SetToolTip(Me.lblDocStatus, resources.GetString("lblDocStatus.ToolTip"))
        '
        'lblDocProps
        '
        Me.lblDocProps.AccessibleDescription = Nothing
        Me.lblDocProps.AccessibleName = Nothing
        resources.ApplyResources(Me.lblDocProps, "lblDocProps")
        Me.lblDocProps.Font = Nothing
        Me.lblDocProps.Name = "lblDocProps"
        Me.AbtToolTip.SetToolTip(Me.lblDocProps, resources.GetString("lblDocProps.ToolTip"))
        '
        'SaveLabel
        '
        Me.SaveLabel.AccessibleDescription = Nothing
        Me.SaveLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.SaveLabel, "SaveLabel")
        Me.SaveLabel.Font = Nothing
        Me.SaveLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SaveLabel.Name = "SaveLabel"
        Me.AbtToolTip.SetToolTip(Me.SaveLabel, resources.GetString("SaveLabel.ToolTip"))
        '
        'PostProcessSel
        '
        Me.PostProcessSel.AccessibleDescription = Nothing
        Me.PostProcessSel.AccessibleName = Nothing
        resources.ApplyResources(Me.PostProcessSel, "PostProcessSel")
        Me.PostProcessSel.BackgroundImage = Nothing
        Me.PostProcessSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PostProcessSel.Font = Nothing
        Me.PostProcessSel.FormattingEnabled = True
        Me.PostProcessSel.Items.AddRange(New Object() {resources.GetString("PostProcessSel.Items"), resources.GetString("PostProcessSel.Items1"), resources.GetString("PostProcessSel.Items2")})
        Me.PostProcessSel.Name = "PostProcessSel"
        Me.AbtToolTip.SetToolTip(Me.PostProcessSel, resources.GetString("PostProcessSel.ToolTip"))
        '
        'lblPostProcess
        '
        Me.lblPostProcess.AccessibleDescription = Nothing
        Me.lblPostProcess.AccessibleName = Nothing
        resources.ApplyResources(Me.lblPostProcess, "lblPostProcess")
        Me.lblPostProcess.Font = Nothing
        Me.lblPostProcess.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPostProcess.Name = "lblPostProcess"
        Me.AbtToolTip.SetToolTip(Me.lblPostProcess, resources.GetString("lblPostProcess.ToolTip"))
        '
        'SavePanel
        '
        Me.SavePanel.AccessibleDescription = Nothing
        Me.SavePanel.AccessibleName = Nothing
        resources.ApplyResources(Me.SavePanel, "SavePanel")
        Me.SavePanel.BackColor = System.Drawing.Color.Transparent
        Me.SavePanel.BackgroundImage = My.Resources.Resources.background_output
        Me.SavePanel.Controls.Add(Me.SaveAsBox)
        Me.SavePanel.Controls.Add(Me.SaveLabel)
        Me.SavePanel.Controls.Add(Me.PostProcessSel)
        Me.SavePanel.Controls.Add(Me.lblPostProcess)
        Me.SavePanel.Font = Nothing
        Me.SavePanel.Name = "SavePanel"
        Me.AbtToolTip.SetToolTip(Me.SavePanel, resources.GetString("SavePanel.ToolTip"))
        '
        'SaveAsBox
        '
        Me.SaveAsBox.AccessibleDescription = Nothing
        Me.SaveAsBox.AccessibleName = Nothing
        resources.ApplyResources(Me.SaveAsBox, "SaveAsBox")
        Me.SaveAsBox.BackgroundImage = Nothing
        Me.SaveAsBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SaveAsBox.Font = Nothing
        Me.SaveAsBox.FormattingEnabled = True
        Me.SaveAsBox.Items.AddRange(New Object() {resources.GetString("SaveAsBox.Items"), resources.GetString("SaveAsBox.Items1")})
        Me.SaveAsBox.Name = "SaveAsBox"
        Me.AbtToolTip.SetToolTip(Me.SaveAsBox, resources.GetString("SaveAsBox.ToolTip"))
        '
        'ExpandBrowser
        '
        Me.ExpandBrowser.Interval = 50
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = My.Resources.Resources.branding
        Me.Panel1.Controls.Add(Me.AboutBtn)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.AbtToolTip.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'AboutBtn
        '
        Me.AboutBtn.AccessibleDescription = Nothing
        Me.AboutBtn.AccessibleName = Nothing
        resources.ApplyResources(Me.AboutBtn, "AboutBtn")
        Me.AboutBtn.BackgroundImage = Nothing
        Me.AboutBtn.Font = Nothing
        Me.AboutBtn.Image = My.Resources.Resources.information
        Me.AboutBtn.ImageLocation = Nothing
        Me.AboutBtn.Name = "AboutBtn"
        Me.AboutBtn.TabStop = False
        Me.AbtToolTip.SetToolTip(Me.AboutBtn, resources.GetString("AboutBtn.ToolTip"))
        '
        'SavePrimoDir
        '
        resources.ApplyResources(Me.SavePrimoDir, "SavePrimoDir")
        '
        'PrimoPDF
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.background
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SavePanel)
        Me.Controls.Add(Me.SettingsPanel)
        Me.Controls.Add(Me.Options)
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCreate)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "PrimoPDF"
        Me.AbtToolTip.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.SettingsPanel.ResumeLayout(False)
        Me.SettingsPanel.PerformLayout()
        CType(Me.eBook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Screen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Print, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Custom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrePress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SecPanel.ResumeLayout(False)
        Me.SecPanel.PerformLayout()
        Me.PropPanel.ResumeLayout(False)
        Me.PropPanel.PerformLayout()
        Me.SavePanel.ResumeLayout(False)
        Me.SavePanel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.AboutBtn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Options As System.Windows.Forms.Button
    Friend WithEvents SavePrimoPDF As System.Windows.Forms.SaveFileDialog
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents SettingsPanel As System.Windows.Forms.Panel
    Friend WithEvents SecPanel As System.Windows.Forms.Panel
    Friend WithEvents lblSecStatus As System.Windows.Forms.Label
    Friend WithEvents lblPDFSec As System.Windows.Forms.Label
    Friend WithEvents Security As System.Windows.Forms.Button
    Friend WithEvents lblPresetDesc As System.Windows.Forms.Label
    Friend WithEvents PropPanel As System.Windows.Forms.Panel
    Friend WithEvents DocProps As System.Windows.Forms.Button
    Friend WithEvents lblDocStatus As System.Windows.Forms.Label
    Friend WithEvents lblDocProps As System.Windows.Forms.Label
    Friend WithEvents SaveLabel As System.Windows.Forms.Label
    Friend WithEvents PostProcessSel As System.Windows.Forms.ComboBox
    Friend WithEvents lblPostProcess As System.Windows.Forms.Label
    Friend WithEvents SavePanel As System.Windows.Forms.Panel
    Friend WithEvents Screen As System.Windows.Forms.PictureBox
    Friend WithEvents Print As System.Windows.Forms.PictureBox
    Friend WithEvents eBook As System.Windows.Forms.PictureBox
    Friend WithEvents Custom As System.Windows.Forms.PictureBox
    Friend WithEvents PrePress As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ExpandBrowser As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SaveAsBox As System.Windows.Forms.ComboBox
    Friend WithEvents SavePrimoDir As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents AboutBtn As System.Windows.Forms.PictureBox
    Friend WithEvents AbtToolTip As System.Windows.Forms.ToolTip

End Class
