''' <summary>
''' Shows a live view of the screen around the pointer, enlarged eight times and redrawn on each
''' timer tick; closing it clears and saves ShowLupa, unticks the settings box and puts FrmMain's
''' mouse hook back.
''' </summary>
Public Class FrmLit

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Invalidate queues a Paint, so the view refreshes at the timer's interval.
        Invalidate()
    End Sub

    Private Sub FrmLit_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' The screen around the pointer, enlarged eight times.
        Using shot As New Bitmap(ClientSize.Width \ 8, ClientSize.Height \ 8)
            Using g = Graphics.FromImage(shot)
                ' The grab is centred on the pointer: a 400 x 300 client takes a 50 x 37 patch
                ' starting 25 pixels left and 18 pixels up.
                g.CopyFromScreen(Cursor.Position.X - shot.Width \ 2, Cursor.Position.Y - shot.Height \ 2, 0, 0, shot.Size)
            End Using
            ' Nearest neighbour with a half-pixel offset draws each captured pixel as a sharp
            ' square instead of a blur.
            e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
            e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
            e.Graphics.DrawImage(shot, ClientRectangle)
        End Using
    End Sub

    Private Sub FrmLit_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.ShowLupa = False
        My.Settings.Save()
        FrmSetting.CheckBox2.Checked = False
        ' MouseProc removes the hook when it opens the magnifier.
        FrmMain.InstallMouseHook()
    End Sub

End Class
