''' <summary>
''' Modal dialog that edits the security section of a PrimoPDF settings object: opening (user) and
''' editing (owner) passwords and the permission flags for printing, changes, copying and text
''' access. The constructor clones the incoming settings and SetUp copies the values into the
''' controls; after that, each control's change handler writes straight back into settings.SecOps.
''' On OK, OK_To_Leave checks that each enabled password matches its confirmation. Then
''' SetNecessaryBits and SetPermissionsValue, called in that order, pack the flags into the integer
''' PermissionsVal. The caller reads the public settings field once DialogResult is OK.
''' </summary>
Public Class SecProps

    Public settings As New PrimoSet.PrimoSet
    Dim leaveUPwd As Boolean = True
    Dim leaveOPwd As Boolean = True
    Dim tArr As New BitArray(32)

    Private Sub UserPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserPass.TextChanged
        settings.SecOps.UserPassword = txtUserPass.Text
    End Sub

    Private Sub OwnerPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOwnerPass.TextChanged
        settings.SecOps.OwnerPassword = txtOwnerPass.Text
    End Sub

    ''' <summary>
    ''' Returns True only when the two strings are equal under VB's &lt;&gt; operator; it is shared
    ''' by the OK check so both password pairs use one rule.
    ''' </summary>
    Private Function ComparePwd(ByVal pwd1 As String, ByVal pwd2 As String) As Boolean
        If pwd1 <> pwd2 Then
            Return False
        End If
        Return True
    End Function


    Private Sub CanCopy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CanCopy.CheckedChanged
        settings.SecOps.CanCopy = CanCopy.Checked
    End Sub

    Private Sub CanEdit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTextAccess.CheckedChanged
        settings.SecOps.CanEdit = chkTextAccess.Checked
    End Sub

    Private Sub PersistSecInfo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PersistSecInfo.CheckedChanged
        settings.SecOps.PersistSecInfo = PersistSecInfo.Checked
    End Sub

    Private Sub SecProps_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' CenterParent centres the dialog over its owner when it is shown with ShowDialog.
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Public Sub New(ByVal pset As PrimoSet.PrimoSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        settings = pset.Clone()
        ' SetUp must run after InitializeComponent because it writes to the controls; because
        ' settings is replaced by pset.Clone() first, Cancel leaves the caller's object untouched.
        SetUp()
    End Sub

    ''' <summary>
    ''' Assigning control values here fires their change handlers, which write the same values back
    ''' into settings, so the cloned settings and the controls agree once SetUp returns.
    ''' </summary>
    Private Sub SetUp()
        PersistSecInfo.Checked = settings.SecOps.PersistSecInfo
        ' Checked is set only when the flag is True, so the CheckedChanged handler runs only then;
        ' that handler also forces EncryptionKeyLength to 128 and EncryptionRevNumber to 3.
        If settings.SecOps.OpenPwd = True Then chkUserPass.Checked = settings.SecOps.OpenPwd
        EnableUserSec(settings.SecOps.OpenPwd)
        txtUserPass.Text = settings.SecOps.UserPassword
        txtConfirmUserPass.Text = settings.SecOps.UserPassword

        If settings.SecOps.EditPwd = True Then chkOwnerPass.Checked = settings.SecOps.EditPwd
        EnableSec(settings.SecOps.EditPwd)

        ' If a combination of change flags is not one of the five known ones, SetcmbChanges picks
        ' index 0; if that changes the index, its handler clears all four flags so they match the
        ' list.
        SetcmbChanges()
        SetcmbPrinting()

        txtOwnerPass.Text = settings.SecOps.OwnerPassword
        txtConfirmOwnerPass.Text = settings.SecOps.OwnerPassword
        CanCopy.Checked = settings.SecOps.CanCopy
        chkTextAccess.Checked = settings.SecOps.CanEdit
    End Sub

    ''' <summary>
    ''' Checks owner before user, so at most one mismatch message is shown; a pair is checked only
    ''' while its password option is turned on.
    ''' </summary>
    Private Function OK_To_Leave() As Boolean
        If settings.SecOps.EditPwd = True And ComparePwd(txtOwnerPass.Text, txtConfirmOwnerPass.Text) = False Then
            MessageBox.Show(String.Format(My.Resources.PasswordNoMatch, My.Resources.Owner), "PrimoPDF", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        ElseIf settings.SecOps.OpenPwd = True And ComparePwd(txtUserPass.Text, txtConfirmUserPass.Text) = False Then
            MessageBox.Show(String.Format(My.Resources.PasswordNoMatch, My.Resources.User), "PrimoPDF", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If OK_To_Leave() = False Then
            Exit Sub
        Else
            ' SetNecessaryBits must run first because it replaces tArr with a fresh 32-bit array
            ' that SetPermissionsValue then fills in and reads.
            Dim pVal As Integer = SetNecessaryBits(settings.SecOps.PermissionsVal)
            settings.SecOps.PermissionsVal = SetPermissionsValue(pVal)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub EnableUserSec(ByVal val As Boolean)
        txtUserPass.Enabled = val
        txtConfirmUserPass.Enabled = val
        UserPwdLabel.Enabled = val
        lblConfirmUserPass.Enabled = val
    End Sub

    Private Sub EnableSec(ByVal val As Boolean)
        txtOwnerPass.Enabled = val
        txtConfirmOwnerPass.Enabled = val
        lblConfirmOwnerPass.Enabled = val
        OwnerPwdLabel.Enabled = val
        lblPrinting.Enabled = val
        lblChangesAllowed.Enabled = val
        cmbPrinting.Enabled = val
        cmbChanges.Enabled = val
        CanCopy.Enabled = val
        chkTextAccess.Enabled = val
    End Sub

    ''' <summary>
    ''' Every toggle, on or off, resets the encryption to 128-bit key length and revision 3.
    ''' </summary>
    Private Sub chkUserPass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUserPass.CheckedChanged
        EnableUserSec(chkUserPass.Checked)
        settings.SecOps.OpenPwd = chkUserPass.Checked
        settings.SecOps.EncryptionKeyLength = 128
        settings.SecOps.EncryptionRevNumber = 3
    End Sub

    Private Sub chkOwnerPass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOwnerPass.CheckedChanged
        ' These two lines follow the user checkbox, but EnableSec below sets the same boxes again,
        ' so their final enabled state follows chkOwnerPass.
        txtOwnerPass.Enabled = chkUserPass.Checked
        txtConfirmOwnerPass.Enabled = chkUserPass.Checked
        settings.SecOps.EncryptionKeyLength = 128
        settings.SecOps.EncryptionRevNumber = 3
        EnableSec(chkOwnerPass.Checked)
        settings.SecOps.EditPwd = chkOwnerPass.Checked
    End Sub

    ''' <summary>
    ''' Only warns and does not keep focus in the box; OK_To_Leave is the check that blocks closing.
    ''' </summary>
    Private Sub txtConfirmOwnerPass_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConfirmOwnerPass.Leave
        If txtConfirmOwnerPass.Text <> txtOwnerPass.Text Then
            MessageBox.Show(String.Format(My.Resources.PasswordNoMatch, My.Resources.Owner), "PrimoPDF", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub txtConfirmUserPass_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConfirmUserPass.Leave
        If txtConfirmUserPass.Text <> txtUserPass.Text Then
            MessageBox.Show(String.Format(My.Resources.PasswordNoMatch, My.Resources.User), "PrimoPDF", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Maps the four change flags to list indexes 0 to 4; CanExtract must be False for indexes 1 to
    ''' 4 to be chosen, matching cmbChanges_SelectedIndexChanged, which never sets it True.
    ''' </summary>
    Private Sub SetcmbChanges()
        If settings.SecOps.CanAssemble = False And settings.SecOps.CanModifyForms = False And settings.SecOps.CanAnnot = False And settings.SecOps.CanExtract = False Then
            cmbChanges.SelectedIndex = 0
        ElseIf settings.SecOps.CanAssemble = True And settings.SecOps.CanModifyForms = False And settings.SecOps.CanAnnot = False And settings.SecOps.CanExtract = False Then
            cmbChanges.SelectedIndex = 1
        ElseIf settings.SecOps.CanAssemble = False And settings.SecOps.CanModifyForms = True And settings.SecOps.CanAnnot = False And settings.SecOps.CanExtract = False Then
            cmbChanges.SelectedIndex = 2
        ElseIf settings.SecOps.CanAssemble = False And settings.SecOps.CanModifyForms = True And settings.SecOps.CanAnnot = True And settings.SecOps.CanExtract = False Then
            cmbChanges.SelectedIndex = 3
        ElseIf settings.SecOps.CanAssemble = True And settings.SecOps.CanModifyForms = True And settings.SecOps.CanAnnot = True And settings.SecOps.CanExtract = False Then
            cmbChanges.SelectedIndex = 4
        Else
            cmbChanges.SelectedIndex = 0
        End If
    End Sub

    Private Sub cmbChanges_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbChanges.SelectedIndexChanged
        ' No Case Else, so an index of -1 (no selection) leaves the flags as they were.
        Select Case cmbChanges.SelectedIndex
            Case 0
                settings.SecOps.CanAssemble = False
                settings.SecOps.CanModifyForms = False
                settings.SecOps.CanAnnot = False
                settings.SecOps.CanExtract = False
            Case 1
                settings.SecOps.CanAssemble = True
                settings.SecOps.CanModifyForms = False
                settings.SecOps.CanAnnot = False
                settings.SecOps.CanExtract = False
            Case 2
                settings.SecOps.CanAssemble = False
                settings.SecOps.CanModifyForms = True
                settings.SecOps.CanAnnot = False
                settings.SecOps.CanExtract = False
            Case 3
                settings.SecOps.CanAssemble = False
                settings.SecOps.CanModifyForms = True
                settings.SecOps.CanAnnot = True
                settings.SecOps.CanExtract = False
            Case 4
                settings.SecOps.CanAssemble = True
                settings.SecOps.CanModifyForms = True
                settings.SecOps.CanAnnot = True
                settings.SecOps.CanExtract = False
        End Select

    End Sub

    Private Sub SetcmbPrinting()
        ' Index 2 means full printing, 1 means printing without high resolution, and 0 means none;
        ' CanPrintHighRes with CanPrint False also falls to 0.
        If settings.SecOps.CanPrint = True And settings.SecOps.CanPrintHighRes = True Then
            cmbPrinting.SelectedIndex = 2
        ElseIf settings.SecOps.CanPrint = True And settings.SecOps.CanPrintHighRes = False Then
            cmbPrinting.SelectedIndex = 1
        Else
            cmbPrinting.SelectedIndex = 0
        End If
    End Sub

    Private Sub cmbPrinting_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPrinting.SelectedIndexChanged
        Select Case cmbPrinting.SelectedIndex
            Case 0
                settings.SecOps.CanPrint = False
                settings.SecOps.CanPrintHighRes = False
            Case 1
                settings.SecOps.CanPrint = True
                settings.SecOps.CanPrintHighRes = False
            Case 2
                settings.SecOps.CanPrint = True
                settings.SecOps.CanPrintHighRes = True
            Case Else
                settings.SecOps.CanPrint = False
                settings.SecOps.CanPrintHighRes = False
        End Select
    End Sub

    ''' <summary>
    ''' BitPosition is 1-based and maps to tArr index BitPosition - 1, so position 3 writes tArr(2);
    ''' the result lands only in the shared tArr, which is why SetPermissionsValue reads the array
    ''' rather than the returned integer.
    ''' </summary>
    Private Function SetBit(ByVal StartingInt As Integer, ByVal BitPosition As Integer, ByVal Value As Boolean) As Integer
        tArr(BitPosition - 1) = Value
        Return 0
    End Function

    Private Function SetPermissionsValue(ByVal pVal As Integer) As Integer


        pVal = SetBit(pVal, PDF_ASBit.Print, settings.SecOps.CanPrint)
        pVal = SetBit(pVal, PDF_ASBit.EditModify, settings.SecOps.CanEdit)
        pVal = SetBit(pVal, PDF_ASBit.CopyExtract, settings.SecOps.CanCopy)
        pVal = SetBit(pVal, PDF_ASBit.EditAnnot, settings.SecOps.CanAnnot)
        pVal = SetBit(pVal, PDF_ASBit.FillFormFields, settings.SecOps.CanModifyForms)
        pVal = SetBit(pVal, PDF_ASBit.ExtractAccess, settings.SecOps.CanExtract)
        pVal = SetBit(pVal, PDF_ASBit.EditConstruct, settings.SecOps.CanAssemble)
        pVal = SetBit(pVal, PDF_ASBit.print_hires, settings.SecOps.CanPrintHighRes)
        ' BitArray.CopyTo puts tArr(0) into the least significant bit of the integer; with only
        ' the fixed bits from SetNecessaryBits (6, 7 and 12 to 31) set, the value would be
        ' &HFFFFF0C0, which is -3904 as a signed Integer.
        Dim tIntArray() As Integer = New Integer(0) {}
        tArr.CopyTo(tIntArray, 0)
        Return tIntArray(0)
    End Function

    Private Function SetNecessaryBits(ByVal PermissionsVal As Integer) As Integer
        ' A new array each time means flags cleared since the last OK do not carry over from an
        ' earlier call.
        tArr = New BitArray(32)
        For i = 0 To 1 'Reserved bits
            tArr(i) = False
        Next
        ' Indexes 6 and 7 are set to True here and stay True unless a PDF_ASBit position of 7 or 8
        ' is written later.
        For i = 6 To 7
            tArr(i) = True
        Next


        ' Every index from 12 up to 31 is set True, so the packed value is negative whenever bit
        ' 31 stays set; indexes 2 to 5 and 8 to 11 are left False for SetBit to fill.
        For i = 12 To tArr.Length - 1
            tArr(i) = True
        Next

    End Function

End Class
