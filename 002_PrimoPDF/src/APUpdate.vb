Imports System.IO
Imports System.Security.Cryptography
Imports System.Text


''' <summary>
''' Checks a web service for the file list of this application and processor architecture, and
''' compares each offered file against the installed copy. It then reports that nothing is needed,
''' hands the work to a separate elevated updater process, or leaves the remaining files in FileList
''' for FetchFiles. CheckUpdate must run before FetchFiles, because UpdateRequired fills FileList
''' and sets needAdmin, which CheckUpdate then reads to choose a path. Settings in uInfo decide
''' whether messages and the administrator prompt appear, and the prompt's answers are written back
''' into uInfo.
''' </summary>
Public Class APUpdate
    ''' <summary>
    ''' Passed to the service together with the file list request; nothing in this class assigns it.
    ''' </summary>
    Public upURL As String
    Public uInfo As PrimoSet.StartUpdateInfo
    ''' <summary>
    ''' Set by UpdateRequired when a file that will be updated needs elevated rights, and reset to
    ''' False at the start of each check.
    ''' </summary>
    Private needAdmin As Boolean = False
    ''' <summary>
    ''' Files still to fetch after UpdateRequired; set to Nothing once the elevated updater has been
    ''' launched.
    ''' </summary>
    Public FileList As APUpdateRef.FileObj()
    Private APU As APUpdateRef.Service


    Public Sub New(ByRef upInfo As PrimoSet.StartUpdateInfo)
        uInfo = upInfo
        APU = New APUpdateRef.Service
    End Sub

    ''' <summary>
    ''' Collects the offered files that are missing or outdated on disk into FileList and returns
    ''' True when that list is not empty. Each destination starts with APP, SYS32 or WIN, and that
    ''' prefix is replaced by the matching local folder before the file name is appended.
    ''' </summary>
    Private Function UpdateRequired(ByRef FList As APUpdateRef.FileObj()) As Boolean
        Dim req As Boolean = True
        needAdmin = False

        Dim dList As New ArrayList
        For Each fObj As APUpdateRef.FileObj In FList
            Dim dDir As String = Nothing
            Dim pfDir As String = "APP"
            Dim AdminNeeded As Boolean = False
            ' Any begin or end action other than None marks the file as needing elevated rights.
            If Not fObj.EndAction = "None" Or Not fObj.BeginAction = "None" Then AdminNeeded = True
            If (fObj.FileDestination.StartsWith("APP")) Then
                pfDir = "APP"
                dDir = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\syneTix" + fObj.FileDestination.Substring(pfDir.Length)
                ' APP maps to a fixed folder under Program Files. The x86 suffix is removed, so a
                ' 32-bit process on 64-bit Windows still looks in C:\Program Files rather than
                ' C:\Program Files (x86).
                dDir = dDir.Replace("Program Files (x86)", "Program Files")
            ElseIf (fObj.FileDestination.StartsWith("SYS32")) Then
                pfDir = "SYS32"
                dDir = Environment.SystemDirectory + "\" + (fObj.FileDestination.Substring(pfDir.Length))
                AdminNeeded = True
            ElseIf (fObj.FileDestination.StartsWith("WIN")) Then
                pfDir = "WIN"
                ' WIN maps to the parent of the system directory, so C:\Windows\System32 gives
                ' C:\Windows.
                dDir = Path.GetDirectoryName(Environment.SystemDirectory) + "\" + (fObj.FileDestination.Substring(pfDir.Length))
                AdminNeeded = True
            End If
            ' Adds a separator only when the folder path does not already end with one.
            If (Not dDir.EndsWith("\")) Then
                dDir = dDir + "\"
            End If
            dDir = dDir + fObj.FileName
            If (Not File.Exists(dDir)) Then
                dList.Add(fObj)
                needAdmin = needAdmin Or AdminNeeded
            Else
                Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(dDir)

                ' Files without a version resource are compared by creation time instead, and the
                ' installed copy is replaced only when it is older than the offered file's date.
                If (fvi.FileVersion Is Nothing) Then
                    Dim curFile As FileInfo = New FileInfo(dDir)
                    If (curFile.CreationTime < fObj.CreationDate) Then
                        dList.Add(fObj)
                        needAdmin = needAdmin Or AdminNeeded
                    End If
                    ' req is always True here, so an existing file with this name always demands
                    ' elevated rights, whether or not it is outdated.
                    If (Path.GetFileName(dDir) = "PrimoPDF.exe") Then needAdmin = needAdmin Or req
                Else
                    ' An installed file of the same or a newer version is kept.
                    Dim curVer, newVer As Version
                    If (Not fvi.FileVersion = fObj.FileVersion) AndAlso Not (Version.TryParse(fvi.FileVersion, curVer) AndAlso _
                        Version.TryParse(fObj.FileVersion, newVer) AndAlso curVer > newVer) Then
                        dList.Add(fObj)
                        needAdmin = needAdmin Or AdminNeeded
                    End If
                    If (Path.GetFileName(dDir) = "PrimoPDF.exe") Then needAdmin = needAdmin Or req
                End If
            End If
        Next
        FileList = CType(dList.ToArray(GetType(APUpdateRef.FileObj)), APUpdateRef.FileObj())
        ' A length of 0 converts to False and any other length converts to True.
        Return Convert.ToBoolean(FileList.Length)
    End Function

    ''' <summary>
    ''' Starts the separate updater beside this executable, passing AppID, AppVer and AppName as
    ''' space-separated arguments, and clears FileList so nothing is left here for FetchFiles. It
    ''' does nothing when needAdmin is False.
    ''' </summary>
    Private Sub CallAdminUpdate()
        If (needAdmin) Then
            Dim si As ProcessStartInfo
            Dim procParams As String = uInfo.AppID.ToString + " " + uInfo.AppVer + " " + uInfo.AppName
            si = New ProcessStartInfo(Application.StartupPath + "\Primo_Update.exe", procParams)
            Process.Start(si)
            FileList = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when files need updating and none of them needs elevated rights, which
    ''' tells the caller to go on to FetchFiles. Every other outcome returns False, including an
    ''' elevated update that was launched, and messages appear only when CheckNow is set.
    ''' </summary>
    Public Function CheckUpdate() As Boolean
        Try
            Dim flist As APUpdateRef.FileObj()
            Dim procArch As String = Nothing
            ' Unknown or missing architecture values fall back to x86.
            Dim regArch = System.Environment.GetEnvironmentVariable("PROCESSOR_ARCHITECTURE")
            Select Case regArch
                Case "x86"
                    procArch = "x86"
                Case "AMD64"
                    procArch = "x64"
                Case "x64"
                    procArch = "x64"
                Case "IA64"
                    procArch = "x64"
                Case Else
                    procArch = "x86"
            End Select

            APU.CurrentFileList(uInfo.AppID, uInfo.AppVer, procArch, flist, upURL)
            ' flist is read after the service call, and Nothing means no file list came back.
            If Not flist Is Nothing Then 'New version exists
                Dim update As Boolean = False
                update = UpdateRequired(flist)

                If (Not update) Then
                    'No Updates needed because existing files are same or newer version
                    If uInfo.CheckNow Then
                        MessageBox.Show(String.Format(My.Resources.NoUpdates, uInfo.AppName), _
                        String.Format(My.Resources.Updater, uInfo.AppName), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    Return False
                End If

                If (needAdmin) Then 'Administrator Rights Needed to perform updates
                    ' The prompt is turned off and administrator updates were allowed before, so
                    ' the elevated updater is launched without asking.
                    If (Not uInfo.DispAdminPrompt And uInfo.AllowAdmin) Then
                        CallAdminUpdate()
                    ElseIf uInfo.DispAdminPrompt Then

                        'If Administrator update not yet allowed Or Administrator update previously allowed and now to be asked again
                        Dim admin As AdminUpdate = New AdminUpdate
                        Dim bSt As DialogResult
                        bSt = admin.ShowDialog()
                        ' The answer and the do-not-ask box are saved in uInfo so that later
                        ' checks can take the silent branches above or below.
                        If bSt = DialogResult.Yes Then

                            CallAdminUpdate()

                            uInfo.AllowAdmin = True
                            uInfo.DispAdminPrompt = Not admin.DoNotAsk.Checked

                        Else

                            uInfo.AllowAdmin = False
                            uInfo.DispAdminPrompt = Not admin.DoNotAsk.Checked
                            UpdateLog("User Denied Administrator Update")
                        End If
                        admin.Dispose()

                    ElseIf (Not uInfo.DispAdminPrompt And Not uInfo.AllowAdmin) Then
                        If uInfo.CheckNow Then
                            MessageBox.Show(String.Format(My.Resources.UserDeniedAdmin, Environment.NewLine), _
                            String.Format(My.Resources.Updater, uInfo.AppName), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                        UpdateLog("User Denied Administrator Update, NeverAsk enabled")
                    End If
                    ' Any elevated update either ran in the separate process or was refused, so
                    ' this instance has nothing to fetch.
                    Return False
                End If
                Return True
            Else


                If uInfo.CheckNow Then
                    MessageBox.Show(String.Format(My.Resources.NoUpdates, uInfo.AppName), _
                    String.Format(My.Resources.Updater, uInfo.AppName), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Return False
            End If
        Catch ex As Exception
            ' Any failure during the check is treated as no update, and the error message appears
            ' only for a check the user asked for.
            If uInfo.CheckNow Then

                MessageBox.Show(String.Format(My.Resources.ErrorCheck, uInfo.AppName), _
                String.Format(My.Resources.Updater, uInfo.AppName), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        End Try
    End Function

    Public Function FetchFiles() As Boolean
        Try
            ' Downloads the files that CheckUpdate left in FileList, and any exception becomes
            ' False.
            Return APU.FetchFiles(FileList)
        Catch ex As Exception
            Return False
        End Try
    End Function


    'Update all changes to an LOG file 
    Private Sub UpdateLog(ByVal strMsg As String)
        ' Appends one timestamped line to a log file beside the executable, creating the file on
        ' first use.
        Dim logFile As String = System.Windows.Forms.Application.StartupPath & "\APUpdater.Log"
        Dim sW As StreamWriter = New StreamWriter(logFile, True)
        sW.WriteLine("[" + DateTime.Now + "] " + strMsg)
        sW.Close()
    End Sub

    ''' <summary>
    ''' Reverses EncryptString when given the same passphrase, salt, hash name, iterations, IV and
    ''' key size. The derived key has keySize/8 bytes, so a key size of 256 gives 32 bytes.
    ''' </summary>
    Private Shared Function DecryptString(ByVal cipherText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
        Dim initVectorBytes As Byte() = Encoding.ASCII.GetBytes(initVector)
        Dim saltValueBytes As Byte() = Encoding.ASCII.GetBytes(saltValue)
        Dim cipherTextBytes As Byte() = Convert.FromBase64String(cipherText)
        Dim password As PasswordDeriveBytes = New PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)
        Dim keyBytes As Byte() = password.GetBytes(CInt(keySize / 8))
        Dim symmetricKey As RijndaelManaged = New RijndaelManaged()
        symmetricKey.Mode = CipherMode.CBC
        Dim decryptor As ICryptoTransform = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)
        Dim memStream As MemoryStream = New MemoryStream(cipherTextBytes)
        Dim cryptStream As CryptoStream = New CryptoStream(memStream, decryptor, CryptoStreamMode.Read)
        ' The buffer is one element longer than the ciphertext, which is never shorter than the
        ' padded plaintext, and only decryptedByteCount bytes are decoded.
        Dim plainTextBytes As Byte() = New Byte(cipherTextBytes.Length) {}
        Dim decryptedByteCount As Integer = cryptStream.Read(plainTextBytes, 0, plainTextBytes.Length)
        memStream.Close()
        cryptStream.Close()
        Dim plainText As String = Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)
        Return plainText
    End Function

    ''' <summary>
    ''' Encrypts the UTF-8 bytes of the text with a Rijndael CBC key derived from the passphrase and
    ''' salt, and returns Base64. The ASCII IV must be 16 bytes to match the default block size.
    ''' </summary>
    Private Shared Function EncryptString(ByVal plainText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
        Dim initVectorBytes As Byte() = Encoding.ASCII.GetBytes(initVector)
        Dim saltValueBytes As Byte() = Encoding.ASCII.GetBytes(saltValue)
        Dim plainTextBytes As Byte() = Encoding.UTF8.GetBytes(plainText)
        Dim password As PasswordDeriveBytes = New PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)
        Dim keyBytes As Byte() = password.GetBytes(CInt(keySize / 8))
        Dim symmetricKey As RijndaelManaged = New RijndaelManaged()
        symmetricKey.Mode = CipherMode.CBC
        Dim encryptor As ICryptoTransform = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)
        Dim memStream As MemoryStream = New MemoryStream()
        Dim cryptStream As CryptoStream = New CryptoStream(memStream, encryptor, CryptoStreamMode.Write)
        cryptStream.Write(plainTextBytes, 0, plainTextBytes.Length)
        ' FlushFinalBlock writes the padded last block, and memStream.ToArray must come after it
        ' to include that block.
        cryptStream.FlushFinalBlock()
        Dim cipherTextBytes As Byte() = memStream.ToArray()
        memStream.Close()
        cryptStream.Close()
        Dim cipherText As String = Convert.ToBase64String(cipherTextBytes)
        Return cipherText
    End Function
End Class
