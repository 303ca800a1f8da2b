Public Class InvalidCharDlg

    ''' <summary>
    ''' The label comes from the InvalidChar resource, with {0} the old name and {1} the new one.
    ''' </summary>
    Public Sub New(ByVal oldFName As String, ByVal newFName As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Label1.Text = String.Format(My.Resources.InvalidChar, oldFName, newFName)

    End Sub

    ' Close the form.
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


End Class
