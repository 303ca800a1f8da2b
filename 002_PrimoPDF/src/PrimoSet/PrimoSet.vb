Imports System.IO
Imports System.Xml.Serialization
Imports Microsoft.Win32
Imports license_library.standard
Imports license_library.standard.License
Imports license_library.standard.Models.License
Imports license_library.standard.Models.Types

''' <summary>
''' PDF permission flags, numbered from 1 as in the PDF specification.
''' </summary>
Public Enum PDF_ASBit
    ''' <summary>
    ''' Bit n counts 2^(n-1) in a PDF permission value, so Print (3) is 4 and EditModify (4) is 8.
    ''' </summary>
    Print = 3
    EditModify = 4
    CopyExtract = 5
    EditAnnot = 6
    FillFormFields = 9
    ExtractAccess = 10
    EditConstruct = 11
    print_hires = 12
End Enum

Namespace Global.PrimoSet

    ''' <summary>Which section ToXmlFile writes; All writes every section.</summary>
    Public Enum LoadType
        ''' <summary>
        ''' All is 0 and is ToXmlFile's default, which writes the whole object.
        ''' </summary>
        All
        AppSet
        StreamSet
        UpdateSet
        PDFSet
        DocOps
        SecOps
    End Enum

    ''' <summary>What follows a conversion, in the order of the main window's list.</summary>
    Public Enum PostConvType
        ''' <summary>
        ''' AppSettings stores this choice as a plain Integer, so these values are what the settings
        ''' file holds.
        ''' </summary>
        OpenView = 0
        Attach = 1
    End Enum

    Public Enum OpenPDFType
        DefPDFViewer = 0
        CustomProgram = 1
    End Enum

    Public Enum UpdateType
        Everyday
        EveryWeek
        EveryMonth
        Never
    End Enum

    ''' <summary>
    ''' MemberwiseClone gives each section an independent copy, because every section field is a
    ''' value type, an enum or an immutable String.
    ''' </summary>
    Public Class Section
        Public Function Copy() As Object
            Return MemberwiseClone()
        End Function
    End Class

    Public Class AppSettings : Inherits Section
        Public OutputPath As String = ""
        Public OutputFileName As String = ""
        Public AppendFile As Boolean = False
        Public DispFileExist As Boolean = True
        Public DispInvalidCharacterPrompt As Boolean = True
        Public GenConversionLog As Boolean = False
        Public ConversionLogPath As String = ""
        Public SavePS As Boolean = False
        Public PostProcess As Integer = PostConvType.OpenView
        Public OpenPDF As OpenPDFType = OpenPDFType.DefPDFViewer
        Public PostCustomPath As String = ""
        Public PromptWhenNoViewer As Boolean = True
        Public LastOptionCtrl As String = ""
        ''' <summary>
        ''' A new GUID is made whenever an AppSettings is constructed. When a file is loaded,
        ''' XmlSerializer replaces it only if the file has the element, so a file without one gets a
        ''' fresh ID.
        ''' </summary>
        Public InstallationID As String = Guid.NewGuid().ToString()
        ' Run-time state: never read from or written to a settings file.
        <XmlIgnore()> Public EntMode As Boolean = False
        <XmlIgnore()> Public SaveMode As Boolean = False
        <XmlIgnore()> Public InputPostscript As String = ""
        <XmlIgnore()> Public RestartInputPostScript As String = ""
    End Class

    Public Class StreamSettings : Inherits Section
        Public StreamlinePrimo As Boolean = False
        Public NeverAsk As Boolean = False
        ''' <summary>
        ''' Date.MinValue here means the user has never been asked.
        ''' </summary>
        Public LastAsk As Date = Date.MinValue
    End Class

    Public Class UpdateSettings : Inherits Section
        Public AutoUpdate As Boolean = True
        Public UpdateFrequency As UpdateType = UpdateType.EveryWeek
        ''' <summary>
        ''' From Date.MinValue, UpdateNow is True at once for every frequency except Never.
        ''' </summary>
        Public LastUpdateCheck As Date = Date.MinValue
        Public AllowAdminUpdates As Boolean = False
        Public DispAdminUpdate As Boolean = True

        ''' <summary>True when the chosen frequency has passed since the last check.</summary>
        Public ReadOnly Property UpdateNow() As Boolean
            Get
                ' A check on a Monday at 10:00 makes the weekly setting due from the next Monday
                ' at 10:00. AddMonths clamps to the month's last day, so a check on the 31st is
                ' due again on the 30th of a 30-day month.
                Select Case UpdateFrequency
                    Case UpdateType.Everyday
                        Return LastUpdateCheck.AddDays(1) <= Now
                    Case UpdateType.EveryWeek
                        Return LastUpdateCheck.AddDays(7) <= Now
                    Case UpdateType.EveryMonth
                        Return LastUpdateCheck.AddMonths(1) <= Now
                    Case Else
                        Return False
                End Select
            End Get
        End Property
    End Class

    Public Class PDFSettings : Inherits Section
        ''' <summary>
        ''' A non-empty value makes GetPDFSettingsArray pass -dPDFSETTINGS alone and ignore all the
        ''' image fields. An empty string switches to the detailed image arguments.
        ''' </summary>
        Public PredefinedSetting As String = "/screen"
        ' Index into the PDF version list: 1.3, 1.4, 1.5, 1.6.
        Public CompatabilityLevel As Integer = 1
        Public Resolution As Integer = 600
        Public AutoRotatePages As Boolean = True
        ' Downsample types index None, Average, Bicubic, Subsample.
        Public ColorImageDownsampleType As Integer = 2
        Public ColorImageDownsampleFrom As Integer = 225
        Public ColorImageResolution As Integer = 150
        ''' <summary>
        ''' The threshold is formatted with the invariant culture, so 1.5 is written as "1.5" even
        ''' where the decimal separator is a comma.
        ''' </summary>
        Public ColorImageDownsampleThreshold As Double = 1.5
        Public ConvertCMYKImagesToRGB As Boolean = False
        Public GrayImageDownsampleType As Integer = 2
        Public GrayImageDownsampleFrom As Integer = 225
        Public GrayImageResolution As Integer = 150
        Public GrayImageDownsampleThreshold As Double = 1.5
        Public MonoImageDownsampleType As Integer = 2
        Public MonoImageDownsampleFrom As Integer = 450
        Public MonoImageResolution As Integer = 300
        Public MonoImageDownsampleThreshold As Double = 1.5
        ' Index into CCITTFax, Flate, RunLength.
        Public MonoImageFilter As Integer = 0
        ''' <summary>The arguments of the last GetPDFSettingsArray, for the conversion log.</summary>
        <XmlIgnore()> Public CommandLine As String = ""
    End Class

    Public Class DocSettings : Inherits Section
        Public DocTitle As String = ""
        Public DocAuthor As String = ""
        Public DocSubject As String = ""
        Public DocKeywords As String = ""
        Public PersistDocInfo As Boolean = False
    End Class

    Public Class SecSettings : Inherits Section
        Public OpenPwd As Boolean = False
        Public UserPassword As String = ""
        Public EditPwd As Boolean = False
        Public OwnerPassword As String = ""
        ''' <summary>
        ''' The key length, revision and PermissionsVal reach Ghostscript only when OpenPwd or
        ''' EditPwd is set.
        ''' </summary>
        Public EncryptionKeyLength As Integer = 0
        Public EncryptionRevNumber As Integer = 0
        Public CanPrint As Boolean = True
        Public CanPrintHighRes As Boolean = True
        Public CanCopy As Boolean = True
        Public CanEdit As Boolean = True
        Public CanAnnot As Boolean = True
        Public CanModifyForms As Boolean = True
        Public CanAssemble As Boolean = True
        Public CanExtract As Boolean = False
        ' Every right granted; reserved bits 1 and 2 clear.
        Public PermissionsVal As Integer = -4
        Public PersistSecInfo As Boolean = False
    End Class

    ''' <summary>What an update check needs to know and what it answers about administrator updates.</summary>
    Public Class StartUpdateInfo
        Public AppName As String
        Public AppID As Integer
        Public AppVer As String
        ''' <summary>
        ''' These defaults match UpdateSettings: weekly checks, no administrator updates, and the
        ''' administrator prompt shown.
        ''' </summary>
        Public uType As UpdateType = UpdateType.EveryWeek
        Public CheckNow As Boolean = False
        Public AllowAdmin As Boolean = False
        Public DispAdminPrompt As Boolean = True

        Public Sub New(ByVal appName As String, ByVal appID As Integer, ByVal appVer As String)
            Me.AppName = appName
            Me.AppID = appID
            Me.AppVer = appVer
        End Sub
    End Class

    ''' <summary>
    ''' The program's settings, stored as one XML file per user (ApplicationData\PrimoPDF) with an
    ''' all-users copy as the fallback.
    ''' </summary>
    Public Class PrimoSet
        ''' <summary>
        ''' The sections are public fields so XmlSerializer writes each one as its own element, and
        ''' the constructor from a file and Clone replace them as whole objects.
        ''' </summary>
        Public AppSet As New AppSettings
        Public StreamSet As New StreamSettings
        Public UpdateSet As New UpdateSettings
        Public PDFSet As New PDFSettings
        Public DocOps As New DocSettings
        Public SecOps As New SecSettings
        <XmlIgnore()> Public LastError As String = ""

        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor. It leaves every section at its
        ''' defaults.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>Reads the settings file when it exists; otherwise keeps the defaults.</summary>
        Public Sub New(ByVal path As String)
            If Not File.Exists(path) Then Return
            Using rdr As New StreamReader(path)
                ' XmlSerializer builds a second PrimoSet and the sections are taken from it. A
                ' section missing from the file keeps its defaults, and a malformed file makes
                ' Deserialize throw out of this constructor.
                Dim loaded = CType(New XmlSerializer(GetType(PrimoSet)).Deserialize(rdr), PrimoSet)
                AppSet = loaded.AppSet
                StreamSet = loaded.StreamSet
                UpdateSet = loaded.UpdateSet
                PDFSet = loaded.PDFSet
                DocOps = loaded.DocOps
                SecOps = loaded.SecOps
            End Using
        End Sub

        Public Function Clone() As PrimoSet
            ' The sections are replaced with copies so that edits to the clone do not reach this
            ' object. Run-time fields such as EntMode, InputPostscript and CommandLine come along
            ' in the copies.
            Dim c = CType(MemberwiseClone(), PrimoSet)
            c.AppSet = CType(AppSet.Copy(), AppSettings)
            c.StreamSet = CType(StreamSet.Copy(), StreamSettings)
            c.UpdateSet = CType(UpdateSet.Copy(), UpdateSettings)
            c.PDFSet = CType(PDFSet.Copy(), PDFSettings)
            c.DocOps = CType(DocOps.Copy(), DocSettings)
            c.SecOps = CType(SecOps.Copy(), SecSettings)
            Return c
        End Function

        ''' <summary>Writes the settings; with one section named, the file's other sections stay.</summary>
        Public Sub ToXmlFile(ByVal path As String, Optional ByVal part As LoadType = LoadType.All)
            Dim toWrite As PrimoSet = Me
            If part <> LoadType.All Then
                ' The file is read back (defaults if it is absent) and only the named section is
                ' swapped in by reference. For example, ToXmlFile(path, LoadType.PDFSet) writes
                ' this object's PDFSet beside the AppSet and the other sections already on disk.
                toWrite = New PrimoSet(path)
                Select Case part
                    Case LoadType.AppSet : toWrite.AppSet = AppSet
                    Case LoadType.StreamSet : toWrite.StreamSet = StreamSet
                    Case LoadType.UpdateSet : toWrite.UpdateSet = UpdateSet
                    Case LoadType.PDFSet : toWrite.PDFSet = PDFSet
                    Case LoadType.DocOps : toWrite.DocOps = DocOps
                    Case LoadType.SecOps : toWrite.SecOps = SecOps
                End Select
            End If
            ' path must include a folder, since GetDirectoryName of a bare file name is empty and
            ' CreateDirectory rejects that.
            Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
            ' StreamWriter replaces any existing file, so the written file holds only what toWrite
            ' serializes.
            Using wr As New StreamWriter(path)
                Dim ser As New XmlSerializer(GetType(PrimoSet))
                ser.Serialize(wr, toWrite)
            End Using
        End Sub

        ''' <summary>False when the user cannot be told or the per-user settings folder cannot be made.</summary>
        Public Shared Function SetUserAccess() As Boolean
            Try
                If String.IsNullOrEmpty(Environment.UserName) Then Return False
                ' It is the same folder that PrimoShellExecute builds for its settings files.
                Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PrimoPDF")
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>The serial key an install stores (per user first, then machine); empty when none.</summary>
        Public Function FetchSNKey() As String
            For Each hive In New String() {"HKEY_CURRENT_USER", "HKEY_LOCAL_MACHINE"}
                ' Registry.GetValue gives Nothing both when the key is missing and when the value
                ' is, so either case moves on to the next hive.
                Dim key = Registry.GetValue(hive & "\Software\PrimoPDF", "SerialKey", Nothing)
                If key IsNot Nothing AndAlso key.ToString() <> String.Empty Then Return key.ToString()
            Next
            Return String.Empty
        End Function

        ''' <summary>
        ''' Asks the licence service whether the key licenses the module; 1 for a validated licence,
        ''' 0 for anything else.
        ''' </summary>
        Public Function CheckLicense(ByVal moduleNo As Integer, ByVal snKey As String) As Integer
            Try
                ' The library is configured and initialized on every call. Any exception, from
                ' configuration or from validation, returns 0 with its message in LastError, while
                ' a validation that merely fails returns 0 and leaves LastError unchanged.
                Dim cfg = Global.PrimoPDF.My.MySettings.Default
                Main.SetEndpoint(cfg.LicenseEndpoint)
                Main.SetCNPJ(cfg.LicenseCNPJ)
                Main.SetAccessKey(cfg.LicenseAccessKey)
                Main.InitializeLibrary()
                ' Familia carries the PRINTER product type as a number string, and Produto carries
                ' the module number passed in.
                Dim param As New LicenseValidationParamter With {.Familia = CInt(ProdutoTypes.PRINTER).ToString(), .Produto = moduleNo.ToString()}
                Dim session As New SessionParameter With {.keyLicense = snKey, .Hostname = Environment.MachineName}
                Dim result = LicenseManager.Validar(param, session)
                If result IsNot Nothing AndAlso result.Success Then Return 1
            Catch ex As Exception
                LastError = ex.Message
            End Try
            Return 0
        End Function

        ''' <summary>Converts the job with the settings the shell file holds, to the PDF it names.</summary>
        Public Function RunShellConvert(ByVal shellFile As String) As Integer
            ' The shell file is read fresh, with defaults if it is missing, and only EntMode is
            ' carried over. The PostScript input comes from this object's AppSet, not from the
            ' shell file.
            Dim shellSet As New PrimoSet(shellFile)
            shellSet.AppSet.EntMode = AppSet.EntMode
            Dim ret = Global.PrimoPDF.PrimoPDF.ConvertPS(AppSet.InputPostscript, shellSet)
            LastError = shellSet.LastError
            Return ret
        End Function

        ''' <summary>The Ghostscript arguments for these settings; also kept in PDFSet.CommandLine.</summary>
        Public Function GetPDFSettingsArray() As String()
            Dim args As New List(Of String)
            Dim p = PDFSet
            Dim inv = Globalization.CultureInfo.InvariantCulture
            ' Ghostscript treats the first argument as the program name, so real options start at
            ' "-dNOPAUSE". With defaults this gives "-dCompatibilityLevel=1.4", "-r600" and
            ' "-dAutoRotatePages=/PageByPage".
            args.AddRange(New String() {"PrimoPDF", "-dNOPAUSE", "-dNOSAFER", "-sDEVICE=pdfwrite", _
                "-dCompatibilityLevel=" & (New String() {"1.3", "1.4", "1.5", "1.6"})(p.CompatabilityLevel), _
                "-r" & p.Resolution, "-dAutoRotatePages=" & If(p.AutoRotatePages, "/PageByPage", "/None")})
            If p.PredefinedSetting <> "" Then
                args.Add("-dPDFSETTINGS=" & p.PredefinedSetting)
            Else
                ' Index 0 stays empty because a type of 0 only writes -dDownsample...Images=false
                ' and never reads this array.
                Dim types = New String() {"", "/Average", "/Bicubic", "/Subsample"}
                ' Each row holds name, downsample type, resolution and threshold, so one loop
                ' writes all three image kinds. With the gray defaults it adds
                ' -dDownsampleGrayImages=true, -dGrayImageDownsampleType=/Bicubic,
                ' -dGrayImageResolution=150 and -dGrayImageDownsampleThreshold=1.5.
                For Each img In New Object() {New Object() {"Color", p.ColorImageDownsampleType, p.ColorImageResolution, p.ColorImageDownsampleThreshold}, _
                                              New Object() {"Gray", p.GrayImageDownsampleType, p.GrayImageResolution, p.GrayImageDownsampleThreshold}, _
                                              New Object() {"Mono", p.MonoImageDownsampleType, p.MonoImageResolution, p.MonoImageDownsampleThreshold}}
                    args.Add(String.Format("-dDownsample{0}Images={1}", img(0), If(img(1) > 0, "true", "false")))
                    If img(1) > 0 Then
                        args.Add(String.Format("-d{0}ImageDownsampleType={1}", img(0), types(img(1))))
                        args.Add(String.Format("-d{0}ImageResolution={1}", img(0), img(2)))
                        args.Add(String.Format(inv, "-d{0}ImageDownsampleThreshold={1}", img(0), img(3)))
                    End If
                Next
                ' Boolean.ToString gives "True" or "False", and lowering it gives the "true" or
                ' "false" that PostScript expects.
                args.Add("-dConvertCMYKImagesToRGB=" & p.ConvertCMYKImagesToRGB.ToString().ToLower())
                args.Add("-dMonoImageFilter=" & (New String() {"/CCITTFaxEncode", "/FlateEncode", "/RunLengthEncode"})(p.MonoImageFilter))
            End If
            If SecOps.OpenPwd Or SecOps.EditPwd Then
                ' The user password is used only when OpenPwd is set. With OpenPwd on and password
                ' "a" but EditPwd off, both owner and user become "a". With only EditPwd on and an
                ' empty owner, the result is "-sOwnerPassword=" and no user argument.
                Dim user = If(SecOps.OpenPwd, SecOps.UserPassword, "")
                ' An owner password is needed for any encryption; without one the user's stands in.
                args.Add("-sOwnerPassword=" & If(SecOps.EditPwd AndAlso SecOps.OwnerPassword <> "", SecOps.OwnerPassword, user))
                If user <> "" Then args.Add("-sUserPassword=" & user)
                args.Add("-dKeyLength=" & SecOps.EncryptionKeyLength)
                args.Add("-dEncryptionR=" & SecOps.EncryptionRevNumber)
                args.Add("-dPermissions=" & SecOps.PermissionsVal)
            End If
            args.Add("-sOutputFile=" & AppSet.OutputFileName.Replace("\"c, IO.Path.DirectorySeparatorChar))
            ' The arguments are joined with plain spaces and no quoting, so the stored line is for
            ' reading in the log, not for running.
            p.CommandLine = String.Join(" ", args.ToArray())
            Return args.ToArray()
        End Function
    End Class

End Namespace
