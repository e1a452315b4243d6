Imports System.Threading

Public Class JobTests
    Implements IDisposable

    Public Sub New()
        My.Settings.LocForm = Point.Empty
        My.Settings.LowColor = False
        My.Settings.ShowLupa = False
        My.Settings.Save()
        Screen("'#62CBFC'")
    End Sub

    ' Stops the sampling thread and closes every form, newest first.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dim sampler = FrmMain.demoThread
        If sampler IsNot Nothing Then
            If (sampler.ThreadState And ThreadState.Suspended) <> 0 Then sampler.Resume()
            sampler.Abort()
            sampler.Join()
            FrmMain.demoThread = Nothing
        End If
        For Each form In Application.OpenForms.Cast(Of Form).Reverse().ToArray()
            form.Close()
        Next
        My.Forms.FrmMain = Nothing
        My.Forms.FrmSetting = Nothing
    End Sub

    Private Function Sampled(hex As String) As Boolean
        Pump(5, Function() FrmMain.HexColor.Text = hex)
        Return FrmMain.HexColor.Text = hex
    End Function

    <Fact>
    Sub SamplingFollowsTheColourUnderThePointer()
        FrmMain.Show()
        Assert.True(Sampled("62cbfc"))
        Assert.Equal({"98", "203", "252"}, {FrmMain.LabelR.Text, FrmMain.LabelG.Text, FrmMain.LabelB.Text})
        Assert.Equal(Color.FromArgb(98, 203, 252).ToArgb(), FrmMain.ColorPanel.BackColor.ToArgb())
    End Sub

End Class
