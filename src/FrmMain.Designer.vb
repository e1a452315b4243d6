<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.FormTray = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuForm = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.НастройкиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ОПрограммеToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HexColor = New System.Windows.Forms.Label()
        Me.LabelB = New System.Windows.Forms.Label()
        Me.LabelG = New System.Windows.Forms.Label()
        Me.LabelR = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.WhiteSloy = New System.Windows.Forms.PictureBox()
        Me.ColorPanel = New System.Windows.Forms.Label()
        Me.PictureN = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.FormTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuForm.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WhiteSloy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FormTray
        '
        Me.FormTray.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.FormTray.BalloonTipText = "Пипетка Pro 1.2.0.4"
        Me.FormTray.ContextMenuStrip = Me.ContextMenuForm
        Me.FormTray.Icon = CType(resources.GetObject("FormTray.Icon"), System.Drawing.Icon)
        Me.FormTray.Text = "Пипетка Pro 1.2.0.4"
        Me.FormTray.Visible = True
        '
        'ContextMenuForm
        '
        Me.ContextMenuForm.BackColor = System.Drawing.Color.White
        Me.ContextMenuForm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.НастройкиToolStripMenuItem, Me.ОПрограммеToolStripMenuItem, Me.ExitItem})
        Me.ContextMenuForm.Name = "ContextMenuForm"
        Me.ContextMenuForm.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ContextMenuForm.Size = New System.Drawing.Size(150, 70)
        '
        'НастройкиToolStripMenuItem
        '
        Me.НастройкиToolStripMenuItem.Name = "НастройкиToolStripMenuItem"
        Me.НастройкиToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.НастройкиToolStripMenuItem.Text = "Настройки"
        '
        'ОПрограммеToolStripMenuItem
        '
        Me.ОПрограммеToolStripMenuItem.Name = "ОПрограммеToolStripMenuItem"
        Me.ОПрограммеToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.ОПрограммеToolStripMenuItem.Text = "О программе"
        '
        'ExitItem
        '
        Me.ExitItem.Name = "ExitItem"
        Me.ExitItem.Size = New System.Drawing.Size(149, 22)
        Me.ExitItem.Text = "Выход"
        '
        'HexColor
        '
        Me.HexColor.BackColor = System.Drawing.Color.Transparent
        Me.HexColor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HexColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.HexColor.ForeColor = System.Drawing.Color.White
        Me.HexColor.Image = My.Resources.Resources.пипетка_0005_Layer_4
        Me.HexColor.Location = New System.Drawing.Point(68, 27)
        Me.HexColor.Name = "HexColor"
        Me.HexColor.Size = New System.Drawing.Size(52, 15)
        Me.HexColor.TabIndex = 8
        Me.HexColor.Text = "62CBFC"
        Me.HexColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelB
        '
        Me.LabelB.BackColor = System.Drawing.Color.Transparent
        Me.LabelB.ForeColor = System.Drawing.Color.Blue
        Me.LabelB.Image = My.Resources.Resources.пипетка_0009_Фон
        Me.LabelB.Location = New System.Drawing.Point(102, 9)
        Me.LabelB.Name = "LabelB"
        Me.LabelB.Size = New System.Drawing.Size(25, 13)
        Me.LabelB.TabIndex = 7
        Me.LabelB.Text = "251"
        Me.LabelB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelG
        '
        Me.LabelG.BackColor = System.Drawing.Color.Transparent
        Me.LabelG.ForeColor = System.Drawing.Color.Green
        Me.LabelG.Image = My.Resources.Resources.пипетка_0009_Фон
        Me.LabelG.Location = New System.Drawing.Point(81, 9)
        Me.LabelG.Name = "LabelG"
        Me.LabelG.Size = New System.Drawing.Size(25, 13)
        Me.LabelG.TabIndex = 6
        Me.LabelG.Text = "203"
        Me.LabelG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelR
        '
        Me.LabelR.BackColor = System.Drawing.Color.Transparent
        Me.LabelR.ForeColor = System.Drawing.Color.Red
        Me.LabelR.Image = My.Resources.Resources.пипетка_0009_Фон
        Me.LabelR.Location = New System.Drawing.Point(59, 9)
        Me.LabelR.Name = "LabelR"
        Me.LabelR.Size = New System.Drawing.Size(25, 13)
        Me.LabelR.TabIndex = 5
        Me.LabelR.Text = "981"
        Me.LabelR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.пипетка_0005_Layer_4
        Me.PictureBox5.Location = New System.Drawing.Point(61, 27)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(62, 15)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 4
        Me.PictureBox5.TabStop = False
        '
        'WhiteSloy
        '
        Me.WhiteSloy.Image = My.Resources.Resources.пипетка_0009_Фон
        Me.WhiteSloy.Location = New System.Drawing.Point(2, 2)
        Me.WhiteSloy.Name = "WhiteSloy"
        Me.WhiteSloy.Size = New System.Drawing.Size(129, 44)
        Me.WhiteSloy.TabIndex = 1
        Me.WhiteSloy.TabStop = False
        '
        'ColorPanel
        '
        Me.ColorPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ColorPanel.Image = My.Resources.Resources.Безымянный
        Me.ColorPanel.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ColorPanel.Location = New System.Drawing.Point(3, 3)
        Me.ColorPanel.Name = "ColorPanel"
        Me.ColorPanel.Size = New System.Drawing.Size(50, 46)
        Me.ColorPanel.TabIndex = 9
        Me.ColorPanel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'PictureN
        '
        Me.PictureN.Image = My.Resources.Resources.пипетка_0008_Rounded_Rectangle_15
        Me.PictureN.Location = New System.Drawing.Point(2, 45)
        Me.PictureN.Name = "PictureN"
        Me.PictureN.Size = New System.Drawing.Size(61, 10)
        Me.PictureN.TabIndex = 10
        Me.PictureN.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(2, 36)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(61, 10)
        Me.PictureBox2.TabIndex = 11
        Me.PictureBox2.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(10, 10)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.пипетка_0008_Rounded_Rectangle_1вчвапавпавпва
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(133, 48)
        Me.Controls.Add(Me.PictureN)
        Me.Controls.Add(Me.ColorPanel)
        Me.Controls.Add(Me.HexColor)
        Me.Controls.Add(Me.LabelB)
        Me.Controls.Add(Me.LabelG)
        Me.Controls.Add(Me.LabelR)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.WhiteSloy)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Button1)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmMain"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Пипетка Pro 1.2.0.4"
        Me.TopMost = True
        Me.ContextMenuForm.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WhiteSloy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WhiteSloy As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelR As System.Windows.Forms.Label
    Friend WithEvents LabelG As System.Windows.Forms.Label
    Friend WithEvents LabelB As System.Windows.Forms.Label
    Friend WithEvents HexColor As System.Windows.Forms.Label
    Friend WithEvents FormTray As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuForm As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExitItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorPanel As System.Windows.Forms.Label
    Friend WithEvents PictureN As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents НастройкиToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ОПрограммеToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents FormTip As System.Windows.Forms.ToolTip
End Class
