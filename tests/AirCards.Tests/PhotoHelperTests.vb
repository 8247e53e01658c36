Imports System.IO

''' <summary>Job 15: PhotoHelper's public calls.</summary>
Public Class PhotoHelperTests

    <Fact>
    Public Sub ScaleImageByPercentAndBySize()
        ' 50 percent halves 200 × 120 to 100 × 60. The size form gives exactly 30 × 40, so the
        ' aspect ratio is not kept.
        Using img As New Bitmap(200, 120)
            Assert.Equal(New Size(100, 60), PhotoHelper.ScaleImage(img, 50).Size)
            Assert.Equal(New Size(30, 40), PhotoHelper.ScaleImage(img, 30, 40).Size)
        End Using
    End Sub

    <Fact>
    Public Sub RefreshExlainationWritesTheImageAndReplacesItsMark()
        Fresh.OpenSample()
        Fresh.LoadCards(2)
        Dim q As CommonData.Question = StateManager.TestState.QuestionList.Single(Function(c) c.QuestionID = 80)
        Dim shown As New List(Of CommonData.Image)
        ' With images on, image 2's bank bytes are written to fig2.png under the Images folder,
        ' the explanation's mark becomes an img tag that points there, and the image is added to
        ' shown. With images off, the mark is dropped and the trailing space is left.
        Dim html As String = PhotoHelper.RefreshExlaination(q, True, shown)
        Dim file As String = Path.Combine(Config.AppFolder, "Images", "fig2.png")
        Assert.Equal(StateManager.TestState.ImageList.Single(Function(i) i.ImageID = 2).BinImage, IO.File.ReadAllBytes(file))
        Assert.Equal("It melts ice in the carburettor throat. <img src=""file://" & Config.ImageFolder & "\fig2.png""/>", html)
        Assert.Equal({2}, shown.Select(Function(i) i.ImageID))
        Assert.Equal("It melts ice in the carburettor throat. ", PhotoHelper.RefreshExlaination(q, False, shown))
    End Sub

End Class
