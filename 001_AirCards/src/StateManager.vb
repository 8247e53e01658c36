''' <summary>
''' Builds the card set for a test session from the options in PrepareState and keeps it in shared
''' TestState lists that other code reads. LoadTestData clears the image folder, then collects
''' question keys per selected chapter, filtered by the tagged-card setting and by license state,
''' and hands them with the TestState lists to DataManager.LoadTestData. The quiz and study variants
''' also reorder questions and, when IsShuffle is set, answers. PrepareState.TestOpt must be set
''' before loading, and SelectAnswerList is then rebuilt with one empty slot per loaded question.
''' </summary>
Public Class StateManager

    Public Class TestState
        Public Shared QuestionList As List(Of CommonData.Question) = Nothing
        Public Shared SelectAnswerList As List(Of CommonData.Answer) = Nothing
        Public Shared ImageList As List(Of CommonData.Image) = Nothing

    End Class

    Public Class PrepareState
        Public Shared TestOpt As TestOption = Nothing
        Public Shared PercentSuccess As Integer = 70
    End Class


    Public Shared Sub LoadTestData()
        ' The folder is emptied first so files from an earlier load are gone before the new data
        ' is loaded.
        ClearImageFolder()
        LoadTestData4Learning()
    End Sub

    Private Shared Sub LoadTestData4Learning()
        Dim qids As New List(Of String)()
        Dim registered As Boolean = LicenseManager.Registered = LicenseManager.RegisteredMode.Registered

        Dim hasTag As Boolean = False

        For Each chapter As DAL.Chapter In PrepareState.TestOpt.SelectChapters
            For Each qid As Integer In chapter.Questions
                ' hasTag is reset per question; with the Tagged filter only IDs in
                ' FavoriteQuestionsList pass, and every other filter value lets all questions
                ' through.
                hasTag = False
                If PrepareState.TestOpt.CardFilter = FilterMode.Tagged Then
                    If PrepareState.TestOpt.FavoriteQuestionsList.Contains(qid) Then hasTag = True
                Else
                    hasTag = True
                End If

                If hasTag Then
                    If registered Then
                        ' Each key is ChapterQuestionTableName formatted with the chapter ID and
                        ' the question ID.
                        qids.Add(String.Format(DataManager.ChapterQuestionTableName, chapter.ID, qid))
                    ElseIf ((qid) Mod 20 = 0) Then
                        qids.Add(String.Format(DataManager.ChapterQuestionTableName, chapter.ID, qid))
                    End If
                End If
            Next
        Next
        DataManager.LoadTestData(qids, True, TestState.QuestionList, TestState.ImageList)

        ' Prepare testlist
        InitAnswerListAndTagList()
    End Sub

    Private Shared Sub LoadTestData4Study()
        ' SelectAnswerList is built inside the learning load before the shuffle, which is harmless
        ' because every slot is still Nothing and the count does not change.
        LoadTestData4Learning()
        Dim rand As New Random()
        ShuffleQuestion(StateManager.TestState.QuestionList, rand)

        If PrepareState.TestOpt.IsShuffle Then
            ' shuffle answer
            For Each q As CommonData.Question In StateManager.TestState.QuestionList
                ShuffleAnswer(q, rand)

            Next
        End If
    End Sub

    Private Shared Sub LoadTestData4Quiz()
        Dim rand As New Random()
        ' Load data
        Dim registered As Boolean = LicenseManager.Registered = LicenseManager.RegisteredMode.Registered
        Dim qids As New List(Of String)()

        ' Unlike the learning load, the CardFilter setting is not applied here.
        For Each chapter As DAL.Chapter In PrepareState.TestOpt.SelectChapters
            For Each qid As Integer In chapter.Questions
                If registered Then
                    qids.Add(String.Format(DataManager.ChapterQuestionTableName, chapter.ID, qid))
                ElseIf ((qid) Mod 20 = 0) Then
                    qids.Add(String.Format(DataManager.ChapterQuestionTableName, chapter.ID, qid))
                End If
            Next
        Next
        DataManager.LoadTestData(qids, True, TestState.QuestionList, TestState.ImageList)

        ' suffle question card
        ShuffleQuestion(StateManager.TestState.QuestionList, rand)
        If PrepareState.TestOpt.IsShuffle Then
            ' shuffle answer
            For Each q As CommonData.Question In StateManager.TestState.QuestionList
                ShuffleAnswer(q, rand)

            Next
        End If

        ' Prepare testlist
        InitAnswerListAndTagList()
    End Sub

    ''' <summary>
    ''' Keeps SelectAnswerList the same length as QuestionList, with each entry starting as Nothing,
    ''' so both can be indexed by the same position.
    ''' </summary>
    Private Shared Sub InitAnswerListAndTagList()
        StateManager.TestState.SelectAnswerList = New List(Of CommonData.Answer)
        Dim cnt As Integer = StateManager.TestState.QuestionList.Count()
        For i As Integer = 0 To cnt - 1 Step 1
            StateManager.TestState.SelectAnswerList.Add(Nothing)
        Next
    End Sub

    ' Suffle data
    Private Shared Sub ShuffleAnswer(ByVal q As CommonData.Question, ByVal rand As Random)
        ' Each pass flips a coin and, on 1, moves the answer at i to the end; remove plus add
        ' keeps the count fixed. With [A,B,C], heads at i=0 gives [B,C,A], then heads at i=1 gives
        ' [B,A,C].
        For i As Integer = 0 To q.Answers.Count() - 1 Step 1
            Dim j As Integer = rand.Next(2)
            If j = 1 Then
                Dim a As CommonData.Answer = q.Answers(i)
                q.Answers.RemoveAt(i)
                q.Answers.Add(a)
            End If
        Next
    End Sub

    ' Suffle data
    Private Shared Sub ShuffleQuestion(ByVal qList As List(Of CommonData.Question), ByVal rand As Random)
        For i As Integer = 0 To qList.Count - 1 Step 1
            ' Count times, a random item is moved to the end, so the list keeps all items and its
            ' length.
            Dim n As Integer = rand.Next(qList.Count)
            Dim q As CommonData.Question = qList(n)
            qList.RemoveAt(n)
            qList.Add(q)
        Next
    End Sub

    Private Shared Sub ClearImageFolder()
        ' Deleting recursively removes files and subfolders, and CreateDirectory then leaves an
        ' empty folder in place.
        If IO.Directory.Exists(Config.ImageFolder) Then
            System.IO.Directory.Delete(Config.ImageFolder, True)
        End If
        System.IO.Directory.CreateDirectory(Config.ImageFolder)
    End Sub

End Class
