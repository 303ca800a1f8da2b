Imports System.Drawing.Text
Imports System.ComponentModel
Imports System.ServiceProcess
Imports System.Security.Principal


Public Class StreamlinePrimo
    Private settings As New PrimoSet.PrimoSet

    Sub New(ByRef pSet As PrimoSet.PrimoSet)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        settings = pSet
        ' settings must already hold pSet here: the designer starts this box checked, so a False
        ' value fires CheckedChanged, which writes into settings.
        Streamline.Checked = pSet.StreamSet.StreamlinePrimo
    End Sub

    Private Sub Streamline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Streamline.CheckedChanged
        settings.StreamSet.StreamlinePrimo = Streamline.Checked
    End Sub
End Class
