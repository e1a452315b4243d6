Imports System.Threading

' Drives the X display as a user would and pumps the forms' messages while it waits.
Module Desktop
    ' Where the pointer rests, away from every window.
    Public ReadOnly Away As New Point(900, 700)

    ' The tray icon, found by its plain grey in the notification area that tests/run puts at the
    ' top right.
    Function TrayIcon() As Point
        Using shot As New Bitmap(100, 24)
            Using g = Graphics.FromImage(shot)
                g.CopyFromScreen(924, 0, 0, 0, shot.Size)
            End Using
            Dim x = Enumerable.Range(0, 100).FirstOrDefault(Function(i) shot.GetPixel(i, 12).ToArgb() = Color.FromArgb(160, 160, 160).ToArgb())
            Return New Point(924 + x + 8, 12)
        End Using
    End Function

    ' A message loop of its own: the sampling thread's stream of Invoke calls keeps DoEvents busy.
    Sub Pump(seconds As Double, Optional done As Func(Of Boolean) = Nothing)
        Dim until = Date.Now.AddSeconds(seconds), waiting As New ApplicationContext()
        Using check As New Windows.Forms.Timer() With {.Interval = 10, .Enabled = True}
            AddHandler check.Tick, Sub()
                                       If (done IsNot Nothing AndAlso done()) OrElse Date.Now > until Then waiting.ExitThread()
                                   End Sub
            Application.Run(waiting)
        End Using
    End Sub

    Function Run(tool As String, args As String) As String
        Dim p = Process.Start(New ProcessStartInfo(tool, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim output = p.StandardOutput.ReadToEndAsync()
        Pump(20, Function() p.HasExited)
        If Not p.HasExited Then p.Kill()
        Return output.Result.Trim()
    End Function

    ' Presses of 0.1 s, long enough for the hook stand-in to see each.
    Sub Press(where As Point, Optional times As Integer = 1, Optional button As Integer = 1)
        Run("xdotool", $"mousemove {where.X} {where.Y} sleep 0.2" &
            String.Concat(Enumerable.Repeat($" mousedown {button} sleep 0.1 mouseup {button} sleep 0.05", times)))
        Pump(0.3)
    End Sub

    Sub MoveTo(where As Point)
        Run("xdotool", $"mousemove {where.X} {where.Y}")
        Pump(0.3)
    End Sub

    Sub Backdrop(args As String)
        Run("xsetroot", args)
        MoveTo(Away)
    End Sub

    Function Centre(control As Control) As Point
        Return control.PointToScreen(New Point(control.Width \ 2, control.Height \ 2))
    End Function
End Module
