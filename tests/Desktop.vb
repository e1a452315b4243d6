Imports System.Threading

' Drives the X display as a user would and pumps the forms' messages while it waits.
Module Desktop
    ' Where the pointer rests, away from every window, and where trayer (started by tests/run)
    ' docks the tray icon.
    Public ReadOnly Away As New Point(900, 700)

    Sub Pump(seconds As Double, Optional done As Func(Of Boolean) = Nothing)
        Dim until = Date.Now.AddSeconds(seconds)
        Do Until (done IsNot Nothing AndAlso done()) OrElse Date.Now > until
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    Function Run(tool As String, args As String) As String
        Dim p = Process.Start(New ProcessStartInfo(tool, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim output = p.StandardOutput.ReadToEndAsync()
        Pump(20, Function() p.HasExited)
        Return output.Result.Trim()
    End Function

    ' Left presses of 0.1 s, long enough for the hook stand-in to see each.
    Sub Press(where As Point, Optional times As Integer = 1, Optional button As Integer = 1)
        Run("xdotool", $"mousemove {where.X} {where.Y} sleep 0.2" &
            String.Concat(Enumerable.Repeat($" mousedown {button} sleep 0.1 mouseup {button} sleep 0.05", times)))
    End Sub

    Sub Screen(color As String)
        Run("xsetroot", "-solid " & color)
        Run("xdotool", $"mousemove {Away.X} {Away.Y}")
    End Sub
End Module
