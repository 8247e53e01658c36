' MainForm is the startup window. On load it scans the application folder for data files: with
' several it hands off to SelectDataFileForm, and with exactly one it calls LoadDataFile and then
' formPrepare. LoadDataFile copies header constants into LicenseManager, StartupModule and
' StateManager, and formPrepare then fills the banner, test-name picture, export date and version
' label from the same header. Start opens a PrepareTestForm that is kept between openings, while
' ShowTest builds a fresh TestForm for each run. A one-shot timer sets the loaded flag, and
' closing the form closes DataManager and saves test options.
Imports System.IO

Public Class MainForm
    ''' <summary>
    ''' Created on first use and then kept, so the same PrepareTestForm instance is shown every time
    ''' Start is clicked.
    ''' </summary>
    Dim frmPrepare As PrepareTestForm = Nothing
    Dim frmTest As TestForm = Nothing
    Dim cfgFile As String
    Dim loaded As Boolean = False
    Dim _frmHelp As frmHelp

    Public Sub ShowTest()
        ' An empty question list stops here with a message, so TestForm is never opened without
        ' questions.
        If StateManager.TestState.QuestionList.Count = 0 Then
            MessageBox.Show("Total questions for test is 0. Please select other category or register the software to get all questions.")
            Exit Sub
        End If
        ' ShowDialog does not dispose a modal form, so each TestForm is disposed explicitly once
        ' the test closes.
        frmTest = New TestForm
        frmTest.ShowDialog()
        frmTest.Dispose()
    End Sub

    Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTestName.Click, b3_Start.Click
        Try
            If frmPrepare Is Nothing Then
                frmPrepare = New PrepareTestForm
                ' Gives the prepare form a reference back to this window.
                frmPrepare.mainForm = Me
            End If
            If frmPrepare.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            End If
        Catch ex As Exception
            MessageBox.Show("Error : " & ex.Message)
        End Try
    End Sub

    Private Sub cmdUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

        Catch ex As Exception
            MessageBox.Show("Error : " & ex.Message)
        End Try
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Showing the window first keeps it visible behind the data-file selection dialog.
        Show()
        Add2Log("start load", "main form")

        Dim files() As FileInfo = GetAllDataFiles()
        ' With more than one file the user chooses, and anything but OK closes the application.
        ' With no files neither branch runs, so no data is loaded or prepared.
        If files.Length > 1 Then
            Dim sfForm As New SelectDataFileForm(Me)
            If sfForm.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Close()
            End If
        ElseIf files.Length = 1 Then
            ' formPrepare runs only when the header was read successfully.
            If LoadDataFile(files(0).FullName) Then

                formPrepare()
                Add2Log("main form prepared", "SelectDataFileForm")
            End If
        End If

        Text = StartupModule.formText

        Me.timer_EnableControls.Enabled = True

        Add2Log("finish load", "main form")
    End Sub

    Public Sub registredBannerUpdate()
        Add2Log("registered image: checking", "mainForm")


        ' Image 0 of imgListLicense means registered, and image 1 covers every other mode.
        If (LicenseManager.Registered = LicenseManager.RegisteredMode.registered) Then
            picUnlock.Image = Me.imgListLicense.Images(0)

        Else
            picUnlock.Image = Me.imgListLicense.Images(1)
        End If

        Add2Log("registered image: selected", "mainForm")

    End Sub

    Public Shared Function AppVersionString() As String
        Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString

    End Function

    Public Function LoadDataFile(ByVal filePath As String) As Boolean
        Config.DataFile = filePath

        Try
            Add2Log("data info: loading", "SelectDataFileForm")
            Dim dataInfo As DAL.DataInfo = DataManager.DataHeader
            Add2Log("data info: loaded", "SelectDataFileForm")
            LicenseManager.GroupHash = DataManager.DataHeader.GetConstantByName("PPCHASH").ConstValue
            StartupModule.formText = String.Format(StartupModule.formTextTemplate, DataManager.DataHeader.GetConstantByName("AircraftName").ConstValue)
            Add2Log("hash extracted", "SelectDataFileForm")
            Try
                ' Any exception while looking up or parsing PASSINGPERCENTAGE falls back to 70.
                ' For example, a value of "abc" gives 70.
                StateManager.PrepareState.PercentSuccess = Integer.Parse(DataManager.DataHeader.GetConstantByName("PASSINGPERCENTAGE").ConstValue)
            Catch
                StateManager.PrepareState.PercentSuccess = 70
            End Try
            Add2Log("percentage extracted", "SelectDataFileForm")
        Catch ex As Exception
            ' A failure anywhere in reading the header, hash or aircraft name returns False, so
            ' the caller skips formPrepare.
            MsgBox("Can't load, probably corrupt dat file.", MsgBoxStyle.Critical)
            Add2Log("Error: " & GenerateExceptionInfo(ex), "Application load(SFFrm)")
            Return False
        End Try


        Return True
    End Function

    Public Sub formPrepare()
        Try
            registredBannerUpdate()
            LoadTestName()
            tlabVersion.Text = "v " & AppVersionString()

            Add2Log("test loaded", "mainForm")
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Error : " & ex.Message)
            ' Any error while preparing the form closes the window.
            Close()
        End Try

    End Sub

    Private Sub LoadTestName()
        Try
            Cursor.Current = Cursors.WaitCursor

            tlabDBDate.Text = DataManager.DataHeader.ExportTime.ToString("MMM dd, yyyy")

            'picTestName
            If DataManager.DataHeader.TestNameImg Is Nothing Then
                Exit Sub
            End If

            If DataManager.DataHeader.TestNameImg.Length = 0 Then
                Exit Sub
            End If

            Add2Log("test image: loading", "mainForm")

            ' The stream is not closed because a Bitmap built from a stream needs that stream for
            ' the image's lifetime.
            Dim msTestName As New MemoryStream(DataManager.DataHeader.TestNameImg)

            Add2Log("test image: loaded", "mainForm")

            Dim testNameImg As New Bitmap(msTestName)

            picTestName.Image = testNameImg
            picTestName.Visible = True

            Add2Log("test image: showed", "mainForm")


        Catch ex As Exception
            MessageBox.Show("Error : " & ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub picUnlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picUnlock.Click
        ' Clicks are ignored until the timer has ticked once, and also when the product is already
        ' registered.
        If Not loaded Or LicenseManager.Registered = LicenseManager.RegisteredMode.registered Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        UnlockForm.ShowUnlockForm()

        ' The banner is refreshed so a successful unlock shows at once.
        registredBannerUpdate()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub MainForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        DataManager.Close()
        StartupModule.SaveTestOption(StartupModule.ConfigFilePath)
    End Sub

    Private Sub LoadConfig()
        ' The data file is recorded by name only here, whereas LoadDataFile stores a full path.
        Config.AppFolder = Path.GetDirectoryName((System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName))
        Config.ImageFolder = Config.AppFolder + "\Images"

        Dim files() As FileInfo = GetAllDataFiles()
        If GetAllDataFiles.Length = 0 Then
            Throw New Exception("Data file not found.")
        Else
            Config.DataFile = files(0).Name
        End If

    End Sub

    Private Function GetAllDataFiles() As FileInfo()
        Dim dirInfo As New DirectoryInfo(Config.AppFolder)

        ' The search covers only the top level of the application folder.
        Dim files() As FileInfo = dirInfo.GetFiles("*." + StartupModule.datFileExtension)
        Return files
    End Function

    Private Sub timer_EnableControls_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer_EnableControls.Tick
        ' The timer is one-shot: after the first tick it is turned off and the loaded flag stays
        ' True.
        loaded = True
        timer_EnableControls.Enabled = False
    End Sub

    Private Sub b3_help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b3_help.Click
        Cursor.Current = Cursors.WaitCursor
        ' The help form is created lazily and reused for later clicks.
        If _frmHelp Is Nothing Then
            _frmHelp = New frmHelp
        End If
        Cursor.Current = Cursors.Default
        _frmHelp.ShowDialog()
    End Sub
End Class
