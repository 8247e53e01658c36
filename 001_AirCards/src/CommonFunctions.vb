' Shared helpers for the app: path globals built from the executable's folder, string filters that
' strip characters or swap line breaks and the "|" delimiter for storage, and text file readers
' and writers. LoadDataFile falls back to an embedded resource when a file is missing, and can
' write that content to disk through WriteFile so later calls read the file instead. Filtered
' reads rejoin lines with a bare carriage return (Chr(13)), not CR LF. Log calls are passed on to
' debugLog, which records only while isDebug is set.
Imports System.IO

Module CommonFunctions
    ''' <summary>
    ''' FilterSavingChars turns this same character inside field text into Chr(0).
    ''' </summary>
    Public Const FieldDelimeter As String = "|"
    ''' <summary>
    ''' LoadOnlyDataFromFile drops every line whose first character is this one.
    ''' </summary>
    Public Const FieldIdentifier As String = "^"
    ''' <summary>
    ''' Folder of the running assembly's CodeBase, read as a local path, so data, cache and
    ''' reports paths all sit beside the executable; cache_path starts equal to it.
    ''' </summary>
    Public app_path As String = IO.Path.GetDirectoryName(New Uri(System.Reflection.Assembly.GetExecutingAssembly.GetName.CodeBase).LocalPath)
    Public cache_path As String = app_path

    Public reports_path As String = IO.Path.Combine(app_path, "reports")

    ''' <summary>
    ''' debugLog reads this in its shared constructor and again on every Add2Log call.
    ''' </summary>
    Public isDebug As Boolean = False
    Public isLogStarted As Boolean = False

    ''' <summary>
    ''' return numeric value only from string
    ''' </summary>
    ''' <param name="_str"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function NumericText(ByVal _str As String) As String
        Dim s As String
        s = _str
        ' Loops over a copy of the original characters while s shrinks. Each disallowed character
        ' removes the first remaining occurrence of itself, and since every occurrence is visited,
        ' all of them go. Digits, colon and dot are kept: "12a:3b" gives "12:3" and "-4,5" gives
        ' "45".
        For Each c As Char In s.ToCharArray
            If Not (c >= "0" And c <= "9" Or c = ":" Or c = ".") Then
                s = s.Remove(s.IndexOf(c), 1)
            End If
        Next
        Return s
    End Function

    Public Function PositiveIntegerText(ByVal _str As String) As String
        Dim s As String
        s = _str
        ' Same approach with digits only, so sign and decimal point are lost: "-12.5" gives "125".
        For Each c As Char In s.ToCharArray
            If Not (c >= "0" And c <= "9") Then
                s = s.Remove(s.IndexOf(c), 1)
            End If
        Next
        Return s
    End Function

    Public Function ReplaceControlChars(ByVal _str As String) As String
        ' Turns each "~" back into CR LF, undoing the line-break encoding that FilterSavingChars
        ' applies.
        Return Replace(_str, "~", Chr(13) & Chr(10))
    End Function

    Public Function FilterSavingChars(ByRef _str As String) As String
        If Not IsDBNull(_str) Then
            ' _str is ByRef, so the caller's variable is changed too. The CR LF pair is replaced
            ' first so it becomes a single "~"; lone CR or LF are handled after that. Example: "a"
            ' CR LF "b" LF "c" becomes "a~b~c".
            _str = _str.Replace("|", Chr(0))
            _str = _str.Replace(Chr(13) & Chr(10), "~")
            _str = _str.Replace(Chr(13), "~")
            _str = _str.Replace(Chr(10), "~")
            Return _str
        End If
        Return Chr(0)
    End Function

    ''' <summary>
    ''' make sure the return float value is valid
    ''' </summary>
    ''' <param name="_txtObjectValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FilterNumeric(ByRef _txtObjectValue As String) As Single
        ' this function is used for fail-safe
        ' all text boxes for numeric input should run through this function
        ' to make sure the return value is valid for SQL-Server
        Dim result As Single = 0.0F
        Try
            ' An empty string returns 0 without parsing. Any conversion failure also yields 0 and
            ' only prints a console message. Example: "3.5" gives 3.5 and "abc" gives 0.
            If Not IsDBNull(_txtObjectValue) AndAlso _txtObjectValue <> String.Empty Then
                result = Convert.ToSingle(_txtObjectValue)
            End If
        Catch ex As ArgumentNullException
            result = 0.0F
            Console.WriteLine("String is null.")
        Catch ex As FormatException
            result = 0.0F
            Console.WriteLine("String does not consist of an optional sign followed by a series of digits.")
        Catch ex As OverflowException
            result = 0.0F
            Console.WriteLine("Overflow in string to int conversion.")
        Catch ex As InvalidCastException
            result = 0.0F
            Console.WriteLine("Invalid Type Conversion Error.")
        Catch ex As Exception
            result = 0.0F
            Console.WriteLine("System Exception:" & ex.Message)
        End Try
        Return result
    End Function

    Public Function LoadFromAssembly(ByVal _fileName As String) As String
        Try
            Dim sr As StreamReader
            ' The resource name is "Safelog." plus the file name, so "data.xml" looks up
            ' "Safelog.data.xml". A missing resource makes the reader constructor throw, and the
            ' function then returns "".
            sr = New StreamReader(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Safelog." & _fileName))

            Dim sContent As String = sr.ReadToEnd()

            sr.Close()
            Return sContent
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function LoadDataFile(ByVal _fileName As String) As String
        ' Defaults to filtered content and saving the embedded copy.
        Return LoadDataFile(_fileName, True)
    End Function

    Public Function LoadDataFile(ByVal _fileName As String, ByVal filterContent As Boolean) As String
        Return LoadDataFile(_fileName, filterContent, True)
    End Function

    ''' <summary>
    ''' load text content from given file
    ''' </summary>
    ''' <param name="_fileName"></param>
    ''' <param name="filterContent">whether to trim the lines and drop the empty ones.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LoadDataFile(ByVal _fileName As String, ByVal filterContent As Boolean, ByVal saveEmbeded As Boolean) As String
        Try
            ' For a missing file, the content comes unfiltered from the embedded resource with the
            ' same file name. When saveEmbeded is True it is also written to _fileName; WriteFile
            ' trims the text first.
            If IO.File.Exists(_fileName) = False Then
                Dim content As String = LoadFromAssembly(Path.GetFileName(_fileName))
                If saveEmbeded Then
                    WriteFile(content, _fileName)
                End If
                Return content
            End If
            Dim finfo As New FileInfo(_fileName)
            Dim TextLine As String
            ' A zero-length file returns "" without being opened.
            If finfo.Length > 0 Then
                Dim fs As Stream
                Dim textFile As TextReader
                fs = File.Open(_fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                textFile = New StreamReader(fs, System.Text.Encoding.ASCII)
                Dim sResults As String
                sResults = ""
                ' In filtered mode each line is trimmed, blank lines are dropped, and the kept
                ' lines are joined by a lone CR. The final Trim removes the leading CR. Example:
                ' lines " a ", "" and "b" give "a" & CR & "b".
                If filterContent Then
                    Dim sLine As String
                    Do
                        sLine = textFile.ReadLine
                        TextLine = "" & sLine
                        TextLine = TextLine.Replace(Chr(13) & Chr(10), "").Trim
                        If TextLine <> "" Then
                            sResults &= Chr(13) & TextLine
                        End If
                    Loop Until IsNothing(sLine) = True
                    sResults = sResults.Trim
                Else
                    sResults = textFile.ReadToEnd()
                End If
                textFile.Close()
                Return sResults
            Else
                Return ""
            End If

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' loads contents without lines start with "^" sign.
    ''' </summary>
    ''' <param name="_fileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LoadOnlyDataFromFile(ByVal _fileName As String) As String
        Try
            Dim sResults As String
            ' A missing file is created empty, so the read below succeeds and returns "".
            If Not File.Exists(_fileName) Then
                Dim fs As FileStream = File.Create(_fileName)
                fs.Close()
            End If
            Dim textFile As TextReader
            textFile = New StreamReader(File.Open(_fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Dim TextLine As String
            sResults = ""
            Do
                TextLine = textFile.ReadLine
                If Not TextLine Is Nothing Then
                    ' Only lines starting with "^" are dropped. Blank lines stay as empty segments
                    ' between CRs. Example: "^hdr", "x", "y" gives "x" & CR & "y".
                    If Not (TextLine.Length > 0 AndAlso TextLine.Substring(0, 1) = FieldIdentifier) Then
                        sResults = sResults & Chr(13) & TextLine
                    End If
                End If
            Loop Until TextLine Is Nothing
            sResults = sResults.Trim
            textFile.Close()
            Return sResults
        Catch ex As Exception

        End Try
    End Function

    Public Function GenerateExceptionInfo(ByVal ex As System.Exception) As String
        Dim sResults As String
        sResults = ex.Message
        ' Walks the whole inner-exception chain. Example: "Outer -> inner.ex:Mid ->
        ' inner.ex:Root".
        While (IsNothing(ex.InnerException) = False)
            sResults &= " -> inner.ex:" & ex.InnerException.Message
            ex = ex.InnerException
        End While
        Return sResults
    End Function

    ''' <summary>
    ''' Records "line&lt;TAB&gt;: action" with section as the event source. The returned "" carries
    ''' no information.
    ''' </summary>
    Public Function LogWrite(ByVal section As String, ByVal line As String, ByVal action As String)
        debugLog.Add2Log(line & vbTab & ": " & action, section)
        Return ""
    End Function

    Public Sub LogClear()
        ' Empties log.txt in app_path by overwriting it with nothing.
        WriteFile("", IO.Path.Combine(app_path, "log.txt"))
    End Sub

    Public Function AppendFile(ByVal _txt As String, ByVal _fileName As String, ByVal newline As Boolean) As Boolean
        Return WriteFile(_txt, _fileName, True, newline)
    End Function

    Public Function WriteFile(ByVal _txt As String, ByVal _fileName As String) As Boolean
        Return WriteFile(_txt, _fileName, False, False)
    End Function

    Public Function WriteFile(ByVal _txt As String, ByVal _fileName As String, ByVal append As Boolean, newLine As Boolean) As Boolean
        Try
            ' append False truncates the file and True adds to it. Text is trimmed first, so
            ' leading and trailing whitespace, including line breaks, is never written. Any I/O
            ' error returns False.
            Dim tw As New IO.StreamWriter(_fileName, append)
            If newLine Then
                tw.WriteLine(_txt.Trim)
            Else
                tw.Write(_txt.Trim)
            End If
            tw.Flush()
            tw.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function OSVersionInfo() As String
        Return "OSVersion:" & Environment.OSVersion.ToString & ", Version+" & Environment.Version.ToString()
    End Function


End Module
