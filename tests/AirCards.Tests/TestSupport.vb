Imports System.IO
Imports System.IO.Compression
Imports System.Reflection

''' <summary>
''' Drives the program's modal forms from inside their own message loops: a timer on the test's
''' thread hands each newly shown top form to the test, and records and answers message boxes.
''' A failure inside a handler, or a run past its deadline, closes the forms and is thrown by Check.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public MessageAnswer As DialogResult = DialogResult.OK
    Private ReadOnly onForm As Action(Of Form)
    Private ReadOnly timer As New Timer With {.Interval = 50}
    Private ReadOnly seen As New HashSet(Of Form)
    Private ReadOnly deadline As Date = Date.Now.AddSeconds(20)
    Private failure As Exception
    Private lastTop As Form

    Public Sub New(Optional ByVal onForm As Action(Of Form) = Nothing)
        Me.onForm = onForm
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        If failure Is Nothing AndAlso Date.Now > deadline Then failure = New TimeoutException("A form was left open.")
        ' Only the top form, the last one opened, takes input, as a user sees it.
        Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso Not f.IsDisposed)
        If top Is Nothing Then Return
        If top.GetType().Name = "MessageBoxForm" Then
            If seen.Add(top) Then Messages.Add(CStr(top.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(top)))
            top.DialogResult = If(failure Is Nothing, MessageAnswer, DialogResult.Yes)
        ElseIf failure IsNot Nothing Then
            ' Posted rather than run here, so that this timer ticks on in the dialogs it opens.
            top.BeginInvoke(New Action(AddressOf top.Close))
        ElseIf top IsNot lastTop Then
            ' A form is handed over on its second tick on top, once its Load has returned.
            lastTop = top
        ElseIf seen.Add(top) AndAlso onForm IsNot Nothing Then
            top.BeginInvoke(New Action(Sub()
                                           Try
                                               onForm(top)
                                           Catch ex As Exception
                                               failure = ex
                                           End Try
                                       End Sub))
        End If
    End Sub

    ''' <summary>Throws what went wrong inside a handler.</summary>
    Public Sub Check()
        If failure IsNot Nothing Then Throw New Exception("Failed inside a form: " & failure.Message, failure)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub

    ''' <summary>Clicks a control as a user's tap does, through its protected OnClick.</summary>
    Public Shared Sub Click(ByVal ctrl As Control)
        Raise(ctrl, "OnClick")
    End Sub

    ''' <summary>Calls a control's protected event method, such as OnItemActivate.</summary>
    Public Shared Sub Raise(ByVal ctrl As Control, ByVal method As String)
        ctrl.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, {EventArgs.Empty})
    End Sub

    ''' <summary>Lets the forms' own timers run for a while.</summary>
    Public Shared Sub Pump(ByVal milliseconds As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>The step control that the wizard shows now.</summary>
    Public Shared Function CurrentStep(ByVal wizard As PrepareTestForm) As Control
        Return wizard.panContent.Controls(0)
    End Function
End Class

''' <summary>
''' Puts the program's shared state back to that of a fresh start in a folder of its own, holding
''' a copy of the sample bank under each of the given names.
''' </summary>
Friend Module Fresh
    Public ReadOnly BinFolder As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly SampleBank As String = Path.Combine(BinFolder, "Sample.ACD")

    Public Function Start(ParamArray ByVal bankNames() As String) As String
        ' As StartupModule.Main does, before anything logs.
        CommonFunctions.isDebug = True
        DataManager.Close()
        SetShared(GetType(DataManager), "m_zipfile", Nothing)
        SetShared(GetType(DataManager), "m_DataHeader", Nothing)
        SetShared(GetType(LicenseManager), "isHashSet", False)
        SetShared(GetType(LicenseManager), "currentGroupHash", String.Empty)
        SetShared(GetType(LicenseManager), "currentUCode", String.Empty)
        Dim folder As String = Path.Combine(Path.GetTempPath(), "AirCardsTest", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        For Each name As String In bankNames
            File.Copy(SampleBank, Path.Combine(folder, name & ".ACD"))
        Next
        Config.AppFolder = folder
        Config.ImageFolder = folder + "\Images"
        StartupModule.ConfigFilePath = Path.Combine(folder, "cfg.xml")
        StateManager.PrepareState.TestOpt = New TestOption
        Config.FavoriteQuestions = New TriggerList(StateManager.PrepareState.TestOpt.FavoriteQuestionsList)
        Config.SuppressedMessages = New TriggerList(StateManager.PrepareState.TestOpt.SuppressedMessagesList)
        Return folder
    End Function

    ''' <summary>Opens the sample bank from a fresh start.</summary>
    Public Function OpenSample() As MainForm
        Return Open(Path.Combine(Start("Sample"), "Sample.ACD"))
    End Function

    ''' <summary>Opens a bank as the main window does.</summary>
    Public Function Open(ByVal bank As String) As MainForm
        Dim main As New MainForm
        Using d As New Dialogs()
            Assert.True(main.LoadDataFile(bank))
            Assert.Empty(d.Messages)
        End Using
        Return main
    End Function

    ''' <summary>Chooses chapters and loads their cards, as the wizard does.</summary>
    Public Sub LoadCards(ParamArray ByVal chapterIDs() As Integer)
        StateManager.PrepareState.TestOpt.SelectChapters = chapterIDs.Select(Function(id) DataManager.DataHeader.GetChapter(id)).ToList()
        StateManager.LoadTestData()
    End Sub

    ''' <summary>Rewrites one entry of a bank.</summary>
    Public Sub EditEntry(ByVal bank As String, ByVal entryName As String, ByVal edit As Func(Of String, String))
        Using zip As ZipArchive = ZipFile.Open(bank, ZipArchiveMode.Update)
            Dim entry As ZipArchiveEntry = zip.GetEntry(entryName)
            Dim text As String
            Using reader As New StreamReader(entry.Open())
                text = reader.ReadToEnd()
            End Using
            entry.Delete()
            Using writer As New StreamWriter(zip.CreateEntry(entryName).Open())
                writer.Write(edit(text))
            End Using
        End Using
    End Sub

    Public Sub SetShared(ByVal type As Type, ByVal name As String, ByVal value As Object)
        type.GetField(name, BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, value)
    End Sub
End Module
