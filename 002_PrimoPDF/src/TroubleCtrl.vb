' Binds two checkboxes to the settings: the constructor loads GenConversionLog and SavePS into
' them, and each CheckedChanged handler writes its box's new state straight back.
Imports System.Drawing.Text
Imports System.ComponentModel
Imports System.ServiceProcess
Imports System.Security.Principal


Public Class TroubleCtrl

    Private settings As New PrimoSet.PrimoSet

    Sub New(ByRef pSet As PrimoSet.PrimoSet)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        settings = pSet
        ' Setting Checked here can raise the handlers below, which only store the same value
        ' again.
        SaveLog.Checked = settings.AppSet.GenConversionLog
        SavePS.Checked = settings.AppSet.SavePS
    End Sub

    Private Sub SaveLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLog.CheckedChanged
        settings.AppSet.GenConversionLog = SaveLog.Checked
    End Sub

    Private Sub SavePS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePS.CheckedChanged
        settings.AppSet.SavePS = SavePS.Checked
    End Sub
End Class
