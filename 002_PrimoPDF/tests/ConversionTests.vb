Imports System.Diagnostics

''' <summary>Jobs become PDFs through PrimoPDF.ConvertPS with the settings the dialogs leave.</summary>
Public Class ConversionTests
    Implements IDisposable

    ''' <summary>
    ''' Each test object gets its own new, empty temp folder, which every file of the test goes
    ''' into. xUnit builds one instance per test, so out.pdf never survives from another test.
    ''' </summary>
    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete also removes the job files and any log or PostScript copy the
        ' conversion left beside out.pdf.
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' The Helvetica setup comes before the body. The default body draws one word on each of two
    ''' pages, so a good conversion gives the two-page PDF that the page-count asserts rely on.
    ''' </summary>
    Private Function Job(Optional ByVal body As String = "72 700 moveto (One) show showpage 72 700 moveto (Two) show showpage") As String
        Dim ps = Path.Combine(dir, Path.GetRandomFileName() & ".ps")
        File.WriteAllText(ps, "%!PS" & vbLf & "/Helvetica findfont 20 scalefont setfont" & vbLf & body & vbLf)
        Return ps
    End Function

    Private Function Convert(ByVal pSet As PrimoSet.PrimoSet, Optional ByVal body As String = Nothing) As Integer
        ' Every conversion writes the same out.pdf. A second Convert in one test therefore targets
        ' the file the first made, which the append test needs.
        pSet.AppSet.OutputFileName = Path.Combine(dir, "out.pdf")
        ' Each call writes a new job under a random name. ConvertPS's integer is returned as it
        ' is, and the tests read 0 as success.
        Return Global.PrimoPDF.PrimoPDF.ConvertPS(If(body Is Nothing, Job(), Job(body)), pSet)
    End Function

    Private Function PdfInfo(Optional ByVal password As String = Nothing) As String
        ' The password is passed to pdfinfo through -upw before the file name. Without it, an
        ' encrypted file gives pdfinfo's password error instead of the document info.
        Dim args = If(password Is Nothing, "", "-upw " & password & " ") & Path.Combine(dir, "out.pdf")
        Dim p = Process.Start(New ProcessStartInfo("pdfinfo", args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        ' Output and error text are joined, so a single string can be matched whether pdfinfo
        ' succeeded or refused.
        Dim text = p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    <Fact>
    Public Sub JobBecomesPdfWithTheDocumentInfo()
        Dim pSet As New PrimoSet.PrimoSet()
        ' The colon in the title must reach the PDF's info unchanged for the Title match below.
        pSet.PDFSet.PredefinedSetting = "/ebook"
        pSet.DocOps.DocTitle = "Quarterly: Report"
        pSet.DocOps.DocAuthor = "Ann"
        Assert.Equal(0, Convert(pSet))
        Dim info = PdfInfo()
        Assert.Matches("Title: +Quarterly: Report", info)
        Assert.Matches("Author: +Ann", info)
        ' The two showpage operators in Job's default body give the two pages.
        Assert.Matches("Pages: +2", info)
    End Sub

    <Fact>
    Public Sub CustomSettingsReachGhostscript()
        Dim pSet As New PrimoSet.PrimoSet()
        ' With no predefined setting, the asserts expect the individual values set below to appear
        ' on the Ghostscript command line.
        pSet.PDFSet.PredefinedSetting = ""
        pSet.PDFSet.CompatabilityLevel = 3
        pSet.PDFSet.ColorImageDownsampleType = 0
        pSet.PDFSet.MonoImageFilter = 1
        Assert.Equal(0, Convert(pSet))
        Assert.Contains("-dDownsampleColorImages=false", pSet.PDFSet.CommandLine)
        Assert.Contains("-dMonoImageFilter=/FlateEncode", pSet.PDFSet.CommandLine)
        ' CompatabilityLevel 3 is expected to come out as PDF version 1.6.
        Assert.Matches("PDF version: +1.6", PdfInfo())
    End Sub

    <Fact>
    Public Sub PasswordEncryptsWithThePermissionsAskedFor()
        Dim pSet As New PrimoSet.PrimoSet()
        With pSet.SecOps
            .OpenPwd = True
            .UserPassword = "secret"
            .EncryptionKeyLength = 128
            .EncryptionRevNumber = 3
            .PermissionsVal = -3904 ' every right off, as SecProps gives it
        End With
        Assert.Equal(0, Convert(pSet))
        ' Without the user password, pdfinfo cannot open the file, so only its error text comes
        ' back.
        Assert.Contains("Incorrect password", PdfInfo())
        ' With the password, the permissions line must show printing, copying, changing and adding
        ' notes all refused, as the all-off value above asks.
        Assert.Contains("Encrypted:       yes (print:no copy:no change:no addNotes:no", PdfInfo("secret"))
    End Sub

    <Fact>
    Public Sub AppendAddsTheNewPagesToTheExistingPdf()
        ' The first conversion leaves a two-page out.pdf for the appending conversion to extend.
        Assert.Equal(0, Convert(New PrimoSet.PrimoSet()))
        Dim pSet As New PrimoSet.PrimoSet()
        pSet.AppSet.AppendFile = True
        Assert.Equal(0, Convert(pSet))
        ' Each job has two pages, so four proves the pages of the first file were kept.
        Assert.Matches("Pages: +4", PdfInfo())
    End Sub

    <Fact>
    Public Sub LogAndPostScriptCopyOnlyWhenAsked()
        Assert.Equal(0, Convert(New PrimoSet.PrimoSet()))
        ' Or evaluates both checks. Neither a log nor a PostScript copy named after out.pdf may
        ' appear by default.
        Assert.False(File.Exists(Path.Combine(dir, "out.log")) Or File.Exists(Path.Combine(dir, "out.ps")))

        Dim pSet As New PrimoSet.PrimoSet()
        pSet.AppSet.GenConversionLog = True
        pSet.AppSet.SavePS = True
        Assert.Equal(0, Convert(pSet))
        ' The log is expected to hold the Ghostscript command line, recognised here by its
        ' pdfwrite device.
        Assert.Contains("-sDEVICE=pdfwrite", File.ReadAllText(Path.Combine(dir, "out.log")))
        Assert.True(File.Exists(Path.Combine(dir, "out.ps")))
    End Sub

    ''' <summary>
    ''' Creates the PDF of a job in the window as a user does: "Save in a chosen folder" (its dialog accepted on the
    ''' folder offered), the choice after creating, then Create PDF. Returns the messages shown.
    ''' </summary>
    Private Function CreateInWindow(ByVal pSet As PrimoSet.PrimoSet, ByVal folder As String, ByVal afterwards As Integer) As List(Of String)
        ' Config and data locations point into the test folder, so the window reads and writes no
        ' real user files.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", dir)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", dir)
        pSet.AppSet.InputPostscript = Job()
        pSet.AppSet.OutputPath = folder
        Dim win As New Global.PrimoPDF.PrimoPDF(pSet)
        win.Show()
        ' Changing SaveAsBox opens a modal folder dialog, and the assignment below blocks until it
        ' closes. Every 200 ms this timer clicks the accept button of any modal form that has one,
        ' which accepts the folder offered.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Modal AndAlso f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick()
                               Next
                           End Sub
        t.Start()
        win.SaveAsBox.SelectedIndex = 1
        ' The timer stops before Create, so it cannot accept dialogs that Create opens. Those are
        ' closed and collected by MessagesShownBy instead.
        t.Stop()
        pSet.AppSet.PostProcess = afterwards
        Return ScreenTests.MessagesShownBy(AddressOf win.btnCreate.PerformClick)
    End Function

    <Fact>
    Public Sub CreatePdfInTheChosenFolderWithNothingToDoAfterwardsShowsNoFailure()
        Dim pSet As New PrimoSet.PrimoSet()
        ' By the test's name, choice 3 leaves nothing to do after creating, so not a single
        ' message may appear.
        Assert.Empty(CreateInWindow(pSet, dir, 3))
        ' The PDF takes the job file's name with .pdf and lands in the chosen folder.
        Assert.Equal(Path.Combine(dir, Path.GetFileNameWithoutExtension(pSet.AppSet.InputPostscript) & ".pdf"), pSet.AppSet.OutputFileName)
        Assert.True(File.Exists(pSet.AppSet.OutputFileName))
    End Sub

    <Fact>
    Public Sub TheChosenProgramOpensThePdfWithItsPathAsOneArgument()
        ' The space in the folder name tests that the PDF path reaches the viewer as one argument
        ' and is not split.
        Dim folder = Directory.CreateDirectory(Path.Combine(dir, "My Documents")).FullName
        Dim received = Path.Combine(dir, "args.txt")
        Dim viewer = Path.Combine(dir, "viewer")
        ' The script prints each argument on its own line into a .part file, then renames it.
        ' args.txt therefore appears only when complete, and the wait loop never reads half a
        ' file.
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" > '" & received & ".part' && mv '" & received & ".part' '" & received & "'" & vbLf)
        ' chmod makes the script runnable as the chosen program.
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Dim pSet As New PrimoSet.PrimoSet()
        pSet.AppSet.OpenPDF = PrimoSet.OpenPDFType.CustomProgram
        pSet.AppSet.PostCustomPath = viewer

        Assert.Empty(CreateInWindow(pSet, folder, PrimoSet.PostConvType.OpenView))
        ' The viewer runs in its own process. This loop checks for its output up to 50 times, 100
        ' ms apart, for about five seconds.
        For i = 1 To 50
            If File.Exists(received) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' A single line holding the full PDF path proves the path arrived as exactly one argument.
        Assert.Equal({Path.Combine(folder, Path.GetFileNameWithoutExtension(pSet.AppSet.InputPostscript) & ".pdf")}, File.ReadAllLines(received))
    End Sub

    <Fact>
    Public Sub BrokenJobGivesAnErrorAndNoPdf()
        Dim pSet As New PrimoSet.PrimoSet()
        Dim ret As Integer
        ' The body uses names PostScript does not define, so the conversion fails. Its message box
        ' is closed by the timer and its text collected, while the lambda captures the return
        ' code.
        Dim shown = ScreenTests.MessagesShownBy(Sub() ret = Convert(pSet, "/foo bar baz"))
        Assert.NotEqual(0, ret)
        ' LastError must carry the interpreter's "undefined" error text. Exactly one message must
        ' be shown, and no out.pdf may be left behind.
        Assert.Contains("undefined", pSet.LastError)
        Assert.Single(shown)
        Assert.False(File.Exists(Path.Combine(dir, "out.pdf")))
    End Sub
End Class
