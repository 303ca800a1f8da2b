<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomPrefs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomPrefs))
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = CType(resources.GetObject("CustomSel.Items"), System.Windows.Forms.ListViewItem)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = CType(resources.GetObject("CustomSel.Items1"), System.Windows.Forms.ListViewItem)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = CType(resources.GetObject("CustomSel.Items2"), System.Windows.Forms.ListViewItem)
        Me.CtrlDisplay = New System.Windows.Forms.Panel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.CustomSel = New System.Windows.Forms.ListView
        Me.PDFIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CtrlDisplay
        '
        Me.CtrlDisplay.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.CtrlDisplay, "CtrlDisplay")
        Me.CtrlDisplay.Name = "CtrlDisplay"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'CustomSel
        '
        Me.CustomSel.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem4, ListViewItem5, ListViewItem6})
        Me.CustomSel.LargeImageList = Me.PDFIcon
        resources.ApplyResources(Me.CustomSel, "CustomSel")
        Me.CustomSel.Name = "CustomSel"
        Me.CustomSel.SmallImageList = Me.PDFIcon
        Me.CustomSel.UseCompatibleStateImageBehavior = False
        '
        'PDFIcon
        '
        Me.PDFIcon.ImageStream = CType(resources.GetObject("PDFIcon.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.PDFIcon.TransparentColor = System.Drawing.Color.Transparent
        Me.PDFIcon.Images.SetKeyName(0, "grayscale.png")
        Me.PDFIcon.Images.SetKeyName(1, "color.png")
        Me.PDFIcon.Images.SetKeyName(2, "mono.png")
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'CustomPrefs
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.background
        Me.Controls.Add(Me.CtrlDisplay)
        Me.Controls.Add(Me.CustomSel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "CustomPrefs"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrlDisplay As System.Windows.Forms.Panel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents CustomSel As System.Windows.Forms.ListView
    Friend WithEvents PDFIcon As System.Windows.Forms.ImageList
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
