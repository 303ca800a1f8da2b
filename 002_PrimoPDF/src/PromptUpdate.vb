Imports System.IO

Public Class PromptUpdate
    Private apUp As APUpdate

    Public Sub New(ByVal apu As APUpdate)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        apUp = apu
        For Each fObj As APUpdateRef.FileObj In apu.FileList
            ' The two-argument If shows FileVersion unless it is Nothing, and only then the
            ' creation date; an empty version string is shown as it stands.
            FileListView.Items.Add(fObj.FileName).SubItems.Add(If(fObj.FileVersion, fObj.CreationDate.ToString()))
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Yes is set before installing, so the caller sees Yes even when InstallFiles stops on an
        ' error.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        InstallFiles()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fetches the listed files and writes each where APUpdate.UpdateRequired compares it. Only files
    ''' under the program's folder (APP) come here: the others need administrator rights.
    ''' </summary>
    Friend Sub InstallFiles()
        Dim caption As String = String.Format(My.Resources.Updater, apUp.uInfo.AppName)
        ' When the fetch fails, nothing is written and the dialog still closes.
        If Not apUp.FetchFiles() Then
            MessageBox.Show(String.Format(My.Resources.ErrorCheck, apUp.uInfo.AppName), caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        For Each fObj As APUpdateRef.FileObj In apUp.FileList
            ' FileDestination must start with "APP"; the rest is appended to the fixed folder
            ' under Program Files. For example, "APP\Data" gives "<Program Files>\<that
            ' folder>\Data\".
            Dim dDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\syneTix" + fObj.FileDestination.Substring("APP".Length)
            ' A 32-bit process on 64-bit Windows is given the "(x86)" folder, and this replace
            ' points the path at the plain Program Files folder instead.
            dDir = dDir.Replace("Program Files (x86)", "Program Files")
            If (Not dDir.EndsWith("\")) Then dDir = dDir + "\"
            ' The first failing file ends the whole install. Files written before it stay in
            ' place, and the rest of the list is not tried.
            Try
                Directory.CreateDirectory(dDir)
                File.WriteAllBytes(dDir + fObj.FileName, fObj.FileByte)
            Catch ex As UnauthorizedAccessException
                MessageBox.Show(My.Resources.AdminRequired, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Catch ex As IOException
                MessageBox.Show(My.Resources.InUse, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
        Next
    End Sub
End Class
