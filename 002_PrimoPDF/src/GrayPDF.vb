''' <summary>
''' A settings panel for grayscale image downsampling that reads and writes the PDFSet of the
''' PrimoSet object passed to its constructor. SetProps copies the stored downsample type, threshold
''' resolution and target resolution into the controls, and CheckForNoDownsample then enables or
''' disables the resolution controls to match the selected type. The combo box writes its index back
''' at once. The two resolution boxes accept only digits and backspace, and they are checked when
''' Enter is pressed or focus leaves; a rejected entry is replaced by the stored value. Each check
''' reads both boxes, because the stored threshold is the ratio of one box to the other.
''' </summary>
Public Class GrayPDF
    Implements CustomPanel

    ''' <summary>
    ''' The constructor replaces this instance with its argument, so the reads and writes below go
    ''' to the caller's settings object.
    ''' </summary>
    Dim pS As New PrimoSet.PrimoSet

    Public Function SetProps() As Boolean Implements CustomPanel.SetProps

        ' Setting a different index raises SelectedIndexChanged, which writes the same index back
        ' and refreshes the enabled state.
        GrayDownsample.SelectedIndex = pS.PDFSet.GrayImageDownsampleType
        GrayAbove.Text = pS.PDFSet.GrayImageDownsampleFrom.ToString
        GrayTo.Text = pS.PDFSet.GrayImageResolution.ToString
        ' Needed when the index did not change, because no event then runs the enable check.
        CheckForNoDownsample()
    End Function

    Sub New(ByVal pdfset As PrimoSet.PrimoSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Must come before SetProps so the controls show the caller's values rather than those of
        ' the discarded default.
        pS = pdfset
        SetProps()

    End Sub

    Protected Sub CheckForNoDownsample()
        ' Index 0 is treated as no downsampling, so every resolution-related control is disabled.
        If GrayDownsample.SelectedIndex = 0 Then
            GrayAbove.Enabled = False
            GrayTo.Enabled = False
            Gray1st.Enabled = False
            Gray2nd.Enabled = False
            Gray3rd.Enabled = False
            Gray4th.Enabled = False
        Else
            GrayAbove.Enabled = True
            GrayTo.Enabled = True
            Gray1st.Enabled = True
            Gray2nd.Enabled = True
            Gray3rd.Enabled = True
            Gray4th.Enabled = True
        End If
    End Sub
    Private Sub GrayDownsample_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrayDownsample.SelectedIndexChanged
        pS.PDFSet.GrayImageDownsampleType = GrayDownsample.SelectedIndex
        CheckForNoDownsample()
    End Sub

    Public Sub GrayAboveAccept()
        ' An empty box or a plain "0" restores the stored value without a message. "00" gets past
        ' this test, parses to 0 and reaches the error message below.
        If GrayAbove.Text = String.Empty Or GrayAbove.Text = "0" Then
            GrayAbove.Text = pS.PDFSet.GrayImageDownsampleFrom.ToString
            Exit Sub
        End If
        Dim from As Integer
        Dim res As Integer
        Integer.TryParse(GrayAbove.Text, from)
        Integer.TryParse(GrayTo.Text, res)

        ' Text that is not a whole number within Integer's range reads as 0 and fails this check.
        ' Accepted only when from is 1 to 10 times res. With res 300, from may be 300 to 3000, and
        ' from 450 gives the ratio 1.5 because '/' divides as Double.
        If from <> 0 And res <> 0 And (from / res >= 1 And from / res <= 10) Then
            pS.PDFSet.GrayImageDownsampleFrom = from
            pS.PDFSet.GrayImageDownsampleThreshold = from / res
        Else
            ' The resource text has {0}, {1} and {2} placeholders, which are filled in by plain
            ' string replacement.
            Dim strErr As String = My.Resources.PPILimit
            strErr = strErr.Replace("{0}", res.ToString)
            strErr = strErr.Replace("{1}", res.ToString)
            strErr = strErr.Replace("{2}", (res * 10).ToString)
            MessageBox.Show(strErr, "PrimoPDF")
            GrayAbove.Text = pS.PDFSet.GrayImageDownsampleFrom.ToString
        End If
    End Sub

    Public Sub GrayToAccept()
        If GrayTo.Text = String.Empty Or GrayTo.Text = "0" Then
            GrayTo.Text = pS.PDFSet.GrayImageResolution.ToString
            Exit Sub
        End If
        Dim from As Integer
        Dim res As Integer
        Integer.TryParse(GrayAbove.Text, from)
        Integer.TryParse(GrayTo.Text, res)
        ' The range rule is the same as for the other box. For example, above 1200 and to 100
        ' gives a ratio of 12, which is rejected, so the box reverts to the stored resolution.
        If from <> 0 And res <> 0 And (from / res >= 1 And from / res <= 10) Then
            pS.PDFSet.GrayImageResolution = res
            pS.PDFSet.GrayImageDownsampleThreshold = from / res
        Else
            Dim strErr As String = My.Resources.ResLimit
            strErr = strErr.Replace("{0}", from.ToString)
            strErr = strErr.Replace("{1}", (from / 10).ToString)
            strErr = strErr.Replace("{2}", from.ToString)
            MessageBox.Show(strErr, "PrimoPDF")
            GrayTo.Text = pS.PDFSet.GrayImageResolution.ToString
        End If
    End Sub

    Private Sub HandleIntNumeric(ByRef e As System.Windows.Forms.KeyPressEventArgs)
        If Not Char.IsNumber(e.KeyChar) Then
            ' Character code 8 is backspace, which is let through so the user can still delete
            ' digits.
            If Asc(e.KeyChar) <> 8 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub GrayAbove_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GrayAbove.KeyDown
        If e.KeyData = Keys.Enter Then
            ' Suppressing the key press keeps Enter from reaching KeyPress and the text box after
            ' validation.
            e.SuppressKeyPress = True
            GrayAboveAccept()
        End If
    End Sub

    Private Sub GrayAbove_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GrayAbove.KeyPress
        HandleIntNumeric(e)
    End Sub

    Private Sub GrayAbove_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrayAbove.Leave
        GrayAboveAccept()
    End Sub

    Private Sub GrayTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GrayTo.KeyDown
        If e.KeyData = Keys.Enter Then
            e.SuppressKeyPress = True
            GrayToAccept()
        End If
    End Sub

    Private Sub GrayTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GrayTo.KeyPress
        HandleIntNumeric(e)
    End Sub

    Private Sub GrayTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrayTo.Leave
        GrayToAccept()

    End Sub

    Private Sub GrayPDF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
