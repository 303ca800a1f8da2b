''' <summary>
''' Binds three notification checkboxes to the caller's settings object: the constructor loads each
''' box from it, and each CheckedChanged handler writes its box straight back.
''' </summary>
Public Class NotificationCtrl

    Dim settings As New PrimoSet.PrimoSet

    Public Sub New(ByRef pSet As PrimoSet.PrimoSet)

        InitializeComponent()

        settings = pSet
        ' When EntMode is set, the streamline box is hidden and disabled, but its value is still
        ' loaded below.
        If (settings.AppSet.EntMode) Then
            DispStreamlineMsg.Enabled = False
            DispStreamlineMsg.Visible = False
        End If

        DispInvChar.Checked = settings.AppSet.DispInvalidCharacterPrompt
        ' The box is the inverse of NeverAsk; checking it means asking again.
        DispStreamlineMsg.Checked = Not settings.StreamSet.NeverAsk
        DisplayAdminMsg.Checked = settings.UpdateSet.DispAdminUpdate

    End Sub

    Private Sub DisplayAdminMsg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayAdminMsg.CheckedChanged
        settings.UpdateSet.DispAdminUpdate = DisplayAdminMsg.Checked
    End Sub

    Private Sub DispInvChar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DispInvChar.CheckedChanged
        settings.AppSet.DispInvalidCharacterPrompt = DispInvChar.Checked
    End Sub

    Private Sub DispStreamlineMsg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DispStreamlineMsg.CheckedChanged
        ' Mirrors the inversion in the constructor.
        settings.StreamSet.NeverAsk = Not DispStreamlineMsg.Checked

    End Sub
End Class
