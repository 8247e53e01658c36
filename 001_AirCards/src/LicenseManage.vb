' Tracks whether this device is registered. A License holding a device ID and saved unlock keys is
' read from and written to license.info, as XML, beside the executable's module. The shared
' constructor fills the machine ID and loads the file before any member is used. Registration
' status needs GroupHash set first; UnlockCode is then computed from the machine ID and group hash
' and compared with the saved keys. Register adds a key and rewrites the file.
Imports System.Xml.Serialization
Imports System.IO

Public Class LicenseKey
    Public Key As String
    Public SavedDate As Date

    Public Sub New()
    End Sub
    Public Sub New(ByVal key As String, ByVal savedDate As Date)
        Me.Key = key
        Me.SavedDate = savedDate
    End Sub
End Class

Public Class License
    Public DeviceID As String
    Public Keys As New List(Of LicenseKey)
End Class

Public Class LicenseManager

    Private Shared bIsReg As Boolean = False
    Private Shared sMachineID As String = ""
    Private Shared sGroupHash As String = ""
    Private Shared objLicense As License
    Private Shared currentGroupHash As String = String.Empty
    Private Shared isHashSet As Boolean = False
    Private Shared currentUCode As String = String.Empty
    Const sLicenseFileName As String = "license.info"

    ''' <summary>
    ''' Predicate for FindIndex that compares against the shared currentUCode, so UnlockCode must be
    ''' computed first; Registered does this.
    ''' </summary>
    Private Shared Function sameKey(ByVal matchLKey As LicenseKey) As Boolean
        If currentUCode = matchLKey.Key Then
            Return True
        End If
        Return False
    End Function

    Public Enum RegisteredMode As Byte
        Unregistered
        Unknown
        Registered
    End Enum

    ''' <summary>
    ''' Decision order: Unknown while no group hash is set or the unlock code is empty. Unregistered
    ''' when no keys are saved or the saved device ID differs from this machine's. Registered when
    ''' any saved key equals the unlock code.
    ''' </summary>
    Public Shared ReadOnly Property Registered() As RegisteredMode
        Get
            debugLog.Add2Log("registered property: start", "LicenseManage")
            If Not isHashSet Then
                Return RegisteredMode.Unknown
            ElseIf UnlockCode = String.Empty Then
                Return RegisteredMode.Unknown
            Else
                If objLicense.Keys.Count = 0 Then
                    Return RegisteredMode.Unregistered
                Else
                    If Not objLicense.DeviceID = sMachineID Then
                        Return RegisteredMode.Unregistered
                    Else
                        If objLicense.Keys.FindIndex(AddressOf sameKey) >= 0 Then
                            Return RegisteredMode.Registered
                        Else
                            Return RegisteredMode.Unregistered
                        End If
                    End If
                End If
            End If

        End Get
    End Property


    ''' <summary>
    ''' If the file read fails, objLicense stays the empty License created here. The device ID is
    ''' set only when no keys were loaded, so a file with keys keeps its own device ID, which
    ''' Registered then checks.
    ''' </summary>
    Shared Sub New()
        sMachineID = RegisterDevice.MachineID()
        objLicense = New License()
        ReadUserLicense()
        If objLicense.Keys.Count = 0 Then
            objLicense.DeviceID = sMachineID
        End If
    End Sub

    Public Shared ReadOnly Property MachineID() As String
        Get
            ' Fetched again if the shared constructor left it empty.
            If (sMachineID = "") Then
                sMachineID = RegisterDevice.MachineID()
            End If
            Return sMachineID
        End Get
    End Property

    Public Shared Property GroupHash() As String
        Get
            Return currentGroupHash
        End Get
        Set(ByVal value As String)
            ' Blank or whitespace-only values are ignored, so once a hash is set it can only be
            ' replaced, not cleared.
            If Not Trim(value) = String.Empty Then
                isHashSet = True
                currentGroupHash = value
            End If
        End Set
    End Property


    Public Shared ReadOnly Property UnlockCode() As String
        Get
            ' Once computed, the code is cached, so setting GroupHash again later does not change
            ' it.
            If currentUCode <> String.Empty Then
                Return currentUCode
            Else
                If isHashSet Then
                    currentUCode = RegisterDevice.GetUnlockCode(sMachineID, currentGroupHash)
                    Return currentUCode
                Else
                    Return String.Empty
                End If
            End If
        End Get
    End Property

    Public Shared Sub ReadUserLicense()
        Dim strmReader As StreamReader = Nothing
        Try
            ' The folder of the executing assembly's first module, plus license.info.
            Dim filePath As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName) & "\" & LicenseManager.sLicenseFileName

            Dim ser As New XmlSerializer(GetType(License))
            strmReader = New StreamReader(filePath)
            ' Replaces the whole License object. On failure the previous object is kept and the
            ' error is logged.
            objLicense = CType(ser.Deserialize(strmReader), License)
            debugLog.Add2Log("Done (" & objLicense.Keys.Count.ToString() & ")", "Read license")
        Catch ex As Exception
            debugLog.Add2Log("Error:" & CommonFunctions.GenerateExceptionInfo(ex), "Read license")
        Finally
            If Not strmReader Is Nothing Then
                strmReader.Close()
            End If
        End Try
    End Sub

    Public Shared Function SaveUserLicense() As Boolean
        Dim strmWriter As StreamWriter = Nothing
        Try
            Dim filePath As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName) & "\" & LicenseManager.sLicenseFileName

            Dim ser As New XmlSerializer(GetType(License))
            ' Overwrites the file with the full current License.
            strmWriter = New StreamWriter(filePath, False)
            ser.Serialize(strmWriter, objLicense)
            debugLog.Add2Log("Done (" & objLicense.Keys.Count.ToString() & ")", "Update license")
            Return True
        Catch ex As Exception
            debugLog.Add2Log("Error:" & CommonFunctions.GenerateExceptionInfo(ex), "Update license")
            Return False
        Finally
            If Not strmWriter Is Nothing Then
                strmWriter.Close()
            End If
        End Try
    End Function

    Public Shared Function Register(ByRef userUnlockCode As String) As Boolean
        ' The key is stored as given, with the current time, and is not checked against
        ' UnlockCode; duplicates are allowed. The result reports only whether saving succeeded;
        ' the key stays in memory either way.
        objLicense.Keys.Add(New LicenseKey(userUnlockCode, Now))
        Return SaveUserLicense()
    End Function
End Class
