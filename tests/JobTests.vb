Imports System.Reflection
Imports System.Threading

' One test a job of shared/JOBS.md, through FrmMain and its default instances as the app framework
' joins them, then the rules they rest on.
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' Processes launched by Start; Dispose kills any still running, so no copy outlives its test.
    ''' </summary>
    Private ReadOnly Programs As New List(Of Process)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test begins from cleared settings and a
    ''' plain blue root window with the pointer parked at Away.
    ''' </summary>
    Public Sub New()
        My.Settings.LocForm = Point.Empty
        My.Settings.LowColor = False
        My.Settings.ShowLupa = False
        My.Settings.Save()
        ' #62CBFC is 98, 203, 252, the channel values the sampling tests read back.
        Backdrop("-solid '#62CBFC'")
    End Sub

    ''' <summary>
    ''' Also called in the middle of a test to get a fresh start: sampling stops first, the forms
    ''' close newest first, then launched programs are killed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopSampling()
        ' ToArray takes a copy first because each Close removes a form from Application.OpenForms.
        For Each form In Application.OpenForms.Cast(Of Form).Reverse().ToArray()
            form.Close()
        Next
        Programs.ForEach(Sub(p) If Not p.HasExited Then p.Kill())
    End Sub

    Private Sub StopSampling()
        Dim sampler = FrmMain.samplingThread
        If sampler IsNot Nothing Then
            ' A suspended thread cannot be aborted, so it is resumed first; Join waits for the
            ' abort to finish before the field is cleared.
            If Suspended() Then sampler.Resume()
            sampler.Abort()
            sampler.Join()
            FrmMain.samplingThread = Nothing
        End If
    End Sub

    Private Function Suspended() As Boolean
        ' True while the sampler is paused or about to pause, which is how the tests tell a frozen
        ' sampler from a running one.
        Return (FrmMain.samplingThread.ThreadState And (ThreadState.Suspended Or ThreadState.SuspendRequested)) <> 0
    End Function

    Private Function Sampled(hex As String) As Boolean
        ' Pumps messages for up to five seconds until the text matches, then checks once more, so
        ' a timeout gives False.
        Pump(5, Function() FrmMain.HexColor.Text = hex)
        Return FrmMain.HexColor.Text = hex
    End Function

    ' Starts the built program as the README does; the test's PATH and LD_LIBRARY_PATH hold stubs/.
    Private Function Start() As Process
        Dim built = "../../../../src/bin/Debug/net48/Pipetka"
        ' The extensionless file is run with the relative .exe path as its only argument.
        Dim program = Process.Start(New ProcessStartInfo(IO.Path.GetFullPath(built), built & ".exe") With {.UseShellExecute = False})
        Programs.Add(program)
        ' The $ anchors the title match at its end; the second of pumping afterwards lets the
        ' forms settle.
        Run("xdotool", "search --sync --onlyvisible --name ""Pro 1.2.0.4$""")
        Pump(1)
        Return program
    End Function

    <Fact>
    Sub FirstStartIsCentredAndASavedPlaceIsRestored()
        FrmMain.Show()
        Dim area = Screen.PrimaryScreen.WorkingArea
        ' Centred to the pixel: twice the gap on one side is the other gap, give or take one.
        Assert.InRange(FrmMain.Left * 2 + FrmMain.Width - area.Width, -1, 1)
        Assert.InRange(FrmMain.Top * 2 + FrmMain.Height - area.Height, -1, 1)
        ' Dispose closes the default instance, so the next FrmMain.Show makes a new one that reads
        ' the saved place.
        Dispose()
        My.Settings.LocForm = New Point(100, 200)
        FrmMain.Show()
        Assert.Equal(New Point(100, 200), FrmMain.Location)
    End Sub

    <Fact>
    Sub SamplingFollowsTheColourUnderThePointer()
        FrmMain.Show()
        ' The pointer rests at Away over the root window, so the sample is the backdrop colour.
        Assert.True(Sampled("62cbfc"))
        Assert.Equal({"98", "203", "252"}, {FrmMain.LabelR.Text, FrmMain.LabelG.Text, FrmMain.LabelB.Text})
        ' ToArgb compares the channel values only, because Color equality also weighs how the
        ' colour was named.
        Assert.Equal(Color.FromArgb(98, 203, 252).ToArgb(), FrmMain.ColorPanel.BackColor.ToArgb())
    End Sub

    <Fact>
    Sub HexCodeKeepsEveryChannelOfFF()
        FrmMain.Show()
        ' White puts FF in all three channels; the next two colours put it in red alone and then
        ' in green alone.
        Backdrop("-solid white")
        Assert.True(Sampled("ffffff"))
        Backdrop("-solid '#FF1234'")
        Assert.True(Sampled("ff1234"))
        Backdrop("-solid '#12FF34'")
        Assert.True(Sampled("12ff34"))
    End Sub

    <Fact>
    Sub HexCaseFollowsLowColorFromTheSettingsWindow()
        FrmMain.Show()
        FrmSetting.Show()
        ' Setting Checked in code raises CheckedChanged, which saves LowColor; the sampler then
        ' writes the code in capitals.
        FrmSetting.CheckBox1.Checked = True
        Assert.True(Sampled("62CBFC"))
        ' Unticked, the case changes with the next colour: the same code set again changes no text.
        FrmSetting.CheckBox1.Checked = False
        Backdrop("-solid '#ABCDEF'")
        Assert.True(Sampled("abcdef"))
    End Sub

    <Fact>
    Sub DoubleClickOnTheHexCodeCopiesIt()
        FrmMain.Show()
        Assert.True(Sampled("62cbfc"))
        ' A left press at Away freezes sampling, so the text stays 62cbfc while the pointer moves
        ' onto the label.
        Press(Away)
        ' Two presses in one xdotool run make a double-click.
        Press(Centre(FrmMain.HexColor), 2)
        ' xclip reads the X clipboard, where the copied code must land.
        Assert.Equal("62cbfc", Run("xclip", "-o -selection clipboard"))
        Assert.Equal("Цвет скопирован в буфер", FrmMain.FormTray.BalloonTipText)
    End Sub

    <Fact>
    Sub LeftPressFreezesAndAClickOnTheSwatchResumes()
        FrmMain.Show()
        Assert.True(Sampled("62cbfc"))
        ' After the freezing press, a new backdrop half a second later must leave the text
        ' unchanged.
        Press(Away)
        Backdrop("-solid '#123456'")
        Pump(0.5)
        Assert.Equal("62cbfc", FrmMain.HexColor.Text)
        ' The click on the swatch resumes sampling; the pointer then goes back to Away so the
        ' sample is the new backdrop and not the swatch.
        Press(Centre(FrmMain.ColorPanel))
        MoveTo(Away)
        Assert.True(Sampled("123456"))
    End Sub

    <Fact>
    Sub DraggingTheBodyMovesTheWindowAndSavesThePlace()
        FrmMain.Show()
        Dim start = FrmMain.Location
        ' The grip is four pixels in from WhiteSloy's lower right corner.
        Dim grip = FrmMain.WhiteSloy.PointToScreen(New Point(FrmMain.WhiteSloy.Width - 4, FrmMain.WhiteSloy.Height - 4))
        ' Two relative moves of 25, 15 add up to the 50, 30 offset asserted below.
        Run("xdotool", $"mousemove {grip.X} {grip.Y} mousedown 1 sleep 0.1 mousemove_relative 25 15 sleep 0.1 mousemove_relative 25 15 sleep 0.1 mouseup 1")
        Pump(0.3)
        Assert.Equal(start + New Size(50, 30), FrmMain.Location)
        ' Reload rereads the stored settings, so the place must have been saved and not only set
        ' in memory.
        My.Settings.Reload()
        Assert.Equal(FrmMain.Location, My.Settings.LocForm)
    End Sub

    <Fact>
    Sub DoubleClicksHideOnTheSwatchAndToggleOnTheTrayIcon()
        FrmMain.Show()
        ' A double-click on the swatch hides the window; each double-click on the tray icon then
        ' flips its visibility.
        Press(Centre(FrmMain.ColorPanel), 2)
        Assert.False(FrmMain.Visible)
        Press(TrayIcon(), 2)
        Assert.True(FrmMain.Visible)
        Press(TrayIcon(), 2)
        Assert.False(FrmMain.Visible)
    End Sub

    <Fact>
    Sub SettingsWindowFromTheTrayMenuLoadsAndSavesBothSettings()
        ' Set in memory before the window opens, so FrmSetting_Load must carry True into
        ' CheckBox1.
        My.Settings.LowColor = True
        FrmMain.Show()
        ' PerformClick stands for choosing the item from the tray menu.
        FrmMain.НастройкиToolStripMenuItem.PerformClick()
        Assert.True(FrmSetting.Visible)
        Assert.Equal({True, False}, {FrmSetting.CheckBox1.Checked, FrmSetting.CheckBox2.Checked})
        FrmSetting.CheckBox1.Checked = False
        ' Setting CheckBox2 in code saves ShowLupa but raises no Click, so no magnifier opens
        ' here.
        FrmSetting.CheckBox2.Checked = True
        My.Settings.Reload()
        Assert.Equal({False, True}, {My.Settings.LowColor, My.Settings.ShowLupa})
    End Sub

    <Fact>
    Sub AboutWindowFromTheTrayMenuShowsTitleAndVersion()
        FrmMain.Show()
        FrmMain.ОПрограммеToolStripMenuItem.PerformClick()
        Assert.True(FrmAbout.Visible)
        Assert.Equal(FrmMain.Text, FrmAbout.LabelName.Text)
    End Sub

    <Fact>
    Sub ExitFromTheTrayMenuEndsTheProgram()
        Dim program = Start()
        ' Button 3 is the right button, which opens the tray menu; the keys then choose its item.
        Press(TrayIcon(), 1, 3)
        Run("xdotool", "key Up Return")
        ' WaitForExit gives False after ten seconds if the program is still running.
        Assert.True(program.WaitForExit(10000))
    End Sub

    <Fact>
    Sub ClosingTheWindowEndsSamplingAndRemovesTheHook()
        FrmMain.Show()
        Assert.True(Sampled("62cbfc"))
        ' Both are kept in locals so they still name this window and this sampler after the field
        ' is replaced and the window closed.
        Dim main = FrmMain, sampler = FrmMain.samplingThread
        ' Sampling ends with the window, and a frozen sampler keeps no program running.
        Assert.True(sampler.IsBackground)
        ' A three-second sleeper goes into the field, so the real sampler is reached only through
        ' the local copy.
        FrmMain.samplingThread = New Thread(Sub() Thread.Sleep(3000))
        FrmMain.samplingThread.Start()
        main.Close()
        Pump(5, Function() Not sampler.IsAlive)
        Assert.False(sampler.IsAlive)
        ' With the hook gone, a left press must leave the thread in the field running.
        Press(Away)
        Assert.False(Suspended())
    End Sub

    <Fact>
    Sub MagnifierOpensAtStartWhenShowLupaIsSet()
        ' Set in memory only; the main window must read it as it opens.
        My.Settings.ShowLupa = True
        FrmMain.Show()
        Assert.True(FrmLit.Visible)
    End Sub

    <Fact>
    Sub MagnifierFromTheSettingsWindowEnlargesTheScreenAroundThePointer()
        FrmMain.Show()
        FrmSetting.Show()
        ' A real click, because only CheckBox2's Click opens or closes the magnifier.
        Press(Centre(FrmSetting.CheckBox2))
        Backdrop("-mod 2 2 -fg white -bg '#62CBFC'")
        Dim blue = Color.FromArgb(98, 203, 252).ToArgb(), runs As New List(Of Integer)
        Using view As New Bitmap(FrmLit.ClientSize.Width, FrmLit.ClientSize.Height)
            Using g = Graphics.FromImage(view)
                ' Captures the magnifier's client area as it appears on screen.
                g.CopyFromScreen(FrmLit.PointToScreen(Point.Empty), Point.Empty, view.Size)
            End Using
            ' Each pixel of the one-pixel grid stays one colour, as a square of about 8 x 8.
            For y = 0 To view.Height - 1
                ' run counts blue pixels in a row; a white pixel closes the current run and
                ' records it.
                Dim run = 0
                ' x goes one column past the edge, where c is 0 and not blue, so a run that
                ' reaches the edge is still recorded.
                For x = 0 To view.Width
                    Dim c = If(x < view.Width, view.GetPixel(x, y).ToArgb(), 0)
                    If x < view.Width Then Assert.Contains(c, {Color.White.ToArgb(), blue})
                    If c = blue Then run += 1 Else If run > 0 Then runs.Add(run) : run = 0
                Next
            Next
        End Using
        ' A shortest run of 7 to 10 pixels shows each screen pixel was drawn about eight pixels
        ' wide.
        Assert.InRange(runs.Min(), 7, 10)
        ' Held in a local because, once closed, FrmLit would name a fresh default instance instead
        ' of the disposed one.
        Dim magnifier = FrmLit
        Press(Centre(FrmSetting.CheckBox2))
        Assert.True(magnifier.IsDisposed)
    End Sub

    <Fact>
    Sub MiddlePressOpensTheMagnifierAndClosingItSetsTheHookAgain()
        FrmMain.Show()
        Assert.True(Sampled("62cbfc"))
        ' The stand-in reports no middle button, so the hook procedure is called as Windows would.
        GetType(FrmMain).GetMethod("MouseProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FrmMain, {0, &H207, Nothing})
        Assert.True(FrmLit.Visible)
        Assert.True(FrmSetting.CheckBox2.Checked)
        ' Closing runs FrmLit_FormClosed, whose effects the next four lines check.
        FrmLit.Close()
        My.Settings.Reload()
        Assert.False(My.Settings.ShowLupa)
        Assert.False(FrmSetting.CheckBox2.Checked)
        ' With the hook back, a press on the swatch leaves sampling running and a press at Away
        ' freezes it again.
        Press(Centre(FrmMain.ColorPanel))
        Assert.False(Suspended())
        Press(Away)
        Assert.True(Suspended())
    End Sub

    <Fact>
    Sub PressOnTheSwatchCornerOpensThePageInsteadOfFreezing()
        ' A browser first on PATH that writes down the address it is given.
        Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        ' The script writes whatever arguments it gets into a file named address beside it.
        IO.File.WriteAllText(folder & "/iexplore.exe", $"#!/bin/sh{vbLf}echo ""$@"" > {folder}/address{vbLf}")
        Run("chmod", $"+x {folder}/iexplore.exe")
        ' Put in front, the folder makes this script the first iexplore.exe found on PATH.
        Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        FrmMain.Show()
        ' Point 10, 38 on the swatch lies in the corner where hovering sets blocked.
        Dim corner = FrmMain.ColorPanel.PointToScreen(New Point(10, 38))
        MoveTo(corner)
        Assert.True(FrmMain.blocked)
        Press(corner)
        Pump(5, Function() IO.File.Exists(folder & "/address"))
        Assert.Equal("http://tools.example", IO.File.ReadAllText(folder & "/address").Trim())
        ' The press in the corner must open the page without suspending the sampler, and leaving
        ' the corner must clear blocked.
        Assert.False(Suspended())
        MoveTo(Away)
        Assert.False(FrmMain.blocked)
    End Sub

    <Fact>
    Sub SecondCopyEndsTheFirst()
        ' Two launches back to back: the first must end within twenty seconds while the second
        ' keeps running.
        Dim first = Start(), second = Start()
        Assert.True(first.WaitForExit(20000))
        Assert.False(second.HasExited)
    End Sub

End Class
