Imports System.Configuration
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Update checks through APUpdate (as About's Check for updates and the start-up check run them) against the
''' update service stand-in, started on a free port over a folder of update files. CheckNow stays False, so no
''' message box opens.
''' </summary>
Public Class UpdateTests
    Implements IDisposable

    ''' <summary>
    ''' updates holds the offered files and the manifest. appDir is unique per instance, so
    ''' installed files from different tests never collide.
    ''' </summary>
    Private ReadOnly updates As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly appDir As String = "PrimoPDFTest" & Guid.NewGuid().ToString("N")
    Private server As Process

    ' Offers the files the manifest names (each holding "update " and its manifest line) and points the service URL at the stand-in.
    Private Sub Serve(ByVal manifest As String)
        Directory.CreateDirectory(updates)
        ' Each manifest line begins with a file name. That file holds "update " plus the whole
        ' line, so its installed copy can be matched exactly.
        For Each line As String In manifest.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            File.WriteAllText(Path.Combine(updates, line.Split(" "c)(0)), "update " & line)
        Next
        ' An empty manifest gives no files and an empty manifest.txt.
        File.WriteAllText(Path.Combine(updates, "manifest.txt"), manifest)
        Dim port As Integer = SettingsTests.FreePort()
        ' The folder, quoted, and the port are passed to the server script.
        server = SettingsTests.StartStub("update_server.py", String.Format("""{0}"" {1}", updates, port), port)
        ' The service URL in the app settings is pointed at the local server's Service.asmx.
        Global.PrimoPDF.My.MySettings.Default("PrimoPDF_APUpdateRef_Service") = "http://127.0.0.1:" & port & "/Service.asmx"
    End Sub

    ' Where APUpdate looks for a file whose destination is APP\<appDir>.
    Private Function Installed(ByVal name As String) As String
        ' The path is built with backslashes under ProgramFiles. Installed("") gives the app
        ' folder with a trailing backslash.
        Return Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\syneTix\" & appDir & "\" & name
    End Function

    Private Shared Function NewInfo() As PrimoSet.StartUpdateInfo
        Return New PrimoSet.StartUpdateInfo("PrimoPDF", 7, "1.0.0.0")
    End Function

    <Fact>
    Public Sub NoFilesOfferedMeansNoUpdate()
        Serve("")
        Dim apu As APUpdate = Nothing
        Assert.False(PrimoPDF.CheckUpdates(NewInfo(), apu))
    End Sub

    <Fact>
    Public Sub MissingFileIsOfferedThenFetchedByPromptUpdateThenCurrent()
        Serve("Help.txt APP\" & appDir)
        Dim apu As APUpdate = Nothing
        ' Help.txt is not installed yet, so it is the single file offered.
        Assert.True(PrimoPDF.CheckUpdates(NewInfo(), apu))
        Assert.Equal("Help.txt", apu.FileList.Single().FileName)
        Using prompt As New PromptUpdate(apu)
            prompt.Show()
            ' Accepting the prompt fetches and installs the offered file.
            prompt.AcceptButton.PerformClick()
        End Using
        Assert.Equal("update Help.txt APP\" & appDir, File.ReadAllText(Installed("Help.txt")))
        ' A second check finds the installed file current and offers nothing.
        Assert.False(PrimoPDF.CheckUpdates(NewInfo(), apu))
    End Sub

    <Fact>
    Public Sub AdministratorUpdateIsRefusedWhenNotAllowedAndNotAsked()
        ' Per the test's name, the extra fields make this an administrator update.
        Serve("Setup.txt APP\" & appDir & " None Register")
        Dim info As PrimoSet.StartUpdateInfo = NewInfo()
        ' No administrator prompt may be shown, so the update is refused without asking.
        info.DispAdminPrompt = False
        Dim apu As APUpdate = Nothing
        Assert.False(PrimoPDF.CheckUpdates(info, apu))
        ' The refusal is recorded as the last line of APUpdater.Log.
        Assert.EndsWith("User Denied Administrator Update, NeverAsk enabled", File.ReadAllLines(Application.StartupPath & "\APUpdater.Log").Last())
        Assert.False(File.Exists(Installed("Setup.txt")))
    End Sub

    ''' <summary>
    ''' For each frequency, a last check just past its period is due and one still inside it is not.
    ''' With Never, not even 1000 days make a check due.
    ''' </summary>
    <Theory>
    <InlineData(PrimoSet.UpdateType.Everyday, -2, True)>
    <InlineData(PrimoSet.UpdateType.Everyday, 0, False)>
    <InlineData(PrimoSet.UpdateType.EveryWeek, -8, True)>
    <InlineData(PrimoSet.UpdateType.EveryWeek, -6, False)>
    <InlineData(PrimoSet.UpdateType.EveryMonth, -32, True)>
    <InlineData(PrimoSet.UpdateType.EveryMonth, -27, False)>
    <InlineData(PrimoSet.UpdateType.Never, -1000, False)>
    Public Sub StartUpCheckIsDueByFrequency(ByVal frequency As PrimoSet.UpdateType, ByVal lastCheckDays As Integer, ByVal due As Boolean)
        Dim settings As New PrimoSet.PrimoSet()
        settings.UpdateSet.UpdateFrequency = frequency
        settings.UpdateSet.LastUpdateCheck = Now.AddDays(lastCheckDays)
        Assert.Equal(due, settings.UpdateSet.UpdateNow)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only tests that called Serve started a server.
        If server IsNot Nothing Then server.Kill()
        If Directory.Exists(updates) Then Directory.Delete(updates, True)
        ' The trailing backslash is trimmed to name the app folder itself.
        If Directory.Exists(Installed("").TrimEnd("\"c)) Then Directory.Delete(Installed("").TrimEnd("\"c), True)
    End Sub
End Class
