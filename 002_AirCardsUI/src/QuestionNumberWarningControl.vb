''' <summary>
''' Warns that the selected categories hold Config.MaxNumberWarning questions or more. Its check
''' box suppresses the warning (message TooMuchQuestions) from then on.
''' </summary>
Public Class QuestionNumberWarningControl
    Implements IPrepareUserControl

    Public Function Validate() As Boolean Implements IPrepareUserControl.Validate
        Try
            If cbDontShow.Checked Then
                Config.SuppressedMessages(Messages.TooMuchQuestions) = True
            End If
            Cursor.Current = Cursors.WaitCursor
            StateManager.LoadTestData()
            Return True
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Label2.Text = String.Format(Label2.Text, Config.MaxNumberWarning)
    End Sub

End Class
