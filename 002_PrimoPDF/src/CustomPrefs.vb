''' <summary>
''' Dialog that edits a clone of the PrimoSet it is given, so changes land in the public settings
''' field rather than in pSet, and the caller reads settings after OK. The constructor builds three
''' pages (ColorPDF, GrayPDF, MonoPDF) over that same clone and stacks them in CtrlDisplay with only
''' the first visible. cCtrl holds the index of the visible page in CtrlDisplay.Controls. Picking an
''' item in CustomSel hides that page and shows the one at the selected position, so the list order
''' must match the order the pages were added. OK and Cancel only set DialogResult and close.
''' </summary>
Public Class CustomPrefs

    Public settings As PrimoSet.PrimoSet

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CustomSel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomSel.SelectedIndexChanged
        If CustomSel.SelectedIndices.Count <= 0 Then
            Exit Sub
        End If

        Dim nIndex As Object = CustomSel.SelectedIndices(0)

        Dim cIndex As Integer = -1

        Select Case nIndex
            Case 0
                cIndex = 0
            Case 1
                cIndex = 1
            Case 2
                cIndex = 2
            Case 3
                cIndex = 3
        End Select

        If cIndex >= 0 Then
            CtrlDisplay.Controls.Item(cCtrl).Visible = False
            CtrlDisplay.Controls.Item(cIndex).Visible = True
            cCtrl = cIndex
        End If
    End Sub

    Private cCtrl As Integer = -1

    Public Sub New(ByVal pSet As PrimoSet.PrimoSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        settings = pSet.Clone()
        cCtrl = 0

        Dim page1 As New ColorPDF(settings)
        page1.Visible = True
        CtrlDisplay.Controls.Add(page1)

        Dim page2 As New GrayPDF(settings)
        page2.Visible = False
        CtrlDisplay.Controls.Add(page2)

        Dim page3 As New MonoPDF(settings)
        page3.Visible = False
        CtrlDisplay.Controls.Add(page3)

    End Sub

    Private Sub CustomPrefs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
