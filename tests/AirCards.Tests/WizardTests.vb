Imports System.IO

''' <summary>Jobs 5 to 9: the wizard's steps and the cards that it loads.</summary>
Public Class WizardTests

    <Fact>
    Public Sub CategoriesShowEachChapterRestoreTheChoiceAndRefuseNone()
        Dim main As MainForm = Fresh.OpenSample()
        ' Stores chapter 2 as the only earlier choice, so the category step should open with just
        ' that chapter ticked; the check at the end expects the second box ticked and the first
        ' one clear.
        StateManager.PrepareState.TestOpt.SelectChapters = New List(Of DAL.Chapter) From {DataManager.DataHeader.GetChapter(2)}
        Dim boxes As New List(Of String)
        ' The handler gets the form that opens when Start is pressed, which here is the wizard,
        ' and drives it from inside.
        Using d As New Dialogs(Sub(f)
                                   Dim wizard As PrepareTestForm = DirectCast(f, PrepareTestForm)
                                   Dim cats As SelectStudyCatControl = DirectCast(Dialogs.CurrentStep(wizard), SelectStudyCatControl)
                                   ' Each box's text and ticked state is recorded before it is
                                   ' cleared, so the list holds the restored state rather than the
                                   ' test's own changes.
                                   For Each box As CheckBox In cats.panelCatList.Controls
                                       boxes.Add(box.Text & "=" & box.Checked)
                                       box.Checked = False
                                   Next
                                   ' With every box cleared, Next must keep the wizard on the
                                   ' category step and raise the refusal message that is checked
                                   ' after Check.
                                   Dialogs.Click(wizard.b3_right)
                                   Assert.IsType(Of SelectStudyCatControl)(Dialogs.CurrentStep(wizard))
                                   ' Closing the wizard ends the dialog, so the Start click can
                                   ' return and the assertions below can run.
                                   wizard.Close()
                               End Sub)
            Dialogs.Click(main.b3_Start)
            d.Check()
            Assert.Equal({"Please select at least one study category to proceed."}, d.Messages)
        End Using
        ' Checked outside the Using block, once the handler has filled the list: both chapters
        ' appear, and only the preset one was ticked.
        Assert.Equal({"Airframe=False", "Powerplant=True"}, boxes)
    End Sub

    <Fact>
    Public Sub OptionsAreStoredBackStepsBackAndTheNextWizardShowsThem()
        Dim main As MainForm = Fresh.OpenSample()
        Using d As New Dialogs(Sub(f)
                                   Dim wizard As PrepareTestForm = DirectCast(f, PrepareTestForm)
                                   ' Ticking one category lets Next leave the first step.
                                   DirectCast(DirectCast(Dialogs.CurrentStep(wizard), SelectStudyCatControl).panelCatList.Controls(0), CheckBox).Checked = True
                                   Dialogs.Click(wizard.b3_right)
                                   ' Back followed by Next shows that stepping back returns to the
                                   ' categories and that going forward again reaches the options.
                                   Dialogs.Click(wizard.b3_left)
                                   Assert.IsType(Of SelectStudyCatControl)(Dialogs.CurrentStep(wizard))
                                   Dialogs.Click(wizard.b3_right)
                                   Dim opts As SelectTestOptionControl = DirectCast(Dialogs.CurrentStep(wizard), SelectTestOptionControl)
                                   opts.rbSC_once.Checked = True
                                   opts.cbSC_shuffle.Checked = True
                                   opts.rbFS_byTime.Checked = True
                                   ' The box is given "1a5" and then reads "15", so the letter is
                                   ' dropped and only the digits are kept.
                                   opts.ddlFS_time.Text = "1a5"
                                   Assert.Equal("15", opts.ddlFS_time.Text)
                                   opts.cbFlaggedOnly.Checked = True
                                   Dialogs.Click(wizard.b3_right)
                               End Sub)
            Dialogs.Click(main.b3_Start)
            d.Check()
            ' Flagged only, with no favourites, loads no card.
            Assert.Equal({"Total questions for test is 0. Please select other category or register the software to get all questions."}, d.Messages)
        End Using
        ' The choices made on the options step end up in the shared test options after Next, even
        ' though no cards loaded.
        Dim opt As TestOption = StateManager.PrepareState.TestOpt
        Assert.Equal(StopShowOptions.ShowOnce, opt.StopShow)
        Assert.True(opt.IsShuffle)
        Assert.Equal(ShowFlipSideOptions.AfterTime, opt.ShowFlipSide)
        Assert.Equal(15, opt.ShowFlipSideTime)
        Assert.Equal(FilterMode.Tagged, opt.CardFilter)

        ' A newly built options control shows the stored choices. It takes them from the shared
        ' options when it is created, not from the control the wizard used.
        Dim shown As New SelectTestOptionControl()
        Assert.True(shown.rbSC_once.Checked AndAlso shown.cbSC_shuffle.Checked AndAlso shown.rbFS_byTime.Checked AndAlso shown.cbFlaggedOnly.Checked)
        Assert.Equal("15", shown.ddlFS_time.Text)
    End Sub

    ''' <summary>Runs the wizard from Start; returns the number of cards that the card form shows.</summary>
    Private Shared Function RunWizard(ByVal main As MainForm, ByVal steps As Action(Of PrepareTestForm)) As Integer
        ' Stays -1 if the card form never appears, so a wizard that stops early fails the caller's
        ' count check.
        Dim cards As Integer = -1
        Using d As New Dialogs(Sub(f)
                                   ' The card form opens once cards are loaded; the count is read
                                   ' from the test state before the form is closed.
                                   If TypeOf f Is TestForm Then
                                       cards = StateManager.TestState.QuestionList.Count
                                       f.Close()
                                   Else
                                       steps(DirectCast(f, PrepareTestForm))
                                   End If
                               End Sub)
            ' Every message box raised during the run is answered Yes.
            d.MessageAnswer = DialogResult.Yes
            Dialogs.Click(main.b3_Start)
            d.Check()
        End Using
        Return cards
    End Function

    <Fact>
    Public Sub LargeSelectionWarnsAndDontShowAgainSuppressesIt()
        Dim main As MainForm = Fresh.OpenSample()
        Dim cards As Integer = RunWizard(main, Sub(wizard)
                                                   ' Ticking every category makes the selection large
                                                   ' enough that the second Next opens the
                                                   ' question-count warning step.
                                                   For Each box As CheckBox In DirectCast(Dialogs.CurrentStep(wizard), SelectStudyCatControl).panelCatList.Controls
                                                       box.Checked = True
                                                   Next
                                                   Dialogs.Click(wizard.b3_right)
                                                   Dialogs.Click(wizard.b3_right)
                                                   ' Ticking the box before Next should suppress this
                                                   ' warning from now on.
                                                   DirectCast(Dialogs.CurrentStep(wizard), QuestionNumberWarningControl).cbDontShow.Checked = True
                                                   Dialogs.Click(wizard.b3_right)
                                               End Sub)
        ' All categories still give five cards, the same five that the unregistered load test
        ' below expects.
        Assert.Equal(5, cards)
        ' The suppression is recorded in two places, the configuration and the current test
        ' options.
        Assert.True(Config.SuppressedMessages(Messages.TooMuchQuestions))
        Assert.Contains(Messages.TooMuchQuestions, StateManager.PrepareState.TestOpt.SuppressedMessagesList)
    End Sub

    <Fact>
    Public Sub UnknownLicenceShowsTheUnregisteredWarningWhoseNextLoadsTheCards()
        Dim bank As String = Path.Combine(Fresh.Start("Blank"), "Blank.ACD")
        ' The regex replaces the PPCHASH value with a single space, which leaves the licence mode
        ' Unknown, as the next check confirms.
        Fresh.EditEntry(bank, "DataInfo", Function(x) Text.RegularExpressions.Regex.Replace(x, "(<ConstName>PPCHASH</ConstName>\s*<ConstValue>)\w+", "$1 "))
        Dim main As MainForm = Fresh.Open(bank)
        Assert.Equal(LicenseManager.RegisteredMode.Unknown, LicenseManager.Registered)
        Dim cards As Integer = RunWizard(main, Sub(wizard)
                                                   DirectCast(DirectCast(Dialogs.CurrentStep(wizard), SelectStudyCatControl).panelCatList.Controls(0), CheckBox).Checked = True
                                                   Dialogs.Click(wizard.b3_right)
                                                   Dialogs.Click(wizard.b3_right)
                                                   ' With an unknown licence, Next on the options step
                                                   ' leads to the unregistered warning. Back returns to
                                                   ' the options, and two more Next clicks pass through
                                                   ' the warning and load the cards.
                                                   Assert.IsType(Of UnregWarningControl)(Dialogs.CurrentStep(wizard))
                                                   Dialogs.Click(wizard.b3_left)
                                                   Assert.IsType(Of SelectTestOptionControl)(Dialogs.CurrentStep(wizard))
                                                   Dialogs.Click(wizard.b3_right)
                                                   Dialogs.Click(wizard.b3_right)
                                               End Sub)
        ' Only two cards load from the one ticked category of this bank.
        Assert.Equal(2, cards)
    End Sub

    <Fact>
    Public Sub UnregisteredCardsAreTheMultiplesOf20WithTheirImages()
        Fresh.OpenSample()
        Fresh.LoadCards(1, 2)
        ' Only questions whose IDs are multiples of 20 are loaded, here 20 through 100.
        Assert.Equal({20, 40, 60, 80, 100}, StateManager.TestState.QuestionList.Select(Function(q) q.QuestionID))
        ' The images these cards use come with them, and each card gets one answer entry.
        Assert.Equal({1, 2}, StateManager.TestState.ImageList.Select(Function(i) i.ImageID))
        Assert.Equal(5, StateManager.TestState.SelectAnswerList.Count)
    End Sub

    <Fact>
    Public Sub FlaggedOnlyLoadsTheFavouritesAlone()
        Fresh.OpenSample()
        ' Question 21 is marked as a favourite but is not a multiple of 20, so only 40 survives
        ' both the licence limit and the tagged filter.
        Config.FavoriteQuestions(40) = True
        Config.FavoriteQuestions(21) = True
        StateManager.PrepareState.TestOpt.CardFilter = FilterMode.Tagged
        Fresh.LoadCards(1, 2)
        Assert.Equal({40}, StateManager.TestState.QuestionList.Select(Function(q) q.QuestionID))
    End Sub

End Class
