''' <summary>
''' Shows the device ID, which the user quotes to ask for an unlock code, and takes that code. Only
''' LicenseManager.UnlockCode is registered; any other code is refused and nothing is saved.
''' </summary>
Public Class UnlockForm

    Public Shared Sub ShowUnlockForm()
        Using frm As New UnlockForm
            frm.ShowDialog()
        End Using
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Text = formText
        txtDeviceID.Text = LicenseManager.MachineID
    End Sub

    Private Sub cmdUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnlock.Click
        If txtCode.Text = String.Empty Then
            MessageBox.Show("Please enter the unlock code.")
        ElseIf txtCode.Text <> LicenseManager.UnlockCode Then
            MessageBox.Show("The unlock code is not valid for this device.")
        Else
            LicenseManager.Register(txtCode.Text)
            Close()
        End If
    End Sub

End Class
