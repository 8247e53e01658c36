''' <summary>
''' Usercontrol denoted new state for unregistred application
''' </summary>
''' <remarks></remarks>
Public Class UnregWarningControl
    Implements IPrepareUserControl

    Private parentForm As PrepareTestForm

    Public Function Validate() As Boolean Implements IPrepareUserControl.Validate
        Try
            Cursor.Current = Cursors.WaitCursor
            StateManager.LoadTestData()
            ' Never returns False: either the test data loads or the exception propagates.
            Return True
        Catch ex As Exception
            Throw ex
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Handles clicks on 'Unlock' picture.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub picUnlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picUnlock.Click
        UnlockForm.ShowUnlockForm()
        ' Proceed only when the license reads as registered after the unlock form; a cancelled or
        ' failed unlock leaves this panel showing.
        If LicenseManager.Registered = LicenseManager.RegisteredMode.Registered Then
            parentForm.Proceed()
        End If
    End Sub

    Public Sub New(ByVal parentForm As PrepareTestForm)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.parentForm = parentForm
    End Sub

End Class
