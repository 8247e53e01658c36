Imports System.IO

''' <summary>Jobs 10 to 12: the card form, favourites and the question list.</summary>
Public Class CardTests

    ''' <summary>Opens the card form over both chapters of the sample, as the wizard's last step does.</summary>
    Private Shared Function Study(ByVal options As Action(Of TestOption), ByVal onCards As Action(Of TestForm), Optional ByVal onList As Action(Of QuestionListForm) = Nothing) As Dialogs
        ' Each test starts in a fresh folder that holds one copy of the sample bank. The options
        ' callback runs on the fresh TestOption before chapters 1 and 2 are loaded and before the
        ' card form opens.
        Dim main As MainForm = Fresh.OpenSample()
        options(StateManager.PrepareState.TestOpt)
        Fresh.LoadCards(1, 2)
        ' Any form that is not the card form is cast to QuestionListForm, so a test whose cards
        ' open the list must pass onList. If onList is left Nothing, the call throws, Dialogs
        ' keeps that failure and Check rethrows it. Closing the card form after onCards ends the
        ' session.
        Dim d As New Dialogs(Sub(f)
                                 If TypeOf f Is TestForm Then
                                     onCards(DirectCast(f, TestForm))
                                     f.Close()
                                 Else
                                     onList(DirectCast(f, QuestionListForm))
                                 End If
                             End Sub)
        ' The close asks for confirmation, and Yes lets the session end. The box's text is kept in
        ' Messages for the caller to check.
        d.MessageAnswer = DialogResult.Yes
        main.ShowTest()
        ' The timer is stopped before Check, so no tick runs after the failure, if any, has been
        ' read. d is returned so callers can check the recorded messages.
        d.Dispose()
        d.Check()
        Return d
    End Function

    <Fact>
    Public Sub CyclingWrapsMultipleChoiceIsParsedAndABSwapsThePanes()
        Dim d As Dialogs = Study(Sub(opt) opt.ShowFlipSide = ShowFlipSideOptions.Instantly,
                                 Sub(cards)
                                     ' The default options give five cards in order from the two
                                     ' chapters, and no shuffle notice. Left from card 1 wraps to
                                     ' 5, and two rights go 5 → 1 → 2.
                                     Assert.Equal("1 of 5", cards.tl_qNumber.Text)
                                     Assert.False(cards.tl_randomNotify.Visible)
                                     Dialogs.Click(cards.b3_left)
                                     Assert.Equal("5 of 5", cards.tl_qNumber.Text)
                                     Dialogs.Click(cards.b3_right)
                                     Dialogs.Click(cards.b3_right)
                                     Assert.Equal("2 of 5", cards.tl_qNumber.Text)
                                     ' With ShowFlipSide set to Instantly, the answer pane is
                                     ' visible without a tap.
                                     Assert.True(cards.wbAnswer.Visible)
                                     ' AB marks the options as upturned and turns the question
                                     ' pane pale green (204, 255, 204).
                                     Dialogs.Click(cards.b3_AB)
                                     Assert.True(StateManager.PrepareState.TestOpt.isUpturned)
                                     Assert.Equal(Color.FromArgb(204, 255, 204), cards.pQuestion.BackColor)
                                     Assert.True(cards.browQuestion.Visible)
                                 End Sub)
        ' Index 1 is the second card, a multiple-choice question. Its explanation is exactly the
        ' parsed choice " Altimeter", leading space included.
        Dim choice As CommonData.Question = StateManager.TestState.QuestionList(1)
        Assert.StartsWith("Which instrument", choice.QuestionText)
        Assert.Equal(" Altimeter", choice.Explaination)
        ' The closing is confirmed, the options saved.
        Assert.Equal({"Are you sure you want to end this session and return to the start screen?"}, d.Messages)
        ' The options file at ConfigFilePath exists once the session has been closed.
        Assert.True(File.Exists(StartupModule.ConfigFilePath))
    End Sub

    <Fact>
    Public Sub EachCardOnceStopsAtTheEndsAndOnClickWaitsForATap()
        Study(Sub(opt)
                  opt.StopShow = StopShowOptions.ShowOnce
                  opt.IsShuffle = True
              End Sub,
              Sub(cards)
                  ' Shuffle shows its notice, and ShowOnce disables the left arrow on the first
                  ' card. Under these options the answer waits for a tap on its pane, and the
                  ' bottom notice is shown.
                  Assert.True(cards.tl_randomNotify.Visible)
                  Assert.False(cards.b3_left.Enabled)
                  Assert.False(cards.wbAnswer.Visible)
                  Assert.True(cards.l_bottomNotify.Visible)
                  Dialogs.Click(cards.panAnswer)
                  Assert.True(cards.wbAnswer.Visible)
                  ' Four rights reach the fifth card, where the right arrow is disabled.
                  For i As Integer = 1 To 4
                      Dialogs.Click(cards.b3_right)
                  Next
                  Assert.False(cards.b3_right.Enabled)
                  Dim last As String = cards.tl_qNumber.Text
                  ' Click calls OnClick by reflection, which a disabled control does not stop.
                  ' This checks that the form itself stays on the last card.
                  Dialogs.Click(cards.b3_right)
                  Assert.Equal(last, cards.tl_qNumber.Text)
              End Sub)
    End Sub

    <Fact>
    Public Sub AfterTimeCountsDownThenShowsTheAnswer()
        Study(Sub(opt)
                  opt.ShowFlipSide = ShowFlipSideOptions.AfterTime
                  opt.ShowFlipSideTime = 2
              End Sub,
              Sub(cards)
                  ' The countdown text quotes ShowFlipSideTime, here 2 seconds.
                  Assert.Equal("Wait for 2 seconds", cards.l_bottomNotify.Text)
                  ' Leaving a card during its countdown, by the arrow or through the list, starts the
                  ' next card's from the top.
                  Dialogs.Click(cards.b3_right)
                  Dialogs.Click(cards.b3_Qlist)
                  ' After 1300 ms, which is under the 2 s of the card just reached, the answer is
                  ' still hidden. At 3100 ms in all it is past 2 s, so the answer shows and the
                  ' notice hides.
                  Dialogs.Pump(1300)
                  Assert.False(cards.wbAnswer.Visible)
                  Dialogs.Pump(1800)
                  Assert.True(cards.wbAnswer.Visible)
                  Assert.False(cards.l_bottomNotify.Visible)
              End Sub,
              Sub(list)
                  ' Items(2) is the third row, and activating it is how the list sends the card
                  ' form to that card.
                  list.lstQuestions.Items(2).Selected = True
                  Dialogs.Raise(list.lstQuestions, "OnItemActivate")
              End Sub)
    End Sub

    <Fact>
    Public Sub TheTagButtonTogglesTheFavouriteThatCfgKeeps()
        ' Unshuffled, the first card is question 20 and the next is 40. One tap on the tag marks
        ' 20, and two taps on 40 mark and then unmark it.
        Study(Sub(opt) opt.IsShuffle = False,
              Sub(cards)
                  Dialogs.Click(cards.cmdTag)
                  Assert.True(Config.FavoriteQuestions(20))
                  Dialogs.Click(cards.b3_right)
                  Dialogs.Click(cards.cmdTag)
                  Dialogs.Click(cards.cmdTag)
                  Assert.False(Config.FavoriteQuestions(40))
              End Sub)
        ' Config.FavoriteQuestions writes through to TestOpt.FavoriteQuestionsList, as Fresh.Start
        ' wires it, so the file saved on closing lists only 20.
        Dim saved As TestOption = CType(XmlUtils.DeSerializeXmlFile(StartupModule.ConfigFilePath, GetType(TestOption)), TestOption)
        Assert.Equal({20}, saved.FavoriteQuestionsList)
    End Sub

    <Fact>
    Public Sub TheListShowsFavouritesInColourAndJumpsToTheActivatedCard()
        Dim listed As New List(Of String)
        Study(Sub(opt)
                  opt.IsShuffle = True
                  ' This is set inside the options callback, after Fresh.Start has rebuilt
                  ' Config.FavoriteQuestions over the new TestOption.
                  Config.FavoriteQuestions(60) = True
              End Sub,
              Sub(cards)
                  ' Activating row index 2 in the list brings the card form to card 3.
                  Dialogs.Click(cards.b3_Qlist)
                  Assert.Equal("3 of 5", cards.tl_qNumber.Text)
              End Sub,
              Sub(list)
                  ' Each row's text is recorded, with "*" added where the row has the favourite
                  ' colour (255, 204, 51).
                  For Each item As ListViewItem In list.lstQuestions.Items
                      listed.Add(item.Text & If(item.ForeColor = Color.FromArgb(255, 204, 51), "*", ""))
                  Next
                  list.lstQuestions.Items(2).Selected = True
                  Dialogs.Raise(list.lstQuestions, "OnItemActivate")
              End Sub)
        ' listed is filled inside the list handler, so it is read only after Study returns. The
        ' one favourite, 60, appears as the only marked row, the third.
        Assert.Equal({"1", "2", "3*", "4", "5"}, listed)
    End Sub

End Class
