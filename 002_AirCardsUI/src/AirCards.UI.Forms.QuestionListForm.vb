''' <summary>
''' Shows a numbered list of the current test's questions, colouring favourites, and raises
''' SelectItemHandler with the zero-based position of the activated item, then closes itself. The
''' list is filled once from StateManager.TestState.QuestionList while the form is constructed.
''' </summary>
Public Class QuestionListForm

    Public Delegate Sub SelectItem(ByVal index As Integer)
    Public Event SelectItemHandler As SelectItem
    Private isTestFinished As Boolean
    Public Sub New(ByVal finished As Boolean)

        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()
        ShowQuestionsList()
        isTestFinished = finished
        'Add any initialization after the InitializeComponent() call

        Me.Text = AirCards.UI.StartupModule.formText

    End Sub

    Private Sub ShowQuestionsList()
        Try
            lstQuestions.Items.Clear()


            Dim i As Integer
            For i = 0 To StateManager.TestState.QuestionList.Count - 1
                ' Item text is the 1-based position, while the item's index equals the
                ' QuestionList index passed to SelectItemHandler.
                Dim ls As New Windows.Forms.ListViewItem((i + 1).ToString)
                If Config.FavoriteQuestions(StateManager.TestState.QuestionList(i).QuestionID) Then
                    ls.ForeColor = System.Drawing.Color.FromArgb(255, 204, 51)
                End If
                lstQuestions.Items.Add(ls)
            Next i

        Catch ex As System.Exception
            MessageBox.Show("Error : " & ex.Message)
        End Try
    End Sub

    Private Sub lstQuestions_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstQuestions.ItemActivate
        Try
            RaiseEvent SelectItemHandler(lstQuestions.SelectedIndices(0))
        Catch ex As System.Exception
            MessageBox.Show("Error : " & ex.Message)
        Finally
            ' Closes the form even when a handler throws or no item is selected.
            Me.Close()
        End Try
    End Sub
End Class
