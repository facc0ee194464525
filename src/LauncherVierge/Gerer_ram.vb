Namespace LauncherVierge
Public Class Gerer_ram
    Inherits System.Windows.Forms.Form

    Public label1 As System.Windows.Forms.Label
    Public textBox1 As System.Windows.Forms.TextBox
    Public button1 As System.Windows.Forms.Button
    Public button2 As System.Windows.Forms.Button

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on Load: fills the box from Ram_dedier, or with 512 when Ram_dedier is still empty.
    ''' </summary>
    Sub Gerer_ram_Load(sender As System.Object, e As System.EventArgs)
        If Ram_dedier = "" Then
            textBox1.Text = "512"
        Else
            textBox1.Text = "" & Ram_dedier & ""
        End If
    End Sub

    ''' <summary>
    ''' Valider copies the box's text, as typed, into Ram_dedier. Annuler has no handler, so closing
    ''' the dialog with it leaves Ram_dedier as it was.
    ''' </summary>
    Sub button1_Click(sender As System.Object, e As System.EventArgs)
        Ram_dedier = textBox1.Text
    End Sub

    Private Sub InitializeComponent()
        Me.label1 = New System.Windows.Forms.Label()
        Me.textBox1 = New System.Windows.Forms.TextBox()
        Me.button1 = New System.Windows.Forms.Button()
        Me.button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(12, 15)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(150, 20)
        Me.label1.Text = "Mémoire du jeu (Mo) :"
        '
        'textBox1
        '
        Me.textBox1.Location = New System.Drawing.Point(165, 12)
        Me.textBox1.Name = "textBox1"
        Me.textBox1.Size = New System.Drawing.Size(80, 20)
        Me.textBox1.TabIndex = 0
        '
        'button1
        '
        Me.button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.button1.Location = New System.Drawing.Point(89, 45)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(75, 25)
        Me.button1.TabIndex = 1
        Me.button1.Text = "Valider"
        AddHandler Me.button1.Click, AddressOf Me.button1_Click
        '
        'button2
        '
        Me.button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button2.Location = New System.Drawing.Point(170, 45)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(75, 25)
        Me.button2.TabIndex = 2
        Me.button2.Text = "Annuler"
        '
        'Gerer_ram
        '
        Me.AcceptButton = Me.button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.button2
        Me.ClientSize = New System.Drawing.Size(260, 82)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Gerer_ram"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gérer la RAM"
        AddHandler Me.Load, AddressOf Me.Gerer_ram_Load
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
