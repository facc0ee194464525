Namespace LauncherVierge
Partial Public Class Fenêtre1
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Public notifyIcon1 As System.Windows.Forms.NotifyIcon
    Public notifyIcon2 As System.Windows.Forms.NotifyIcon
    Public notifyIcon3 As System.Windows.Forms.NotifyIcon
    Public button1 As System.Windows.Forms.Button
    Public button2 As System.Windows.Forms.Button
    Public label1 As System.Windows.Forms.Label
    Public label2 As System.Windows.Forms.Label
    Public linkLabel1 As System.Windows.Forms.LinkLabel
    Public pictureBox1 As System.Windows.Forms.PictureBox
    Public pictureBox2 As System.Windows.Forms.PictureBox
    Public pictureBox3 As System.Windows.Forms.PictureBox
    Public textBox2 As System.Windows.Forms.TextBox
    Public timer1 As System.Windows.Forms.Timer
    Public timer2 As System.Windows.Forms.Timer
    Public timer3 As System.Windows.Forms.Timer
    Public timer4 As System.Windows.Forms.Timer
    Public timer5 As System.Windows.Forms.Timer
    Public backgroundWorker4 As System.ComponentModel.BackgroundWorker
    Public quitterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public toolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Public ramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.notifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.notifyIcon2 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.notifyIcon3 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.button1 = New System.Windows.Forms.Button()
        Me.button2 = New System.Windows.Forms.Button()
        Me.label1 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.linkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.pictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pictureBox3 = New System.Windows.Forms.PictureBox()
        Me.textBox1 = New System.Windows.Forms.TextBox()
        Me.textBox2 = New System.Windows.Forms.TextBox()
        Me.maskedTextBox1 = New System.Windows.Forms.MaskedTextBox()
        Me.checkBox1 = New System.Windows.Forms.CheckBox()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.quitterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.backgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.backgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.backgroundWorker3 = New System.ComponentModel.BackgroundWorker()
        Me.backgroundWorker4 = New System.ComponentModel.BackgroundWorker()
        Me.backgroundWorker5 = New System.ComponentModel.BackgroundWorker()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'notifyIcon1
        '
        Me.notifyIcon1.BalloonTipText = "Chargement du launcher..."
        Me.notifyIcon1.BalloonTipTitle = "Launcher"
        Me.notifyIcon1.Text = "Launcher"
        '
        'notifyIcon2
        '
        Me.notifyIcon2.BalloonTipText = "Launcher prêt."
        Me.notifyIcon2.BalloonTipTitle = "Launcher"
        Me.notifyIcon2.Text = "Launcher"
        '
        'notifyIcon3
        '
        Me.notifyIcon3.BalloonTipText = "Fichiers du serveur téléchargés, redémarrage du launcher..."
        Me.notifyIcon3.BalloonTipTitle = "Launcher"
        Me.notifyIcon3.Text = "Launcher"
        '
        'pictureBox3
        '
        Me.pictureBox3.BackColor = System.Drawing.Color.DimGray
        Me.pictureBox3.Location = New System.Drawing.Point(0, 0)
        Me.pictureBox3.Name = "pictureBox3"
        Me.pictureBox3.Size = New System.Drawing.Size(24, 24)
        Me.pictureBox3.TabStop = False
        AddHandler Me.pictureBox3.MouseEnter, AddressOf Me.pictureBox3_MouseEnter
        '
        'toolStrip1
        '
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.quitterToolStripMenuItem, Me.toolStripDropDownButton2})
        Me.toolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.toolStrip1.Name = "toolStrip1"
        Me.toolStrip1.Size = New System.Drawing.Size(640, 25)
        Me.toolStrip1.Visible = False
        AddHandler Me.toolStrip1.MouseLeave, AddressOf Me.toolStrip1_MouseLeave
        '
        'quitterToolStripMenuItem
        '
        Me.quitterToolStripMenuItem.Name = "quitterToolStripMenuItem"
        Me.quitterToolStripMenuItem.Text = "Quitter"
        AddHandler Me.quitterToolStripMenuItem.Click, AddressOf Me.quitterToolStripMenuItem_Click
        '
        'toolStripDropDownButton2
        '
        Me.toolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ramToolStripMenuItem})
        Me.toolStripDropDownButton2.Name = "toolStripDropDownButton2"
        Me.toolStripDropDownButton2.Text = "Options"
        '
        'ramToolStripMenuItem
        '
        Me.ramToolStripMenuItem.Name = "ramToolStripMenuItem"
        Me.ramToolStripMenuItem.Text = "RAM"
        AddHandler Me.ramToolStripMenuItem.Click, AddressOf Me.ramToolStripMenuItem_Click
        '
        'textBox2
        '
        Me.textBox2.Location = New System.Drawing.Point(12, 40)
        Me.textBox2.Multiline = True
        Me.textBox2.Name = "textBox2"
        Me.textBox2.ReadOnly = True
        Me.textBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.textBox2.Size = New System.Drawing.Size(340, 200)
        Me.textBox2.TabStop = False
        '
        'label1
        '
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Location = New System.Drawing.Point(370, 250)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(85, 20)
        Me.label1.Text = "Pseudo :"
        '
        'textBox1
        '
        Me.textBox1.Location = New System.Drawing.Point(460, 247)
        Me.textBox1.Name = "textBox1"
        Me.textBox1.Size = New System.Drawing.Size(160, 20)
        Me.textBox1.TabIndex = 0
        '
        'label2
        '
        Me.label2.BackColor = System.Drawing.Color.Transparent
        Me.label2.Location = New System.Drawing.Point(370, 280)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(85, 20)
        Me.label2.Text = "Mot de passe :"
        '
        'maskedTextBox1
        '
        Me.maskedTextBox1.Location = New System.Drawing.Point(460, 277)
        Me.maskedTextBox1.Name = "maskedTextBox1"
        Me.maskedTextBox1.PasswordChar = "*"c
        Me.maskedTextBox1.Size = New System.Drawing.Size(160, 20)
        Me.maskedTextBox1.TabIndex = 1
        '
        'checkBox1
        '
        Me.checkBox1.BackColor = System.Drawing.Color.Transparent
        Me.checkBox1.Location = New System.Drawing.Point(460, 305)
        Me.checkBox1.Name = "checkBox1"
        Me.checkBox1.Size = New System.Drawing.Size(170, 20)
        Me.checkBox1.TabIndex = 2
        Me.checkBox1.Text = "Retenir le mot de passe"
        Me.checkBox1.UseVisualStyleBackColor = False
        '
        'button1
        '
        Me.button1.Location = New System.Drawing.Point(460, 335)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(160, 30)
        Me.button1.TabIndex = 3
        Me.button1.Text = "Connexion"
        AddHandler Me.button1.Click, AddressOf Me.button1_Click
        '
        'button2
        '
        Me.button2.Location = New System.Drawing.Point(290, 335)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(160, 30)
        Me.button2.TabIndex = 4
        Me.button2.Text = "Mettre à jour le jeu"
        AddHandler Me.button2.Click, AddressOf Me.button2_Click
        '
        'pictureBox1
        '
        Me.pictureBox1.BackColor = System.Drawing.Color.RoyalBlue
        Me.pictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pictureBox1.Location = New System.Drawing.Point(12, 300)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.pictureBox1.TabStop = False
        AddHandler Me.pictureBox1.Click, AddressOf Me.pictureBox1_Click
        '
        'pictureBox2
        '
        Me.pictureBox2.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.pictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pictureBox2.Location = New System.Drawing.Point(52, 300)
        Me.pictureBox2.Name = "pictureBox2"
        Me.pictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.pictureBox2.TabStop = False
        AddHandler Me.pictureBox2.Click, AddressOf Me.pictureBox2_Click
        '
        'linkLabel1
        '
        Me.linkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.linkLabel1.Location = New System.Drawing.Point(12, 345)
        Me.linkLabel1.Name = "linkLabel1"
        Me.linkLabel1.Size = New System.Drawing.Size(260, 20)
        Me.linkLabel1.TabStop = True
        Me.linkLabel1.Text = "Site web"
        AddHandler Me.linkLabel1.Click, AddressOf Me.linkLabel1_Click
        '
        'timer1 to timer5
        '
        AddHandler Me.timer1.Tick, AddressOf Me.timer1_Tick
        AddHandler Me.timer2.Tick, AddressOf Me.timer2_Tick
        AddHandler Me.timer3.Tick, AddressOf Me.timer3_Tick
        AddHandler Me.timer4.Tick, AddressOf Me.timer4_Tick
        '
        'backgroundWorker1 to backgroundWorker5
        '
        AddHandler Me.backgroundWorker1.DoWork, AddressOf Me.backgroundWorker1_DoWork
        AddHandler Me.backgroundWorker2.DoWork, AddressOf Me.backgroundWorker2_DoWork
        AddHandler Me.backgroundWorker3.DoWork, AddressOf Me.backgroundWorker3_DoWork
        AddHandler Me.backgroundWorker4.DoWork, AddressOf Me.backgroundWorker4_DoWork
        AddHandler Me.backgroundWorker5.DoWork, AddressOf Me.backgroundWorker5_DoWork
        '
        'Fenêtre1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(640, 380)
        Me.Controls.Add(Me.toolStrip1)
        Me.Controls.Add(Me.pictureBox3)
        Me.Controls.Add(Me.textBox2)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.maskedTextBox1)
        Me.Controls.Add(Me.checkBox1)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.button2)
        Me.Controls.Add(Me.pictureBox1)
        Me.Controls.Add(Me.pictureBox2)
        Me.Controls.Add(Me.linkLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Fenêtre1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Launcher"
        AddHandler Me.Load, AddressOf Me.Form_Load
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
