' Runs a step-by-step wizard that prepares a test inside panContent. A PrepareState value picks
' which user control is shown, and the Next and Back buttons move that state forward or backward,
' rebuilding the panel through LoadControl on each move. Proceed first asks the current control to
' validate itself. From the options step it then chooses between the question-count warning, the
' registration warning or starting the test, based on licence mode, suppressed messages, the
' selected question total and the chapter count. Starting goes through ShowTest, which calls the
' owning MainForm and closes with DialogResult Yes; any other close keeps the Abort result set in
' the constructor.
Imports AirCards.CommonData
Public Class PrepareTestForm

    ''' <summary>
    ''' Assigned by the caller; ShowTest calls through it, so it must be set before the wizard can
    ''' start a test.
    ''' </summary>
    Public mainForm As MainForm
    ''' <summary>
    ''' The control currently hosted in panContent; this form disposes it when it is replaced.
    ''' </summary>
    Private myControl As UserControl = Nothing
    Private state As PrepareState
    ''' <summary>
    ''' Member order matters because Proceed and cmdBack_Click step with state += 1 and state -= 1,
    ''' so SelectStudy plus one is SelectOpt.
    ''' </summary>
    Private Enum PrepareState
        SelectStudy
        SelectOpt
        QuestionNumberWarning
        UnregWarn
    End Enum

    Private Sub cmdRestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub PrepareTestForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = AirCards.UI.StartupModule.formText
        state = PrepareState.SelectStudy
        LoadControl()
    End Sub

    ''' <summary>
    ''' Clears the panel, disposes the previous control and docks the new one to fill, with layout
    ''' suspended so the panel is laid out once.
    ''' </summary>
    Private Function LoadControl(ByVal newControl As UserControl) As UserControl
        Me.SuspendLayout()
        Me.panContent.Controls.Clear()
        If myControl IsNot Nothing Then
            myControl.Dispose()
        End If
        myControl = newControl
        Me.panContent.Controls.Add(myControl)
        myControl.Dock = DockStyle.Fill
        Me.ResumeLayout()
        Return myControl
    End Function

    ''' <summary>
    ''' Builds the control for the current state; any exception while building it is shown and
    ''' closes the form.
    ''' </summary>
    Private Sub LoadControl()
        Try
            Cursor.Current = Cursors.WaitCursor
            Select Case state
                Case PrepareState.SelectStudy
                    LoadControl(New SelectStudyCatControl(Me))
                Case PrepareState.SelectOpt
                    LoadControl(New SelectTestOptionControl())
                Case PrepareState.QuestionNumberWarning
                    LoadControl(New QuestionNumberWarningControl())
                Case PrepareState.UnregWarn
                    LoadControl(New UnregWarningControl(Me))
            End Select
            Cursor.Current = Cursors.Default
        Catch ex As System.Exception
            MessageBox.Show("Error : " & ex.Message)
            Close()
        End Try
    End Sub

    ''' <summary>
    ''' Closing with DialogResult Yes tells the caller the test was launched rather than abandoned.
    ''' </summary>
    Private Sub ShowTest()
        mainForm.ShowTest()
        Cursor.Current = Cursors.Default
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    ''' <summary>
    ''' Public so hosted controls can advance the wizard as well as the Next buttons; a hosted
    ''' control that is not an IPrepareUserControl makes the cast throw, which is reported and
    ''' closes the form.
    ''' </summary>
    Public Sub Proceed()
        Try
            If myControl IsNot Nothing Then
                ' A failed validation leaves the state and the shown control unchanged.
                If Not DirectCast(myControl, IPrepareUserControl).Validate() Then Exit Sub
            End If

            If state = PrepareState.SelectOpt Then
                Dim cnt As Integer = GetTotalSelectedQuestions()
                ' The size warning needs all four conditions: TooMuchQuestions not suppressed,
                ' Unregistered, at least MaxNumberWarning questions and more than one chapter.
                If Not Config.SuppressedMessages(Messages.TooMuchQuestions) AndAlso LicenseManager.Registered = LicenseManager.RegisteredMode.Unregistered AndAlso _
                        cnt >= Config.MaxNumberWarning AndAlso StateManager.PrepareState.TestOpt.SelectChapters.Count > 1 Then
                    state = PrepareState.QuestionNumberWarning
                    LoadControl()
                ElseIf LicenseManager.Registered <> LicenseManager.RegisteredMode.Unregistered Then
                    state = PrepareState.UnregWarn
                    LoadControl()
                ElseIf Config.SuppressedMessages(Messages.TooMuchQuestions) OrElse cnt < Config.MaxNumberWarning OrElse StateManager.PrepareState.TestOpt.SelectChapters.Count = 1 Then
                    Cursor.Current = Cursors.WaitCursor
                    StateManager.LoadTestData()
                    ShowTest()
                Else
                    ' Starts the test without calling StateManager.LoadTestData first.
                    ShowTest()
                End If
            ElseIf state = PrepareState.QuestionNumberWarning Then
                ' A licence other than Unregistered still passes through UnregWarn after this
                ' warning; otherwise the test starts.
                If LicenseManager.Registered <> LicenseManager.RegisteredMode.Unregistered Then
                    state = PrepareState.UnregWarn
                    LoadControl()
                Else
                    ShowTest()
                End If
            ElseIf state = PrepareState.UnregWarn Then
                ShowTest()
            Else
                ' Only SelectStudy reaches this branch, so the increment moves to SelectOpt.
                state += 1
                LoadControl()
            End If
        Catch ex As System.Exception
            MessageBox.Show("Error : " & ex.Message)
            Close()
        End Try
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b3_right.Click, picRight.Click
        Proceed()
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b3_left.Click
        ' Going back from UnregWarn skips the question-count step when TooMuchQuestions is
        ' suppressed or the licence is not Unregistered.
        If state = PrepareState.UnregWarn AndAlso _
                (Config.SuppressedMessages(Messages.TooMuchQuestions) OrElse LicenseManager.Registered <> LicenseManager.RegisteredMode.Unregistered) Then
            state = PrepareState.SelectOpt
            LoadControl()
        ElseIf state <> PrepareState.SelectStudy Then
            state -= 1
            LoadControl()
        Else
            ' Back on the first step closes the form, leaving DialogResult Abort.
            Close()
        End If
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Default result, so every close that does not go through ShowTest reports Abort to the
        ' caller.
        Me.DialogResult = DialogResult.Abort
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Sums the question counts of the selected chapters. For example, chapters with 40 and 70
    ''' questions give 110, which meets the MaxNumberWarning threshold in Proceed. An empty
    ''' selection gives 0.
    ''' </summary>
    Private Function GetTotalSelectedQuestions() As Integer
        Dim cnt As Integer = 0
        For Each c As DAL.Chapter In StateManager.PrepareState.TestOpt.SelectChapters
            cnt += c.Questions.Count
        Next
        Return cnt
    End Function

End Class
