''' <summary>
''' Confirmation dialog for elevated updates, where OK returns Yes and Cancel returns No;
''' CheckUpdate also reads its DoNotAsk box.
''' </summary>
Public Class AdminUpdate

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.No
        Me.Close()
    End Sub
End Class
