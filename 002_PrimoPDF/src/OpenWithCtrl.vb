' Lets the user choose whether finished PDFs open in the default viewer or in a chosen program,
' and writes each choice straight into the AppSet of the settings object passed to the
' constructor. The radio buttons' CheckedChanged handlers set OpenPDF. The path box can only be
' filled through the file dialog in ExeBrwse, after which HandleExePath checks the path and stores
' it. The path controls are enabled only while the custom program option is checked.
Imports System.Windows.Forms
Imports System.IO

Public Class OpenWithCtrl

    Private settings As New PrimoSet.PrimoSet

    Public Sub New(ByRef pSet As PrimoSet.PrimoSet)
        InitializeComponent()

        ' The passed-in settings object replaces the one created at the field, so every edit made
        ' here lands in the caller's settings.
        settings = pSet

        ' An OpenPDF value other than these two leaves both options unchecked.
        Select Case settings.AppSet.OpenPDF
            Case PrimoSet.OpenPDFType.CustomProgram
                CustomProgram.Checked = True
            Case PrimoSet.OpenPDFType.DefPDFViewer
                DefPDFViewer.Checked = True
        End Select

        ExePath.Text = settings.AppSet.PostCustomPath
        ' The default viewer is checked from the start, so its choice raises no CheckedChanged.
        ExePath.Enabled = CustomProgram.Checked
        ExeBrowse.Enabled = CustomProgram.Checked

    End Sub

    Private Sub ExeBrwse()
        Dim InitDir As String = String.Empty

        If settings.AppSet.PostCustomPath <> String.Empty Then
            InitDir = System.IO.Path.GetDirectoryName(settings.AppSet.PostCustomPath)
        End If

        ' When the stored path is empty, InitDir stays empty and fails this test, so the dialog
        ' starts in Program Files.
        If System.IO.Directory.Exists(InitDir) Then
            OpenFileExe.InitialDirectory = InitDir
            OpenFileExe.FileName = System.IO.Path.GetFileNameWithoutExtension(settings.AppSet.PostCustomPath)
        Else
            Dim FolderPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
            ' A 32-bit process gets the "Program Files (x86)" folder from GetFolderPath, so this
            ' points the dialog at the plain Program Files folder instead.
            FolderPath = FolderPath.Replace("Program Files (x86)", "Program Files")
            OpenFileExe.InitialDirectory = FolderPath
        End If

        If OpenFileExe.ShowDialog = Windows.Forms.DialogResult.OK Then
            ExePath.Text = OpenFileExe.FileName
            ' When the default viewer is selected, HandleExePath saves any path without checking
            ' that it exists.
            HandleExePath()
        End If
    End Sub

    Private Sub ExeBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExeBrowse.Click
        ExeBrwse()
    End Sub

    Private Sub ExePath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExePath.Click
        ExeBrwse()
    End Sub

    ''' <summary>
    ''' Blocking every key here and in KeyPress stops typing in the box, so the path changes only
    ''' through the dialog, which a click also opens.
    ''' </summary>
    Private Sub ExePath_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ExePath.KeyDown
        e.Handled = True
        e.SuppressKeyPress = True
    End Sub

    Private Sub ExePath_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ExePath.KeyPress
        e.Handled = True
    End Sub

    Private Sub ExePath_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExePath.Leave
    End Sub

    Private Function HandleExePath() As Boolean
        ' Example: if a custom program is chosen and the text names a missing file, the box turns
        ' red, a message shows, and the stored path stays as it was.
        If settings.AppSet.OpenPDF = PrimoSet.OpenPDFType.CustomProgram And Not System.IO.File.Exists(ExePath.Text) Then
            ExePath.BackColor = Drawing.Color.Red
            MessageBox.Show(String.Format(My.Resources.FileNotExist, ExePath.Text), "PrimoPDF", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        Else
            settings.AppSet.PostCustomPath = ExePath.Text
            ExePath.BackColor = Drawing.Color.White
            Return True
        End If
    End Function

    Private Sub CustomProgram_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomProgram.CheckedChanged
        If CustomProgram.Checked Then
            settings.AppSet.OpenPDF = PrimoSet.OpenPDFType.CustomProgram
            ' Switching to a custom program with no stored path opens the dialog at once.
            If settings.AppSet.PostCustomPath = String.Empty Then ExeBrwse()
        End If

        ExePath.Enabled = CustomProgram.Checked
        ExeBrowse.Enabled = CustomProgram.Checked
    End Sub

    Private Sub DefPDFViewer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefPDFViewer.CheckedChanged
        If DefPDFViewer.Checked Then settings.AppSet.OpenPDF = PrimoSet.OpenPDFType.DefPDFViewer
    End Sub

End Class
