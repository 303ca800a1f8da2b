''' <summary>
''' A warning dialog that offers Append or Overwrite and reports the choice through HandleType,
''' which stays 0 unless one of those buttons is pressed. Each button sets DialogResult to OK and
''' closes the form, so a caller sees OK from either button and reads HandleType to tell them apart.
''' </summary>
Public Class HandleExistingEx
    Public HandleType As Integer = 0
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Uses the system warning icon instead of a stored image.
        PictureBox1.Image = SystemIcons.Warning.ToBitmap

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub AppendBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AppendBtn.Click
        HandleType = 1
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub OverwriteBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OverwriteBtn.Click
        HandleType = 2
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
