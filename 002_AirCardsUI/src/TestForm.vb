''' <summary>
''' Runs a flash-card session in which each card shows a question in one web browser and its
''' explanation in another, and the answer side appears instantly, on a click or after a countdown,
''' as the test options set. ShowTest builds proxyQList on first use, an optionally shuffled order
''' of indexes into StateManager.TestState.QuestionList, and currentIdx is a position in that order.
''' ShowTest4Learning parses multiple-choice markup, fills both browsers and calls ShowAnswer to set
''' up the reveal. The proxy fields point at whichever panel, browser and label currently hold the
''' question or answer role, so InitCardView must run before any display code and again after each
''' flip. Navigation handlers stop the answer timer before moving, so ShowAnswer never attaches its
''' Tick handler a second time.
''' </summary>
Public Class TestForm
    ''' <summary>
    ''' Position within proxyQList rather than an index into QuestionList; it stays between 0 and
    ''' proxyQList.Count - 1.
    ''' </summary>
    Dim currentIdx As Integer
    Dim IsTestFinished As Boolean
    Dim curQuestion As CommonData.Question
    Dim tagged As Boolean
    ''' <summary>
    ''' Created in Load only when ShowFlipSide is AfterTime; ShowAnswer depends on it existing in
    ''' that mode.
    ''' </summary>
    Dim objTimer As Timer
    ''' <summary>
    ''' Display order, in which each entry is an index into StateManager.TestState.QuestionList;
    ''' ShowTest builds it once.
    ''' </summary>
    Dim proxyQList As List(Of Integer)

    ''' <summary>
    ''' Milliseconds counted by ShowTimedAnswer since the countdown started, advanced by the timer
    ''' interval on each tick.
    ''' </summary>
    Dim timerTimePassed As Integer
    Dim proxyPAnswer As Panel
    Dim proxyWBAnswer As WebBrowser
    Dim proxyPQuestion As Panel
    Dim proxyWBQuestion As WebBrowser
    Dim proxyLAnswer As Label
    ''' <summary>
    ''' Both templates wrap content in an HTML body whose color matches the panel color that
    ''' InitCardView sets for the same role.
    ''' </summary>
    Const questionTemplate As String = "<body style='background-color:#FFFFCC'>{0}</body>"
    Const answerTemplate As String = "<body style='background-color:#CCFFCC'>{0}</body>"

    ''' <summary>
    ''' Binds the proxy fields to real controls: when isUpturned is set, the answer role goes to the
    ''' top panel, its browser and l_topNotify, and l_bottomNotify is hidden; otherwise the roles
    ''' stay in place and l_topNotify is hidden. It then colors panels by role and reloads the
    ''' current card into the newly bound browsers.
    ''' </summary>
    Private Sub InitCardView()

        If StateManager.PrepareState.TestOpt.isUpturned Then
            proxyPAnswer = pQuestion
            proxyWBAnswer = browQuestion
            proxyPQuestion = panAnswer
            proxyWBQuestion = wbAnswer
            proxyLAnswer = l_topNotify
            l_bottomNotify.Visible = False
        Else
            proxyPAnswer = panAnswer
            proxyWBAnswer = wbAnswer
            proxyPQuestion = pQuestion
            proxyWBQuestion = browQuestion
            proxyLAnswer = l_bottomNotify
            l_topNotify.Visible = False
        End If

        proxyPAnswer.BackColor = Color.FromArgb(204, 255, 204)
        proxyPQuestion.BackColor = Color.FromArgb(255, 255, 204)
        proxyLAnswer.BackColor = proxyPAnswer.BackColor

        If curQuestion IsNot Nothing Then
            ' A visible browser is hidden while DocumentText is replaced and then shown again; a
            ' hidden one stays hidden, so the reveal state does not change.
            If proxyWBQuestion.Visible Then
                proxyWBQuestion.Visible = False
                proxyWBQuestion.DocumentText = String.Format(questionTemplate, curQuestion.QuestionText)
                proxyWBQuestion.Visible = True
            Else
                proxyWBQuestion.DocumentText = String.Format(questionTemplate, curQuestion.QuestionText)
            End If
            If proxyWBAnswer.Visible Then
                proxyWBAnswer.Visible = False
                proxyWBAnswer.DocumentText = String.Format(answerTemplate, curQuestion.Explaination)
                proxyWBAnswer.Visible = True
            Else
                proxyWBAnswer.DocumentText = String.Format(answerTemplate, curQuestion.Explaination)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Flips the sides while keeping what the user sees: visibility and label text are read through
    ''' the old bindings, the flag is toggled, InitCardView rebinds, and the saved values are
    ''' applied to the new bindings, so an answer still hidden before the flip stays hidden in the
    ''' other panel.
    ''' </summary>
    Private Sub UpturnCardView()
        Dim wbShownQuestion, wbShownAnswer, lShownAnswer, pShownQuestion, pShownAnswer As Boolean
        Dim lAnswerText As String
        pShownQuestion = proxyPQuestion.Visible
        wbShownQuestion = proxyWBQuestion.Visible
        pShownAnswer = proxyPAnswer.Visible
        wbShownAnswer = proxyWBAnswer.Visible

        lShownAnswer = proxyLAnswer.Visible
        lAnswerText = proxyLAnswer.Text
        ' The toggle must come before InitCardView, which reads this flag to choose the bindings.
        StateManager.PrepareState.TestOpt.isUpturned = Not StateManager.PrepareState.TestOpt.isUpturned
        InitCardView()
        proxyPQuestion.Visible = pShownQuestion
        proxyWBQuestion.Visible = wbShownQuestion
        proxyPAnswer.Visible = pShownAnswer
        proxyWBAnswer.Visible = wbShownAnswer

        proxyLAnswer.Visible = lShownAnswer
        proxyLAnswer.Text = lAnswerText
    End Sub

    Private Sub TestForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = StartupModule.formText
            InitCardView()
            ' Both browsers start empty here; ShowTest then fills them with the first card.
            proxyWBQuestion.DocumentText = String.Format(questionTemplate, "")
            proxyWBAnswer.DocumentText = String.Format(answerTemplate, "")


            currentIdx = 0
            IsTestFinished = False
            ' The timer is needed only for the AfterTime reveal, and an existing one is reused.
            If StateManager.PrepareState.TestOpt.ShowFlipSide = ShowFlipSideOptions.AfterTime AndAlso objTimer Is Nothing Then

                objTimer = New Timer()
            End If
            If StateManager.PrepareState.TestOpt.IsShuffle Then
                tl_randomNotify.Visible = True
            Else
                tl_randomNotify.Visible = False
            End If
            ShowTest()
        Catch ex As Exception
            MessageBox.Show("Error : " & ex.Message)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Stops the countdown and detaches ShowTimedAnswer, so the next ShowAnswer can attach it once
    ''' without a duplicate handler.
    ''' </summary>
    Private Sub disableAnswerTimer()
        If objTimer IsNot Nothing Then
            objTimer.Enabled = False
            RemoveHandler objTimer.Tick, AddressOf ShowTimedAnswer

        End If
    End Sub

    ''' <summary>
    ''' Hides the answer browser before suspending layout; myResumeLayout shows it again unless the
    ''' mode is ByClick, where the answer waits for a click.
    ''' </summary>
    Private Sub mySuspendLayout()
        proxyWBAnswer.Visible = False
        Me.SuspendLayout()

    End Sub
    Private Sub myResumeLayout()
        If StateManager.PrepareState.TestOpt.ShowFlipSide <> ShowFlipSideOptions.ByClick Then
            proxyWBAnswer.Visible = True
        End If
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Moves forward one card; at the last card it either wraps to the first or stays put,
    ''' depending on StopShow.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b3_right.Click
        Try
            disableAnswerTimer()
            If currentIdx < proxyQList.Count - 1 Then
                currentIdx += 1
                ShowTest()
                SoundHelper.PlayProjector()
            Else
                ' When StopShow is Cycle, stepping past either end wraps around.
                If StateManager.PrepareState.TestOpt.StopShow = StopShowOptions.Cycle Then
                    currentIdx = 0
                    ShowTest()
                    SoundHelper.PlayProjector()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error : " & ex.Message)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Moves back one card; at the first card, Cycle jumps to the last position and any other
    ''' StopShow leaves the view unchanged.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b3_left.Click
        Try
            disableAnswerTimer()
            If currentIdx > 0 Then
                currentIdx -= 1
                ShowTest()
                SoundHelper.PlayProjector()
            Else
                If StateManager.PrepareState.TestOpt.StopShow = StopShowOptions.Cycle Then
                    currentIdx = proxyQList.Count - 1
                    ShowTest()
                    SoundHelper.PlayProjector()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds proxyQList on the first call, then loads the question at currentIdx and refreshes the
    ''' tag button; errors go to a message box and the cursor is reset in every case.
    ''' </summary>
    Private Sub ShowTest()

        Try

            If proxyQList Is Nothing Then
                Dim i, c, cc As Integer
                Dim r As Random
                Dim cq As List(Of Integer)
                ' Identity order comes first, so with 4 questions the list is 0,1,2,3.
                proxyQList = New List(Of Integer)
                For i = 0 To StateManager.TestState.QuestionList.Count - 1
                    proxyQList.Add(i)
                Next
                ' Shuffling draws random entries from the identity list without putting them back,
                ' so each index appears exactly once; draws at positions 2,0,1,0 from 0,1,2,3 give
                ' 2,0,3,1.
                If StateManager.PrepareState.TestOpt.IsShuffle Then
                    c = StateManager.TestState.QuestionList.Count - 1
                    cq = proxyQList
                    proxyQList = New List(Of Integer)
                    r = New Random()
                    For i = 0 To c

                        cc = r.Next(cq.Count)
                        proxyQList.Add(cq(cc))
                        cq.RemoveAt(cc)

                    Next
                    cq.Clear()
                    cq = Nothing
                End If
            End If

            curQuestion = StateManager.TestState.QuestionList(proxyQList(currentIdx))
            ShowTest4Learning()
            ShowTag()
        Catch ex As Exception

            MessageBox.Show("Error : " & ex.Message)
        Finally

            Cursor.Current = Cursors.Default
        End Try


    End Sub
    ''' <summary>
    ''' Rewrites a question marked with &lt;!--MULTIPLECHOICE--&gt; into plain question text and an
    ''' explanation. Split gets the characters of the separator string, so the text is cut at every
    ''' single $ and the length check skips the empty pieces.
    ''' </summary>
    Private Sub ParseAndPrepare()
        Dim q = curQuestion
        Dim part, choice As String
        If q.QuestionText.IndexOf("<!--MULTIPLECHOICE-->") <> -1 Then

            Dim parts = q.QuestionText.Trim().Split("$$$$$".ToCharArray())
            Dim partKind As String = ""
            Dim correctLetter As String = ""
            Dim choices As New List(Of String)
            ' Each trimmed part is sorted by its first character: < is markup and is skipped, ?
            ' carries the question text, ! carries the correct letter, and anything else is a
            ' choice led by its letter.
            For Each a In parts
                part = a.Trim()
                If part.Length > 0 Then
                    partKind = part.Substring(0, 1)
                    Select Case partKind
                        Case "<"
                            Continue For
                        Case "?"
                            q.QuestionText = part.Substring(1)
                        Case "!"
                            correctLetter = part.Substring(1).ToUpper()
                        Case Else
                            choices.Add(part)

                    End Select
                End If


            Next
            ' The choice whose upper-cased letter matches becomes the explanation without that
            ' letter; parts ?Capital of France, !b, aRome and bParis give explanation Paris. With
            ' no match the explanation stays as it was.
            For Each choice In choices
                If choice.Substring(0, 1).ToUpper = correctLetter Then
                    q.Explaination = choice.Substring(1)
                End If

            Next

        End If
    End Sub
#Region " For question test 4 learning "
    ''' <summary>
    ''' Loads curQuestion with both browsers hidden during the update, and lets ShowAnswer decide
    ''' the reveal before the question browser is shown.
    ''' </summary>
    Private Sub ShowTest4Learning()

        Dim q = curQuestion
        proxyLAnswer.Visible = False


        proxyWBAnswer.Visible = False
        proxyWBQuestion.Visible = False

        ' Parsing comes before the templates are filled, so the browsers receive the rewritten
        ' text and explanation.
        ParseAndPrepare()

        proxyWBQuestion.DocumentText = String.Format(questionTemplate, q.QuestionText)

        proxyWBAnswer.DocumentText = String.Format(answerTemplate, q.Explaination)


        ShowAnswer(False)

        proxyWBQuestion.Visible = True

        If StateManager.PrepareState.TestOpt.StopShow = StopShowOptions.ShowOnce Then
            ' When StopShow is ShowOnce, the arrows are disabled at the ends instead of wrapping.
            b3_left.Enabled = currentIdx > 0
            b3_right.Enabled = currentIdx < (proxyQList.Count - 1)
        End If
        ' The counter shows the question's original number rather than its display position, so
        ' with shuffling the first card can read 3 of 4.
        tl_qNumber.Text = String.Format("{0} of {1}", proxyQList(currentIdx) + 1, proxyQList.Count)

    End Sub
#End Region
    ''' <summary>
    ''' Tick handler for the AfterTime reveal, counting whole seconds left by integer division with
    ''' a 300 ms margin. With ShowFlipSideTime 3 and 200 ms ticks, 200 ms elapsed gives 3100 \ 1000
    ''' = 3 and 1400 ms gives 1; at 2400 ms it gives 900 \ 1000 = 0, and the answer is shown.
    ''' </summary>
    Public Sub ShowTimedAnswer(ByVal myObject As Object, _
                                       ByVal myEventArgs As EventArgs)

        timerTimePassed += objTimer.Interval

        Dim waitTime As Integer = ((StateManager.PrepareState.TestOpt.ShowFlipSideTime * 1000 + 300 - timerTimePassed) \ 1000)
        If waitTime = 0 Then
            disableAnswerTimer()
            RemoveHandler objTimer.Tick, AddressOf ShowTimedAnswer
            proxyLAnswer.Visible = False
            proxyWBAnswer.Visible = True
        Else
            proxyLAnswer.Text = "Wait for " & waitTime.ToString() & " seconds"
        End If
    End Sub
    ''' <summary>
    ''' Prepares the answer side of a new card according to ShowFlipSide, keeping the answer browser
    ''' and the notify label in opposite visibility; only a False argument changes anything.
    ''' </summary>
    Public Sub ShowAnswer(Optional ByVal show As Boolean = False)

        Dim ansStr As String = curQuestion.Explaination

        If Not show Then
            Select Case StateManager.PrepareState.TestOpt.ShowFlipSide
                Case ShowFlipSideOptions.AfterTime
                    ' Resetting the elapsed time and attaching the handler restarts the countdown
                    ' for this card; callers detach the handler first through disableAnswerTimer.
                    timerTimePassed = 0
                    objTimer.Interval = 200

                    AddHandler objTimer.Tick, AddressOf ShowTimedAnswer
                    proxyLAnswer.Text = "Wait for " & StateManager.PrepareState.TestOpt.ShowFlipSideTime.ToString() & " seconds"
                    proxyWBAnswer.Visible = False
                    proxyLAnswer.Visible = True
                    objTimer.Enabled = True
                Case ShowFlipSideOptions.ByClick
                    proxyWBAnswer.Visible = False
                    proxyLAnswer.Visible = True
                Case ShowFlipSideOptions.Instantly
                    proxyWBAnswer.Visible = True
                    proxyLAnswer.Visible = False
            End Select


        End If


    End Sub
    ''' <summary>
    ''' Mirrors the favorite flag stored for the current question ID in the tag button, using image
    ''' 0 when tagged and image 1 otherwise, and keeps tagged in step with it.
    ''' </summary>
    Private Sub ShowTag()
        If Config.FavoriteQuestions(curQuestion.QuestionID) Then
            cmdTag.Image = Me.imgTagList.Images(0)
            tagged = True
        Else
            cmdTag.Image = Me.imgTagList.Images(1)
            tagged = False
        End If
    End Sub
    Private Sub cmdTag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTag.Click
        Try
            ' The flag is flipped and written back under the question ID, and ShowTag then redraws
            ' the button from the stored value.
            tagged = Not tagged

            Config.FavoriteQuestions(curQuestion.QuestionID) = tagged

            ShowTag()
        Catch ex As Exception
            MessageBox.Show("Error : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds an HTML References heading with a bulleted list from q.Refs, and returns an empty
    ''' string when Refs is Nothing or empty.
    ''' </summary>
    Private Function GetRefString(ByVal q As CommonData.Question) As String
        Dim sb As New System.Text.StringBuilder
        If q.Refs IsNot Nothing AndAlso q.Refs.Count > 0 Then
            sb.Append("<p><b>References</b></p><ul>")
            For Each r As String In q.Refs
                sb.Append("<li>")
                sb.Append(r)
                sb.Append("</li>")
            Next
            sb.Append("</ul>")
        Else
            Return String.Empty
        End If
        Return sb.ToString()

    End Function


    ''' <summary>
    ''' Opens the question list modally, and each selection raised through SelectItemHandler reaches
    ''' JumpToQuestion.
    ''' </summary>
    Private Sub cmdQuestionList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b3_Qlist.Click
        Try
            Dim frm As New QuestionListForm(IsTestFinished)

            AddHandler frm.SelectItemHandler, AddressOf JumpToQuestion
            frm.ShowDialog()

        Catch ex As Exception
            MessageBox.Show("Error : " & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' index is a QuestionList index, so IndexOf turns it into the display position within
    ''' proxyQList before ShowTest runs.
    ''' </summary>
    Private Sub JumpToQuestion(ByVal index As Integer)
        Try
            If index >= 0 And index < StateManager.TestState.QuestionList.Count Then
                disableAnswerTimer()
                currentIdx = proxyQList.IndexOf(index)
                ShowTest()
            End If
        Catch ex As Exception
            MessageBox.Show("Error : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' On Yes the countdown stops and the test options are saved to the config file path; on No the
    ''' close is cancelled.
    ''' </summary>
    Private Sub TestForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If MessageBox.Show("Are you sure you want to end this session and return to the start screen?", _
                        "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            e.Cancel = False
            disableAnswerTimer()
            StartupModule.SaveTestOption(StartupModule.ConfigFilePath)
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Sends focus back to the form whenever this control would receive it.
    ''' </summary>
    Private Sub txtAnswer_GotFocus(sender As Object, e As System.EventArgs)
        Me.Focus()

    End Sub

    ''' <summary>
    ''' Handles clicks on both panels because either one may hold the answer role after a flip; the
    ''' answer is revealed only in ByClick mode.
    ''' </summary>
    Private Sub panAnswer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pQuestion.Click, panAnswer.Click

        If StateManager.PrepareState.TestOpt.ShowFlipSide = ShowFlipSideOptions.ByClick Then
            proxyLAnswer.Visible = False
            proxyWBAnswer.Visible = True
        End If

    End Sub
    Private Sub b3_AB_Click(sender As Object, e As System.EventArgs) Handles b3_AB.Click
        UpturnCardView()

    End Sub
End Class
