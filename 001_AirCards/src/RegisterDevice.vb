Imports System.ComponentModel
Imports System.Runtime.InteropServices

Module RegisterDevice

    Dim log As OpenNETCF.Diagnostics.EventLog

#Region " === Win32 Device registration APIs === "

    Const ERROR_NOT_SUPPORTED As Integer = 50
    Const ERROR_INSUFFICIENT_BUFFER As Integer = 122
    Const MID_PREFIX As String = "ACP"

    Declare Function KernelIoControl Lib "CoreDll.dll" (ByVal dwIoControlCode As Int32, ByVal lpInBuf As IntPtr, ByVal nInBufSize As Int32, ByVal lpOutBuf() As Byte, ByVal nOutBufSize As Int32, ByRef lpBytesReturned As Int32) As Boolean

    Private Function LogWrite(ByVal area As String, ByVal marker As String, ByVal message As String)
        debugLog.Add2Log(area & ":" & marker, message)
        Return True
    End Function


    Private Function GetDeviceID() As String
        LogWrite("rd", "29", "get DID")
        Dim fDone As Boolean
        Dim dwBytesReturned As Int32
        ' Setup our output buffer to retrieve DEVICE_ID struct
        Dim outbuff(19) As Byte
        fDone = False
        ' Pre-fill the buffer length in the first four bytes of 
        ' the receive buffer.
        Dim nBuffSize As Integer = outbuff.Length
        BitConverter.GetBytes(nBuffSize).CopyTo(outbuff, 0)
        'Call KernelIOControl in a loop until the buffer size is sufficient
        'Normally, you'd have to divide the call into two parts, but with
        'Windows CF 2.0 the OS will fix the buffer size if it is set higher than 
        'necessary. So this should always succeed on the first pass.

        dwBytesReturned = 0
        LogWrite("rd", "45", ">>>loop")
        Do Until fDone
            If KernelIoControl(IOCTL_HAL_GET_DEVICEID, IntPtr.Zero, 0, outbuff, nBuffSize, dwBytesReturned) Then
                LogWrite("rd:kioc", "--", "outbuff=" & BitConverter.ToString(outbuff))
                fDone = True
            Else
                ' Executed when KernelIoCtrl returns false...
                ' Get last error returned by IOCTL
                Dim iError As Integer = Marshal.GetLastWin32Error

                ' If not supported, throw an exception
                LogWrite("rd:kioc", "51", "false")
                LogWrite("rd:kioc", "--", "[error:" & iError & "]")
                Select Case iError
                    Case ERROR_NOT_SUPPORTED
                        LogWrite("rd:kioc", "--", "ERROR_NOT_SUPPORTED")
                        Throw New NotSupportedException _
                           ("IOCTL_HAL_GET_DEVICEID is not supported " & _
                            "on this device", New Win32Exception(iError))

                        ' If the error indicates we need a larger buffer
                        ' size, then adjust them and loop again
                    Case ERROR_INSUFFICIENT_BUFFER
                        LogWrite("rd:kioc", "--", "ERROR_INSUFFICIENT_BUFFER")
                        ' Get new buffer size from first four bytes
                        ' of the receive buffer.
                        nBuffSize = BitConverter.ToInt32(outbuff, 0)
                        LogWrite("rd:kioc", "--", "nBuffSize=" & nBuffSize)


                        ' Resize the output buffer to size sent back
                        ' in the first four bytes of the buffer pointed to
                        ' by lpOutBuf.
                        ReDim outbuff(nBuffSize)

                        ' Prefill the first four bytes of the new 
                        ' output buffer with the size of the new buffer
                        ' in case Windows CE didn't. Then bail around again...
                        BitConverter.GetBytes(nBuffSize).CopyTo(outbuff, 0)

                        ' Or throw an unexpected error exception and get out
                    Case Else

                        'Every version of Windows except Windows Mobile 5.0 (Magneto) supports the IOCTL_HAL_GET_DEVICEID 
                        LogWrite("rd:kioc", "--", "UNSUPPORTED ERROR")
                        LogWrite("rd:wm5", "--", "trying alternative")
                        Dim data() As Byte
                        Try
                            data = GetDeviceID("safelogAPP")
                        Catch ex As Exception
                            LogWrite("rd:wm5", "--", "trying alternative: failed (" & ex.Message & ")")
                            Throw New Win32Exception(iError, "Unexpected error")
                        End Try

                        LogWrite("rd:wm5", "--", "got DID - " & BitConverter.ToString(data))
                        Return BitConverter.ToString(data).Replace("-", "")
                End Select
            End If
        Loop

        LogWrite("rd", "72", "<<<loop")
        ' Directly read values from output buffer. This works
        ' because KernelIoControl automatically marshals the output
        ' buffer into the byte array you passed to lpOutBuf

        ' Get the Device ID string
        ' Note, in this sample, both the Preset and Platform ID strings
        '   are found in contiguous memory.
        Dim iReadOffset As Int32
        Dim iPresetIDOffset As Int32
        Dim iPresetIDSize As Int32
        Dim iPlatformIDOffset As Int32
        Dim iPlatformIDSize As Int32

        ' Get DEVICE_ID.dwPresetIDOffset and .dwPlatformIDOffset
        ' These are offsets from beginning of DEVICE_ID struct
        ' to ASCII strings.
        iPresetIDOffset = BitConverter.ToInt32(outbuff, 4)
        LogWrite("rd:kioc", "--", "dwPresetIDOffset=" & iPresetIDOffset)
        iPresetIDSize = BitConverter.ToInt32(outbuff, 8)
        LogWrite("rd:kioc", "--", "dwPresetIDSize=" & iPresetIDSize)
        iPlatformIDOffset = BitConverter.ToInt32(outbuff, 12)
        LogWrite("rd:kioc", "--", "dwPlatformIDOffset=" & iPlatformIDOffset)
        iPlatformIDSize = BitConverter.ToInt32(outbuff, 16)
        LogWrite("rd:kioc", "--", "dwPlatformIDSize=" & iPlatformIDSize)

        ' Be sure you don't assume the strings are contiguous.

        Dim sbBuildID As New System.Text.StringBuilder

        ' Walk the Preset ID in the Device ID string
        For iReadOffset = iPresetIDOffset To _
            iPresetIDOffset + iPresetIDSize - 1
            ' Append current byte as a hex string
            sbBuildID.Append(String.Format("{0:X2}", outbuff(iReadOffset)))
        Next

        ' Append a separator
        sbBuildID.Append("-")

        ' Walk the Platform ID in the Device ID string
        For iReadOffset = iPlatformIDOffset To _
            iPlatformIDOffset + iPlatformIDSize - 1
            ' Append current byte as a hex string
            sbBuildID.Append(String.Format("{0:X2}", outbuff(iReadOffset)))
        Next

        LogWrite("rd", "96", "got DID - " & sbBuildID.ToString)
        ' Display build ID as hyphen-separated hex strings...
        Return sbBuildID.ToString

    End Function

    Private Function GetDeviceID(ByVal appData As String) As Byte()
        Dim bytes() As Byte = System.Text.Encoding.ASCII.GetBytes(appData)
        Dim rg(0 To 19) As Byte
        Dim pcbOutputSize As Integer = 20

        Dim rt As Integer = GetDeviceUniqueID(bytes, bytes.Length, 1, rg, pcbOutputSize)
        Return rg
    End Function

    <DllImport("coredll.dll", EntryPoint:="GetDeviceUniqueID")> _
    Private Function GetDeviceUniqueID( _
    ByVal appdata() As Byte, _
    ByVal cbApplictionData As Integer, _
    ByVal dwDeviceIDVersion As Integer, _
    ByVal deviceIDOuput() As Byte, _
    ByRef pcbDeviceIDOutput As Integer) As Integer
    End Function

    'Consts from <winioctl.h>
    Dim METHOD_BUFFERED As Integer = 0
    Dim FILE_ANY_ACCESS As Integer = 0
    Dim FILE_DEVICE_HAL As Integer = &H101

    'Consts from <pkfuncs.h>
    Dim IOCTL_HAL_GET_DEVICEID As Integer = (FILE_DEVICE_HAL * &H10000) Or (FILE_ANY_ACCESS * &H4000) Or (21 * 4) Or METHOD_BUFFERED

#End Region

    Private Function Gopher(ByRef strData As String, Optional ByRef MixedCase As Boolean = False, Optional ByRef TimeTaken As String = "") As String
        Dim currentTime As String
        Dim recTime As Short
        Dim passCount, numPasses As Integer
        Dim strTemp2, strTemp As String
        Dim recMins As Short
        Dim recSec As Short

        Try

            strTemp2 = " "

            currentTime = TimeOfDay

            numPasses = Int(Len(strData) / 2000)
            If Len(strData) / 2000 > Int(Len(strData) / 2000) Then numPasses = numPasses + 1
            numPasses = numPasses * 2000

            For passCount = 1 To numPasses Step 2000

                strTemp = Mid(strData, passCount, 2000) & strTemp2
                strTemp2 = Hash(strTemp)

            Next

            LogWrite("rd", "124", "exec lg...")
            strTemp = LetterGenGSPPC(strTemp2, MixedCase)
            LogWrite("rd", "126", "exec lg...DONE")

            Try
                LogWrite("rd", "128", "try calc times...")
                recTime = DateDiff(DateInterval.Hour, CDate(currentTime), TimeOfDay, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                recMins = DateDiff(DateInterval.Minute, CDate(currentTime), TimeOfDay, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                recSec = DateDiff(DateInterval.Second, CDate(currentTime), TimeOfDay, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

                TimeTaken = recTime & ":" & recMins & ":" & recSec
                LogWrite("rd", "133", "try calc times...done")
            Catch ex As Exception
                LogWrite("rd", "136", "try calc times...error:" & CommonFunctions.GenerateExceptionInfo(ex))
                'do nothing
            End Try

        Catch ex As Exception
            Gopher = "~ GOPHER ERROR ~"
            LogWrite("rd", "144", "got error - " & CommonFunctions.GenerateExceptionInfo(ex))
            Exit Function
        End Try


        Return strTemp

    End Function

    Private Function Hash(ByRef strData As String) As String
        LogWrite("rd", "139", ">>>hsh")
        Dim cTotal As Integer
        Dim i As Integer
        Dim strTemp As String
        For i = 1 To Len(strData)
            cTotal = cTotal + (Asc(Mid(strData, i, 1)) * i)
        Next i


        strData = Trim(strData)
        Dim iLen As Object = CType(strData.Length, Object)
        Dim aryCalc(iLen - 1) As Integer
        Dim aryChar(iLen - 1) As Integer
        Dim i2 As Integer
        Dim iNF As Integer
        Dim idx As Object

        For i2 = 1 To iLen
            aryChar(i2 - 1) = Asc(Mid(strData, i2, 1))
        Next

        For i2 = 0 To iLen - 1
            idx = CType((iLen - 1) - i2, Object)
            If i2 < idx Then
                iNF = aryChar(i2) + aryChar(idx)
                If iNF > 255 Then
                    iNF -= 255
                End If
            ElseIf i2 > idx Then
                iNF = aryChar(i2) - aryChar(idx)
                If iNF < 0 Then
                    iNF += 255
                End If
            ElseIf i2 = idx Then
                iNF = aryChar(i2) + aryChar(0)
                If iNF > 255 Then
                    iNF -= 255
                End If
            End If

            aryCalc(i2) = iNF

            cTotal += iNF * i2
        Next

        LogWrite("rd", "163", "C:" & cTotal.ToString)
        strTemp = HashPrepare("", "", cTotal)
        LogWrite("rd", "200", "<<<hsh")
        Return strTemp
    End Function

    Public Function Dec2Any(ByVal number As Long, ByVal base As Short) As String
        Dim result As New System.Text.StringBuilder
        If number < 0 Then
            Throw New ArgumentException _
               ("The value to be converted must be positive")
        End If
        'check inputs
        If base < 2 Or base > 36 Then
            Throw New ArgumentException("Base must be in range 2-36")
        End If
        Const digits = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim remainder As Integer
        While number <> 0
            remainder = number Mod base
            number = number \ base
            result.Insert(0, digits(remainder))
        End While

        Return result.ToString
    End Function

    Public Function HashPrepare( _
    ByVal leftPart As String, _
   ByVal rightPart As String, _
   ByVal index As Integer) As String


        LogWrite("rd", "230", ">>>hshp")
        Dim orig As String
        Dim fh As String
        Dim rh As String
        Dim mid As String
        Dim se As String

        'rh - right hash
        'fh - final hash
        'se - string version of index
        'mid - middle
        'ri3 - right index 3
        rh = ""
        mid = ""
        se = index.ToString()
        If se.Length < 4 Then
            LogWrite("rd", "234", "adding")
            se = se & "4321"
            se = se.Remove(4, se.Length - 4)
        End If
        LogWrite("rd", "239", "index:" & se.ToString)
        orig = se
        se = se.Substring(1)
        LogWrite("rd", "242", "ri3:" & se.ToString)
        If orig.Length < 5 Then
            mid = CStr(Dec2Any(CInt(orig), 2)).Replace("0", "").Length.ToString
            mid = mid.Substring(mid.Length - 1)
            LogWrite("rd", "246", "mid:" & mid.ToString)
        End If
        If orig.Length < 6 Then
            Dim r As Integer
            Dim lp As Integer
            For lp = 0 To se.Length - 1
                r = r + Convert.ToByte(se(lp).ToString)
            Next
            Try
                r = r + Convert.ToByte(mid)
            Catch ex As Exception
            End Try
            rh = r.ToString
            rh = rh.Substring(rh.Length - 1)
            LogWrite("rd", "256", "rh:" & rh.ToString)
        End If

        fh = orig & mid & rh
        LogWrite("rd", "259", "fh:" & fh)
        LogWrite("rd", "260", "<<<hshp")
        Return fh

    End Function


    Private Function LetterGen(ByRef strData As String, ByRef MixedCase As Boolean) As String
        Dim i As Short
        Dim strTemp, strRet As String
        Dim strTotalRing As String
        Dim strTotalRingLCase As String
        Dim strLetterGen As String

        'use a random seed from which to randomly pick

        Rnd(-1)
        strTemp = Replace(strData, "-", CStr(Int((9 * Rnd()) + 1))) '9 old
        strTotalRing = "QLRP5CFDZRVQSVHAPEKZGD9LVAS44DMA99533QAPPLA4CF2ZLVETX88WZAF5SZX7HMGF2AWE"

        strTotalRingLCase = LCase(strTotalRing)

        Rnd(-strTemp)
        Dim ranSeed As Short = Int((1000 * Rnd()) + 1) '100 old
        For i = 1 To Len(strTemp)
            Rnd(-Mid(strTemp, i, 1) & CStr(ranSeed))
            Dim gotLetter As Boolean
            If MixedCase Then
                gotLetter = (Int((2 * Rnd()) + 0) <> 0)
            Else
                gotLetter = True
            End If

            If gotLetter Then
                strRet = Mid(strTotalRing, Int((36 * Rnd()) + 1), 1)
                strLetterGen = strLetterGen & strRet

            Else
                strRet = Mid(strTotalRingLCase, Int((36 * Rnd()) + 1), 1)
                strLetterGen = strLetterGen & strRet

            End If

        Next i

        Return strLetterGen

    End Function

    Private Function GopherGSPPC(ByRef deviceID As String, ByVal groupHash As String) As String
        Dim passCount, numPasses As Integer
        Dim strTemp2, strTemp As String

        Try

            strTemp2 = " "



            numPasses = Int(Len(deviceID) / 2000)
            If Len(deviceID) / 2000 > Int(Len(deviceID) / 2000) Then numPasses = numPasses + 1
            numPasses = numPasses * 2000

            For passCount = 1 To numPasses Step 2000

                strTemp2 = Hash(Mid(deviceID, passCount, 2000) & strTemp2)

            Next

            LogWrite("rd", "124", "exec lg...")
            strTemp = LetterGenGSPPC(strTemp2, groupHash)
            LogWrite("rd", "126", "exec lg...DONE")

            Return strTemp

        Catch ex As Exception
            LogWrite("rd", "144", "got error - " & CommonFunctions.GenerateExceptionInfo(ex))
            Return "~ GOPHER ERROR ~"
        End Try

    End Function

    Private Function LetterGenGSPPC(ByRef strData As String, ByVal groupHash As String) As String
        Dim i As Short
        Dim strTemp As String
        Dim strTotalRing As String
        Dim strTotalRingLCase As String
        Dim strLetterGen As String
        Dim [chAr]() As Char
        Dim chAr2() As Char

        Dim mixers As Boolean = False

        Rnd(-1)

        strTemp = Replace(strData, "-", CStr(Int((9 * Rnd()) + 1))) '9 old

        strTotalRing = groupHash 'GSP alphabet string is same for each device 

        strTotalRingLCase = LCase(strTotalRing)

        Rnd(-strTemp)

        Dim ranSeed As Short = Int((1000 * Rnd()) + 1) '100 old

        strLetterGen = ""

        [chAr] = strTemp.ToCharArray()
        chAr2 = strTotalRing.ToCharArray()

        For i = 1 To Len(strTemp)
            Dim pr As Object = 6 * Val([chAr](i - 1))

            If i = Len(strTemp) Then
                pr += Val([chAr](0))
            Else
                pr += Val([chAr](i))
            End If

            strLetterGen = strLetterGen & chAr2(pr)

        Next i
        Return strLetterGen

    End Function

#Region "MachineID"
    Public Function MachineID() As String
        Return MID_PREFIX & Hash(GetDeviceID)
    End Function
#End Region ' MachineID

#Region "OldRegistrationCode"
    Public Function OldRegistrationCode() As String
        Return Gopher(MachineID)
    End Function
#End Region ' OldRegistrationCode

#Region "GetUnlockCode"
    Public Function GetUnlockCode(ByVal deviceID As String, ByVal groupHash As String)
        Return GopherGSPPC(deviceID, groupHash)
    End Function
#End Region ' GetUnlockCode

End Module
