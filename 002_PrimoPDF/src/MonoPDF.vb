''' <summary>
''' A settings panel for monochrome images in PDF output: a downsampling method list, an "above"
''' resolution box, a target resolution box and a compression list. Every change is written straight
''' into the PDFSet of the PrimoSet passed to the constructor, so the caller sees edits without a
''' save step. SetProps loads the controls from those settings, and CheckForNoDownsample greys out
''' the resolution fields whenever downsampling is off. The two text boxes are checked together on
''' Enter or on losing focus: a pair whose ratio falls outside 1 to 10 is refused with a message,
''' and the stored value is put back.
''' </summary>
Public Class MonoPDF
    Implements CustomPanel

    ''' <summary>
    ''' The default instance is replaced in the constructor, so after construction all edits go to
    ''' the settings object the caller supplied.
    ''' </summary>
    Dim pS As New PrimoSet.PrimoSet

    Public Sub New(ByRef pdfSet As PrimoSet.PrimoSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        pS = pdfSet

        ' Runs after InitializeComponent because SetProps writes into the designer-created
        ' controls.
        Call SetProps()

    End Sub

    Protected Sub CheckForNoDownsample()

        ' Index 0 is the "no downsampling" entry, so the resolution boxes and their labels have no
        ' effect then.
        If MonoDownsample.SelectedIndex = 0 Then

            'we've set to no downsampling, so don't worry about other components
            MonoAbove.Enabled = False
            MonoTo.Enabled = False
            Mono1st.Enabled = False
            Mono2nd.Enabled = False
            Mono3rd.Enabled = False
            Mono4th.Enabled = False

        Else

            MonoAbove.Enabled = True
            MonoTo.Enabled = True
            Mono1st.Enabled = True
            Mono2nd.Enabled = True
            Mono3rd.Enabled = True
            Mono4th.Enabled = True

        End If

    End Sub

    Public Function SetProps() As Boolean Implements CustomPanel.SetProps

        ' Setting SelectedIndex raises the SelectedIndexChanged handlers, which write the same
        ' values back into pS.
        MonoDownsample.SelectedIndex = pS.PDFSet.MonoImageDownsampleType
        MonoAbove.Text = pS.PDFSet.MonoImageDownsampleFrom.ToString
        MonoTo.Text = pS.PDFSet.MonoImageResolution.ToString

        MonoCompression.SelectedIndex = pS.PDFSet.MonoImageFilter

        ' Called directly because the change event does not fire when the loaded index equals the
        ' current one.
        Call CheckForNoDownsample()

    End Function

    Private Sub MonoDownsample_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonoDownsample.SelectedIndexChanged

        pS.PDFSet.MonoImageDownsampleType = MonoDownsample.SelectedIndex
        Call CheckForNoDownsample()

    End Sub

    Public Sub MonoAboveAccept()

        ' An empty box or a bare "0" silently restores the stored value with no message.
        If MonoAbove.Text = String.Empty Or MonoAbove.Text = "0" Then

            MonoAbove.Text = pS.PDFSet.MonoImageDownsampleFrom.ToString
            Exit Sub

        End If

        Dim intAbove As Integer
        Dim intTo As Integer
        Integer.TryParse(MonoAbove.Text, intAbove)
        Integer.TryParse(MonoTo.Text, intTo)

        ' Text that is not a whole number within Integer's range reads as 0 and fails this check.
        ' Integer / in VB yields a Double, so the ratio need not be whole: 600 above and 300 to
        ' give 2.0, which passes; the allowed range is 1 to 10 inclusive.
        If intAbove <> 0 And intTo <> 0 And intAbove / intTo >= 1 And intAbove / intTo <= 10 Then

            pS.PDFSet.MonoImageDownsampleFrom = intAbove
            ' The threshold is the ratio of the two boxes, for example 600 above and 300 to gives
            ' 2.
            pS.PDFSet.MonoImageDownsampleThreshold = intAbove / intTo
            Exit Sub

        Else

            Dim szMsg As String = My.Resources.PPILimit

            ' The resource text holds {0}, {1} and {2} placeholders that are filled by plain
            ' string replacement.
            szMsg = szMsg.Replace("{0}", intTo.ToString)
            szMsg = szMsg.Replace("{1}", intTo.ToString)
            szMsg = szMsg.Replace("{2}", (intTo * 10).ToString)

            MessageBox.Show(szMsg, "PrimoPDF")
            MonoAbove.Text = pS.PDFSet.MonoImageDownsampleFrom.ToString
            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Mirrors MonoAboveAccept with the same ratio check, but on success it stores the target
    ''' resolution.
    ''' </summary>
    Public Sub MonoToAccept()

        If MonoTo.Text = String.Empty Or MonoTo.Text = "0" Then

            MonoTo.Text = pS.PDFSet.MonoImageResolution.ToString
            Exit Sub

        End If

        Dim intAbove As Integer
        Dim intTo As Integer
        Integer.TryParse(MonoAbove.Text, intAbove)
        Integer.TryParse(MonoTo.Text, intTo)

        If intAbove <> 0 And intTo <> 0 And intAbove / intTo >= 1 And intAbove / intTo <= 10 Then

            pS.PDFSet.MonoImageResolution = intTo
            pS.PDFSet.MonoImageDownsampleThreshold = intAbove / intTo
            Exit Sub

        Else

            Dim szMsg As String = My.Resources.ResLimit

            szMsg = szMsg.Replace("{0}", intAbove.ToString)
            ' With 600 above, this shows 60, the lowest target that keeps the ratio at 10 or less.
            szMsg = szMsg.Replace("{1}", (intAbove / 10).ToString)
            szMsg = szMsg.Replace("{2}", intAbove.ToString)

            MessageBox.Show(szMsg, "PrimoPDF")
            MonoTo.Text = pS.PDFSet.MonoImageResolution.ToString
            Exit Sub

        End If

    End Sub

    Private Sub MonoAbove_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MonoAbove.KeyDown

        If e.KeyData = Keys.Enter Then

            ' Stops the Enter key from reaching KeyPress and the text box.
            e.SuppressKeyPress = True
            Call MonoAboveAccept()

        End If

    End Sub

    ''' <summary>
    ''' Lets digits and backspace (code 8) through and drops every other typed character; pasted
    ''' text is not filtered here, so the accept methods still rely on TryParse.
    ''' </summary>
    Private Sub HandleIntNumeric(ByRef e As System.Windows.Forms.KeyPressEventArgs)

        If Not Char.IsNumber(e.KeyChar) Then

            'look for bs
            Select Case Asc(e.KeyChar)

                Case 8
                    'good to go
                Case Else
                    e.Handled = True

            End Select

        End If

    End Sub

    Private Sub MonoAbove_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MonoAbove.KeyPress
        Call HandleIntNumeric(e)
    End Sub

    ''' <summary>
    ''' Committing on Leave means moving focus elsewhere validates the box, just as pressing Enter
    ''' does.
    ''' </summary>
    Private Sub MonoAbove_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonoAbove.Leave
        Call MonoAboveAccept()
    End Sub

    Private Sub MonoTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MonoTo.KeyDown

        If e.KeyData = Keys.Enter Then

            e.SuppressKeyPress = True
            Call MonoToAccept()

        End If

    End Sub

    Private Sub MonoTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MonoTo.KeyPress
        Call HandleIntNumeric(e)
    End Sub

    Private Sub MonoTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonoTo.Leave
        Call MonoToAccept()
    End Sub

    Private Sub MonoCompression_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonoCompression.SelectedIndexChanged

        ' The list index is stored directly as the filter value, with no mapping.
        pS.PDFSet.MonoImageFilter = MonoCompression.SelectedIndex

    End Sub

End Class
