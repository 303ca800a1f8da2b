Imports System.Reflection
Imports PrimoPDF
Imports Res = PrimoPDF.My.Resources.Resources

''' <summary>The screens that open from the main window and edit its settings.</summary>
Public Class ScreenTests

    ''' <summary>Runs act while a timer closes each message box it shows; returns their texts.</summary>
    Friend Shared Function MessagesShownBy(ByVal act As Action) As List(Of String)
        ' The Tick handler runs on the UI thread inside the modal loop of any box act opens, so it
        ' can collect the text and close the box.
        Dim shown As New List(Of String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   ' A form counts as a message box only if its type has a
                                   ' non-public instance field named msgbox_text. That field's
                                   ' value is taken as the text shown, and other forms are left
                                   ' open.
                                   Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                   If text IsNot Nothing Then
                                       shown.Add(CStr(text.GetValue(f)))
                                       ' Closing the box ends its modal loop, so act carries on to
                                       ' its next step.
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            ' The timer stops even if act throws, so it cannot close boxes that later tests open.
            t.Stop()
        End Try
        Return shown
    End Function

    Private Shared Function PermissionsOnOk(ByVal pSet As PrimoSet.PrimoSet) As Integer
        ' Shows SecProps on the given settings and presses OK. It then returns the permission
        ' value stored in the dialog's own settings, not in pSet.
        Dim dlg As New SecProps(pSet)
        dlg.Show()
        dlg.OK_Button.PerformClick()
        Return dlg.settings.SecOps.PermissionsVal
    End Function

    <Fact>
    Public Sub SecPropsOkPacksTheRightsIntoThePermissionValue()
        Dim pSet As New PrimoSet.PrimoSet()
        ' The defaults grant every right but extraction for accessibility (bit 10).
        Assert.Equal(&HFFFFFDFC, PermissionsOnOk(pSet))
        With pSet.SecOps
            .CanPrint = False : .CanPrintHighRes = False : .CanCopy = False : .CanEdit = False
            .CanAnnot = False : .CanModifyForms = False : .CanAssemble = False
        End With
        ' Clearing all seven rights must give -3904, the same value ConversionTests encrypts with.
        Assert.Equal(-3904, PermissionsOnOk(pSet))
    End Sub

    <Fact>
    Public Sub SecPropsRefusesMismatchedPasswordsOnOk()
        Dim dlg As New SecProps(New PrimoSet.PrimoSet())
        dlg.Show()
        ' The value is kept from before any OK, to show later that a refused OK stores nothing.
        Dim before = dlg.settings.SecOps.PermissionsVal
        dlg.chkOwnerPass.Checked = True
        dlg.txtOwnerPass.Text = "own" : dlg.txtConfirmOwnerPass.Text = "own2"
        dlg.chkUserPass.Checked = True
        dlg.txtUserPass.Text = "abc" : dlg.txtConfirmUserPass.Text = "abd"

        ' With both pairs mismatched, only the owner message appears, so the owner pair is checked
        ' before the user pair.
        Assert.Equal({String.Format(Res.PasswordNoMatch, Res.Owner)}, MessagesShownBy(AddressOf dlg.OK_Button.PerformClick))
        dlg.txtConfirmOwnerPass.Text = "own"
        ' Once the owner pair matches, the user mismatch is reported next.
        Assert.Equal({String.Format(Res.PasswordNoMatch, Res.User)}, MessagesShownBy(AddressOf dlg.OK_Button.PerformClick))
        ' After a refusal the dialog stays open, has no result, and its stored permissions are
        ' unchanged.
        Assert.True(dlg.Visible)
        Assert.Equal(DialogResult.None, dlg.DialogResult)
        Assert.Equal(before, dlg.settings.SecOps.PermissionsVal)

        dlg.txtConfirmUserPass.Text = "abc"
        ' With both pairs matching, OK shows no message, sets the OK result and stores the user
        ' password.
        Assert.Empty(MessagesShownBy(AddressOf dlg.OK_Button.PerformClick))
        Assert.Equal(DialogResult.OK, dlg.DialogResult)
        Assert.Equal("abc", dlg.settings.SecOps.UserPassword)
    End Sub

    <Fact>
    Public Sub CustomRatioChecksPutBackOutOfRangeValuesAndStoreInRangeOnes()
        Dim dlg As New CustomPrefs(New PrimoSet.PrimoSet())
        dlg.Show()
        ' Panel 0 in CtrlDisplay is the colour image panel.
        Dim color = CType(dlg.CtrlDisplay.Controls(0), ColorPDF)
        Dim pdf = dlg.settings.PDFSet

        ' "Above" must be 1 to 10 times "To" (150).
        color.ColorAbove.Text = "2000"
        ' "To" is 150, so "Above" may range from 150 to 1500. 2000 is over, and the PPILimit
        ' message gives 150 and that range.
        Assert.Equal({String.Format(Res.PPILimit, 150, 150, 1500)}, MessagesShownBy(AddressOf color.ColorAboveAccept))
        ' The box falls back to 225, the From value already stored, and that value stays
        ' unchanged.
        Assert.Equal("225", color.ColorAbove.Text)
        Assert.Equal(225, pdf.ColorImageDownsampleFrom)
        color.ColorAbove.Text = "300"
        Assert.Empty(MessagesShownBy(AddressOf color.ColorAboveAccept))
        Assert.Equal(300, pdf.ColorImageDownsampleFrom)
        ' The threshold is From divided by To: 300 / 150 = 2.0.
        Assert.Equal(2.0, pdf.ColorImageDownsampleThreshold)

        ' "To" must lie between a tenth of "Above" (300) and "Above".
        color.ColorTo.Text = "20"
        ' A tenth of "Above" (300) is 30, so 20 is too low. The ResLimit message gives 300 and the
        ' range 30 to 300.
        Assert.Equal({String.Format(Res.ResLimit, 300, 30, 300)}, MessagesShownBy(AddressOf color.ColorToAccept))
        ' The box falls back to the stored resolution, 150.
        Assert.Equal("150", color.ColorTo.Text)
        Assert.Equal(150, pdf.ColorImageResolution)
        color.ColorTo.Text = "200"
        Assert.Empty(MessagesShownBy(AddressOf color.ColorToAccept))
        Assert.Equal(200, pdf.ColorImageResolution)
        ' With To at 200, the threshold becomes 300 / 200 = 1.5.
        Assert.Equal(1.5, pdf.ColorImageDownsampleThreshold)
    End Sub

    ''' <summary>Types a number too large for an Integer, accepts it, and asserts the box shows the stored value again.</summary>
    Private Shared Sub AssertTooLargePutBack(ByVal box As TextBox, ByVal accept As Action)
        ' The text before the bad entry is what must come back.
        Dim stored = box.Text
        ' 99999999999 is above Integer.MaxValue (2147483647), so it cannot be taken as an Integer.
        box.Text = "99999999999"
        ' Any message shown is closed and its text ignored. Only the box content is checked.
        MessagesShownBy(accept)
        Assert.Equal(stored, box.Text)
    End Sub

    <Fact>
    Public Sub NumbersTooLargeForAnIntegerArePutBackInEveryPanel()
        Dim dlg As New CustomPrefs(New PrimoSet.PrimoSet())
        dlg.Show()
        ' The colour, gray and mono panels sit at indices 0, 1 and 2 of CtrlDisplay.
        Dim color = CType(dlg.CtrlDisplay.Controls(0), ColorPDF)
        Dim gray = CType(dlg.CtrlDisplay.Controls(1), GrayPDF)
        Dim mono = CType(dlg.CtrlDisplay.Controls(2), MonoPDF)
        AssertTooLargePutBack(color.ColorAbove, AddressOf color.ColorAboveAccept)
        AssertTooLargePutBack(color.ColorTo, AddressOf color.ColorToAccept)
        AssertTooLargePutBack(gray.GrayAbove, AddressOf gray.GrayAboveAccept)
        AssertTooLargePutBack(gray.GrayTo, AddressOf gray.GrayToAccept)
        AssertTooLargePutBack(mono.MonoAbove, AddressOf mono.MonoAboveAccept)
        AssertTooLargePutBack(mono.MonoTo, AddressOf mono.MonoToAccept)

        Dim pSet As New PrimoSet.PrimoSet()
        ' LastOptionCtrl makes PrimoOptions open on the PDF settings page, so that panel is the
        ' first control.
        pSet.AppSet.LastOptionCtrl = "PDFSettings"
        Dim opts As New PrimoOptions(pSet)
        opts.Show()
        Dim pdf = CType(opts.OptionDisplay.Controls(0), PDFSetCtrl)
        AssertTooLargePutBack(pdf.Resolution, AddressOf pdf.ResolutionAccept)
        ' The dialog's stored resolution must still equal the caller's, so the too-large value was
        ' never kept.
        Assert.Equal(pSet.PDFSet.Resolution, opts.Settings.PDFSet.Resolution)
    End Sub

    <Fact>
    Public Sub OptionsOpensOnTheLastPageAndEachNodeShowsItsPanel()
        Dim pSet As New PrimoSet.PrimoSet()
        pSet.AppSet.LastOptionCtrl = "Notification"
        Dim dlg As New PrimoOptions(pSet)
        dlg.Show()
        ' DoEvents runs pending messages, so the panel for the last page is in place before the
        ' check.
        Application.DoEvents()
        Assert.IsType(Of NotificationCtrl)(Assert.Single(dlg.OptionDisplay.Controls))

        Dim panels As New Dictionary(Of String, Type) From {
            {"CheckUpdatesRoot", GetType(UpdatesCtrl)}, {"CheckUpdates", GetType(UpdatesCtrl)},
            {"StreamlinePrimo", GetType(StreamlinePrimo)}, {"CreationRoot", GetType(PDFSetCtrl)},
            {"PDFSettings", GetType(PDFSetCtrl)}, {"OpenWith", GetType(OpenWithCtrl)},
            {"SavingPDF", GetType(SaveCtrl)}, {"Troubleshoot", GetType(TroubleCtrl)}}
        ' Selecting each node by its key must leave exactly one panel, of the mapped type. Each
        ' root node shows the same panel type as its child.
        For Each p In panels
            dlg.OptionTree.SelectedNode = dlg.OptionTree.Nodes.Find(p.Key, True)(0)
            Assert.IsType(p.Value, Assert.Single(dlg.OptionDisplay.Controls))
        Next
        dlg.OK_Button.PerformClick()
        ' After OK, the last node selected, Troubleshoot, is stored as LastOptionCtrl, which
        ' decides the page Options opens on next time.
        Assert.Equal("Troubleshoot", dlg.Settings.AppSet.LastOptionCtrl)
    End Sub

    <Fact>
    Public Sub DialogsEditACopy_CancelKeepsTheCallersSettings_OkHandsBackTheEdits()
        Dim pSet As New PrimoSet.PrimoSet()
        ' The loop runs once cancelling and once accepting, each time on new dialogs over the same
        ' pSet.
        For Each ok In {False, True}
            Dim docs As New DocProps(pSet)
            Dim sec As New SecProps(pSet)
            Dim opts As New PrimoOptions(pSet)
            docs.Show() : sec.Show() : opts.Show()
            docs.DocTitle.Text = "Report"
            sec.chkOwnerPass.Checked = True
            opts.OptionTree.SelectedNode = opts.OptionTree.Nodes.Find("Notification", True)(0)
            CType(opts.OptionDisplay.Controls(0), NotificationCtrl).DispInvChar.Checked = False
            ' On the first pass all three dialogs are cancelled; on the second, all three are
            ' accepted.
            For Each b In If(ok, {docs.OK_Button, sec.OK_Button, opts.OK_Button}, {docs.Cancel_Button, sec.Cancel_Button, opts.Cancel_Button})
                b.PerformClick()
            Next

            ' The caller's pSet stays unchanged after either pass, because each dialog edits its
            ' own copy.
            Assert.Equal("", pSet.DocOps.DocTitle)
            Assert.False(pSet.SecOps.EditPwd)
            Assert.True(pSet.AppSet.DispInvalidCharacterPrompt)
            ' The edits show in each dialog's own settings only when OK was pressed.
            Assert.Equal(ok, docs.DialogResult = DialogResult.OK AndAlso docs.settings.DocOps.DocTitle = "Report")
            Assert.Equal(ok, sec.DialogResult = DialogResult.OK AndAlso sec.settings.SecOps.EditPwd)
            Assert.Equal(ok, opts.DialogResult = DialogResult.OK AndAlso Not opts.Settings.AppSet.DispInvalidCharacterPrompt)
        Next
    End Sub
End Class
