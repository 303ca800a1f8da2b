<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecProps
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SecProps))
        Me.chkTextAccess = New System.Windows.Forms.CheckBox
        Me.CanCopy = New System.Windows.Forms.CheckBox
        Me.SecSettings = New System.Windows.Forms.GroupBox
        Me.lblConfirmOwnerPass = New System.Windows.Forms.Label
        Me.txtConfirmOwnerPass = New System.Windows.Forms.TextBox
        Me.cmbChanges = New System.Windows.Forms.ComboBox
        Me.lblChangesAllowed = New System.Windows.Forms.Label
        Me.cmbPrinting = New System.Windows.Forms.ComboBox
        Me.txtOwnerPass = New System.Windows.Forms.TextBox
        Me.lblPrinting = New System.Windows.Forms.Label
        Me.OwnerPwdLabel = New System.Windows.Forms.Label
        Me.chkOwnerPass = New System.Windows.Forms.CheckBox
        Me.txtConfirmUserPass = New System.Windows.Forms.TextBox
        Me.lblConfirmUserPass = New System.Windows.Forms.Label
        Me.txtUserPass = New System.Windows.Forms.TextBox
        Me.PersistSecInfo = New System.Windows.Forms.CheckBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.gbOpen = New System.Windows.Forms.GroupBox
        Me.chkUserPass = New System.Windows.Forms.CheckBox
        Me.UserPwdLabel = New System.Windows.Forms.Label
        Me.SecSettings.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbOpen.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkTextAccess
        '
        Me.chkTextAccess.AccessibleDescription = Nothing
        Me.chkTextAccess.AccessibleName = Nothing
        resources.ApplyResources(Me.chkTextAccess, "chkTextAccess")
        Me.chkTextAccess.BackgroundImage = Nothing
        Me.chkTextAccess.Checked = True
        Me.chkTextAccess.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTextAccess.Font = Nothing
        Me.chkTextAccess.Name = "chkTextAccess"
        Me.chkTextAccess.UseVisualStyleBackColor = True
        '
        'CanCopy
        '
        Me.CanCopy.AccessibleDescription = Nothing
        Me.CanCopy.AccessibleName = Nothing
        resources.ApplyResources(Me.CanCopy, "CanCopy")
        Me.CanCopy.BackgroundImage = Nothing
        Me.CanCopy.Checked = True
        Me.CanCopy.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CanCopy.Font = Nothing
        Me.CanCopy.Name = "CanCopy"
        Me.CanCopy.UseVisualStyleBackColor = True
        '
        'SecSettings
        '
        Me.SecSettings.AccessibleDescription = Nothing
        Me.SecSettings.AccessibleName = Nothing
        resources.ApplyResources(Me.SecSettings, "SecSettings")
        Me.SecSettings.BackColor = System.Drawing.Color.Transparent
        Me.SecSettings.BackgroundImage = Nothing
        Me.SecSettings.Controls.Add(Me.lblConfirmOwnerPass)
        Me.SecSettings.Controls.Add(Me.txtConfirmOwnerPass)
        Me.SecSettings.Controls.Add(Me.cmbChanges)
        Me.SecSettings.Controls.Add(Me.lblChangesAllowed)
        Me.SecSettings.Controls.Add(Me.cmbPrinting)
        Me.SecSettings.Controls.Add(Me.txtOwnerPass)
        Me.SecSettings.Controls.Add(Me.lblPrinting)
        Me.SecSettings.Controls.Add(Me.OwnerPwdLabel)
        Me.SecSettings.Controls.Add(Me.chkOwnerPass)
        Me.SecSettings.Controls.Add(Me.chkTextAccess)
        Me.SecSettings.Controls.Add(Me.CanCopy)
        Me.SecSettings.Font = Nothing
        Me.SecSettings.Name = "SecSettings"
        Me.SecSettings.TabStop = False
        '
        'lblConfirmOwnerPass
        '
        Me.lblConfirmOwnerPass.AccessibleDescription = Nothing
        Me.lblConfirmOwnerPass.AccessibleName = Nothing
        resources.ApplyResources(Me.lblConfirmOwnerPass, "lblConfirmOwnerPass")
        Me.lblConfirmOwnerPass.Font = Nothing
        Me.lblConfirmOwnerPass.Name = "lblConfirmOwnerPass"
        '
        'txtConfirmOwnerPass
        '
        Me.txtConfirmOwnerPass.AccessibleDescription = Nothing
        Me.txtConfirmOwnerPass.AccessibleName = Nothing
        resources.ApplyResources(Me.txtConfirmOwnerPass, "txtConfirmOwnerPass")
        Me.txtConfirmOwnerPass.BackgroundImage = Nothing
        Me.txtConfirmOwnerPass.Font = Nothing
        Me.txtConfirmOwnerPass.Name = "txtConfirmOwnerPass"
        Me.txtConfirmOwnerPass.UseSystemPasswordChar = True
        '
        'cmbChanges
        '
        Me.cmbChanges.AccessibleDescription = Nothing
        Me.cmbChanges.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbChanges, "cmbChanges")
        Me.cmbChanges.BackgroundImage = Nothing
        Me.cmbChanges.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChanges.DropDownWidth = 225
        Me.cmbChanges.Font = Nothing
        Me.cmbChanges.FormattingEnabled = True
        Me.cmbChanges.Items.AddRange(New Object() {resources.GetString("cmbChanges.Items"), resources.GetString("cmbChanges.Items1"), resources.GetString("cmbChanges.Items2"), resources.GetString("cmbChanges.Items3"), resources.GetString("cmbChanges.Items4")})
        Me.cmbChanges.Name = "cmbChanges"
        '
        'lblChangesAllowed
        '
        Me.lblChangesAllowed.AccessibleDescription = Nothing
        Me.lblChangesAllowed.AccessibleName = Nothing
        resources.ApplyResources(Me.lblChangesAllowed, "lblChangesAllowed")
        Me.lblChangesAllowed.Font = Nothing
        Me.lblChangesAllowed.Name = "lblChangesAllowed"
        '
        'cmbPrinting
        '
        Me.cmbPrinting.AccessibleDescription = Nothing
        Me.cmbPrinting.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbPrinting, "cmbPrinting")
        Me.cmbPrinting.BackgroundImage = Nothing
        Me.cmbPrinting.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrinting.Font = Nothing
        Me.cmbPrinting.FormattingEnabled = True
        Me.cmbPrinting.Items.AddRange(New Object() {resources.GetString("cmbPrinting.Items"), resources.GetString("cmbPrinting.Items1"), resources.GetString("cmbPrinting.Items2")})
        Me.cmbPrinting.Name = "cmbPrinting"
        '
        'txtOwnerPass
        '
        Me.txtOwnerPass.AccessibleDescription = Nothing
        Me.txtOwnerPass.AccessibleName = Nothing
        resources.ApplyResources(Me.txtOwnerPass, "txtOwnerPass")
        Me.txtOwnerPass.BackgroundImage = Nothing
        Me.txtOwnerPass.Font = Nothing
        Me.txtOwnerPass.Name = "txtOwnerPass"
        Me.txtOwnerPass.UseSystemPasswordChar = True
        '
        'lblPrinting
        '
        Me.lblPrinting.AccessibleDescription = Nothing
        Me.lblPrinting.AccessibleName = Nothing
        resources.ApplyResources(Me.lblPrinting, "lblPrinting")
        Me.lblPrinting.Font = Nothing
        Me.lblPrinting.Name = "lblPrinting"
        '
        'OwnerPwdLabel
        '
        Me.OwnerPwdLabel.AccessibleDescription = Nothing
        Me.OwnerPwdLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.OwnerPwdLabel, "OwnerPwdLabel")
        Me.OwnerPwdLabel.Font = Nothing
        Me.OwnerPwdLabel.Name = "OwnerPwdLabel"
        '
        'chkOwnerPass
        '
        Me.chkOwnerPass.AccessibleDescription = Nothing
        Me.chkOwnerPass.AccessibleName = Nothing
        resources.ApplyResources(Me.chkOwnerPass, "chkOwnerPass")
        Me.chkOwnerPass.BackgroundImage = Nothing
        Me.chkOwnerPass.Font = Nothing
        Me.chkOwnerPass.Name = "chkOwnerPass"
        Me.chkOwnerPass.UseVisualStyleBackColor = True
        '
        'txtConfirmUserPass
        '
        Me.txtConfirmUserPass.AccessibleDescription = Nothing
        Me.txtConfirmUserPass.AccessibleName = Nothing
        resources.ApplyResources(Me.txtConfirmUserPass, "txtConfirmUserPass")
        Me.txtConfirmUserPass.BackgroundImage = Nothing
        Me.txtConfirmUserPass.Font = Nothing
        Me.txtConfirmUserPass.Name = "txtConfirmUserPass"
        Me.txtConfirmUserPass.UseSystemPasswordChar = True
        '
        'lblConfirmUserPass
        '
        Me.lblConfirmUserPass.AccessibleDescription = Nothing
        Me.lblConfirmUserPass.AccessibleName = Nothing
        resources.ApplyResources(Me.lblConfirmUserPass, "lblConfirmUserPass")
        Me.lblConfirmUserPass.Font = Nothing
        Me.lblConfirmUserPass.Name = "lblConfirmUserPass"
        '
        'txtUserPass
        '
        Me.txtUserPass.AccessibleDescription = Nothing
        Me.txtUserPass.AccessibleName = Nothing
        resources.ApplyResources(Me.txtUserPass, "txtUserPass")
        Me.txtUserPass.BackgroundImage = Nothing
        Me.txtUserPass.Font = Nothing
        Me.txtUserPass.Name = "txtUserPass"
        Me.txtUserPass.UseSystemPasswordChar = True
        '
        'PersistSecInfo
        '
        Me.PersistSecInfo.AccessibleDescription = Nothing
        Me.PersistSecInfo.AccessibleName = Nothing
        resources.ApplyResources(Me.PersistSecInfo, "PersistSecInfo")
        Me.PersistSecInfo.BackColor = System.Drawing.Color.Transparent
        Me.PersistSecInfo.BackgroundImage = Nothing
        Me.PersistSecInfo.Checked = True
        Me.PersistSecInfo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PersistSecInfo.Font = Nothing
        Me.PersistSecInfo.Name = "PersistSecInfo"
        Me.PersistSecInfo.UseVisualStyleBackColor = False
        '
        'OK_Button
        '
        Me.OK_Button.AccessibleDescription = Nothing
        Me.OK_Button.AccessibleName = Nothing
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.BackgroundImage = Nothing
        Me.OK_Button.Font = Nothing
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.AccessibleDescription = Nothing
        Me.Cancel_Button.AccessibleName = Nothing
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.BackgroundImage = Nothing
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = Nothing
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'gbOpen
        '
        Me.gbOpen.AccessibleDescription = Nothing
        Me.gbOpen.AccessibleName = Nothing
        resources.ApplyResources(Me.gbOpen, "gbOpen")
        Me.gbOpen.BackColor = System.Drawing.Color.Transparent
        Me.gbOpen.BackgroundImage = Nothing
        Me.gbOpen.Controls.Add(Me.chkUserPass)
        Me.gbOpen.Controls.Add(Me.UserPwdLabel)
        Me.gbOpen.Controls.Add(Me.txtUserPass)
        Me.gbOpen.Controls.Add(Me.txtConfirmUserPass)
        Me.gbOpen.Controls.Add(Me.lblConfirmUserPass)
        Me.gbOpen.Font = Nothing
        Me.gbOpen.Name = "gbOpen"
        Me.gbOpen.TabStop = False
        '
        'chkUserPass
        '
        Me.chkUserPass.AccessibleDescription = Nothing
        Me.chkUserPass.AccessibleName = Nothing
        resources.ApplyResources(Me.chkUserPass, "chkUserPass")
        Me.chkUserPass.BackgroundImage = Nothing
        Me.chkUserPass.Font = Nothing
        Me.chkUserPass.Name = "chkUserPass"
        Me.chkUserPass.UseVisualStyleBackColor = True
        '
        'UserPwdLabel
        '
        Me.UserPwdLabel.AccessibleDescription = Nothing
        Me.UserPwdLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.UserPwdLabel, "UserPwdLabel")
        Me.UserPwdLabel.Font = Nothing
        Me.UserPwdLabel.Name = "UserPwdLabel"
        '
        'SecProps
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.background
        Me.Controls.Add(Me.gbOpen)
        Me.Controls.Add(Me.SecSettings)
        Me.Controls.Add(Me.PersistSecInfo)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.Name = "SecProps"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SecSettings.ResumeLayout(False)
        Me.SecSettings.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbOpen.ResumeLayout(False)
        Me.gbOpen.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkTextAccess As System.Windows.Forms.CheckBox
    Friend WithEvents CanCopy As System.Windows.Forms.CheckBox
    Friend WithEvents SecSettings As System.Windows.Forms.GroupBox
    Friend WithEvents PersistSecInfo As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbOpen As System.Windows.Forms.GroupBox
    Friend WithEvents chkUserPass As System.Windows.Forms.CheckBox
    Friend WithEvents txtOwnerPass As System.Windows.Forms.TextBox
    Friend WithEvents UserPwdLabel As System.Windows.Forms.Label
    Friend WithEvents txtConfirmOwnerPass As System.Windows.Forms.TextBox
    Friend WithEvents lblConfirmOwnerPass As System.Windows.Forms.Label
    Friend WithEvents chkOwnerPass As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrinting As System.Windows.Forms.Label
    Friend WithEvents txtConfirmUserPass As System.Windows.Forms.TextBox
    Friend WithEvents lblConfirmUserPass As System.Windows.Forms.Label
    Friend WithEvents txtUserPass As System.Windows.Forms.TextBox
    Friend WithEvents OwnerPwdLabel As System.Windows.Forms.Label
    Friend WithEvents cmbChanges As System.Windows.Forms.ComboBox
    Friend WithEvents lblChangesAllowed As System.Windows.Forms.Label
    Friend WithEvents cmbPrinting As System.Windows.Forms.ComboBox
End Class
