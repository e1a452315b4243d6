Public Class FrmSetting

    Private Sub FrmSetting_Load(sender As Object, e As EventArgs) Handles Me.Load
        CheckBox1.Checked = My.Settings.LowColor
        CheckBox2.Checked = My.Settings.ShowLupa
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        My.Settings.LowColor = CheckBox1.Checked
        My.Settings.Save()
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        My.Settings.ShowLupa = CheckBox2.Checked
        My.Settings.Save()
    End Sub

    Private Sub CheckBox2_Click(sender As Object, e As EventArgs) Handles CheckBox2.Click
        ' Only the user's click opens or closes the magnifier. FrmMain and FrmLit set the box
        ' themselves when they open or close it.
        If CheckBox2.Checked Then
            FrmLit.Show()
        Else
            FrmLit.Close()
        End If
    End Sub

End Class
