' Edits the PDF output options of the settings object passed in: compatibility level, resolution
' and automatic page rotation. The list and the check box save on every change. The resolution box
' saves only through ResolutionAccept, which runs on Enter or when focus leaves the box, and its
' keystrokes are filtered to digits and backspace.
Imports System.Windows.Forms

Public Class PDFSetCtrl

    Private settings As New PrimoSet.PrimoSet

    Public Sub New(ByRef pSet As PrimoSet.PrimoSet)
        InitializeComponent()

        settings = pSet

        ' The stored level is used directly as the list index, so the order of the list's items
        ' must match the level numbering.
        PDFVer.SelectedIndex = settings.PDFSet.CompatabilityLevel
        Resolution.Text = settings.PDFSet.Resolution.ToString
        AutoRotate.Checked = settings.PDFSet.AutoRotatePages

    End Sub

    Private Sub PDFVer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDFVer.SelectedIndexChanged
        settings.PDFSet.CompatabilityLevel = PDFVer.SelectedIndex
    End Sub

    Private Sub AutoRotate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoRotate.CheckedChanged
        settings.PDFSet.AutoRotatePages = AutoRotate.Checked
    End Sub

    ''' <summary>
    ''' Runs on Enter and on leaving the box; empty text, or text that is no whole number within
    ''' Integer's range, restores the stored value instead of saving.
    ''' </summary>
    Public Sub ResolutionAccept()
        Dim res As Integer
        If (Resolution.Text = String.Empty) OrElse Not Integer.TryParse(Resolution.Text, res) Then
            Resolution.Text = settings.PDFSet.Resolution.ToString
        Else
            settings.PDFSet.Resolution = res
        End If
    End Sub

    Private Sub Resolution_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Resolution.KeyDown
        If e.KeyData = Keys.Enter Then
            ' Stops the Enter key from going on to KeyPress and the text box.
            e.SuppressKeyPress = True
            ResolutionAccept()
        End If

    End Sub

    Private Sub Resolution_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Resolution.KeyPress
        HandleIntNumeric(e)
    End Sub

    Private Sub HandleIntNumeric(ByRef e As System.Windows.Forms.KeyPressEventArgs)
        ' Code 8 is backspace, kept so digits can be erased; every other non-numeric key is
        ' discarded.
        If Not Char.IsNumber(e.KeyChar) AndAlso Asc(e.KeyChar) <> 8 Then
            e.Handled = True
        End If
    End Sub

    Private Sub Resolution_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Resolution.Leave
        ResolutionAccept()
    End Sub

End Class
