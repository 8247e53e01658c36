Imports System.IO

''' <summary>The rules that the jobs rest on: trigger lists, loading and the bank's lookups.</summary>
Public Class RuleTests

    <Fact>
    Public Sub TriggerListAddsOnceRemovesAndStartsAMissingList()
        Dim items As New List(Of Integer)
        Dim flags As New TriggerList(items)
        ' Setting True twice adds 7 only once, and False removes it from the list behind.
        flags(7) = True
        flags(7) = True
        Assert.Equal({7}, items)
        flags(7) = False
        Assert.Empty(items)
        ' A TriggerList built over Nothing reads False, and the first True starts a list of its
        ' own.
        Dim empty As New TriggerList(Nothing)
        Assert.False(empty(3))
        empty(3) = True
        Assert.True(empty(3))
    End Sub

    <Fact>
    Public Sub LoadTestDataSkipsMissingQuestionsAndWithoutFiguresLeavesTheirsOut()
        Fresh.OpenSample()
        Dim questions As List(Of CommonData.Question) = Nothing
        Dim images As List(Of CommonData.Image) = Nothing
        ' c9q999 names chapter 9, which does not exist, and is skipped without an error. c2q60 is
        ' left out as well, so only question 80 comes back, with image 2.
        DataManager.LoadTestData(New List(Of String) From {"c2q60", "c9q999", "c2q80"}, False, questions, images)
        Assert.Equal({80}, questions.Select(Function(q) q.QuestionID))
        Assert.Equal({2}, images.Select(Function(i) i.ImageID))
    End Sub

    <Fact>
    Public Sub AnUnknownChapterOrConstantThrows()
        Fresh.OpenSample()
        ' Looking up an unknown chapter or constant throws KeyNotFoundException rather than
        ' returning Nothing.
        Assert.Throws(Of KeyNotFoundException)(Function() DataManager.DataHeader.GetChapter(9))
        Assert.Throws(Of KeyNotFoundException)(Function() DataManager.DataHeader.GetConstantByName("Missing"))
    End Sub

End Class
