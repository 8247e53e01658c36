' Program entry point that records the application folder and default data file in Config, loads
' test options from cfg.xml into the shared prepare state, then runs the main form. Any exception
' during startup or while the form runs is shown in a message box, and the function returns 0
' either way.
Imports System.IO
Imports AirCards.Config

Module StartupModule

    Public ConfigFilePath As String

    Public Const formTextTemplate = "AirCards {0}"

    Public datFileExtension = "ACD"
    Public formText As String = "AirCards"

    Public Function Main(ByVal CmdArgs() As String) As Integer
        isDebug = True

        Try

            LoadConfig()

            ' Built after LoadConfig because it depends on AppFolder.
            ConfigFilePath = Path.Combine(AppFolder, "cfg.xml")
            ReadTestOption(ConfigFilePath)

            Application.Run(New AirCards.UI.MainForm)
        Catch ex As Exception
            MessageBox.Show("Error : " & ex.Message)
        End Try


        Return 0
    End Function

    Private Sub LoadConfig()
        AppFolder = Path.GetDirectoryName( _
            System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)
        ImageFolder = Config.AppFolder + "\Images"

        Dim allDataFiles() As String
        allDataFiles = GetAllDataFiles()
        If allDataFiles.Length = 0 Then
            Throw New Exception("Data file not found.")
        End If
        ' When several data files exist, this takes whichever one Directory.GetFiles lists first.
        DataFile = allDataFiles(0)

    End Sub

    Private Function GetAllDataFiles() As String()
        Return Directory.GetFiles(AppFolder, "*." + datFileExtension)
    End Function

    Private Sub ReadTestOption(ByVal fileName As String)
        Try
            StateManager.PrepareState.TestOpt = _
                CType(XmlUtils.DeSerializeXmlFile(fileName, GetType(TestOption)), TestOption)

        Catch
            ' A missing or unreadable cfg.xml falls back to default options instead of stopping
            ' startup.
            StateManager.PrepareState.TestOpt = New TestOption
        End Try
        ' The trigger lists are rebuilt from whichever options object was set above.
        Config.FavoriteQuestions = New TriggerList(StateManager.PrepareState.TestOpt.FavoriteQuestionsList)
        Config.SuppressedMessages = New TriggerList(StateManager.PrepareState.TestOpt.SuppressedMessagesList)
    End Sub

    Public Sub SaveTestOption(ByVal filename As String)
        XmlUtils.Serialize2XmlFile(filename, StateManager.PrepareState.TestOpt)
    End Sub

End Module
