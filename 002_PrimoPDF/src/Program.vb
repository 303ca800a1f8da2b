' Starts the application: loads settings from a per-user XML file, falling back to the all-users
' copy, and turns enterprise mode on or off from a license check. With no arguments it opens a
' single-instance dialog. Otherwise each argument is handled in turn. PostScript input is
' registered for restart and then either converted from a shell settings file or sent to the
' dialog. Other existing files go to a shell-execute print. The dialog path may ask the user to
' streamline, and if not streamlined it unpacks content before the form runs.
Imports System.Threading
Imports Microsoft.Win32
Imports APDB
Imports PrimoSet
Imports System.IO

Public Class Program
    ''' <summary>
    ''' Windows restart API: it stores the command line that Windows uses to relaunch the process
    ''' after a crash or an update-driven shutdown.
    ''' </summary>
    Declare Auto Function RegisterApplicationRestart Lib "kernel32.dll" (ByVal pszCommandline As String, _
                                                                        ByVal dwFlags As Integer) As UInt32

    <STAThread()> _
     Shared Sub Main(ByVal args As String())
        Try
            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)
            If PrimoSet.PrimoSet.SetUserAccess() = False Then
                MessageBox.Show(My.Resources.UnableToFetchUser, "PrimoPDF", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Dim startArg As String
            Dim pSet As PrimoSet.PrimoSet = Nothing

            Dim setLoc = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PrimoPDF", My.Resources.SetFile)
            ' The all-users path is used as is, without checking that it exists.
            If Not File.Exists(setLoc) Then
                setLoc = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\PrimoPDF", My.Resources.SetFile)
            End If


            pSet = New PrimoSet.PrimoSet(setLoc)

            Dim snKey As String = pSet.FetchSNKey()
            ' An empty key, or a license result of zero or below, leaves enterprise mode off.
            If snKey <> String.Empty Then
                Dim isEnt = pSet.CheckLicense(4, snKey)
                If isEnt > 0 Then
                    pSet.AppSet.EntMode = True
                Else
                    pSet.AppSet.EntMode = False
                End If
            Else
                pSet.AppSet.EntMode = False
            End If

            ' With no arguments, an empty restart command line is registered and save mode is set
            ' before the dialog opens.
            If args.Length <= 0 Then
                RegisterForRestartonVista("", pSet)
                pSet.AppSet.SaveMode = True
                'No files so we are assuming we do not have input shell conversion
                RunSingleInstance(pSet)
                Return
            End If

            For Each arg In args
                Dim ext As String = Path.GetExtension(arg).ToUpper()
                ' The extension is upper-cased, so ".ps" matches, and an argument with no
                ' extension is also treated as PostScript.
                If ext = ".PS" Or ext = String.Empty Then
                    ' A bare file name is resolved against the executable's folder, not the
                    ' current directory.
                    If Path.GetDirectoryName(arg) = String.Empty Then
                        arg = Path.Combine(Application.StartupPath, arg)
                    End If
                    pSet.AppSet.InputPostscript = arg
                    ' For example, "C:\t\job.ps" gives "C:\t\job.ps_restart.PS", because the
                    ' extension was upper-cased.
                    startArg = IO.Path.Combine(IO.Path.GetDirectoryName(arg), Path.GetFileName(arg) & "_restart" & ext)
                    RegisterForRestartonVista(startArg, pSet)
                    Dim shellName = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PrimoPDF", "PrimoShellSet.xml")

                    ' The shell settings file is deleted after conversion, so a later run does not
                    ' reuse it.
                    If File.Exists(shellName) = True Then
                        pSet.RunShellConvert(shellName)
                        File.Delete(shellName)
                    Else
                        RunSingleInstance(pSet)
                    End If

                Else
                    If Path.GetDirectoryName(arg) = String.Empty Then
                        arg = Path.Combine(Application.StartupPath, arg)
                    End If
                    ' Non-PostScript arguments that do not exist are skipped silently, and a
                    ' nonzero print result shows the tool's last error.
                    If IO.File.Exists(arg) Then
                        Dim shellExec As New PrimoSet.PrimoShellExecute(arg)
                        Dim ret As Integer = shellExec.PrimoPrintEx()
                        If ret <> 0 Then MessageBox.Show(shellExec.LastError)
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any exception ends Main after a message box, so the remaining arguments are not
            ' processed.
            MessageBox.Show("PrimoPDF Exception: " & ex.Message)
        End Try

    End Sub

    Private Shared Sub RunSingleInstance(ByRef pSet As PrimoSet.PrimoSet)
        Dim name = "Global\PrimoPDF_Instance"
        ' The "Global\" prefix makes the one-count semaphore shared across all sessions, not just
        ' the current one.
        Dim sema = New System.Threading.Semaphore(1, 1, name)
        ' Waits just 1 ms; if another process holds the semaphore, this run returns without
        ' showing anything. It is held until the dialog's message loop ends, or it throws.
        If sema.WaitOne(1, False) Then
            Try
                RunPrimoDialog(pSet)
            Finally
                sema.Release()
            End Try
        End If
    End Sub

    Private Shared Sub RegisterForRestartonVista(ByVal startArg As String, ByRef pSet As PrimoSet.PrimoSet)

        ' Major version 6 and above (Vista onward) has the restart API, so older systems skip
        ' registration.
        If Environment.OSVersion.Version.Major > 5 Then
            ' An empty argument leaves any earlier restart input unchanged.
            If startArg.Length > 0 Then pSet.AppSet.RestartInputPostScript = startArg
            ' Quoted, so a path with spaces comes back as one argument.
            RegisterApplicationRestart(If(startArg.Length > 0, """" & startArg & """", startArg), 0)
        End If
    End Sub


    Private Shared Sub RunPrimoDialog(ByRef pSet As PrimoSet.PrimoSet)
        ' Content is unpacked only when the user is not streamlined.
        If PromptUser(pSet) = False Then
            SetContent(pSet)
        End If
        ' The working directory is set to the executable's folder, so relative paths inside the
        ' form resolve there.
        Environment.CurrentDirectory = Application.StartupPath
        Application.Run(New PrimoPDF(pSet))

    End Sub

    ''' <summary>
    ''' Returns a full path beside the executable. In enterprise mode the base name gets the "_Ent"
    ''' suffix, and a missing resource-named file falls back to the fixed default name.
    ''' </summary>
    Private Shared Function ContentName(ByVal ent As Boolean) As String
        Dim cName As String = My.Resources.APDBPath
        If ent Then
            cName = cName.Replace("PrimoPDF", "PrimoPDF_Ent")
        End If
        'Use free content
        If IO.File.Exists(Application.StartupPath + "\" + cName) = False Then
            cName = "PrimoPDF.apdb"
            If ent Then
                cName = cName.Replace("PrimoPDF", "PrimoPDF_Ent")
            End If

        End If
        Return Application.StartupPath + "\" + cName

    End Function
    Private Shared Function SetContent(ByRef pSet As PrimoSet.PrimoSet) As Boolean
        Dim tool = New APDB.APDBTool()
        Dim cName = ContentName(pSet.AppSet.EntMode)
        ' When enterprise content is missing, the non-enterprise file is used.
        If IO.File.Exists(cName) = False Then
            cName = ContentName(False)
        End If


        tool.FetchDB(cName)
        Dim destPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\PrimoPDFContent"
        ' Returns the extraction result, which RunPrimoDialog ignores.
        Return tool.RetrieveContentUni(destPath)

    End Function

    Private Shared Function PromptUser(ByRef pSet As PrimoSet.PrimoSet) As Boolean
        ' Enterprise mode never prompts, an already-streamlined user returns true, and "never ask"
        ' returns false, all without showing the dialog.
        If pSet.AppSet.EntMode Then Return False
        If pSet.StreamSet.StreamlinePrimo Then Return True
        If pSet.StreamSet.NeverAsk Then Return False
        If pSet.AppSet.EntMode = False Then
            Dim strm As New StreamLinePrompt()
            If (strm.ShowDialog() = DialogResult.Yes) Then
                pSet.StreamSet.StreamlinePrimo = True
            Else
                ' Declining records the do-not-ask choice and the time of asking.
                pSet.StreamSet.NeverAsk = strm.DoNotAsk.Checked
                pSet.StreamSet.StreamlinePrimo = False
                pSet.StreamSet.LastAsk = Now
            End If

            ' The answer is always saved to the per-user file, even if settings were loaded from
            ' the all-users copy.
            Dim setLoc = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PrimoPDF", My.Resources.SetFile)
            pSet.ToXmlFile(setLoc)

        End If
        Return pSet.StreamSet.StreamlinePrimo

    End Function


End Class
