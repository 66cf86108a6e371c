''' <summary>
''' Loads a table of interface strings from ".lng" files in the application's base directory. The
''' constructor keeps each file whose "0_" header line gives a language name. It sorts the list by
''' that name, then loads one language: the file named after the current culture, else English, else
''' the first entry. Each file line has the form "number_text"; the parsed pairs form the table that
''' getString searches by ID. setLanguage can swap the table later, and a failed load keeps the
''' previous table and name.
''' </summary>
Public Class LanguageManager
    '///////////////////////////////////////////////////////////////////////////////////////
    Property LngName As String
    ''' <summary>
    ''' ID/text pairs of the loaded language. IDs are unique because loadLanguage lets a later line
    ''' with the same ID replace the earlier one.
    ''' </summary>
    Private Property ph As List(Of KeyValuePair(Of Integer, String))
    ''' <summary>
    ''' Key is the header name read from the file, Value is the file's full path.
    ''' </summary>
    Public Property Languages As List(Of KeyValuePair(Of String, String))
    '///////////////////////////////////////////////////////////////////////////////////////
    Public Sub New()

        ''Search LNG Files
        Dim LNGS As List(Of KeyValuePair(Of String, String)) = DirSearch(AppDomain.CurrentDomain.BaseDirectory, "*.lng")
        ''Reject no valid LngFiles
        Me.Languages = New List(Of KeyValuePair(Of String, String))

        ' kpv.Key holds only the directory, so the full path in kpv.Value is what gets checked.
        For Each kpv As KeyValuePair(Of String, String) In LNGS
            Dim HEADER As String = getHeader(kpv.Value)
            ' An empty header means there was no usable ID 0 line or the read failed, and that
            ' file is left out.
            If HEADER.Length > 0 Then
                Me.Languages.Add(New KeyValuePair(Of String, String)(HEADER, kpv.Value))
            End If
        Next

        ' End stops the whole process, so the code that follows can rely on Languages having at
        ' least one entry.
        If Me.Languages.Count = 0 Then
            MsgBox("error!")
            End
        End If

        ''Sort By Name
        Me.Languages.Sort(Function(x, y) x.Key.CompareTo(y.Key))

        ''First Test Random or Default Language (O Inglés Cuando Se Inicia)
        Dim TRY_IT As KeyValuePair(Of String, String) = TryDefaultLanguage()
        loadLanguage(TRY_IT)

    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////
    Public Function TryDefaultLanguage() As KeyValuePair(Of String, String)

        ' For example, a Spanish culture gives "spa", so the path looked for is the base directory
        ' followed by "lngSPA.lng".
        Dim CULTURE = System.Globalization.CultureInfo.CurrentCulture.ThreeLetterISOLanguageName
        Dim CULTURE_FILE As String = AppDomain.CurrentDomain.BaseDirectory & "lng" & UCase(CULTURE) & ".lng"

        ' This is an exact, case-sensitive string match against the path stored in Languages.
        For i = 0 To Me.Languages.Count - 1
            If Me.Languages(i).Value = CULTURE_FILE Then Return Me.Languages(i)
        Next

        For i As Integer = 0 To Me.Languages.Count - 1
            If UCase(Me.Languages(i).Key) = "ENGLISH" Then
                Return Me.Languages(i)
            End If
        Next

        ' When called from the constructor, index 0 exists because an empty list has already ended
        ' the process.
        Return Me.Languages(0)

    End Function
    '///////////////////////////////////////////////////////////////////////////////////////
    Public Function setLanguage(idLanguage As KeyValuePair(Of String, String)) As Boolean
        Try
            ' This returns False when the file is missing or yields no entries, and in that case
            ' the current table stays loaded.
            Return Me.loadLanguage(idLanguage)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    '///////////////////////////////////////////////////////////////////////////////////////
    Public Function seekLanguage(byStringID As String) As KeyValuePair(Of String, String)

        ' Both fields of the default pair are Nothing. Passing it to setLanguage makes
        ' loadLanguage throw on LANG.Length, which its catch turns into a message and False.
        Dim NOT_FOUND As New KeyValuePair(Of String, String)

        For i = 0 To Me.Languages.Count - 1
            ' The header name must match exactly, and the first match wins.
            If byStringID = Me.Languages(i).Key Then Return Me.Languages(i)
        Next

        Return NOT_FOUND

    End Function
    '///////////////////////////////////////////////////////////////////////////////////////
    Private Function getHeader(fileInput As String) As String
        Try

            If Not IsNothing(fileInput) Then
                If fileInput.Length > 0 Then

                    Using SRead As New IO.StreamReader(fileInput)
                    Const Separador As Integer = 95 '-Separator [_]-
                    Dim VLIST As New List(Of KeyValuePair(Of Integer, String))

                    While SRead.EndOfStream = False  ''Read Lines
                        Dim ReadLine As String = SRead.ReadLine
                        Dim LIST_OF_STRING As List(Of String) = ParsejarCadena(ReadLine, Separador)
                        If Not IsNothing(LIST_OF_STRING) Then
                            If LIST_OF_STRING.Count > 0 Then
                                ' "0_English" splits into two parts and is kept. "12_a_b" has
                                ' three parts and is skipped, so the text itself cannot contain an
                                ' underscore.
                                If LIST_OF_STRING.Count = 2 Then
                                    If LIST_OF_STRING(1).Length > 0 Then
                                        ' A non-numeric first part makes CInt throw. The catch
                                        ' below then shows a message and returns an empty header,
                                        ' which rejects the whole file.
                                        If CInt(LIST_OF_STRING(0)) = 0 Then
                                            VLIST.Add(New KeyValuePair(Of Integer, String)(CInt(LIST_OF_STRING(0)), LIST_OF_STRING(1)))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End While

                    ' If there are several ID 0 lines, the last one names the language. Unlike
                    ' loadLanguage, this text is not trimmed.
                    If VLIST.Count > 0 Then Return VLIST(VLIST.Count - 1).Value Else Return ""
                    End Using

                Else
                    Return ""
                End If
            Else
                Return ""
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return ""
        End Try
    End Function
    '///////////////////////////////////////////////////////////////////////////////////////
    Private Function loadLanguage(Input As KeyValuePair(Of String, String)) As Boolean

        Try

            Dim LANG As String = Input.Key
            Dim PATH As String = Input.Value

            ' Or evaluates both sides, so a Nothing key or path throws here and is caught below.
            If LANG.Length = 0 Or PATH.Length = 0 Then Return False
            If IO.File.Exists(PATH) = False Then Return False

            '/// Open For Read.
            Dim SRead As New IO.StreamReader(PATH)
            Const Separador As Integer = 95 '/-Separator [_]-
            Dim VLIST As New List(Of KeyValuePair(Of Integer, String))

            While SRead.EndOfStream = False  ''Read Lines

                Dim ReadLine As String = SRead.ReadLine
                Dim LIST_OF_STRING As List(Of String) = ParsejarCadena(ReadLine, Separador)

                If Not IsNothing(LIST_OF_STRING) Then
                    If LIST_OF_STRING.Count > 0 Then
                        If LIST_OF_STRING.Count = 2 Then
                            If LIST_OF_STRING(1).Length > 0 Then

                                ' A non-numeric ID throws and aborts the whole load through the
                                ' catch. The previous table is kept.
                                Dim ID As Integer = CInt(LIST_OF_STRING(0))
                                Dim VALUE As String = Trim(LIST_OF_STRING(1))
                                Dim DUPLEX As Boolean = False

                                ' Duplicates are found by a linear scan. The later value replaces
                                ' the earlier one but keeps its original position.
                                For i = 0 To VLIST.Count - 1
                                    If VLIST(i).Key = ID Then
                                        VLIST(i) = New KeyValuePair(Of Integer, String)(ID, VALUE)
                                        DUPLEX = True
                                        Exit For
                                    End If
                                Next

                                If DUPLEX = False Then VLIST.Add(New KeyValuePair(Of Integer, String)(ID, VALUE))

                            End If
                        End If
                    End If
                End If

            End While

            SRead.Close()

            ' A file with no valid lines leaves ph and LngName as they were.
            If VLIST.Count = 0 Then
                Return False
            Else
                Me.ph = VLIST
                Me.LngName = LANG
                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function
    '///////////////////////////////////////////////////////////////////////////////////////
    Private Function ParsejarCadena(Cadena As String, Separador As Integer) As List(Of String)

        Dim BUFFER As String = ""
        Dim CH As String = ""
        Dim ListaString As New List(Of String)

        If IsNothing(Cadena) Then
            Return Nothing
        Else

            Try
                If Cadena.Length = 0 Then Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try

            ' Each separator ends a field, so "5__x" gives ["5", "", "x"] and a leading underscore
            ' gives an empty first field.
            For i As Integer = 1 To Cadena.Length
                CH = Right(Left(Cadena, i), 1)
                If Asc(CH) = Separador Then
                    ListaString.Add(BUFFER) : BUFFER = ""
                Else
                    BUFFER = BUFFER & CH
                End If
            Next

            ' A trailing separator is dropped, so "5_" gives only ["5"]. Its count of one makes
            ' the callers skip that line.
            If BUFFER.Length > 0 Then
                ListaString.Add(BUFFER)
            End If


            Return ListaString
        End If

    End Function
    '///////////////////////////////////////////////////////////////////////////////////////
    Private Function DirSearch(ByVal sDir As String, Filter As String, Optional Recursive As Boolean = False, Optional Internal As Boolean = False) As List(Of KeyValuePair(Of String, String))
        Dim aFiles As List(Of KeyValuePair(Of String, String)) = New List(Of KeyValuePair(Of String, String))
        Dim sDirName As String = "", sFileName As String = ""
        Try


            '///////////////////////////////////////////////////////////////////////////////////////////////////
            '///////////////////////////////////////////////////////////////////////////////////////////////////

            If Recursive = False Then
                ' Only files directly in sDir are listed, each paired as (directory, full path).
                For Each NameFile As String In IO.Directory.GetFiles(sDir, Filter) : sFileName = NameFile
                    aFiles.Add(New KeyValuePair(Of String, String)(sDir, sFileName))
                Next
            Else

                ' Nested calls pass Internal = True because the caller has already added that
                ' directory's own files.
                If Internal = False Then
                    For Each NameFile As String In IO.Directory.GetFiles(sDir, Filter) : sFileName = NameFile
                        aFiles.Add(New KeyValuePair(Of String, String)(sDir, sFileName))
                    Next
                End If

                For Each DirectoryName In IO.Directory.GetDirectories(sDir)
                    sDirName = DirectoryName
                    For Each NameFile As String In IO.Directory.GetFiles(DirectoryName, Filter) : sFileName = NameFile
                        aFiles.Add(New KeyValuePair(Of String, String)(sDirName, sFileName))
                    Next
                    aFiles.AddRange(DirSearch(DirectoryName, Filter, True, True))
                Next

            End If
        Catch ex As Exception
            ' Errors are only logged, and whatever was collected before the failure is still
            ' returned.
            Debug.WriteLine(ex.Message)
        End Try
        Return aFiles
    End Function
    '///////////////////////////////////////////////////////////////////////////////////////
    Public Function getString(ID As Integer) As String

        ' Before any successful load, and for any unknown ID, the result is "".
        If IsNothing(Me.ph) Then
            Return ""
        Else

            If Me.ph.Count = 0 Then
                Return ""
            End If


            For i As Integer = 0 To Me.ph.Count - 1
                If Me.ph(i).Key = ID Then
                    Return Me.ph(i).Value
                End If
            Next

            Return ""
        End If

    End Function
    '///////////////////////////////////////////////////////////////////////////////////////
End Class
