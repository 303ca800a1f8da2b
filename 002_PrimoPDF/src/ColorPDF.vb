' Panel in the custom-preferences dialog that edits the color-image settings held in a PrimoSet.
' The constructor loads the stored values into the controls through SetProps. After that, each
' control writes back on its own event: the downsample list and the CMYK box on change, and the
' two resolution boxes only on Enter or when focus leaves. Typing in the resolution boxes is
' limited to digits and backspace. Both accept routines require the above-value divided by the
' to-value to stay between 1 and 10; they store that ratio as the threshold, or restore the stored
' text on failure.
Imports PrimoSet

Public Class ColorPDF
    Implements CustomPanel

    Private pS As New PrimoSet.PrimoSet


    Private Sub ColorPDF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Cancels any key that is not a digit or backspace (character code 8), so the boxes can still
    ''' be cleared; pasted text is not filtered here, which is why the accept routines still parse.
    ''' </summary>
    Private Sub HandleIntNumeric(ByRef e As System.Windows.Forms.KeyPressEventArgs)

        If (Not Char.IsNumber(e.KeyChar)) AndAlso (Asc(e.KeyChar) <> 8) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Index 0 of the downsample list turns off every resolution control; any other index turns
    ''' them back on.
    ''' </summary>
    Protected Sub CheckForNoDownsample()
        If ColorDownsample.SelectedIndex = 0 Then
            ColorAbove.Enabled = False
            ColorTo.Enabled = False
            Color1st.Enabled = False
            Color2nd.Enabled = False
            Color3rd.Enabled = False
            Color4th.Enabled = False
        Else
            ColorAbove.Enabled = True
            ColorTo.Enabled = True
            Color1st.Enabled = True
            Color2nd.Enabled = True
            Color3rd.Enabled = True
            Color4th.Enabled = True
        End If
    End Sub


    ' Function to set the properties from the pS object
    Public Function SetProps() As Boolean Implements CustomPanel.SetProps
        ' Setting SelectedIndex raises SelectedIndexChanged when the index differs, which writes
        ' the same value back; the call below covers the case where the index does not change.
        ColorDownsample.SelectedIndex = pS.PDFSet.ColorImageDownsampleType
        ColorAbove.Text = pS.PDFSet.ColorImageDownsampleFrom.ToString()
        ColorTo.Text = pS.PDFSet.ColorImageResolution.ToString()
        CMYK2RGB.Checked = pS.PDFSet.ConvertCMYKImagesToRGB

        CheckForNoDownsample()
    End Function

    Public Sub ColorAboveAccept()
        ' An empty box or 0 reverts to the stored value with no message and no change to the
        ' settings.
        If ((ColorAbove.Text = String.Empty) Or (ColorAbove.Text = "0")) Then
            ColorAbove.Text = pS.PDFSet.ColorImageDownsampleFrom.ToString()
            Exit Sub
        End If

        Dim intAbove As Integer
        Dim intTo As Integer
        Integer.TryParse(ColorAbove.Text, intAbove)
        Integer.TryParse(ColorTo.Text, intTo)
        ' Text that is not a whole number within Integer's range reads as 0 and fails this check.
        ' Above divided by To must lie between 1 and 10, so To 150 allows Above 150 to 1500; 300
        ' over 150 stores a threshold of 2.
        If ((intAbove <> 0) And (intTo <> 0) And _
            (intAbove / intTo >= 1 And intAbove / intTo <= 10)) Then
            pS.PDFSet.ColorImageDownsampleFrom = intAbove
            pS.PDFSet.ColorImageDownsampleThreshold = intAbove / intTo
        Else
            Dim strErr As String = My.Resources.Resources.PPILimit

            strErr = strErr.Replace("{0}", intTo.ToString())
            strErr = strErr.Replace("{1}", intTo.ToString())
            strErr = strErr.Replace("{2}", (intTo * 10).ToString())
            MessageBox.Show(strErr, "PrimoPDF")
            ColorAbove.Text = pS.PDFSet.ColorImageDownsampleFrom.ToString()
        End If
    End Sub

    Public Sub ColorToAccept()

        ' Same silent revert as ColorAboveAccept when the box is empty or 0.
        If ((ColorTo.Text = String.Empty) Or (ColorTo.Text = "0")) Then
            ColorTo.Text = pS.PDFSet.ColorImageResolution.ToString()
            Exit Sub
        End If

        Dim intAbove As Integer
        Dim intTo As Integer
        Integer.TryParse(ColorAbove.Text, intAbove)
        Integer.TryParse(ColorTo.Text, intTo)
        ' With Above 1500 and To 100 the ratio is 15, so this fails; the message then offers 150
        ' to 1500, since {1} is Above divided by 10 and {2} is Above.
        If ((intTo <> 0) And (intAbove <> 0) And _
            (intAbove / intTo >= 1 And intAbove / intTo <= 10)) Then
            pS.PDFSet.ColorImageResolution = intTo
            pS.PDFSet.ColorImageDownsampleThreshold = intAbove / intTo
        Else
            Dim strErr As String = My.Resources.Resources.ResLimit
            strErr = strErr.Replace("{0}", intAbove.ToString)
            strErr = strErr.Replace("{1}", (intAbove / 10).ToString())
            strErr = strErr.Replace("{2}", intAbove.ToString)
            MessageBox.Show(strErr, "PrimoPDF")
            ColorTo.Text = pS.PDFSet.ColorImageResolution.ToString()
        End If

    End Sub

    ''' <summary>
    ''' InitializeComponent must run before SetProps, which reads and writes the designer controls.
    ''' </summary>
    Public Sub New(ByVal pdfset As PrimoSet.PrimoSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The field's initial PrimoSet is replaced here, so edits go to the object the caller
        ' passed in.
        pS = pdfset
        SetProps()
    End Sub

    Private Sub ColorDownsample_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorDownsample.SelectedIndexChanged
        pS.PDFSet.ColorImageDownsampleType = ColorDownsample.SelectedIndex
        CheckForNoDownsample()
    End Sub

    Private Sub CMYK2RGB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMYK2RGB.CheckedChanged
        pS.PDFSet.ConvertCMYKImagesToRGB = CMYK2RGB.Checked
    End Sub
    
    ''' <summary>
    ''' Enter commits at once; suppressing the key press keeps Enter from reaching KeyPress.
    ''' </summary>
    Private Sub ColorAbove_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ColorAbove.KeyDown
        If (e.KeyData = Keys.Enter) Then
            e.SuppressKeyPress = True
            ColorAboveAccept()
        End If
    End Sub

    Private Sub ColorAbove_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ColorAbove.KeyPress
        HandleIntNumeric(e)
    End Sub

    Private Sub ColorTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ColorTo.KeyDown
        If (e.KeyData = Keys.Enter) Then
            e.SuppressKeyPress = True
            ColorToAccept()
        End If
    End Sub
    Private Sub ColorTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ColorTo.KeyPress
        HandleIntNumeric(e)
    End Sub

    ''' <summary>
    ''' Leaving either box also commits, so a value typed without Enter is still checked.
    ''' </summary>
    Private Sub ColorTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorTo.Leave
        ColorToAccept()
    End Sub

    Private Sub ColorAbove_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorAbove.Leave
        ColorAboveAccept()
    End Sub
End Class
