''' <summary>
''' Drops files onto the main window and checks what it shows: the grid rows in harmonic order, the
''' row colours, the summary labels, and the message when nothing can be ordered. Each case saves
''' its settings first and then opens a new main window.
''' </summary>
Public Class DropTests
    <Fact>
    Public Sub DropFillsGridInHarmonicOrderWithSummary()
        SaveSettings()
        Using main = OpenMainWindow()
            Drop(main, Mp3("Alpha", "Am"), Mp3("Bravo", "10A"), Mp3("Charlie", "1d"), Mp3("Delta", "2m"), Mp3("Echo", ""), Mp3("Foxtrot", "8A"), TextFile("notes"))
            Dim grid = Rows(main)
            ' Charlie (1d, 8B) is Same_Hour from 8A and beats Delta (2m, 9A), which is Hour_Up.
            ' From 8B, Delta is a one-hour jump and Bravo (10A) a two-hour jump. Echo, which has
            ' no key, and the text file get no row.
            Assert.Equal({"Alpha", "Foxtrot", "Charlie", "Delta", "Bravo"}, grid.Select(Function(row) row.Title))
            Assert.Equal({"Am", "Am", "C", "Em", "Bm"}, grid.Select(Function(row) row.Key))
            Assert.Equal({"8A", "8A", "8B", "9A", "10A"}, grid.Select(Function(row) row.Camelot))
            Assert.Equal(Color.LightBlue, main.dGrid.Rows(2).DefaultCellStyle.BackColor)
            ' ChrW(160) is a non-breaking space between the count and the word.
            Assert.Equal("5" & ChrW(160) & "tracks (0 without key)", main.lbltotal.Text)
            Assert.Equal("± 00:00:40", main.lbltime.Text)
            Assert.Equal("Am (Open Key ID 1m)", main.lblkey.Text)
            Assert.True(main.dGrid.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub FiltersLeaveOutNonMp3AndKeylessFiles()
        Dim files = {Mp3("Golf", "8A"), Mp3("Hotel", ""), TextFile("notes")}
        For Each dropFilter In {(onlyMp3:=False, onlyKeyed:=False, titles:={"Golf", "Hotel", "notes"}),
                            (onlyMp3:=True, onlyKeyed:=False, titles:={"Golf", "Hotel"}),
                            (onlyMp3:=False, onlyKeyed:=True, titles:={"Golf"})}
            SaveSettings(onlyMp3:=dropFilter.onlyMp3, onlyKeyed:=dropFilter.onlyKeyed)
            Using main = OpenMainWindow()
                Drop(main, files)
                Assert.Equal(dropFilter.titles, Rows(main).Select(Function(row) row.Title))
                ' Row 1 is then Hotel, the keyless track, which ProcessList places after Golf.
                If dropFilter.titles.Length > 1 Then Assert.Equal(Color.Black, main.dGrid.Rows(1).DefaultCellStyle.BackColor)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub DroppingNoMusicShowsNoSongsMessage()
        SaveSettings()
        Using main = OpenMainWindow()
            Messages.Clear()
            Answering(Nothing, Sub() Drop(main, TextFile("readme"), Mp3("India", "")))
            ' Neither file has a key, so nothing is ordered and the grid stays hidden.
            Assert.Equal({"No songs to order." & vbCrLf & "Drop MP3 files with their key in the tags."}, Messages)
            Assert.False(main.dGrid.Visible)
        End Using
    End Sub
End Class
