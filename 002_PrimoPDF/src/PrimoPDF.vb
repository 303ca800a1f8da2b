Imports System.Runtime.InteropServices

Imports System.IO
Imports System.Net
Imports Microsoft.Win32

Imports PrimoSet


<ComVisible(True)> _
<System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Partial Public Class PrimoPDF

    ''' <summary>
    ''' Win32 call. Passing -1 for both sizes, as ReleaseMemory does, asks Windows to trim the
    ''' process working set as far as it can.
    ''' </summary>
    <DllImport("kernel32.dll", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Private Shared Function SetProcessWorkingSetSize(ByVal hProcess As IntPtr, ByVal dwMinimumWorkingSetSize As Integer, ByVal dwMaximumWorkingSetSize As Integer) As Integer
    End Function

    ''' <summary>
    ''' Names the five preset buttons. CurrentButton holds one of these values so CheckCurrentButton
    ''' knows which flag and image to turn off.
    ''' </summary>
    Private Enum CurrentButtonType

        Screen
        Print
        Prepress
        Ebook
        Custom

    End Enum

#Region "Field Variables"
    Private LastSaveLocation As String = Nothing ' Non cached save file location
    Private OutFile As String = Nothing          ' Output file location
    Private SaveAppend As Boolean = False        ' Boolean value to append a file or not
    ''' <summary>
    ''' Matches the instance CheckUpdates signature so RunAsyncUpdateSettings can run it through
    ''' BeginInvoke. EndInvoke in UpdateCallback copies the ByRef argument back.
    ''' </summary>
    Public Delegate Function UpdateDelegate(ByRef uInfo As PrimoSet.StartUpdateInfo) As Boolean
    Private PDFSet As PrimoSet.PrimoSet = Nothing ' Primo Settings
    ''' <summary>
    ''' The five ...Chk flags drive the button images. Each CheckedChanged handler clears the
    ''' previously selected flag before it sets its own, so after a selection only one flag is True.
    ''' </summary>
    Private ScreenChk As Boolean = True      ' Value is true if btn selected
    Private PrintChk As Boolean = False      ' Value is true if btn selected
    Private eBookChk As Boolean = False      ' Value is true if btn selected
    Private PrePressChk As Boolean = False   ' Value is true if btn selected
    Private CustomChk As Boolean = False     ' Value is true if btn selected
    Private promptViewer As Boolean = True
    Private invPrompt As Boolean = True
    Private machineID As String = ""
    Private XPS As Boolean = False
    Private postProcess As Boolean = False
    Private nonCreateMode As Boolean = False

    ''' <summary>
    ''' Window message constants compared in WndProc. They are the standard Windows codes for the
    ''' session-end query, the session-end notice and the close-app flag carried in LParam.
    ''' </summary>
    Private WM_QUERYENDSESSION As Integer = &H11
    Private ENDSESSION_CLOSEAPP As Integer = &H1
    Private WM_ENDSESSION As Integer = &H16
    ''' <summary>
    ''' Starts as Screen to match ScreenChk = True above. DlgFromPDFSet and the CheckedChanged
    ''' handlers keep it in step with the flags.
    ''' </summary>
    Private CurrentButton As CurrentButtonType = CurrentButtonType.Screen

    ''' <summary>
    ''' Postscript path copied from the settings in Load. It stays empty in settings save mode, and
    ''' ConvertPS and LaunchXPS read it.
    ''' </summary>
    Private inputFile As String
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Builds the form with fresh settings. Every preset image starts off, and DlgFromPDFSet,
    ''' called from Load, turns on the one that matches the stored preset.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Set Images
        Screen.Image = My.Resources.Resources.btn_screen_off
        Print.Image = My.Resources.Resources.btn_print_off
        PrePress.Image = My.Resources.Resources.btn_prepress_off
        eBook.Image = My.Resources.Resources.btn_ebook_off
        Custom.Image = My.Resources.Resources.btn_custom_off

        PDFSet = New PrimoSet.PrimoSet

    End Sub
    ''' <summary>
    ''' Same as the default constructor, except that it works on the settings passed in instead of
    ''' creating a new PrimoSet.
    ''' </summary>
    Public Sub New(ByRef pSet As PrimoSet.PrimoSet)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Set Images
        Screen.Image = My.Resources.Resources.btn_screen_off
        Print.Image = My.Resources.Resources.btn_print_off
        PrePress.Image = My.Resources.Resources.btn_prepress_off
        eBook.Image = My.Resources.Resources.btn_ebook_off
        Custom.Image = My.Resources.Resources.btn_custom_off

        PDFSet = pSet

    End Sub
#End Region

#Region "System Functions"
    ''' <summary>
    ''' Lets the base class process the message first. For session-end messages it then sets the
    ''' result so the application agrees to close, and it saves its state when the session ends.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef msg As System.Windows.Forms.Message)
        MyBase.WndProc(msg)

        ' If system message is query in OS to close APp
        If msg.Msg = WM_QUERYENDSESSION Then
            ' Only a query whose LParam equals the close-app flag gets result 1, which allows the
            ' close. Any other query keeps whatever result the base class set.
            If msg.LParam.ToInt32 = ENDSESSION_CLOSEAPP Then
                ' Return true for system to close app
                msg.Result = New IntPtr(1)
            End If

            ' If system message is app should be closing
        ElseIf msg.Msg = WM_ENDSESSION Then
            ' On a close-app session end, the input postscript is copied to the restart location
            ' when one is configured. The settings are then written through PDFToSet and the
            ' application exits.
            If msg.LParam.ToInt32 = ENDSESSION_CLOSEAPP Then

                ' And evaluates both operands, so RestartInputPostScript is read even when the
                ' input file is missing. Both conditions must hold for the copy to happen.
                If File.Exists(PDFSet.AppSet.InputPostscript) And PDFSet.AppSet.RestartInputPostScript <> String.Empty Then
                    File.Copy(PDFSet.AppSet.InputPostscript, PDFSet.AppSet.RestartInputPostScript)
                End If

                PDFToSet(PDFSet)
                Application.Exit()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Prepares the output target before the user sees the form. It defaults the folder to
    ''' Documents when empty, shows the stored post-process choice, and builds OutputFileName from
    ''' the folder plus the name FetchTitle derives from the postscript.
    ''' </summary>
    Private Sub SetUp(ByVal psFilePath As String)
        ' Set up final output to current directory:
        If PDFSet.AppSet.OutputPath = String.Empty Then
            PDFSet.AppSet.OutputPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If

        ' Setting SelectedIndex raises PostProcessSel_SelectedIndexChanged, which writes the same
        ' value back to AppSet.PostProcess. The combo items must therefore be in the same order as
        ' the post-process values.
        PostProcessSel.SelectedIndex = PDFSet.AppSet.PostProcess

        ' Set an output path based on selected save location
        ' Set up final out put file name
        Dim fname As String = FetchTitle(psFilePath)

        ' Example: folder C:\Docs and a derived name of Report.pdf give C:\Docs\Report.pdf.
        ' SaveFileEx later offers this as the default name.
        PDFSet.AppSet.OutputFileName = PDFSet.AppSet.OutputPath & "\" & fname


    End Sub

    ''' <summary>
    ''' Finds the first line containing the DSC "%%Title:" comment and turns its text into a .pdf
    ''' file name. A null or missing path gives the fixed default name. A file with no title line
    ''' gives the input file's own name with .pdf.
    ''' </summary>
    Private Function FetchTitle(ByVal psFilepath As String) As String

        If psFilepath Is Nothing Or Not System.IO.File.Exists(psFilepath) Then
            Return "MyPrimoPDF.pdf"
        End If

        ' Cached and original
        Dim cachedName As String = Nothing
        ' Keeps the title as it was before character replacement, so the invalid-character dialog
        ' can show both versions.
        Dim origName As String = ""

        Dim invalidChar As Boolean = False

        ' Open stream to file to read title
        Dim rdr As New StreamReader(psFilepath)

        ' Reads one line at a time and stops at the first title line, so a large file is only read
        ' up to its title.
        Dim line As String = rdr.ReadLine

        Dim title As String = "%%Title:"

        While Not line Is Nothing

            If line.Contains(title) Then

                ' Remove drops as many leading characters as the tag is long, which assumes the
                ' tag starts the line.
                cachedName = line.Remove(0, title.Length)
                cachedName = cachedName.Trim
                cachedName = RemoveOfficeTag(cachedName)

                ' Check if filename is valid, if not replace invalid chars
                Dim fileInd As Integer = -1
                ' Any character from the platform's invalid file name list triggers replacement.
                ' The nine Replace calls below change the printable ones to underscores.
                fileInd = cachedName.IndexOfAny(Path.GetInvalidFileNameChars)

                If fileInd >= 0 Then
                    origName = cachedName

                    ' Example: the title "Report: Q1.docx" becomes "Report_ Q1.docx", and the
                    ' statement after this block turns it into "Report_ Q1.pdf".
                    cachedName = cachedName.Replace("<", "_")
                    cachedName = cachedName.Replace(">", "_")
                    cachedName = cachedName.Replace("?", "_")
                    cachedName = cachedName.Replace(":", "_")
                    cachedName = cachedName.Replace("*", "_")
                    cachedName = cachedName.Replace("|", "_")
                    cachedName = cachedName.Replace("\", "_")
                    cachedName = cachedName.Replace("/", "_")
                    cachedName = cachedName.Replace("""", "_")

                    invalidChar = True
                End If

                ' Any extension the title has is swapped for .pdf. A title that is empty after
                ' trimming becomes ".pdf".
                cachedName = System.IO.Path.GetFileNameWithoutExtension(cachedName) & ".pdf"

                Exit While
            End If

            line = rdr.ReadLine

        End While

        ' The prompt appears only when a replacement happened and the user has not switched it
        ' off. The dialog's check box is written back, so unticking it suppresses later prompts
        ' once the settings are saved.
        If invalidChar And PDFSet.AppSet.DispInvalidCharacterPrompt Then

            Dim dlg As New InvalidCharDlg(origName, cachedName)
            dlg.InvShowEach.Checked = PDFSet.AppSet.DispInvalidCharacterPrompt
            dlg.ShowDialog()

            PDFSet.AppSet.DispInvalidCharacterPrompt = dlg.InvShowEach.Checked

        End If


        ' The reader stays open while the dialog is shown and is closed only here.
        rdr.Close()
        rdr = Nothing

        ' In VB a Nothing string compares equal to "", so this also covers the case where no title
        ' line was found. Example: C:\Spool\job42.ps with no title gives job42.pdf.
        If cachedName = "" Then
            cachedName = System.IO.Path.GetFileNameWithoutExtension(psFilepath) & ".pdf"
        End If

        Return cachedName
    End Function

    ''' <summary>
    ''' Strips two fixed application-name prefixes and one suffix that can appear in print job
    ''' titles, so only the document name remains. Replace removes every occurrence, not just a
    ''' leading one.
    ''' </summary>
    Private Function RemoveOfficeTag(ByVal titleStr As String) As String

        titleStr = titleStr.Replace("Microsoft Word - ", "")
        titleStr = titleStr.Replace("Microsoft PowerPoint - ", "")
        titleStr = titleStr.Replace(" - Notepad", "")

        Return titleStr
    End Function

    ''' <summary>
    ''' Selects the preset button that matches the stored PredefinedSetting. "/screen", "/ebook",
    ''' "/prepress", "/printer" and "/custom" map to their own buttons. An empty value means Custom,
    ''' and any other value falls back to Screen.
    ''' </summary>
    Public Sub DlgFromPDFSet()
        ' Uncheck the last button
        CheckCurrentButton(False)


        ' Each branch goes through the matching CheckedChanged handler, which itself calls
        ' PredefinedConfigSet. For "/custom" that stores "", so the stored value ends up empty.
        Dim selSet As String = PDFSet.PDFSet.PredefinedSetting

        If selSet = "/screen" Then
            ScreenChk = True
            Screen_CheckedChanged()
            CurrentButton = CurrentButtonType.Screen

        ElseIf selSet = "/ebook" Then
            eBookChk = True
            eBook_CheckedChanged()
            CurrentButton = CurrentButtonType.Ebook

        ElseIf selSet = "/prepress" Then
            PrePressChk = True
            Prepress_CheckedChanged()
            CurrentButton = CurrentButtonType.Prepress

        ElseIf selSet = "/printer" Then
            PrintChk = True
            Print_CheckedChanged()
            CurrentButton = CurrentButtonType.Print

        ElseIf selSet = "/custom" Then
            CustomChk = True
            Custom_CheckedChanged()
            CurrentButton = CurrentButtonType.Custom

        ElseIf selSet = "" Then
            CustomChk = True
            Custom_CheckedChanged()
            CurrentButton = CurrentButtonType.Custom

        Else
            ' Example: a stored value of "/other" selects Screen and is overwritten with
            ' "/screen".
            ScreenChk = True
            Screen_CheckedChanged()
            PDFSet.PDFSet.PredefinedSetting = "/screen"
            CurrentButton = CurrentButtonType.Screen
        End If
    End Sub

    ''' <summary>
    ''' Writes the settings to the XML file under the roaming application data folder. Unless
    ''' PersistSecInfo is set it first resets the security options, and unless PersistDocInfo is set
    ''' it clears the document info. The reset is made on the passed object, so the in-memory
    ''' settings lose passwords and metadata as well.
    ''' </summary>
    Private Sub PDFToSet(ByRef pSet As PrimoSet.PrimoSet)
        If Not pSet.SecOps.PersistSecInfo Then
            pSet.SecOps.OpenPwd = False
            pSet.SecOps.UserPassword = ""
            pSet.SecOps.EditPwd = False
            pSet.SecOps.OwnerPassword = ""
            pSet.SecOps.EncryptionKeyLength = 0
            pSet.SecOps.EncryptionRevNumber = 0
            pSet.SecOps.CanPrint = True
            pSet.SecOps.CanCopy = True
            pSet.SecOps.CanAnnot = True
            pSet.SecOps.CanEdit = True
        End If

        If Not pSet.DocOps.PersistDocInfo Then
            pSet.DocOps.DocTitle = ""
            pSet.DocOps.DocAuthor = ""
            pSet.DocOps.DocSubject = ""
            pSet.DocOps.DocKeywords = ""
        End If

        ' Combine joins a folder path built by string concatenation with the file name taken from
        ' the resources.
        Dim stPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
                 "\PrimoPDF", My.Resources.Resources.SetFile)

        pSet.ToXmlFile(stPath)
    End Sub

    ''' <summary>
    ''' Shows the save dialog seeded with the current folder and file name. On OK it records the
    ''' chosen folder and file in the settings and returns True. Cancelling returns False (the
    ''' function's default value), and any exception also gives False.
    ''' </summary>
    Private Function SaveFileEx() As Boolean
        Try

            If Not PDFSet.AppSet.OutputPath Is Nothing And Directory.Exists(PDFSet.AppSet.OutputPath) Then
                SavePrimoPDF.InitialDirectory = PDFSet.AppSet.OutputPath
            Else
                SavePrimoPDF.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            End If

            SavePrimoPDF.Filter = "PDF Files(*.pdf)|*.pdf|All Files (*.*)|*.*"
            SavePrimoPDF.FilterIndex = 1
            SavePrimoPDF.DefaultExt = "pdf"

            SavePrimoPDF.FileName = PDFSet.AppSet.OutputFileName

            ' The built-in overwrite question is turned off because HandleExistingEx below handles
            ' an existing file and can also choose to append.
            SavePrimoPDF.OverwritePrompt = False

            If (SavePrimoPDF.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                ' If File exists and checking is enabled, prompt to replace existing file
                If File.Exists(SavePrimoPDF.FileName) And PDFSet.AppSet.DispFileExist Then

                    ' Show FileExists dlg
                    Dim fileExDlg As New HandleExistingEx

                    ' Cancelling the existing-file dialog reopens the save dialog through a
                    ' recursive call, so the user can pick another name. The recursive result
                    ' becomes this call's result.
                    If fileExDlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then

                        Return SaveFileEx()

                    End If

                    ' HandleType 1 selects append, which RunGS turns into running the existing PDF
                    ' before the new postscript. Any other value means overwrite.
                    If fileExDlg.HandleType = 1 Then
                        PDFSet.AppSet.AppendFile = True
                    Else
                        PDFSet.AppSet.AppendFile = False
                    End If

                End If

                Dim selFile As String = SavePrimoPDF.FileName

                PDFSet.AppSet.OutputPath = Path.GetDirectoryName(selFile)
                PDFSet.AppSet.OutputFileName = selFile

                Return True

            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Folder version of SaveFileEx: the user picks a folder and the current file name is kept.
    ''' Example: OutputFileName C:\Docs\Report.pdf and folder D:\Out give D:\Out\Report.pdf. Returns
    ''' True on OK and False on cancel or exception.
    ''' </summary>
    Private Function SaveDirEx() As Boolean
        Try
            ' Set initial path
            If PDFSet.AppSet.OutputPath Is Nothing Or Not Directory.Exists(PDFSet.AppSet.OutputPath) Then
                ' A null or missing folder is reset to Documents in the settings before the dialog
                ' opens, so that change stays even if the user cancels.
                PDFSet.AppSet.OutputPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            End If

            SavePrimoDir.SelectedPath = PDFSet.AppSet.OutputPath

            If (SavePrimoDir.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                Dim selFile As String = SavePrimoDir.SelectedPath

                ' Build the output file path
                selFile = Path.Combine(selFile, Path.GetFileName(PDFSet.AppSet.OutputFileName))

                ' If File exists and checking is enabled, prompt to replace existing file
                If File.Exists(selFile) And PDFSet.AppSet.DispFileExist Then

                    ' Show FileExists dlg
                    Dim fileExDlg As New HandleExistingEx

                    ' Cancel on the existing-file dialog reopens the folder dialog through
                    ' recursion.
                    If fileExDlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        Return SaveDirEx()
                    End If

                    If fileExDlg.HandleType = 1 Then
                        PDFSet.AppSet.AppendFile = True
                    Else
                        PDFSet.AppSet.AppendFile = False
                    End If

                End If


                PDFSet.AppSet.OutputPath = SavePrimoDir.SelectedPath
                PDFSet.AppSet.OutputFileName = selFile

                Return True

            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stores the preset name in the settings. The Nothing check keeps a call made without a
    ''' settings object from throwing.
    ''' </summary>
    Private Sub PredefinedConfigSet(ByVal newConfig As String)

        If Not PDFSet Is Nothing Then
            PDFSet.PDFSet.PredefinedSetting = newConfig
        End If
    End Sub

    ''' <summary>
    ''' Swallows typed characters that file paths cannot contain. Backslash is not in the list, so
    ''' folder separators can still be typed.
    ''' </summary>
    Private Sub OutputPath_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Dim invalidKey As String = "/:*?""<>|"

        If invalidKey.Contains(e.KeyChar.ToString) Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "Form Specific Functions"
    ''' <summary>
    ''' Deletes the local content folder and all of its files when the form closes. Load points the
    ''' browser at index.htm in this same folder when online content is not used.
    ''' </summary>
    Private Sub PrimoPDF_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim tempDir As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\PrimoPDFContent"
        If Directory.Exists(tempDir) Then
            Directory.Delete(tempDir, True)
        End If

    End Sub

    ''' <summary>
    ''' Startup sequence: chooses local or online content for the browser and switches to
    ''' settings-only mode when SaveMode is on. It then selects the preset button, prepares the
    ''' output name and refreshes the status labels. Any exception is shown in a message box and the
    ''' form still opens.
    ''' </summary>
    Private Sub PrimoPDF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Keeps the form above other windows while it comes up. Shown and each dialog-opening
            ' handler turn this off again.
            Me.TopMost = True

            'set the browswer mode depending on updatemode and settings

            If Not CheckUpdateSettings() Or PDFSet.AppSet.EntMode Then
                ' Local content is used when CheckUpdateSettings returns False or enterprise mode
                ' is on. Or evaluates both operands, so CheckUpdateSettings always runs and may
                ' start the background update check.
                Dim tdir As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\PrimoPDFContent"
                Dim tfile As String = tdir & "\index.htm"
                Dim navto As Uri
                ' Collapses doubled separators so that the file URI is well formed.
                navto = New Uri(tfile.Replace("\\", "\"))
                wbContent.Navigate(navto)
                Me.wbContent.AllowNavigation = False
            Else
                wbContent.Navigate(New Uri(My.Resources.Resources.ContentURL))
                Me.Refresh()
                Me.wbContent.AllowNavigation = False
            End If
            Dim psfile As String = String.Empty


            ' Index 0 means ask for the file at creation time. Setting it raises
            ' SaveAsBox_SelectedIndexChanged, which acts only on index 1, so no dialog opens here.
            Me.SaveAsBox.SelectedIndex = 0

            ' Set up the program for conversion if not in save mode
            If Not PDFSet.AppSet.SaveMode Then
                ' Only conversion mode has an input file. In save mode psfile stays empty, so
                ' SetUp falls back to the default output name.
                psfile = PDFSet.AppSet.InputPostscript
            Else
                Me.btnCreate.Text = My.Resources.Resources.SaveSettings
                Me.SaveAsBox.Enabled = False
                nonCreateMode = True
            End If

            If PDFSet.AppSet.OutputPath = String.Empty Then
                PDFSet.AppSet.OutputPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            End If
            ' DlgFromPDFSet runs before SetUp, and both run after OutputPath has been given its
            ' default.
            DlgFromPDFSet()
            SetUp(psfile)

            inputFile = psfile


            SetLabelText()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Converts an XPS input by running gxps.exe from the program folder with pdfwrite arguments,
    ''' writing to OutputFileName; both paths are quoted so they may contain spaces. Returns 0 only
    ''' when the tool exists and exits within 15 seconds, and its exit code is not read. A missing
    ''' tool, a timeout or an exception gives -1.
    ''' </summary>
    Private Function LaunchXPS() As Integer

        Try

            Dim gxpsPath As String = Application.StartupPath & "\gxps.exe"

            If File.Exists(gxpsPath) Then


                Dim outputFile As String = PDFSet.AppSet.OutputFileName
                Dim proc As Process
                Dim procInfo As New ProcessStartInfo(gxpsPath)

                ' Set the arguments for conversion.
                procInfo.Arguments = "-dNOPAUSE -sDEVICE=pdfwrite " & _
                                        "-sOutputFile=" & """" & outputFile & """" & " " & """" & Me.inputFile & """"

                ' Runs the tool without showing a console window.
                procInfo.WindowStyle = ProcessWindowStyle.Hidden

                ' Start the process and wait for exit. 15 sec timeout.
                proc = Process.Start(procInfo)

                If proc.WaitForExit(15000) Then
                    Return 0
                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Error Converting XPS to PDF")
        End Try

        Return -1

    End Function

    ''' <summary>
    ''' Copies the installation ID into machineID, which PrepPrimo_Browser appends to the login page
    ''' address.
    ''' </summary>
    Private Sub LoadGUID()

        machineID = PDFSet.AppSet.InstallationID


    End Sub

    ''' <summary>
    ''' Decides whether the browser shows online content and, when an update check is due, starts
    ''' one. Returns False in enterprise mode or when StreamlinePrimo is off, and True without a
    ''' check when AutoUpdate or UpdateNow is off. Otherwise it stamps the check time, starts the
    ''' background check and returns True.
    ''' </summary>
    Private Function CheckUpdateSettings() As Boolean
        If PDFSet.AppSet.EntMode Then
            Return False
        ElseIf Not PDFSet.StreamSet.StreamlinePrimo Then
            Return False
        ElseIf Not PDFSet.UpdateSet.AutoUpdate Then
            Return True
        ElseIf Not PDFSet.UpdateSet.UpdateNow Then
            Return True
        End If

        ' The time is recorded before the check starts, so a check that later fails still counts
        ' as done.
        PDFSet.UpdateSet.LastUpdateCheck = Now()

        ' Set up thread args
        Dim upinfo As New StartUpdateInfo("PrimoPDF", Convert.ToInt32(My.Resources.Resources.PIDString), Me.ProductVersion)
        upinfo.uType = PDFSet.UpdateSet.UpdateFrequency
        upinfo.DispAdminPrompt = PDFSet.UpdateSet.DispAdminUpdate
        upinfo.AllowAdmin = PDFSet.UpdateSet.AllowAdminUpdates

        RunAsyncUpdateSettings(upinfo)

        Return True

    End Function

    ''' <summary>
    ''' Runs on a thread-pool thread when the background check ends. EndInvoke copies the ByRef
    ''' StartUpdateInfo, which the check may have changed, back into info. Its two admin flags are
    ''' then stored in the settings.
    ''' </summary>
    Public Sub UpdateCallback(ByVal result As IAsyncResult)

        Dim ud As UpdateDelegate = CType(result.AsyncState, UpdateDelegate)

        Dim info As StartUpdateInfo = Nothing

        ud.EndInvoke(info, result)

        PDFSet.UpdateSet.AllowAdminUpdates = info.AllowAdmin
        PDFSet.UpdateSet.DispAdminUpdate = info.DispAdminPrompt

    End Sub
    ''' <summary>
    ''' Starts CheckUpdates on a thread-pool thread through the delegate's BeginInvoke and returns
    ''' at once. The delegate itself is passed as the state object so UpdateCallback can call
    ''' EndInvoke on it.
    ''' </summary>
    Public Function RunAsyncUpdateSettings(ByRef uInfo As PrimoSet.StartUpdateInfo) As Boolean

        ' Check for updates asyncronously
        Dim UpDele As New UpdateDelegate(AddressOf Me.CheckUpdates)
        Dim UpdCallback As New AsyncCallback(AddressOf UpdateCallback)

        ' Run the method async
        UpDele.BeginInvoke(uInfo, UpdCallback, UpDele)


    End Function


    ''' <summary>
    ''' Background body of the update check. It does nothing in enterprise mode; otherwise, when the
    ''' shared overload reports an update, it shows the PromptUpdate dialog with that result on this
    ''' background thread.
    ''' </summary>
    Public Function CheckUpdates(ByRef uInfo As PrimoSet.StartUpdateInfo) As Boolean

        Dim apUp As APUpdate
        If PDFSet.AppSet.EntMode Then
            Return False
        ElseIf CheckUpdates(uInfo, apUp) Then
            Dim diag As PromptUpdate = New PromptUpdate(apUp)
            diag.ShowDialog()
        End If


    End Function

    Private Sub ThreadCheckUpdates(ByVal status As Object)

        Dim par As PrimoSet.StartUpdateInfo = CType(status, PrimoSet.StartUpdateInfo)

    End Sub
    ''' <summary>
    ''' Builds an APUpdate from the info and returns its CheckUpdate result. The object is handed
    ''' back through updCheck so the caller can show it.
    ''' </summary>
    Public Shared Function CheckUpdates(ByRef uInfo As PrimoSet.StartUpdateInfo, ByRef updCheck As APUpdate) As Boolean

        updCheck = New APUpdate(uInfo)

        Return updCheck.CheckUpdate()


    End Function

    ''' <summary>
    ''' Refreshes both status labels, and in XPS mode also disables the settings panel.
    ''' </summary>
    Private Sub SetLabelText()
        SetLabelTextDoc()
        SetLabelTextSec()

        If XPS Then
            SettingsPanel.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Lists which document fields are filled. Example: with title and author set, text is the
    ''' DTitle text, ", ", the DAuthor text and ", "; Trim removes the trailing space and Trim(","c)
    ''' the last comma. With no fields set, the label shows the Empty text and the panel gets its
    ''' off image.
    ''' </summary>
    Private Sub SetLabelTextDoc()
        Dim text As String = String.Empty

        If PDFSet.DocOps.DocTitle.Length > 0 Then
            text &= My.Resources.Resources.DTitle & ", "
        End If

        If PDFSet.DocOps.DocAuthor.Length > 0 Then
            text &= My.Resources.Resources.DAuthor & ", "
        End If

        If PDFSet.DocOps.DocSubject.Length > 0 Then
            text &= My.Resources.Resources.DSubject & ", "
        End If

        If PDFSet.DocOps.DocKeywords.Length > 0 Then
            text &= My.Resources.Resources.DKeywords & ", "
        End If

        text = text.Trim
        text = text.Trim(","c)

        If text = String.Empty Then
            text = My.Resources.Resources.Empty
            PropPanel.BackgroundImage = My.Resources.Resources.bar_docprop_off
        Else
            PropPanel.BackgroundImage = My.Resources.Resources.bar_docprop_on
        End If

        lblDocStatus.Text = text

    End Sub

    ''' <summary>
    ''' Picks one security summary in order of precedence: both passwords, then open only, then edit
    ''' only. With neither, the label shows the None text and the panel gets its off image.
    ''' </summary>
    Private Sub SetLabelTextSec()

        Dim text As String = String.Empty

        If PDFSet.SecOps.OpenPwd And PDFSet.SecOps.EditPwd Then
            text = My.Resources.Resources.PasswordRequiredBoth
        ElseIf PDFSet.SecOps.OpenPwd Then
            text = My.Resources.Resources.PasswordToOpen
        ElseIf PDFSet.SecOps.EditPwd Then
            text = My.Resources.Resources.PasswordRequiredEdit
        End If

        If text = String.Empty Then
            text = My.Resources.Resources.None
            SecPanel.BackgroundImage = My.Resources.Resources.bar_security_off
        Else
            SecPanel.BackgroundImage = My.Resources.Resources.bar_security_on
        End If

        lblSecStatus.Text = text

    End Sub

    ''' <summary>
    ''' Drops TopMost so the modal dialog is not covered. On OK the settings are replaced by the
    ''' dialog's copy; the status labels are not refreshed here.
    ''' </summary>
    Private Sub Options_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Options.Click

        Me.TopMost = False

        Dim frmOptions As New PrimoOptions(PDFSet)

        If frmOptions.ShowDialog() = Windows.Forms.DialogResult.OK Then

            PDFSet = frmOptions.Settings

        End If
    End Sub

    ''' <summary>
    ''' Sets the flag of the currently selected button and redraws it through its handler. With
    ''' False, the handler only swaps in the off image, which is how a previous selection is
    ''' cleared.
    ''' </summary>
    Private Sub CheckCurrentButton(ByVal check As Boolean)
        Select Case CurrentButton
            Case CurrentButtonType.Custom
                CustomChk = check
                Custom_CheckedChanged()
            Case CurrentButtonType.Ebook
                eBookChk = check
                eBook_CheckedChanged()
            Case CurrentButtonType.Prepress
                PrePressChk = check
                Prepress_CheckedChanged()
            Case CurrentButtonType.Print
                PrintChk = check
                Print_CheckedChanged()
            Case CurrentButtonType.Screen
                ScreenChk = check
                Screen_CheckedChanged()
        End Select
    End Sub
    ''' <summary>
    ''' On OK the edited settings replace PDFSet, and only the security label is refreshed.
    ''' </summary>
    Private Sub Security_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Security.Click

        Dim frmSecProps As SecProps

        Me.TopMost = False

        frmSecProps = New SecProps(PDFSet)

        If frmSecProps.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PDFSet = frmSecProps.settings
            SetLabelTextSec()
        End If
    End Sub

    ''' <summary>
    ''' On OK the edited settings replace PDFSet, and only the document label is refreshed.
    ''' </summary>
    Private Sub DocProps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocProps.Click

        Dim frmDocProps As DocProps

        Me.TopMost = False

        frmDocProps = New DocProps(PDFSet)

        If frmDocProps.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PDFSet = frmDocProps.settings
            SetLabelTextDoc()
        End If
    End Sub

    ''' <summary>
    ''' With CustomChk set, it clears the previous button, marks Custom as on, shows its description
    ''' and stores an empty preset name. Otherwise it only shows the off image. The other four
    ''' CheckedChanged handlers work the same way with their own preset names.
    ''' </summary>
    Private Sub Custom_CheckedChanged()

        If CustomChk Then
            CheckCurrentButton(False)
            ' When Custom was already the current button, CheckCurrentButton(False) above set
            ' CustomChk to False, so it is set again here.
            CustomChk = True
            Custom.Image = My.Resources.Resources.btn_custom_on
            Me.lblPresetDesc.Text = My.Resources.Resources.Custom
            PredefinedConfigSet("")
            CurrentButton = CurrentButtonType.Custom
        Else
            Custom.Image = My.Resources.Resources.btn_custom_off
        End If

    End Sub

    Private Sub Screen_CheckedChanged()

        If ScreenChk Then
            CheckCurrentButton(False)
            ' Restores the flag that CheckCurrentButton cleared when Screen was already the
            ' current button.
            ScreenChk = True
            Screen.Image = My.Resources.Resources.btn_screen_on
            Me.lblPresetDesc.Text = My.Resources.Resources.Screen
            PredefinedConfigSet("/screen")
            CurrentButton = CurrentButtonType.Screen
        Else
            Screen.Image = My.Resources.Resources.btn_screen_off
        End If

    End Sub

    Private Sub Print_CheckedChanged()

        If PrintChk Then
            CheckCurrentButton(False)
            PrintChk = True
            Print.Image = My.Resources.Resources.btn_print_on
            Me.lblPresetDesc.Text = My.Resources.Resources.Print
            ' The Print button stores "/printer", the value DlgFromPDFSet maps back to this
            ' button.
            PredefinedConfigSet("/printer")
            CurrentButton = CurrentButtonType.Print
        Else
            Print.Image = My.Resources.Resources.btn_print_off
        End If

    End Sub

    Private Sub eBook_CheckedChanged()

        If eBookChk Then
            CheckCurrentButton(False)
            eBookChk = True
            eBook.Image = My.Resources.Resources.btn_ebook_on
            Me.lblPresetDesc.Text = My.Resources.Resources.Ebook
            PredefinedConfigSet("/ebook")
            CurrentButton = CurrentButtonType.Ebook
        Else
            eBook.Image = My.Resources.Resources.btn_ebook_off
        End If

    End Sub


    Private Sub Prepress_CheckedChanged()

        If PrePressChk Then
            CheckCurrentButton(False)

            PrePressChk = True
            PrePress.Image = My.Resources.Resources.btn_prepress_on
            Me.lblPresetDesc.Text = My.Resources.Resources.PrePress
            PredefinedConfigSet("/prepress")
            CurrentButton = CurrentButtonType.Prepress
        Else
            PrePress.Image = My.Resources.Resources.btn_prepress_off
        End If

    End Sub


    ''' <summary>
    ''' Index 1 means the folder was already chosen when the box changed, so creation goes ahead
    ''' without a dialog. Index 0 and any other value open the save dialog through AskAtCreation.
    ''' </summary>
    Private Function CreatePDFPathEx() As Boolean

        Select Case SaveAsBox.SelectedIndex

            Case 0
                Return AskAtCreation()
            Case 1
                Return True
            Case Else
                Return AskAtCreation()
        End Select

    End Function

    Private Function AskAtCreation() As Boolean
        Return SaveFileEx()
    End Function

    ''' <summary>
    ''' Wrapper called by SaveAsBox_SelectedIndexChanged, which does not use its result.
    ''' </summary>
    Private Function SaveInDirectory() As Boolean
        Return SaveDirEx()
    End Function

    ''' <summary>
    ''' Main action. In save mode it only writes the settings and closes with OK. Otherwise it gets
    ''' the output path and converts the postscript or XPS input. It runs post-processing on success
    ''' or shows the error on failure, then saves the settings in either case.
    ''' </summary>
    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Dim ConvSuccess As Integer = -1

        Me.TopMost = False

        If PDFSet.AppSet.SaveMode Then
            PDFToSet(PDFSet)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
            Return
        End If

        ' A cancelled or failed path dialog leaves the form open without converting.
        If Not CreatePDFPathEx() Then
            Return
        End If

        If Not XPS Then

            ConvSuccess = ConvertPS(inputFile, PDFSet)

        Else
            ConvSuccess = LaunchXPS()

        End If

        ' Check success, if fail, report it
        If ConvSuccess = 0 Then
            ' PostProcess value 3 skips the step; HandlePostProcess acts only on Attach and
            ' OpenView in any case.
            If PDFSet.AppSet.PostProcess <> 3 Then HandlePostProcess()
        Else
            Dim err As String = PDFSet.LastError

            ' Example: an empty LastError and code -1 give "Unknown Error (-1)", which is inserted
            ' into the ConversionFailed resource text.
            If err.Length = 0 Then
                err = "Unknown Error (" & ConvSuccess.ToString & ")"
            End If

            Dim msg As String = String.Format(My.Resources.Resources.ConversionFailed, err)

            MessageBox.Show(msg)

        End If

        ' Runs after both success and failure, so changes such as a cleared viewer prompt are
        ' saved.
        PDFToSet(PDFSet)

        ' PrepPrimo_Browser sets postProcess; while it is True the form stays open for the browser
        ' step.
        If Not postProcess Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sends the file as a mail attachment through the MAPI wrapper, with a fixed subject and an
    ''' empty body. The Finally block is empty, so exceptions from these calls reach the caller.
    ''' </summary>
    Private Sub SendMail(ByVal file As String)
        Try
            Dim theMapi As New PrimoSet.Mapi
            theMapi.Logon(IntPtr.Zero)
            theMapi.Attach(file)
            theMapi.Send("Convert File from PrimoPDF", "")
            theMapi.Logoff()
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Attach mails the output file and OpenView opens it; other values do nothing.
    ''' </summary>
    Private Sub HandlePostProcess()
        Select Case PDFSet.AppSet.PostProcess

            Case PrimoSet.PostConvType.Attach
                SendMail(PDFSet.AppSet.OutputFileName)

            Case PrimoSet.PostConvType.OpenView
                OpenPDF()

        End Select
    End Sub

    ''' <summary>
    ''' Opens the finished PDF with the program the settings choose. CustomProgram runs
    ''' PostCustomPath with the file as its argument, and DefPDFViewer looks up the program
    ''' registered for the file's extension. Returns False only when an exception is thrown.
    ''' </summary>
    Private Function OpenPDF() As Boolean
        Try
            Select Case PDFSet.AppSet.OpenPDF

                Case PrimoSet.OpenPDFType.CustomProgram

                    RunAppWithArg(PDFSet.AppSet.PostCustomPath)

                Case PrimoSet.OpenPDFType.DefPDFViewer

                    Dim defApp As String = GetAssociatedProgram(IO.Path.GetExtension(PDFSet.AppSet.OutputFileName))

                    ' When no program is registered, the user is asked at most once whether to
                    ' open a web page. PromptWhenNoViewer is cleared whatever the answer, and
                    ' btnCreate_Click saves that change.
                    If defApp = String.Empty Then
                        If PDFSet.AppSet.PromptWhenNoViewer Then

                            Dim prompt As String = String.Format(My.Resources.Resources.NoViewer, vbCrLf)

                            If MessageBox.Show(prompt, "PrimoPDF", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                Process.Start("http://www.lanvitia.com/professional/trial.asp")
                            End If

                            PDFSet.AppSet.PromptWhenNoViewer = False

                        End If
                    Else
                        ' The registered viewer gets the file, as the shell's open verb does it.
                        Process.Start(defApp.Trim(), """" & PDFSet.AppSet.OutputFileName & """")
                    End If

            End Select

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads the open command for an extension from HKEY_CLASSES_ROOT. The extension key's default
    ''' value gives the ProgID, and ProgID\shell\open\command gives the command line. A missing key
    ''' or value raises an exception, and the function returns "".
    ''' </summary>
    Public Shared Function GetAssociatedProgram(ByVal FileExtension As String) As String

        Dim RegKey As RegistryKey = Registry.ClassesRoot
        Dim workKey As RegistryKey = Registry.ClassesRoot

        Dim sProgID As String

        Dim parts() As String

        'add period to extension if not present
        Try

            ' Adds the leading dot when it is missing. An empty extension makes Substring throw,
            ' which also returns "".
            If Not FileExtension.Substring(0, 1) = "." Then
                FileExtension = "." & FileExtension
            End If
            RegKey = RegKey.OpenSubKey(FileExtension.Trim)
            sProgID = RegKey.GetValue("")
            workKey = workKey.OpenSubKey(sProgID & "\shell\open\command")
            ' Splitting on quotes separates a quoted program path. Example: "C:\View\v.exe" "%1"
            ' splits into "", C:\View\v.exe, " ", %1 and "", so parts(0) is empty and parts(1) is
            ' the program.
            parts = Split(workKey.GetValue(Nothing), """")

            ' An unquoted command such as C:\v.exe %1 stays whole in parts(0) and becomes
            ' "C:\v.exe " once %1 is removed. OpenPDF trims the trailing space.
            If parts(0).Trim.Length > 0 Then
                Return parts(0).Replace("%1", "")
            Else
                Return parts(1).Replace("%1", "")
            End If

        Catch
            Return ""

        End Try

    End Function

    ''' <summary>
    ''' Starts AppPath through the shell with the quoted output file as its only argument. Returns
    ''' False if the start throws.
    ''' </summary>
    Private Function RunAppWithArg(ByVal AppPath As String) As Boolean

        Try

            Dim AppInfo As New ProcessStartInfo
            AppInfo.Arguments = """" & PDFSet.AppSet.OutputFileName & """"
            AppInfo.FileName = AppPath
            AppInfo.UseShellExecute = True
            Process.Start(AppInfo)

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Conversion entry point for the form and GenerateFax. It appends the document info pdfmarks
    ''' to the postscript file itself, then runs the engine through RunGS. A non-zero result also
    ''' copies GSAPI.LastError into the settings for the caller's message. Returns 0 on success and
    ''' otherwise the engine code or -1.
    ''' </summary>
    Public Shared Function ConvertPS(ByVal psFilePath As String, ByRef pSet As PrimoSet.PrimoSet) As Integer
        Try

            ' The marks are written into the input file, so the file is changed permanently, and a
            ' copy saved by RunGS includes them. The result of this call is not checked.
            AddPDFMarks(psFilePath, pSet)
            Dim ret As Integer = RunGS(psFilePath, pSet)
            If ret <> 0 Then pSet.LastError = PrimoSet.GSAPI.LastError
            Return ret

        Catch ex As Exception
            ReportError(ex)
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Builds the same document info pdfmark block as the file-based overload, but as a single
    ''' string that RunGSByte sends after the document. Text fields are written as UTF-16 hex
    ''' strings, and empty fields are left out.
    ''' </summary>
    Private Shared Function AddPDFMarks(ByRef ConvProps As PrimoSet.PrimoSet) As String
        Try

            Dim marks As String = ""

            marks = String.Format("[ /Creator <{0}>", StringToHex("PDF360"))

            If ConvProps.DocOps.DocSubject <> "" Then
                marks = String.Format("{0}{1}/Subject <{2}>", marks, Environment.NewLine, StringToHex(ConvProps.DocOps.DocSubject))
            End If

            If ConvProps.DocOps.DocTitle <> "" Then
                marks = String.Format("{0}{1}/Title <{2}>", marks, Environment.NewLine, StringToHex(ConvProps.DocOps.DocTitle))
            End If

            If ConvProps.DocOps.DocAuthor <> "" Then
                marks = String.Format("{0}{1}/Author <{2}>", marks, Environment.NewLine, StringToHex(ConvProps.DocOps.DocAuthor))
            End If

            If ConvProps.DocOps.DocKeywords <> "" Then
                marks = String.Format("{0}{1}/Keywords <{2}>", marks, Environment.NewLine, StringToHex(ConvProps.DocOps.DocKeywords))
            End If

            marks = String.Format("{0}{1}/Producer <{2}>", marks, Environment.NewLine, StringToHex("syneTix, Inc."))

            Dim dt As DateTime
            Dim delta As TimeSpan

            dt = DateTime.Now

            ' The offset is UTC minus local time. Example: at 10:00 local in a zone five hours
            ' behind UTC, delta is +5:00, so the suffix is "-05'00'".
            delta = dt.ToUniversalTime() - dt

            ' Produces a PDF date of the form yyyyMMddHHmmss, then a sign, hh and mm. A custom
            ' TimeSpan format prints no sign, so the sign comes only from the If expression.
            Dim buf As String = String.Format("{0:yyyy}{0:MM}{0:dd}{0:HH}{0:mm}{0:ss}{1}{2:hh}'{2:mm}'", dt, _
                                              If(delta > TimeSpan.Zero, "-", "+"), delta)

            marks = String.Format("{0}{1}/CreationDate (D:{2})", marks, Environment.NewLine, buf)

            marks = String.Format("{0}{1}/ModDate (D:{2})", marks, Environment.NewLine, buf)

            ' The DOCINFO pdfmark closes the bracket opened before /Creator.
            marks = String.Format("{0}{1}/DOCINFO pdfmark", marks, Environment.NewLine)

            Return marks

        Catch ex As Exception
            ReportError(ex.Message)
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Alternative runner that feeds the postscript to the engine line by line from memory and adds
    ''' the pdfmark string at the end. It writes to a temporary file, which is moved to the final
    ''' name on success. Logging is forced on during the run and restored on both the success and
    ''' the conversion-failure paths.
    ''' </summary>
    Private Shared Function RunGSByte(ByVal psFilePath As String, ByRef pSet As PrimoSet.PrimoSet) As Integer

        Try

            Dim keepLog As Boolean = pSet.AppSet.GenConversionLog
            Dim finFile As String = pSet.AppSet.OutputFileName

            ' GetTempFileName creates an empty file in the temp folder and returns its path. The
            ' engine writes there, while finFile keeps the real target.
            pSet.AppSet.OutputFileName = System.IO.Path.GetTempFileName

            ' The format string has no placeholder, so timeInfo is always "_Conversion".
            Dim timeInfo As String = String.Format("_Conversion", Now())

            pSet.AppSet.GenConversionLog = True ' Need log for error info
            pSet.AppSet.ConversionLogPath = System.IO.Path.GetTempPath() & _
                                               System.IO.Path.GetFileNameWithoutExtension(pSet.AppSet.OutputFileName) & _
                                               timeInfo & ".log"

            ' The argument array is built only after the temporary output name and log path have
            ' been set in pSet.
            Dim args() As String = pSet.GetPDFSettingsArray

            Dim gs As New PrimoSet.GSAPI(args)

            ' An engine that fails to start returns -1 before any input is read.
            If gs.IsInvalid Then

                ReportError("PDF Engine failed to initialize (Incorrect Parameters): " & pSet.PDFSet.CommandLine)

                Return -1

            End If

            ' Read in entire file so the file is not locked
            Dim buf() As Byte = IO.File.ReadAllBytes(psFilePath)
            ' Create new memory stream for ps file
            Dim memstm As New System.IO.MemoryStream(buf)
            ' Create stream reader for memory stream
            Dim strmRdr As New System.IO.StreamReader(memstm)

            ' The whole file is already held in memory, so the input file is not kept open while
            ' the engine runs.
            Dim errC As Integer = gs.RunStringBegin()

            ' Read lines until file is read and streams are closed
            Dim nextLine As String
            ' Lines are fed while the stream has data and the engine code is 0 or -106; any other
            ' code stops reading early. Each line gets its newline back because ReadLine strips
            ' it.
            While Not strmRdr.EndOfStream And (errC = -106 Or errC = 0)
                nextLine = strmRdr.ReadLine & Environment.NewLine
                errC = gs.RunStringContinue(nextLine)
            End While

            ' The marks are sent after the whole document. RunStringEnd overwrites the code from
            ' this call, so only its result decides success.
            errC = gs.RunStringContinue(AddPDFMarks(pSet))
            errC = gs.RunStringEnd()

            strmRdr.Close()
            memstm.Close()

            If errC <> 0 Then
                If Not gs.IsInvalid Then
                    gs.Dispose(pSet.AppSet.GenConversionLog, pSet.PDFSet.CommandLine)
                    ReportError("PDF creation failed: " & errC.ToString)
                    gs = Nothing
                End If

                ' On failure the log is deleted unless the user keeps logs. A kept log moves to
                ' the program folder as the final file name plus "_Conversion.log", replacing any
                ' older one.
                If Not keepLog And File.Exists(pSet.AppSet.ConversionLogPath) Then
                    File.Delete(pSet.AppSet.ConversionLogPath)
                ElseIf keepLog And File.Exists(pSet.AppSet.ConversionLogPath) Then
                    Dim savedLog As String = Application.StartupPath & "\" & System.IO.Path.GetFileNameWithoutExtension(finFile) & timeInfo & ".log"
                    If File.Exists(savedLog) Then
                        File.Delete(savedLog)
                    End If
                    File.Move(pSet.AppSet.ConversionLogPath, savedLog)
                End If

                ' Replace true log value
                pSet.AppSet.GenConversionLog = keepLog

                Return errC
            End If


            ' Kill GSWrapper
            If Not gs.IsInvalid Then
                gs.Dispose(pSet.AppSet.ConversionLogPath, pSet.PDFSet.CommandLine)
                gs = Nothing
            End If

            ' An existing file at the target is deleted first so that File.Move, which does not
            ' overwrite, can succeed.
            If File.Exists(finFile) Then
                File.Delete(finFile)
            End If

            File.Move(pSet.AppSet.OutputFileName, finFile)

            If Not keepLog And File.Exists(pSet.AppSet.ConversionLogPath) Then
                File.Delete(pSet.AppSet.ConversionLogPath)
            ElseIf keepLog And File.Exists(pSet.AppSet.ConversionLogPath) Then
                Dim savedLog As String = Application.StartupPath & "\" & System.IO.Path.GetFileNameWithoutExtension(finFile) & timeInfo & ".log"
                If File.Exists(savedLog) Then
                    File.Delete(savedLog)
                End If
                File.Move(pSet.AppSet.ConversionLogPath, savedLog)
            End If

            pSet.AppSet.OutputFileName = finFile
            pSet.AppSet.GenConversionLog = keepLog

            Return 0
        Catch ex As Exception
            ReportError(ex)
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Runner used by ConvertPS. It points the engine at a temporary output and log under the
    ''' common application data folder, then runs the postscript file, or in append mode the
    ''' existing PDF followed by it. On success it replaces the target with the temporary file.
    ''' OutputFileName is put back only on the success path; the log flag is put back on both the
    ''' success and the conversion-failure paths.
    ''' </summary>
    Private Shared Function RunGS(ByVal psFilePath As String, ByRef pSet As PrimoSet.PrimoSet) As Integer

        Try
            Dim keepLog As Boolean = pSet.AppSet.GenConversionLog
            Dim finFile As String = pSet.AppSet.OutputFileName
            ' Append needs an existing target; when the target is missing, the run falls back to a
            ' plain conversion.
            If pSet.AppSet.AppendFile AndAlso Not System.IO.File.Exists(finFile) Then
                pSet.AppSet.AppendFile = False
            End If
            Dim app As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            ' Only the file name of a fresh temp file is reused, placed in the common application
            ' data folder. Example: a temp path ending in tmp1A2B.tmp gives that
            ' folder\tmp1A2B.tmp, and the log becomes tmp1A2B.log there.
            pSet.AppSet.OutputFileName = app & "\" & System.IO.Path.GetFileName(System.IO.Path.GetTempFileName)
            Dim timeInfo As String = ""
            ' Logging is forced on so the engine has a log for this run. The user's setting is
            ' held in keepLog.
            pSet.AppSet.GenConversionLog = True

            pSet.AppSet.ConversionLogPath = app & "\" & _
                                               System.IO.Path.GetFileNameWithoutExtension(pSet.AppSet.OutputFileName) & _
                                               timeInfo & ".log"
            pSet.AppSet.InputPostscript = psFilePath
            ' The postscript, which already carries the pdfmarks from ConvertPS, is copied beside
            ' the target with a .ps extension, replacing any older copy. Example: C:\Out\a.pdf
            ' gives C:\Out\a.ps.
            If (pSet.AppSet.SavePS) Then
                Dim dest As String = System.IO.Path.GetDirectoryName(finFile) & "\" & _
                                            System.IO.Path.GetFileNameWithoutExtension(finFile) & timeInfo & ".ps"

                If IO.File.Exists(dest) Then
                    IO.File.Delete(dest)
                End If

                IO.File.Copy(psFilePath, dest)
            End If

            Dim args() As String = pSet.GetPDFSettingsArray
            Dim gs As New PrimoSet.GSAPI(args)

            If gs.IsInvalid Then
                ReportError("PDF Engine failed to initialize (Incorrect Parameters): " & pSet.PDFSet.CommandLine)
                Return -1
            End If

            Dim errC As Integer = -1

            If pSet.AppSet.AppendFile Then
                ' Example: target C:\Out\a.pdf and input C:\Tmp\j.ps give "(C:/Out/a.pdf) run
                ' (C:/Tmp/j.ps) run". Forward slashes are used because a backslash starts an
                ' escape inside a PostScript string.
                Dim str As String = String.Format("({0}) run ({1}) run", finFile, pSet.AppSet.InputPostscript)
                str = str.Replace("\", "/")
                errC = gs.RunString(str)
            Else
                errC = gs.RunFile(psFilePath)
            End If

            If errC <> 0 Then
                If Not gs.IsInvalid Then
                    gs.Dispose(pSet.AppSet.ConversionLogPath, pSet.PDFSet.CommandLine)
                    ReportError("PDF creation failed: " & errC.ToString)
                    gs = Nothing
                End If

                If Not keepLog And File.Exists(pSet.AppSet.ConversionLogPath) Then
                    File.Delete(pSet.AppSet.ConversionLogPath)
                ElseIf keepLog And File.Exists(pSet.AppSet.ConversionLogPath) Then
                    ' A kept log goes beside the target under the target's name. Example:
                    ' C:\Out\a.pdf gives C:\Out\a.log, replacing any older log.
                    Dim savedLog As String = System.IO.Path.GetDirectoryName(finFile) & "\" & _
                                            System.IO.Path.GetFileNameWithoutExtension(finFile) & timeInfo & ".log"
                    If File.Exists(savedLog) Then
                        File.Delete(savedLog)
                    End If
                    File.Move(pSet.AppSet.ConversionLogPath, savedLog)
                End If

                pSet.AppSet.GenConversionLog = keepLog
                Return errC
            End If

            If Not gs.IsInvalid Then
                ' The engine is disposed before its output file is moved.
                gs.Dispose(pSet.AppSet.ConversionLogPath, pSet.PDFSet.CommandLine)
                gs = Nothing
            End If

            ' Deleting first lets File.Move, which does not overwrite, take the target name. In
            ' append mode the old content is already part of the new file.
            If File.Exists(finFile) Then
                File.Delete(finFile)
            End If
            File.Move(pSet.AppSet.OutputFileName, finFile)


            If Not keepLog And File.Exists(pSet.AppSet.ConversionLogPath) Then
                File.Delete(pSet.AppSet.ConversionLogPath)
            ElseIf keepLog And File.Exists(pSet.AppSet.ConversionLogPath) Then
                Dim savedLog As String = System.IO.Path.GetDirectoryName(finFile) & "\" & _
                                         System.IO.Path.GetFileNameWithoutExtension(finFile) & timeInfo & ".log"
                If File.Exists(savedLog) Then
                    File.Delete(savedLog)
                End If
                File.Move(pSet.AppSet.ConversionLogPath, savedLog)
            End If

            ' finFile becomes OutputFileName again, so post-processing and the saved settings see
            ' the real path.
            pSet.AppSet.OutputFileName = finFile
            pSet.AppSet.GenConversionLog = keepLog

            Return 0

        Catch ex As Exception
            ReportError(ex)
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Both overloads show the text with a fixed caption and return False, the default value.
    ''' </summary>
    Private Overloads Shared Function ReportError(ByVal ex As Exception) As Boolean
        MessageBox.Show(ex.Message, "PrimoPDF")
    End Function

    Private Overloads Shared Function ReportError(ByVal msg As String) As Boolean
        MessageBox.Show(msg, "PrimoPDF")
    End Function

    ''' <summary>
    ''' Encodes text as a PDF hex string in UTF-16: the FEFF byte-order mark, then each character's
    ''' code unit as four lowercase hex digits. Example: "Hi" gives FEFF00480069. Characters outside
    ''' the BMP come out as two surrogate code units.
    ''' </summary>
    Private Shared Function StringToHex(ByVal str As String) As String
        Dim ret As String = "FEFF"

        For i As Integer = 0 To str.Length - 1
            ret += AscW(str.Chars(i)).ToString("x4")
        Next

        Return ret
    End Function


    ''' <summary>
    ''' Appends the document info pdfmark to the end of the postscript file, after the document
    ''' content. Each part is written by a separate AppendAllText call, with no separators between
    ''' parts. A missing file returns False without writing; an exception is reported and returns
    ''' False.
    ''' </summary>
    Private Shared Function AddPDFMarks(ByVal psFilePath As String, ByRef pSet As PrimoSet.PrimoSet) As Boolean
        Try
            If Not File.Exists(psFilePath) Then
                Return False
            End If

            ' Write the pdf marks
            File.AppendAllText(psFilePath, "[ /Creator (" & My.Resources.Resources.Creator & ")")

            ' Only non-empty fields are added. Creator and Producer are literal strings from the
            ' resources, while these fields use hex strings.
            If pSet.DocOps.DocSubject <> "" Then
                File.AppendAllText(psFilePath, "/Subject <" & StringToHex(pSet.DocOps.DocSubject) & ">")
            End If

            If pSet.DocOps.DocTitle <> "" Then
                File.AppendAllText(psFilePath, "/Title <" & StringToHex(pSet.DocOps.DocTitle) & ">")
            End If

            If pSet.DocOps.DocAuthor <> "" Then
                File.AppendAllText(psFilePath, "/Author <" & StringToHex(pSet.DocOps.DocAuthor) & ">")
            End If

            If pSet.DocOps.DocKeywords <> "" Then
                File.AppendAllText(psFilePath, "/Keywords <" & StringToHex(pSet.DocOps.DocKeywords) & ">")
            End If

            File.AppendAllText(psFilePath, "/Producer (" & My.Resources.Resources.Producer & ")")

            Dim dt As DateTime
            Dim delta As TimeSpan

            dt = DateTime.Now

            ' Same offset and sign rule as the string overload above.
            delta = dt.ToUniversalTime() - dt

            Dim buf As String = String.Format("{0:yyyy}{0:MM}{0:dd}{0:HH}{0:mm}{0:ss}{1}{2:hh}'{2:mm}'", dt, If(delta > TimeSpan.Zero, "-", "+"), delta)

            File.AppendAllText(psFilePath, "/CreationDate (D:" + buf + ")")

            File.AppendAllText(psFilePath, "/ModDate (D:" + buf + ")")


            File.AppendAllText(psFilePath, "/DOCINFO pdfmark")

            Return True

        Catch ex As Exception
            ReportError(ex)
            Return False
        End Try

    End Function
#End Region

#Region "Button Functions"

    ''' <summary>
    ''' Closing here does not call PDFToSet, so changes made in this session are not saved.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Closing the window ends the program and, unlike Application.Exit under Mono, raises FormClosed.
        Me.Close()

    End Sub


    ''' <summary>
    ''' Stores the selected index directly as PostProcess, so the combo items must follow the order
    ''' of the post-process values, including the value 3 that btnCreate_Click skips.
    ''' </summary>
    Private Sub PostProcessSel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PostProcessSel.SelectedIndexChanged
        PDFSet.AppSet.PostProcess = PostProcessSel.SelectedIndex
    End Sub

#End Region

#Region "Mouse Functions"

    ''' <summary>
    ''' Each preset button click sets its flag and lets its CheckedChanged handler clear the old
    ''' selection and store the preset name.
    ''' </summary>
    Private Sub Screen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Screen.Click
        ScreenChk = True
        Screen_CheckedChanged()
    End Sub

    Private Sub Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Print.Click
        PrintChk = True
        Print_CheckedChanged()
    End Sub

    Private Sub eBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eBook.Click
        eBookChk = True
        eBook_CheckedChanged()
    End Sub

    Private Sub PrePress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrePress.Click
        PrePressChk = True
        Prepress_CheckedChanged()
    End Sub

    ''' <summary>
    ''' The Custom dialog opens first, and Custom becomes the selected preset afterwards whether the
    ''' dialog returned OK or not. CustomChk is set before the dialog opens, so the rollover
    ''' handlers leave the image alone while it is showing.
    ''' </summary>
    Private Sub Custom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Custom.Click
        Me.TopMost = False

        Dim frmCustomPrefs As CustomPrefs

        CustomChk = True

        frmCustomPrefs = New CustomPrefs(PDFSet)

        If frmCustomPrefs.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PDFSet = frmCustomPrefs.settings
        End If

        Custom_CheckedChanged()
    End Sub

    ''' <summary>
    ''' Shows the rollover image only for an unselected button, so a selected button keeps its on
    ''' image. The leave handler restores the off image under the same rule, and the other buttons'
    ''' enter and leave handlers follow this pattern.
    ''' </summary>
    Private Sub Custom_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Custom.MouseEnter

        If Not CustomChk Then
            Custom.Image = My.Resources.Resources.btn_custom_roll
        End If

    End Sub

    Private Sub Custom_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Custom.MouseLeave
        If Not CustomChk Then
            Custom.Image = My.Resources.Resources.btn_custom_off
        End If
    End Sub

    Private Sub eBook_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles eBook.MouseEnter

        If Not eBookChk Then
            eBook.Image = My.Resources.Resources.btn_ebook_roll
        End If

    End Sub

    Private Sub eBook_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles eBook.MouseLeave
        If Not eBookChk Then
            eBook.Image = My.Resources.Resources.btn_ebook_off
        End If
    End Sub

    Private Sub PrePress_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrePress.MouseEnter
        If Not PrePressChk Then
            PrePress.Image = My.Resources.Resources.btn_prepress_roll
        End If
    End Sub

    Private Sub PrePress_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrePress.MouseLeave
        If Not PrePressChk Then
            PrePress.Image = My.Resources.Resources.btn_prepress_off
        End If
    End Sub

    Private Sub Print_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Print.MouseEnter
        If Not PrintChk Then
            Print.Image = My.Resources.Resources.btn_print_roll
        End If
    End Sub

    Private Sub Print_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Print.MouseLeave
        If Not PrintChk Then
            Print.Image = My.Resources.Resources.btn_print_off
        End If

    End Sub

    Private Sub Screen_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Screen.MouseEnter
        If Not ScreenChk Then
            Screen.Image = My.Resources.Resources.btn_screen_roll
        End If
    End Sub


    Private Sub Screen_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Screen.MouseLeave
        If Not ScreenChk Then
            Screen.Image = My.Resources.Resources.btn_screen_off
        End If
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Drops TopMost once the form is on screen, so it comes up in front without staying above
    ''' other windows, then trims memory.
    ''' </summary>
    Private Sub PrimoPDF_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Me.TopMost = False

        ' Make sure we did not use too much memory
        ReleaseMemory()

    End Sub

#End Region

#Region "Private Helper Functions"
    ''' <summary>
    ''' Forces a full collection and runs pending finalizers, then on NT-family Windows asks the OS
    ''' to trim the working set through SetProcessWorkingSetSize with -1, -1. Errors are shown in a
    ''' message box, not thrown.
    ''' </summary>
    Friend Sub ReleaseMemory()
        Try
            GC.Collect()
            GC.WaitForPendingFinalizers()
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                SetProcessWorkingSetSize(System.Diagnostics.Process.GetCurrentProcess().Handle, -1, -1)
            End If
        Catch ex As Exception
            ReportError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Timer step that grows the browser toward the top-left corner. Each tick moves it 7 px left
    ''' and 5 px up, stopping at 5, and adds 7 px of width up to 620 and 5 px of height up to 360.
    ''' Example: from (40, 30) both coordinates reach 5 after five ticks, and the next tick disables
    ''' the timer.
    ''' </summary>
    Private Sub ExpandBrowser_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandBrowser.Tick
        Dim X, Y As Integer
        Dim XComplete As Boolean = False
        Dim YComplete As Boolean = False

        If Me.wbContent.Location.X > 5 Then
            X = Me.wbContent.Location.X - 7
            If X < 5 Then
                X = 5
            End If
        Else
            XComplete = True
            X = Me.wbContent.Location.X
        End If

        If Me.wbContent.Location.Y > 5 Then
            Y = Me.wbContent.Location.Y - 5
            If Y < 5 Then
                Y = 5
            End If
        Else
            YComplete = True
            Y = Me.wbContent.Location.Y
        End If

        ' Once both coordinates are at 5, the timer stops before any size change, so the final
        ' size is what the last moving tick left.
        If YComplete And XComplete Then

            Me.ExpandBrowser.Enabled = False
            Exit Sub

        End If

        Me.wbContent.Location = New Point(X, Y)

        If Not XComplete Then
            Me.wbContent.Width = Me.wbContent.Width + 7
            If Me.wbContent.Width > 620 Then
                Me.wbContent.Width = 620
            End If
        End If

        ' Height keeps growing while below 360 even after Y has reached 5, as long as X is still
        ' moving.
        If Not YComplete Or Me.wbContent.Height < 360 Then
            Me.wbContent.Height = Me.wbContent.Height + 5
            If Me.wbContent.Height > 360 Then
                Me.wbContent.Height = 360
            End If
        End If


    End Sub

    ''' <summary>
    ''' Public so that page script can call it once the form is exposed through ObjectForScripting.
    ''' It shows a fixed message, then opens the output file through the shell when an associated
    ''' program exists.
    ''' </summary>
    Public Sub ShowPreview()
        MessageBox.Show("ShowPreview")
        Dim s As String = GetAssociatedProgram(IO.Path.GetExtension(PDFSet.AppSet.OutputFileName))

        If s = String.Empty Then
        Else
            Process.Start(PDFSet.AppSet.OutputFileName)
        End If

    End Sub

    ''' <summary>
    ''' Converts the job into a temporary PDF, uploads it with PUT to put_url and deletes the
    ''' temporary file. Unless the upload returned "-1", it then sends the browser to complete_url.
    ''' A failed conversion stops here.
    ''' </summary>
    Public Sub GenerateFax(ByVal put_url As String, ByVal complete_url As String)

        ' The output name is replaced by a temp file path before conversion, so RunGS writes
        ' there. Afterwards OutputFileName still names that file, which is deleted below.
        PDFSet.AppSet.OutputFileName = System.IO.Path.GetTempFileName

        Dim result As Integer = ConvertPS(PDFSet.AppSet.InputPostscript, PDFSet)

        If result = 0 Then
            Dim retStr As String
            retStr = PUTFilesToURL(put_url, PDFSet.AppSet.OutputFileName)

            If IO.File.Exists(PDFSet.AppSet.OutputFileName) Then
                IO.File.Delete(PDFSet.AppSet.OutputFileName)
            End If

            ' A failed upload ("-1") does not go on to the completion page.
            If retStr <> "-1" Then wbContent.Navigate(complete_url)
        End If


    End Sub

    Public Sub CloseForm()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uploads the file with an HTTP PUT using the current Windows credentials and returns the
    ''' response body as text. Any exception closes the open streams and returns "-1", the marker
    ''' GenerateFax checks for.
    ''' </summary>
    Private Function PUTFilesToURL(ByVal url As String, ByVal file As String) As String

        Dim fs As FileStream = Nothing
        Dim newStream As Stream = Nothing
        Try
            fs = New FileStream(file, FileMode.Open)
            Dim req As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            req.Method = "PUT"
            req.ContentLength = fs.Length
            req.AllowWriteStreamBuffering = True

            req.Credentials = CredentialCache.DefaultCredentials
            newStream = req.GetRequestStream()

            ' VB array bounds are inclusive, so this buffer holds Length + 1 bytes; only Length
            ' bytes are read and written.
            Dim pbuff() As Byte = New [Byte](CInt(fs.Length)) {}
            fs.Read(pbuff, 0, CInt(fs.Length))

            newStream.Write(pbuff, 0, CInt(fs.Length))
            fs.Close()
            newStream.Close()


            Dim response As HttpWebResponse

            Dim wr As WebResponse = req.GetResponse

            response = CType(wr, HttpWebResponse)
            Dim responseStream As Stream = wr.GetResponseStream
            Dim reader As New StreamReader(responseStream)

            Dim retStr As String = reader.ReadToEnd

            wr.Close()

            response.Close()

            Return retStr

        Catch ex As Exception
            ' The file is deleted after the upload, so neither stream may stay open.
            If fs IsNot Nothing Then fs.Close()
            If newStream IsNot Nothing Then newStream.Close()
            Return "-1"
        End Try

    End Function

    ''' <summary>
    ''' Switches the form into browser mode. It disables the other controls, lets the browser
    ''' navigate to the login page with machineID in the query string, brings the browser forward
    ''' and starts the ExpandBrowser animation. ObjectForScripting exposes the form's public
    ''' members, such as GenerateFax and CloseForm, to page script, which requires the ComVisible
    ''' class attribute. postProcess keeps btnCreate_Click from closing the form.
    ''' </summary>
    Private Sub PrepPrimo_Browser()

        ' Disable elements
        SettingsPanel.Enabled = False
        SavePanel.Enabled = False
        Options.Enabled = False
        btnCancel.Enabled = False
        btnCreate.Enabled = False

        ' Navigate to php invocation
        Me.wbContent.AllowNavigation = True
        wbContent.Navigate(New Uri("https://php.ixmevia.com/ext-2.1/primofaxui/staging/login.php?mid=" & Me.machineID))
        wbContent.BringToFront()

        Me.ExpandBrowser.Enabled = True

        Me.wbContent.ObjectForScripting = Me

        Me.postProcess = True
    End Sub

    ''' <summary>
    ''' Opens the about dialog with the current settings. No Handles clause connects this method to
    ''' an event.
    ''' </summary>
    Private Sub AboutLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim p As New AboutPrimoPDF(PDFSet)
        p.ShowDialog()
    End Sub

    ''' <summary>
    ''' Choosing index 1 opens the folder dialog at once, so the target is fixed before Create is
    ''' pressed, and CreatePDFPathEx then skips the save dialog.
    ''' </summary>
    Private Sub SaveAsBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsBox.SelectedIndexChanged

        If SaveAsBox.SelectedIndex = 1 Then
            SaveInDirectory()
        End If
    End Sub

    ''' <summary>
    ''' Opens the about dialog modally with the current settings.
    ''' </summary>
    Private Sub AboutBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutBtn.Click
        Dim p As New AboutPrimoPDF(PDFSet)
        p.ShowDialog()
    End Sub

    Private Sub lblSecStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSecStatus.Click

    End Sub
#End Region
End Class
