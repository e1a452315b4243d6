' Shows the colour of the screen pixel under the cursor, refreshed by a background thread that
' hands each sample to the UI thread with Invoke. A system-wide low-level mouse hook watches
' clicks. A left click outside the panel's small link area suspends that thread so the last colour
' stays shown, and a click on the panel resumes it. Dragging the form also suspends sampling and
' saves its location, which the Load handler reads back. The shared samplingThread and blocked
' flag tie the hook callback, the panel handlers and StartProgramm together, and the thread must
' exist before StartProgramm can resume it.
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D


Public Class FrmMain
    ''' <summary>
    ''' Offset of the press from the form's top-left corner, kept between mouse-down and mouse-move
    ''' so a drag keeps the same grip point.
    ''' </summary>
    Private pt As Point

    ''' <summary>
    ''' Class-style bit OR'd into CreateParams to give the window a drop shadow.
    ''' </summary>
    Private Const DROPSHADOW As Integer = &H20000
    Private Const HC_ACTION As Integer = 0
    ''' <summary>
    ''' Hook type for low-level mouse events; installed with module 0 and thread 0, the hook sees
    ''' mouse input from every application.
    ''' </summary>
    Private Const WH_MOUSE_LL As Integer = 14
    Private Const WM_MOUSEMOVE As Integer = &H200
    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private Const WM_RBUTTONDOWN As Integer = &H204
    Private Const WM_MBUTTONDOWN As Integer = &H207
    Private Const WM_MBUTTONUP As Integer = &H208

    <DllImport("user32", EntryPoint:="SetWindowsHookExA", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function SetWindowsHookEx(ByVal idHook As Integer, ByVal lpfn As MouseProcDelegate, ByVal hmod As Integer, ByVal dwThreadId As Integer) As Integer
    End Function

    <DllImport("user32", EntryPoint:="CallNextHookEx", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function CallNextHookEx(ByVal hHook As Integer, ByVal nCode As Integer, ByVal wParam As Integer, ByRef lParam As MSLLHOOKSTRUCT) As Integer
    End Function

    <DllImport("user32", EntryPoint:="UnhookWindowsHookEx", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function UnhookWindowsHookEx(ByVal hHook As Integer) As Integer
    End Function

    ''' <summary>
    ''' Handle returned by SetWindowsHookEx, needed both to chain with CallNextHookEx and to unhook.
    ''' </summary>
    Dim MouseHook As Integer
    ''' <summary>
    ''' The delegate is held in a field so the garbage collector cannot reclaim it while native code
    ''' still calls through its pointer.
    ''' </summary>
    Dim MouseHookDelegate As MouseProcDelegate
    Private onerror As Boolean = False
    Public Lups As Boolean = False
    Private clk As Boolean = True

    Public Sub New()
        InitializeComponent()
        ' Every surface the user can grab shares one mouse-down handler, so a drag can start from
        ' any of them.
        AddHandler Me.MouseDown, AddressOf FormMouseDown
        AddHandler WhiteSloy.MouseDown, AddressOf FormMouseDown
        AddHandler ColorPanel.MouseDown, AddressOf FormMouseDown
        AddHandler PictureN.MouseDown, AddressOf FormMouseDown
    End Sub

    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' A saved location of (0,0) counts as never saved and centres the form, so a form really
        ' left at the screen origin is also centred.
        If My.Settings.LocForm.X = 0 And My.Settings.LocForm.Y = 0 Then
            Me.StartPosition = FormStartPosition.CenterScreen
        Else
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = My.Settings.LocForm
        End If

        MouseHookDelegate = New MouseProcDelegate(AddressOf MouseProc)
        MouseHook = SetWindowsHookEx(WH_MOUSE_LL, MouseHookDelegate, 0, 0)
        samplingThread = New Threading.Thread(AddressOf SampleColor)
        samplingThread.IsBackground = True
        ' A background thread does not keep the process alive once the forms close.
        samplingThread.Start()
        ' Runs after the thread starts, because StartProgramm may resume it.
        StartProgramm()

        If My.Settings.ShowLupa = True Then
            FrmLit.Show()
        End If

    End Sub

    Private Sub ColorPanel_DoubleClick(sender As Object, e As EventArgs) Handles ColorPanel.DoubleClick
        ' Only hides the form; the tray icon and the mouse hook stay active.
        Visible = False
    End Sub

    Private Sub FormMouseDown(sender As Object, e As MouseEventArgs)
        ' The pressed point in the form's own coordinates.
        pt = PointToClient(MousePosition)
    End Sub

    Private Sub FormMouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, WhiteSloy.MouseMove, PictureN.MouseMove

        If Control.MouseButtons = MouseButtons.Left Then
            samplingThread.Suspend()
            ' The expression reduces to MousePosition.X - pt.X. For example, the cursor at screen
            ' x 500 with a grip of 30 puts Left at 470.
            Left = Location.X + (MousePosition.X - Location.X) - pt.X
            Top = Location.Y + (MousePosition.Y - Location.Y) - pt.Y
            ' Settings are written on every move event while dragging, so the last position
            ' survives a restart.
            My.Settings.LocForm = New Point(Left, Top)
            My.Settings.Save()
        End If
    End Sub

    Function GetScreenPixel(pt As Drawing.Point) As Drawing.Color
        ' Each call copies a single pixel from the screen at pt into a 1×1 bitmap and reads it
        ' back.
        Using bm As New Bitmap(1, 1)
            Using g = Graphics.FromImage(bm)
                g.CopyFromScreen(pt, Point.Empty, New Size(1, 1))
                'Get Pixel Color
                Return bm.GetPixel(0, 0)
            End Using
        End Using
    End Function

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim result As CreateParams = MyBase.CreateParams
            result.ClassStyle = result.ClassStyle Or DROPSHADOW
            Return result
        End Get
    End Property


    Public Shared samplingThread As Threading.Thread = Nothing
    Public Shared blocked As Boolean = False

    Private Sub ExitItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitItem.Click

        ' The tray icon is hidden first so it does not linger in the notification area once End
        ' stops the process at once.
        FormTray.Visible = False
        End

    End Sub

    Private Sub FormClose(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        FormTray.Visible = False

        UnhookWindowsHookEx(MouseHook)

    End Sub

    Private Function MouseProc(ByVal nCode As Integer, ByVal wParam As Integer, ByRef lParam As MSLLHOOKSTRUCT) As Integer

        ' Only HC_ACTION events are acted on; every event, handled or not, is still chained on at
        ' the end.
        If (nCode = HC_ACTION) Then
            Select Case wParam
                Case WM_LBUTTONDOWN
                    ' blocked is True only while the cursor is over the panel's link area, so a
                    ' click there opens the site instead of freezing the colour.
                    If blocked = False Then
                        samplingThread.Suspend()
                    Else
                        Try
                            System.Diagnostics.Process.Start("http://tools.example")
                        Catch ex As Exception
                            ' If the default handler fails, the same address is opened by starting
                            ' the browser executable directly.
                            System.Diagnostics.Process.Start("iexplore.exe", "http://tools.example")
                        End Try
                    End If
            End Select
            ' A middle click while the form is shown opens the magnifier and removes the hook.
            ' Later clicks stop reaching MouseProc until InstallMouseHook installs it again.
            If wParam = WM_MBUTTONDOWN And Visible = True Then

                Try
                    samplingThread.Suspend()
                    System.Threading.Thread.Sleep(5)
                    FrmLit.Show()
                    UnhookWindowsHookEx(MouseHook)
                    ' Keeps the settings form's checkbox in step with the saved magnifier option.
                    FrmSetting.CheckBox2.Checked = True
                    My.Settings.ShowLupa = True
                    My.Settings.Save()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If

        End If

        ' Passing the event on and returning the next hook's result lets clicks still reach other
        ' applications normally.
        Return CallNextHookEx(MouseHook, nCode, wParam, lParam)
    End Function

    ''' <summary>
    ''' Loops without end; each pass blocks on Invoke until the UI thread has run the update, so the
    ''' sampling rate follows the UI thread. Suspending the thread pauses the loop.
    ''' </summary>
    Private Sub SampleColor()
        Try
            Do
                Invoke(Sub()

                    ColorPanel.BackColor = GetScreenPixel(Cursor.Position)
                    LabelR.Text = GetScreenPixel(Cursor.Position).R.ToString
                    LabelG.Text = GetScreenPixel(Cursor.Position).G.ToString
                    LabelB.Text = GetScreenPixel(Cursor.Position).B.ToString

                    ' ToArgb puts the alpha byte first, and the last six digits are the colour. For
                    ' example, opaque R98 G203 B252 gives FF62CBFC, which becomes 62CBFC.
                    HexColor.Text = Strings.Right(Hex(GetScreenPixel(Cursor.Position).ToArgb), 6)

                    ' An empty code is shown as white.
                    If HexColor.Text = Nothing Then
                        HexColor.Text = "ffffff"
                    End If

                End Sub)
            Loop
        Catch ex As InvalidOperationException
            ' Invoke fails once the form is closed and its window is gone, and sampling ends.
        End Try
    End Sub

    Private Sub HexColor_DoubleClick(sender As Object, e As EventArgs) Handles HexColor.DoubleClick
        ' Copies whatever text the label currently shows, already cased by HexColor_TextChanged.
        My.Computer.Clipboard.SetText(sender.Text)
        Call Message_ColorCopy()
    End Sub

    Sub Message_ColorCopy()
        FormTray.BalloonTipTitle = "Пипетка Pro 1.2.0.4"
        FormTray.BalloonTipText = "Цвет скопирован в буфер"
        FormTray.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        ' Shows the tray balloon and a tooltip beside the hex label with the same message.
        FormTray.ShowBalloonTip(100, FormTray.BalloonTipTitle, FormTray.BalloonTipText, FormTray.BalloonTipIcon)
        FormTip.Show("Цвет скопирован в буфер", HexColor)
    End Sub

    Private Sub ColorPanel_MouseMove(sender As Object, e As MouseEventArgs) Handles ColorPanel.MouseMove
        ' The link area spans x 1 to 20 and y 34 to 41 in the panel's own coordinates; there the
        ' cursor becomes a hand and blocked is set.
        If e.Location.X >= 1 And e.Location.X <= 20 And e.Location.Y > 33 And e.Location.Y <= 41 Then
            sender.cursor = Cursors.Hand
            blocked = True
        Else
            sender.cursor = Cursors.Default
            blocked = False
        End If

        ' Dragging from the panel works only outside the link area, and unlike FormMouseMove it
        ' does not save the location.
        If Control.MouseButtons = MouseButtons.Left And blocked = False Then
            samplingThread.Suspend()
            Left = Location.X + (MousePosition.X - Location.X) - pt.X
            Top = Location.Y + (MousePosition.Y - Location.Y) - pt.Y
        End If

    End Sub

    Private Sub ColorPanel_MouseLeave(sender As Object, e As EventArgs) Handles ColorPanel.MouseLeave
        ' Leaving the panel clears blocked, so left clicks elsewhere freeze the colour again.
        blocked = False
    End Sub

    Private Sub FormTray_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormTray.MouseDoubleClick
        If Me.Visible Then
            Me.Hide()
        Else
            Me.Show()
        End If
    End Sub


    Private Sub HexColor_TextChanged(sender As Object, e As EventArgs) Handles HexColor.TextChanged
        ' LowColor set to True gives upper case and False gives lower case.
        If My.Settings.LowColor = True Then
            sender.text = HexColor.Text.ToUpper
        Else
            sender.text = HexColor.Text.ToLower
        End If


        ' A four-digit code is taken for one that lost a red channel of FF, which is put back.
        If HexColor.Text.Length = 4 Then
            HexColor.Text = "ff" + HexColor.Text
        End If
    End Sub

    Private Sub НастройкиToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles НастройкиToolStripMenuItem.Click
        FrmSetting.Show()
    End Sub

    Private Sub ОПрограммеToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ОПрограммеToolStripMenuItem.Click
        FrmAbout.Show()
    End Sub

    Sub InstallMouseHook()
        ' Recreates the delegate and overwrites MouseHook, which then refers to this new hook for
        ' chaining and for unhooking on close.
        MouseHookDelegate = New MouseProcDelegate(AddressOf MouseProc)
        MouseHook = SetWindowsHookEx(WH_MOUSE_LL, MouseHookDelegate, 0, 0)
    End Sub

    Private Sub ColorPanel_MouseClick(sender As Object, e As MouseEventArgs) Handles ColorPanel.MouseClick
        ' A click on the panel outside the link area restarts sampling after a freeze.
        If blocked = False And clk = True Then
            samplingThread.Resume()
        End If
    End Sub


    Sub StartProgramm()

        ' The executable's file name without its extension, for example "app.exe" gives "app", is
        ' the name other copies are found by.
        Dim ModuleName As String = Process.GetCurrentProcess.MainModule.ModuleName
        Dim ProcessName As String = System.IO.Path.GetFileNameWithoutExtension(ModuleName)

        Dim P() As Process = Process.GetProcessesByName(ProcessName)
        ' More than one process with this executable's name means a second copy is running. The
        ' other one is ended (P(0) may be this copy), and this window is shown again.
        If P.Length > 1 Then
            ' If P(0) is this process, P(1) is killed, otherwise P(0); with three copies running,
            ' only one other is ended.
            P(If(P(0).Id = Process.GetCurrentProcess.Id, 1, 0)).Kill()
            Visible = True
            ' Resumes only a suspended thread, so a running one is left alone.
            If samplingThread.ThreadState.HasFlag(Threading.ThreadState.Suspended) Then
                samplingThread.Resume()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Field order matches the native low-level mouse hook record: position, mouse data, flags,
    ''' time stamp and extra info; it is passed ByRef so the callback reads the native data in
    ''' place.
    ''' </summary>
    Private Structure MSLLHOOKSTRUCT
        Public pt As Point
        Public mouseData As Integer
        Public flags As Integer
        Public time As Integer
        Public dwExtraInfo As IntPtr
    End Structure

    ''' <summary>
    ''' Signature the hook callback must match; MouseProc is wrapped in it and kept alive through
    ''' MouseHookDelegate.
    ''' </summary>
    Private Delegate Function MouseProcDelegate(ByVal nCode As Integer, ByVal wParam As Integer, ByRef lParam As MSLLHOOKSTRUCT) As Integer

End Class
