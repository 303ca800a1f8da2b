' Edits the update frequency and the admin-rights option in the settings passed to the
' constructor. The constructor turns the stored frequency into one checked button and
' DispAdminUpdate into an inverted checkbox. After that, each CheckedChanged handler writes the
' user's choice back into the settings.
Imports System.Drawing.Text
Imports System.ComponentModel
Imports System.ServiceProcess
Imports System.Security.Principal

Public Class UpdatesCtrl

    Private settings As New PrimoSet.PrimoSet

    Sub New(ByRef pSet As PrimoSet.PrimoSet)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        settings = pSet
        Select Case settings.UpdateSet.UpdateFrequency
            Case PrimoSet.UpdateType.Everyday
                Everyday.Checked = True
            Case PrimoSet.UpdateType.EveryWeek
                EveryWeek.Checked = True
            Case PrimoSet.UpdateType.EveryMonth
                EveryMonth.Checked = True
            Case PrimoSet.UpdateType.Never
                Never.Checked = True
            ' Any frequency outside the four known cases falls back to Everyday. If that box was
            ' not already checked, checking it raises Everyday_CheckedChanged, which then stores
            ' Everyday in the settings.
            Case Else
                Everyday.Checked = True
        End Select

        ' The checkbox shows the opposite of DispAdminUpdate: a stored False appears checked, and
        ' WithAdminRights_CheckedChanged inverts it back.
        WithAdminRights.Checked = Not (settings.UpdateSet.DispAdminUpdate)
    End Sub

    Private Sub Everyday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Everyday.CheckedChanged
        ' CheckedChanged also fires when a button loses its check, so this guard lets only the
        ' newly checked button write its frequency.
        If Everyday.Checked Then
            settings.UpdateSet.UpdateFrequency = PrimoSet.UpdateType.Everyday
        End If
    End Sub

    Private Sub EveryWeek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EveryWeek.CheckedChanged
        If EveryWeek.Checked Then
            settings.UpdateSet.UpdateFrequency = PrimoSet.UpdateType.EveryWeek
        End If
    End Sub

    Private Sub EveryMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EveryMonth.CheckedChanged
        If EveryMonth.Checked Then
            settings.UpdateSet.UpdateFrequency = PrimoSet.UpdateType.EveryMonth
        End If
    End Sub

    Private Sub Never_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Never.CheckedChanged
        If Never.Checked Then
            settings.UpdateSet.UpdateFrequency = PrimoSet.UpdateType.Never
        End If
    End Sub


    Private Sub WithAdminRights_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WithAdminRights.CheckedChanged
        settings.UpdateSet.DispAdminUpdate = Not (WithAdminRights.Checked)
    End Sub
End Class
