''' <summary>
''' Checks camelot_system with no window: reading keys from tagged files in each notation, the
''' harmonic order built by ProcessList, and the configuration round trip. Track builds records in
''' memory, so the ordering test needs no files. One camelot_system and one LanguageManager serve
''' every test in the class.
''' </summary>
Public Class CamelotTests
    Private ReadOnly Lng As New LanguageManager
    Private ReadOnly Camelot As New camelot_system

    <Fact>
    Public Sub ReadsKeysInMusicalCamelotAndOpenKeyNotation()
        ' 8A and 1m both give Am, since an Open Key hour is the Camelot hour five up; 12b is E, 1d
        ' is C, and Dbm shows under its sharp name C#m.
        For Each tagged In {(key:="Am", name:="Am"), (key:="8A", name:="Am"), (key:="1m", name:="Am"), (key:="12b", name:="E"),
                            (key:="1d", name:="C"), (key:="Dbm", name:="C#m"), (key:="F#", name:="F#")}
            Dim song = Camelot.FillMp3File(Lng, Mp3("Key " & tagged.key, tagged.key), False)
            Assert.True(song.isMP3File)
            Assert.Equal(tagged.name, camelot_system.conv_EC_ST(song.Notation.Single().Chord))
        Next
        Dim aMinor = camelot_system.conv_CM_EC(Camelot.FillMp3File(Lng, Mp3("Key Am", "Am"), False).Notation(0).Chord)
        Assert.Equal("8A", camelot_system.conv_CM_ST(aMinor))
        Assert.Equal("1m", camelot_system.conv_OK_ST(camelot_system.conv_CM_OK(aMinor)))
        ' 13A is no Camelot hour and no note name, so KeyToEC gives 0 and no key is added.
        Assert.Empty(Camelot.FillMp3File(Lng, Mp3("Key 13A", "13A"), False).Notation)
        Dim notMusic = Camelot.FillMp3File(Lng, TextFile("lyrics"), False)
        Assert.False(notMusic.isMP3File)
        Assert.Empty(notMusic.Notation)
        ' A missing file fails outside both TagLib catches, so the result is Nothing; ShowErrors
        ' False keeps the message box away.
        Assert.Null(Camelot.FillMp3File(Lng, IO.Path.Combine(Music, "missing.mp3"), False))
    End Sub

    Private Function Track(title As String, key As String) As camelot_system.Mp3FileData
        Dim song As New camelot_system.Mp3FileData With {.Title = title}
        ' The key is looked up by its EC name, so it must be spelled as conv_EC_ST spells it; an
        ' empty key leaves Notation empty.
        If key <> "" Then song.Notation.Add(New camelot_system.KeyNotation With {.Chord = Enumerable.Range(1, 24).First(Function(ec) camelot_system.conv_EC_ST(ec) = key)})
        Return song
    End Function

    <Fact>
    Public Sub OrdersEachTrackByTheBestStepFromTheOneBefore()
        ' 8A Am, 1A G#m, 6A Gm, 7B F, 8B C.
        Dim dropped = {Track("a", "Am"), Track("b", "G#m"), Track("c", "Gm"), Track("d", "F"), Track("e", "C"), Track("f", ""), Track("g", "Am")}.ToList()
        Dim steps = 0
        AddHandler Camelot.PercentXivo, Sub(percent, text) steps += 1
        Dim ordered = Camelot.ProcessList(dropped, camelot_system.lstCompatibles.SortMode.NearCompatible)
        ' From a at 8A, g ranks 0 and e at 8B ranks 100 as Same_Hour. Then d at 7B is Hour_Down
        ' from 8B, c at 6A is a Diagonal from 7B, and b at 1A is a Key_Jump.
        Assert.Equal({"a", "g", "e", "d", "c", "b", "f"}, ordered.Select(Function(song) song.Title))
        Assert.Equal({Levels.Same_CM, Levels.Same_CM, Levels.Same_Hour, Levels.Hour_Down, Levels.Diagonal, Levels.Key_Jump, Levels.NoData}, ordered.Select(Function(song) song.Level).ToArray())
        ' Only the six tracks with a key raise PercentXivo.
        Assert.Equal(6, steps)
        Dim upFirst = Camelot.ProcessList({Track("x", "Am"), Track("y", "Dm"), Track("z", "Em")}.ToList(), camelot_system.lstCompatibles.SortMode.NearCompatible)
        ' From 8A, Em at 9A is Hour_Up and beats Dm at 7A, which is Hour_Down, even though Dm was
        ' dropped first.
        Assert.Equal({"x", "z", "y"}, upFirst.Select(Function(song) song.Title))
    End Sub

    <Fact>
    Public Sub ConfigurationRoundTrips()
        IO.File.Delete(AppDomain.CurrentDomain.BaseDirectory & Environment.MachineName & "-cfg.cfg")
        Assert.Null(Camelot.LoadConfig())
        SaveSettings(quarter:=False, volume:=40)
        Dim config = Camelot.LoadConfig()
        Assert.Equal([Enum].GetValues(GetType(camelot_system.ConfigParams)).Cast(Of camelot_system.ConfigParams)().ToArray(), config.Select(Function(pair) pair.Key).ToArray())
        Assert.Equal("English", config(0).Value)
        Assert.False(CBool(Camelot.ReadConfig(config, camelot_system.ConfigParams.mp_Achk1)))
        Assert.True(CBool(Camelot.ReadConfig(config, camelot_system.ConfigParams.mp_Achk2)))
        Assert.Equal(40, CInt(Camelot.ReadConfig(config, camelot_system.ConfigParams.mp_volume)))
    End Sub
End Class
