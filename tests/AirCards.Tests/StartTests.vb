Imports System.IO

''' <summary>Jobs 1, 2, 3 and 14: starting, opening or choosing a bank, and keeping the options.</summary>
Public Class StartTests

    <Fact>
    Public Sub StartWithoutBankSaysDataFileNotFound()
        Fresh.Start()
        ' The sample bank beside the program is moved aside so Main finds no bank. Finally moves
        ' it back, because each Fresh.Start copies it.
        Dim away As String = Fresh.SampleBank & ".away"
        File.Move(Fresh.SampleBank, away)
        Try
            Using d As New Dialogs()
                ' Main still returns 0 after showing the one error message.
                Assert.Equal(0, StartupModule.Main({}))
                d.Check()
                Assert.Equal({"Error : Data file not found."}, d.Messages)
            End Using
            ' The program's folder, as a path that file calls take.
            Assert.Equal(Fresh.BinFolder.TrimEnd(Path.DirectorySeparatorChar), CommonFunctions.app_path)
        Finally
            File.Move(away, Fresh.SampleBank)
        End Try
    End Sub

    <Fact>
    Public Sub StartFallsBackFromDamagedCfgAndTheNextStartReadsTheSavedOptions()
        Dim cfg As String = Path.Combine(Fresh.BinFolder, "cfg.xml")
        ' A cfg.xml cut off mid-element is written in the program's folder. Main falls back to
        ' default options, where IsShuffle is False.
        File.WriteAllText(cfg, "<TestOption><IsShuffle>tr")
        Try
            Dim title As String = Nothing
            Fresh.Start()
            Using d As New Dialogs(Sub(f)
                                       title = f.Text
                                       Assert.False(StateManager.PrepareState.TestOpt.IsShuffle)
                                       ' IsShuffle is set while the first window is open, so the
                                       ' second start must read True from the file saved then.
                                       StateManager.PrepareState.TestOpt.IsShuffle = True
                                       f.Close()
                                   End Sub)
                StartupModule.Main({})
                d.Check()
            End Using
            Assert.Equal("AirCards Sample Trainer", title)

            Fresh.Start()
            Using d As New Dialogs(Sub(f)
                                       Assert.True(StateManager.PrepareState.TestOpt.IsShuffle)
                                       f.Close()
                                   End Sub)
                StartupModule.Main({})
                d.Check()
            End Using
        Finally
            ' The file is deleted so later starts do not read it.
            File.Delete(cfg)
        End Try
    End Sub

    <Fact>
    Public Sub OneBankShowsItsNameDateVersionAndBanner()
        ' With one bank, the first form shown is the main window with that bank open.
        Fresh.Start("Sample")
        Using d As New Dialogs(Sub(f)
                                   Dim main As MainForm = DirectCast(f, MainForm)
                                   Assert.Equal("AirCards Sample Trainer", main.Text)
                                   ' Title, bank date and version come from the bank and the
                                   ' program. The unlock picture is shown while unregistered, and
                                   ' no message box appears.
                                   Assert.Equal("Dec 01, 2026", main.tlabDBDate.Text)
                                   Assert.Equal("v " & MainForm.AppVersionString(), main.tlabVersion.Text)
                                   Assert.NotNull(main.picUnlock.Image)
                                   Assert.Equal(LicenseManager.RegisteredMode.Unregistered, LicenseManager.Registered)
                                   main.Close()
                               End Sub)
            Application.Run(New MainForm)
            d.Check()
            Assert.Empty(d.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub DamagedBankSaysCorrupt()
        Dim broken As String = Path.Combine(Fresh.Start(), "Broken.ACD")
        ' The file is not a zip archive, so LoadDataFile returns False and shows one error instead
        ' of throwing.
        File.WriteAllText(broken, "not a zip archive")
        Using d As New Dialogs()
            Assert.False(New MainForm().LoadDataFile(broken))
            d.Check()
            Assert.Equal({"Can't load, probably corrupt dat file."}, d.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub TwoBanksAreListedAndTheChosenOneLoads()
        ' Two banks bring up the chooser before the main window, and the handler just closes any
        ' other form.
        Fresh.Start("Sample", "Second")
        Dim listed As New List(Of String)
        Using d As New Dialogs(Sub(f)
                                   If TypeOf f Is SelectDataFileForm Then
                                       Dim chooser As SelectDataFileForm = DirectCast(f, SelectDataFileForm)
                                       listed.AddRange(chooser.cbFileList.Items.Cast(Of String))
                                       chooser.cbFileList.SelectedItem = "Second"
                                       Dialogs.Click(chooser.Button31)
                                   Else
                                       f.Close()
                                   End If
                               End Sub)
            Application.Run(New MainForm)
            d.Check()
        End Using
        ' The chooser's order is not checked, hence the sort. The chosen Second.ACD becomes
        ' Config.DataFile, and as a copy of the sample it gives the same title.
        Assert.Equal({"Sample", "Second"}, listed.OrderBy(Function(n) n))
        Assert.Equal("Second.ACD", Path.GetFileName(Config.DataFile))
        Assert.Equal("AirCards Sample Trainer", StartupModule.formText)
    End Sub

End Class
