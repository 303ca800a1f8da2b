''' <summary>Shell conversion, printing a document, e-mail through Simple MAPI, and the content database.</summary>
Public Class ShellTests
    Implements IDisposable

    Private ReadOnly home As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(home, "config"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(home, "data"))
        ' The folder is created because the tests write files straight into it.
        Directory.CreateDirectory(home)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(home) Then Directory.Delete(home, True)
    End Sub

    Private Shared Function ShellFile() As String
        ' Main looks for the shell settings file in this file under ApplicationData.
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "PrimoPDF", "PrimoShellSet.xml")
    End Function

    <Fact>
    Public Sub AJobWithTheShellFileBecomesThePdfItNamesAndTheFileIsDeleted()
        Dim job = Path.Combine(home, "job.ps")
        File.WriteAllText(job, "%!PS" & vbLf & "/Helvetica findfont 20 scalefont setfont 72 700 moveto (Shell) show showpage" & vbLf)
        Dim shellSet As New PrimoSet.PrimoSet()
        shellSet.AppSet.OutputFileName = Path.Combine(home, "shell.pdf")
        ' The shell file names shell.pdf as output, the name the asserts check.
        shellSet.ToXmlFile(ShellFile())

        ' Main, given one job path, converts it with the shell file's settings.
        Global.PrimoPDF.Program.Main(New String() {job})

        Assert.StartsWith("%PDF", File.ReadAllText(Path.Combine(home, "shell.pdf")))
        ' Main deletes the shell file once it has used it.
        Assert.False(File.Exists(ShellFile()))
    End Sub

    <Fact>
    Public Sub AFileTypeWithoutPrintCommandGivesTheErrorAndNoShellFile()
        Dim doc = Path.Combine(home, "notes.unknowntype")
        File.WriteAllText(doc, "text")
        Dim shellExec As New PrimoSet.PrimoShellExecute(doc)

        ' A file type with no print command must give a nonzero result and an error that names the
        ' file. It must also leave no shell file behind.
        Assert.NotEqual(0, shellExec.PrimoPrintEx())
        Assert.Contains("notes.unknowntype", shellExec.LastError)
        Assert.False(File.Exists(ShellFile()))
    End Sub

    <Fact>
    Public Sub MapiHandsSubjectAndAttachmentToTheMailClient()
        Dim outbox = Path.Combine(home, "outbox")
        ' The mail client is expected to write each message as a file into this outbox folder.
        Environment.SetEnvironmentVariable("PRIMOPDF_OUTBOX", outbox)
        Dim pdf = Path.Combine(home, "sent.pdf")
        File.WriteAllText(pdf, "%PDF-1.4")
        Dim theMapi As New PrimoSet.Mapi
        ' Logon gets no parent window handle.
        Assert.True(theMapi.Logon(IntPtr.Zero))
        theMapi.Attach(pdf)
        Assert.True(theMapi.Send("Convert File from PrimoPDF", ""))
        theMapi.Logoff()

        ' Single fails unless exactly one message was written.
        Dim message = File.ReadAllText(Directory.GetFiles(outbox).Single())
        Assert.Contains("Convert File from PrimoPDF", message)
        Assert.Contains(pdf, message)
    End Sub

    <Fact>
    Public Sub ContentDatabaseUnpacksItsPagesAndAMissingOneFails()
        Dim tool As New APDB.APDBTool()
        Dim dest = Path.Combine(home, "PrimoPDFContent")
        ' The content database is read from the test binaries folder.
        Assert.True(tool.FetchDB(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PrimoPDF.apdb")))
        Assert.True(tool.RetrieveContentUni(dest))
        Assert.True(File.Exists(Path.Combine(dest, "index.htm")))

        ' Fetching a missing database fails, and retrieving content after that fetch fails as
        ' well.
        Assert.False(tool.FetchDB(Path.Combine(home, "missing.apdb")))
        Assert.False(tool.RetrieveContentUni(Path.Combine(home, "other")))
    End Sub
End Class
