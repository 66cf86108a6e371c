Public Class WindowTests
    ''' <summary>
    ''' The window moves with a drag of its top bar, keeps the close button's hover skin while the
    ''' settings button is still marked (its MouseLeave does not arrive during the settings dialog),
    ''' and the close button closes it.
    ''' </summary>
    <Fact>
    Public Sub DragMovesHoverSkinsAndCloseCloses()
        SaveSettings()
        Using main = OpenMainWindow()
            Dim start = main.Location
            Raise(main.lblMoveForm, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 5, 0))
            Raise(main.lblMoveForm, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 14, 7, 0))
            Raise(main.lblMoveForm, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 14, 7, 0))
            Assert.Equal(start + New Size(4, 2), main.Location)

            Assert.True(WaitFor(Function() Not main.Blinker.Enabled))
            Raise(main.cmdSettings, "OnMouseEnter", EventArgs.Empty)
            Raise(main.cmdClose, "OnMouseEnter", EventArgs.Empty)
            Using shot As New Bitmap(main.Width, main.Height)
                main.DrawToBitmap(shot, New Rectangle(Point.Empty, main.Size))
                Assert.Equal(CType(HARMONIZER.My.Resources.ResourceManager.GetObject("sk_yOn_cOn_sOn"), Bitmap).GetPixel(0, 0), shot.GetPixel(0, 0))
            End Using

            Raise(main.cmdClose, "OnClick", EventArgs.Empty)
            Assert.True(main.IsDisposed)
        End Using
    End Sub
End Class
