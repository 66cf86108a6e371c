''' <summary>
''' The program's core: the configuration, the tracks read from the dropped files, the key notations
''' and the harmonic order on the Camelot wheel.
''' A key is an index from 0 to 24, 0 being no key, in one of three systems: EC (musical notation:
''' 1 to 12 are the major keys C to B, 13 to 24 the minor keys Cm to Bm), CM (Camelot: 1 to 12 are 1A
''' to 12A, 13 to 24 are 1B to 12B) and OK (Open Key: 1 to 12 are 1m to 12m, 13 to 24 are 1d to 12d).
''' </summary>
Public Class camelot_system

    Public Event PercentXivo(percent As Integer, text As String)

    Public Enum ConfigParams
        language
        mp_Achk1
        mp_Achk2
        mp_Achk3
        mp_volume
        fl_Dchk1
        fl_Dchk2
    End Enum

    Private ReadOnly ConfigFile As String = AppDomain.CurrentDomain.BaseDirectory & Environment.MachineName & "-cfg.cfg"

    ''' <summary>
    ''' Writes the pairs in order, one "param=value" line each. False when the file can't be written.
    ''' </summary>
    Public Function SaveConfig(config As List(Of KeyValuePair(Of ConfigParams, String))) As Boolean
        Try
            IO.File.WriteAllLines(ConfigFile, config.Select(Function(pair) pair.Key.ToString & "=" & pair.Value))
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The saved pairs in the order they were saved, or Nothing when nothing was saved yet.
    ''' </summary>
    Public Function LoadConfig() As List(Of KeyValuePair(Of ConfigParams, String))
        If Not IO.File.Exists(ConfigFile) Then Return Nothing
        Dim config As New List(Of KeyValuePair(Of ConfigParams, String))
        For Each line In IO.File.ReadAllLines(ConfigFile)
            Dim separator = line.IndexOf("="c)
            config.Add(New KeyValuePair(Of ConfigParams, String)([Enum].Parse(GetType(ConfigParams), line.Substring(0, separator)), line.Substring(separator + 1)))
        Next
        Return config
    End Function

    ''' <summary>
    ''' The saved value of param, as text: check boxes are "-1" or "0", the volume a number.
    ''' </summary>
    Public Function ReadConfig(config As List(Of KeyValuePair(Of ConfigParams, String)), param As ConfigParams) As String
        For Each pair In config
            If pair.Key = param Then Return pair.Value
        Next
        Return Nothing
    End Function

    '--------------------------------tracks----------------------------------
    Public Class Mp3FileData
        Public Property strFilePath As String
        ''' <summary>True for an MP3 file with tags, the only files the mini player plays.</summary>
        Public Property isMP3File As Boolean
        Public Property Title As String
        Public Property Artist As String
        Public Property Duration As TimeSpan
        ''' <summary>The keys read from the tags; empty when the file has none.</summary>
        Public Property Notation As New List(Of KeyNotation)
        ''' <summary>The step from the track before it, set by ProcessList.</summary>
        Public Property Level As lstCompatibles.Levels = lstCompatibles.Levels.NoData
    End Class

    Public Class KeyNotation
        ''' <summary>The key as an EC index.</summary>
        Public Property Chord As Integer
    End Class

    ''' <summary>
    ''' Reads one file. A file that opens but is not a tagged MP3 gives a record with isMP3File False
    ''' and no key; a file that can't be read at all gives Nothing, with a message when ShowErrors.
    ''' </summary>
    Public Function FillMp3File(Lng As LanguageManager, FilePath As String, ShowErrors As Boolean) As Mp3FileData
        Dim song As New Mp3FileData With {.strFilePath = FilePath, .Title = IO.Path.GetFileNameWithoutExtension(FilePath), .Artist = Lng.getString(300)}
        Try
            Using file = TagLib.File.Create(FilePath)
                song.isMP3File = TypeOf file Is TagLib.Mpeg.AudioFile AndAlso file.TagTypesOnDisk <> TagLib.TagTypes.None
                If Not song.isMP3File Then Return song
                song.Duration = TimeSpan.FromSeconds(Math.Floor(file.Properties.Duration.TotalSeconds))
                If Not String.IsNullOrEmpty(file.Tag.Title) Then song.Title = file.Tag.Title
                If Not String.IsNullOrEmpty(file.Tag.JoinedPerformers) Then song.Artist = file.Tag.JoinedPerformers
                Dim chord = KeyToEC(If(file.Tag.InitialKey, ""))
                If chord > 0 Then song.Notation.Add(New KeyNotation With {.Chord = chord})
            End Using
        Catch ex As TagLib.UnsupportedFormatException
        Catch ex As TagLib.CorruptFileException
        Catch ex As Exception
            If ShowErrors Then MsgBox(Lng.getString(301) & vbCrLf & FilePath & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            Return Nothing
        End Try
        Return song
    End Function

    '--------------------------------keys----------------------------------
    Private Shared ReadOnly EC_Names As String() = {"--", "C", "Db", "D", "Eb", "E", "F", "F#", "G", "Ab", "A", "Bb", "B",
                                                    "Cm", "C#m", "Dm", "Ebm", "Em", "Fm", "F#m", "Gm", "G#m", "Am", "Bbm", "Bm"}

    Public Shared Function conv_EC_ST(ec As Integer) As String
        Return EC_Names(ec)
    End Function

    Public Shared Function conv_CM_ST(cm As Integer) As String
        If cm = 0 Then Return "--"
        Return ((cm - 1) Mod 12 + 1) & If(cm <= 12, "A", "B")
    End Function

    Public Shared Function conv_OK_ST(ok As Integer) As String
        If ok = 0 Then Return "--"
        Return ((ok - 1) Mod 12 + 1) & If(ok <= 12, "m", "d")
    End Function

    ''' <summary>
    ''' Camelot to Open Key: the letter stays (A is m, B is d) and the hour moves 5 up, so 8A is 1m.
    ''' </summary>
    Public Shared Function conv_CM_OK(cm As Integer) As Integer
        If cm = 0 Then Return 0
        Return (cm + 4) Mod 12 + 1 + If(cm > 12, 12, 0)
    End Function

    ''' <summary>
    ''' The CM index of the key whose EC index is given. C major is 8B and each fifth up is one hour
    ''' up; a minor key has the hour of its relative major, three semitones above it.
    ''' </summary>
    Public Shared Function conv_CM_EC(ec As Integer) As Integer
        If ec = 0 Then Return 0
        Dim minor = ec > 12
        Dim semitone = (ec - 1 + If(minor, 3, 0)) Mod 12
        Return (7 * semitone + 7) Mod 12 + 1 + If(minor, 0, 12)
    End Function

    ''' <summary>
    ''' The EC index of a key written in musical notation (Am, F#, Dbm), as a Camelot code (8A) or as
    ''' an Open Key code (1m, 1d); 0 when the text is none of these.
    ''' </summary>
    Private Shared Function KeyToEC(tagText As String) As Integer
        Dim code = Text.RegularExpressions.Regex.Match(tagText.Trim(), "^(1[0-2]|[1-9])([ABmd])$", Text.RegularExpressions.RegexOptions.IgnoreCase)
        If code.Success Then
            Dim hour = CInt(code.Groups(1).Value)
            Dim letter = Char.ToUpper(code.Groups(2).Value(0))
            ' An Open Key hour is the Camelot hour 5 up, as in conv_CM_OK.
            If letter = "M"c Or letter = "D"c Then hour = (hour + 6) Mod 12 + 1
            Dim cm = hour + If(letter = "B"c Or letter = "D"c, 12, 0)
            For ec = 1 To 24
                If conv_CM_EC(ec) = cm Then Return ec
            Next
        End If
        Dim note = Text.RegularExpressions.Regex.Match(tagText.Trim(), "^([A-G])([#b]?)(m?)$")
        If Not note.Success Then Return 0
        Dim semitone = "C D EF G A B".IndexOf(note.Groups(1).Value)
        If note.Groups(2).Value = "#" Then semitone += 1
        If note.Groups(2).Value = "b" Then semitone += 11
        Return semitone Mod 12 + If(note.Groups(3).Value = "m", 13, 1)
    End Function

    '--------------------------------harmonic order----------------------------------
    Public Class lstCompatibles
        Public Enum SortMode
            NearCompatible
        End Enum

        ''' <summary>
        ''' The step from the track before, best first: the same code, the same hour in the other
        ''' letter, one hour up or down in the same letter, a diagonal (one hour up from A to B, or
        ''' one hour down from B to A), a jump to any other key, and no key.
        ''' </summary>
        Public Enum Levels
            Same_CM
            Same_Hour
            Hour_Up
            Hour_Down
            Diagonal
            Key_Jump
            NoData
        End Enum
    End Class

    Private Shared Function StepLevel(fromCM As Integer, toCM As Integer) As lstCompatibles.Levels
        Dim fromHour = (fromCM - 1) Mod 12 + 1, toHour = (toCM - 1) Mod 12 + 1
        Dim fromB = fromCM > 12, toB = toCM > 12
        Dim up = toHour = fromHour Mod 12 + 1
        Dim down = fromHour = toHour Mod 12 + 1
        If fromCM = toCM Then Return lstCompatibles.Levels.Same_CM
        If fromHour = toHour Then Return lstCompatibles.Levels.Same_Hour
        If fromB = toB AndAlso up Then Return lstCompatibles.Levels.Hour_Up
        If fromB = toB AndAlso down Then Return lstCompatibles.Levels.Hour_Down
        If (Not fromB AndAlso toB AndAlso up) Or (fromB AndAlso Not toB AndAlso down) Then Return lstCompatibles.Levels.Diagonal
        Return lstCompatibles.Levels.Key_Jump
    End Function

    ''' <summary>
    ''' The tracks ordered from the first one with a key: each next track is the one that mixes best
    ''' into the one before it (a jump goes to the nearest hour), the dropped order deciding ties, and
    ''' the tracks without a key come last.
    ''' </summary>
    Public Function ProcessList(tracks As List(Of Mp3FileData), mode As lstCompatibles.SortMode) As List(Of Mp3FileData)
        Dim pending = tracks.Where(Function(track) track.Notation.Count > 0).ToList()
        Dim ordered As New List(Of Mp3FileData)
        Dim lastCM = 0
        While pending.Count > 0
            Dim previousCM = If(lastCM = 0, conv_CM_EC(pending(0).Notation(0).Chord), lastCM)
            Dim nextTrack = pending.OrderBy(Function(track) Rank(previousCM, conv_CM_EC(track.Notation(0).Chord))).First()
            lastCM = conv_CM_EC(nextTrack.Notation(0).Chord)
            nextTrack.Level = StepLevel(previousCM, lastCM)
            pending.Remove(nextTrack)
            ordered.Add(nextTrack)
            RaiseEvent PercentXivo(ordered.Count * 100 \ tracks.Count, nextTrack.Title)
        End While
        For Each track In tracks.Where(Function(song) song.Notation.Count = 0)
            track.Level = lstCompatibles.Levels.NoData
            ordered.Add(track)
        Next
        Return ordered
    End Function

    Private Shared Function Rank(fromCM As Integer, toCM As Integer) As Integer
        Dim hours = Math.Abs((fromCM - 1) Mod 12 - (toCM - 1) Mod 12)
        Return StepLevel(fromCM, toCM) * 100 + Math.Min(hours, 12 - hours)
    End Function

    ''' <summary>
    ''' One row of dGrid. Form1 sizes the columns by position, so the order of the properties counts.
    ''' </summary>
    Public Class GridVisualizer
        Public Sub New(track As Mp3FileData)
            AllTrackData = track
            Level = track.Level
            If track.Notation.Count > 0 Then
                Key = conv_EC_ST(track.Notation(0).Chord)
                CM = conv_CM_EC(track.Notation(0).Chord)
                OM = conv_CM_OK(CM)
            Else
                Key = conv_EC_ST(0)
            End If
            Select Case Level
                Case lstCompatibles.Levels.Same_CM : Icon = My.Resources.ic_EQ
                Case lstCompatibles.Levels.Same_Hour : Icon = My.Resources.ic_EQ_2
                Case lstCompatibles.Levels.Hour_Up : Icon = My.Resources.ic_UP
                Case lstCompatibles.Levels.Hour_Down : Icon = My.Resources.ic_DW
                Case lstCompatibles.Levels.Diagonal : Icon = If(CM > 12, My.Resources.ic_UP_2, My.Resources.ic_DW_2)
                Case Else : Icon = My.Resources.ic_BRK
            End Select
            Title = track.Title
            Artist = track.Artist
            Camelot = conv_CM_ST(CM)
            OpenKey = conv_OK_ST(OM)
        End Sub

        Public ReadOnly Property Key As String
        Public ReadOnly Property CM As Integer
        Public ReadOnly Property OM As Integer
        Public ReadOnly Property Icon As Bitmap
        Public ReadOnly Property Title As String
        Public ReadOnly Property Artist As String
        Public ReadOnly Property Camelot As String
        Public ReadOnly Property OpenKey As String
        Public ReadOnly Property Level As lstCompatibles.Levels
        Public ReadOnly Property AllTrackData As Mp3FileData
    End Class
End Class
