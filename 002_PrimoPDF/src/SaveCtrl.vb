Imports PrimoSet

''' <summary>
''' ActionBox item 0 means append and item 1 means replace. Convert.ToInt32 turns True into 1, not
''' -1 as CInt would, so Not AppendFile picks the matching item.
''' </summary>
Public Class SaveCtrl
    'Name  : SaveCtrl.vb
    'Desc  : Handles the Save Tab in the Options Form
    'Date  : November 30, 2004

    Private settings As New PrimoSet.PrimoSet

    '------------------------------------------------------------------------------------------------------------------------
    'Name       : New
    'Desc       : Constructor
    'Inputs     : Settings (PrimoSet) 
    'Returns    : n/a
    '------------------------------------------------------------------------------------------------------------------------
    Public Sub New(ByRef pSet As PrimoSet.PrimoSet)
        ' Handlers are wired here, so the assignments below fire them and write the same values
        ' back. Settings must be assigned before that happens.
        Me.InitializeComponent()

        'Save Settings
        settings = pSet


        'Show Settings if present
        ActionBox.SelectedIndex = Convert.ToInt32(Not settings.AppSet.AppendFile)
        AskBeforeAction.Checked = settings.AppSet.DispFileExist

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    'Name       : ActionBox_SelectedIndexChanged
    'Desc       : If the combo value is changed update the settings
    'Inputs     : sender (as Object), e (as EventArgs) 
    'Returns    : n/a
    '------------------------------------------------------------------------------------------------------------------------
    Private Sub ActionBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionBox.SelectedIndexChanged
        'Set the action value in Settings to reflect the ComboBox
        settings.AppSet.AppendFile = Not (Convert.ToBoolean(ActionBox.SelectedIndex))
    End Sub

    ''' <summary>
    ''' Writes straight into the shared settings with no cancel step.
    ''' </summary>
    Private Sub AskBeforeAction_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AskBeforeAction.CheckedChanged
        'Set the ask before action value in Settings to reflect the Check Box
        settings.AppSet.DispFileExist = AskBeforeAction.Checked
    End Sub
End Class
