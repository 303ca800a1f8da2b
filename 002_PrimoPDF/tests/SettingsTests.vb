Imports System.Diagnostics
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Settings saved from the main window, read back at start, and the licence check.</summary>
Public Class SettingsTests
    Implements IDisposable

    ''' <summary>
    ''' home takes the per-user config and data. The all-users folder is not redirected, so Dispose
    ''' deletes the settings file written there by name.
    ''' </summary>
    Private ReadOnly home As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly allUsersDir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "/PrimoPDF"

    Public Sub New()
        ' On Unix, .NET resolves ApplicationData from XDG_CONFIG_HOME, so UserSetFile lands under
        ' home.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(home, "config"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(home, "data"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(home) Then Directory.Delete(home, True)
        File.Delete(Path.Combine(allUsersDir, SetFile))
    End Sub

    Private Shared ReadOnly Property SetFile As String
        Get
            Return Global.PrimoPDF.My.Resources.SetFile
        End Get
    End Property

    Private Shared Function UserSetFile() As String
        ' The per-user settings file sits in a PrimoPDF folder under ApplicationData.
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "PrimoPDF", SetFile)
    End Function

    Friend Shared Sub ClickOn(ByVal ctl As Control)
        ' Raises Click through Control's protected OnClick by reflection, for controls that offer
        ' no PerformClick.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Runs Program.Main with no argument and returns the preset the window shows.</summary>
    Private Shared Function PresetShownAtStart() As String
        Dim shown As String = Nothing
        ' Main runs the message loop until its window closes. Every 500 ms this timer looks for
        ' the main window, reads the preset label, stops itself and closes the window, so Main
        ' returns.
        Dim t As New Timer With {.Interval = 500}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   Dim win = TryCast(f, Global.PrimoPDF.PrimoPDF)
                                   If win IsNot Nothing Then
                                       shown = win.lblPresetDesc.Text
                                       t.Stop()
                                       win.Close()
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
        Global.PrimoPDF.Program.Main(New String() {})
        Return shown
    End Function

    Private Shared Sub WriteSettings(ByVal path As String, ByVal preset As String)
        Dim pSet As New PrimoSet.PrimoSet()
        pSet.PDFSet.PredefinedSetting = preset
        pSet.StreamSet.StreamlinePrimo = True
        pSet.UpdateSet.AutoUpdate = False
        ' The settings are written as XML to the given path, for a later start to read.
        pSet.ToXmlFile(path)
    End Sub

    <Fact>
    Public Sub SaveSettingsInSaveModeWritesTheFileANewPrimoSetReads()
        Dim pSet As New PrimoSet.PrimoSet()
        pSet.AppSet.SaveMode = True
        Dim win As New Global.PrimoPDF.PrimoPDF(pSet)
        win.Show()
        ' In save mode the create button reads Save Settings, and pressing it saves the settings
        ' rather than converting.
        Assert.Equal(Global.PrimoPDF.My.Resources.SaveSettings, win.btnCreate.Text)
        ClickOn(win.eBook)
        win.btnCreate.PerformClick()

        ' The PrimoSet built from a path reads that file back.
        Dim reread As New PrimoSet.PrimoSet(UserSetFile())
        Assert.Equal("/ebook", reread.PDFSet.PredefinedSetting)
    End Sub

    <Fact>
    Public Sub StartReadsThePerUserFileFirstAndTheAllUsersCopySecond()
        WriteSettings(Path.Combine(allUsersDir, SetFile), "/printer")
        WriteSettings(UserSetFile(), "/ebook")
        ' With both files present, the per-user /ebook wins over the all-users /printer.
        Assert.Equal(Global.PrimoPDF.My.Resources.Ebook, PresetShownAtStart())

        ' With the per-user file gone, start falls back to the all-users copy.
        File.Delete(UserSetFile())
        Assert.Equal(Global.PrimoPDF.My.Resources.Print, PresetShownAtStart())
    End Sub

    <Fact>
    Public Sub CheckLicenseAsksTheServiceAndGivesZeroWhenItRefuses()
        Dim port = FreePort()
        Dim cfg = Global.PrimoPDF.My.MySettings.Default
        ' The licence configuration points at the local server on the free port.
        cfg("LicenseEndpoint") = "http://127.0.0.1:" & port
        cfg("LicenseCNPJ") = "12345678000199"
        cfg("LicenseAccessKey") = "test-key"
        Dim server = StartStub("license_server.py", port.ToString(), port)
        Try
            ' Per the test's name, CheckLicense gives 0 when the service refuses.
            Assert.Equal(0, New PrimoSet.PrimoSet().CheckLicense(4, "SERIAL-1"))
        Finally
            ' The server is killed before stderr is read, so ReadToEnd can reach the end of the
            ' stream.
            server.Kill()
        End Try
        Dim log = server.StandardError.ReadToEnd()
        ' The request path carries the product number 4 that was passed to CheckLicense.
        Assert.Contains("PermissaoUso/Familia/2/Produto/4", log)
    End Sub

    Friend Shared Function FreePort() As Integer
        ' Port 0 lets the system pick a free port. The listener stops at once, so the server can
        ' bind that port.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
    End Function

    Friend Shared Function StubPath(ByVal name As String) As String
        ' The stubs folder is found five levels above the test binaries.
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs", name))
    End Function

    ''' <summary>Starts a stand-in server (its stderr kept) and waits until it takes connections on the port.</summary>
    Friend Shared Function StartStub(ByVal script As String, ByVal args As String, ByVal port As Integer) As Process
        ' The script path is quoted so spaces survive. stderr is redirected so the caller can read
        ' what the server logged.
        Dim server = Process.Start(New ProcessStartInfo("python3", """" & StubPath(script) & """ " & args) With {.UseShellExecute = False, .RedirectStandardError = True})
        ' Tries to connect up to 100 times, 100 ms apart, for about ten seconds. The first
        ' connection ends the wait, and the process is returned even if none succeeded.
        For i = 1 To 100
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Return server
    End Function
End Class
