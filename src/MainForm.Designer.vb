<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.picZad2 = New System.Windows.Forms.PictureBox()
        Me.picZad1 = New System.Windows.Forms.PictureBox()
        Me.picHeppo = New System.Windows.Forms.PictureBox()
        Me.picDragost = New System.Windows.Forms.PictureBox()
        Me.picTiffle = New System.Windows.Forms.PictureBox()
        Me.picSoncho = New System.Windows.Forms.PictureBox()
        Me.picBox = New System.Windows.Forms.PictureBox()
        Me.picZaddle = New System.Windows.Forms.PictureBox()
        Me.picMAP1 = New System.Windows.Forms.PictureBox()
        Me.picMAP2 = New System.Windows.Forms.PictureBox()
        Me.MidiTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnMahou = New System.Windows.Forms.Button()
        Me.btnKougeki = New System.Windows.Forms.Button()
        Me.btnBougyo = New System.Windows.Forms.Button()
        Me.picZad3 = New System.Windows.Forms.PictureBox()
        Me.picZad4 = New System.Windows.Forms.PictureBox()
        CType(Me.picZad2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picZad1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHeppo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDragost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTiffle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSoncho, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picZaddle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMAP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMAP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picZad3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picZad4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'picZad2
        '
        Me.picZad2.Image = CType(resources.GetObject("picZad2.Image"), System.Drawing.Image)
        Me.picZad2.Location = New System.Drawing.Point(408, 148)
        Me.picZad2.Name = "picZad2"
        Me.picZad2.Size = New System.Drawing.Size(16, 32)
        Me.picZad2.TabIndex = 7
        Me.picZad2.TabStop = False
        '
        'picZad1
        '
        Me.picZad1.Image = CType(resources.GetObject("picZad1.Image"), System.Drawing.Image)
        Me.picZad1.Location = New System.Drawing.Point(388, 148)
        Me.picZad1.Name = "picZad1"
        Me.picZad1.Size = New System.Drawing.Size(16, 32)
        Me.picZad1.TabIndex = 7
        Me.picZad1.TabStop = False
        '
        'picHeppo
        '
        Me.picHeppo.Image = CType(resources.GetObject("picHeppo.Image"), System.Drawing.Image)
        Me.picHeppo.Location = New System.Drawing.Point(456, 140)
        Me.picHeppo.Name = "picHeppo"
        Me.picHeppo.Size = New System.Drawing.Size(148, 92)
        Me.picHeppo.TabIndex = 6
        Me.picHeppo.TabStop = False
        '
        'picDragost
        '
        Me.picDragost.Image = CType(resources.GetObject("picDragost.Image"), System.Drawing.Image)
        Me.picDragost.Location = New System.Drawing.Point(432, 104)
        Me.picDragost.Name = "picDragost"
        Me.picDragost.Size = New System.Drawing.Size(156, 88)
        Me.picDragost.TabIndex = 5
        Me.picDragost.TabStop = False
        '
        'picTiffle
        '
        Me.picTiffle.Image = CType(resources.GetObject("picTiffle.Image"), System.Drawing.Image)
        Me.picTiffle.Location = New System.Drawing.Point(416, 60)
        Me.picTiffle.Name = "picTiffle"
        Me.picTiffle.Size = New System.Drawing.Size(164, 84)
        Me.picTiffle.TabIndex = 4
        Me.picTiffle.TabStop = False
        '
        'picSoncho
        '
        Me.picSoncho.Image = CType(resources.GetObject("picSoncho.Image"), System.Drawing.Image)
        Me.picSoncho.Location = New System.Drawing.Point(404, 4)
        Me.picSoncho.Name = "picSoncho"
        Me.picSoncho.Size = New System.Drawing.Size(132, 76)
        Me.picSoncho.TabIndex = 3
        Me.picSoncho.TabStop = False
        '
        'picBox
        '
        Me.picBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picBox.Location = New System.Drawing.Point(368, 256)
        Me.picBox.Name = "picBox"
        Me.picBox.Size = New System.Drawing.Size(304, 204)
        Me.picBox.TabIndex = 2
        Me.picBox.TabStop = False
        Me.picBox.Visible = False
        '
        'picZaddle
        '
        Me.picZaddle.BackColor = System.Drawing.Color.Transparent
        Me.picZaddle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picZaddle.Image = CType(resources.GetObject("picZaddle.Image"), System.Drawing.Image)
        Me.picZaddle.Location = New System.Drawing.Point(116, 132)
        Me.picZaddle.Name = "picZaddle"
        Me.picZaddle.Size = New System.Drawing.Size(16, 16)
        Me.picZaddle.TabIndex = 8
        Me.picZaddle.TabStop = False
        '
        'picMAP1
        '
        Me.picMAP1.Image = CType(resources.GetObject("picMAP1.Image"), System.Drawing.Image)
        Me.picMAP1.Location = New System.Drawing.Point(488, 268)
        Me.picMAP1.Name = "picMAP1"
        Me.picMAP1.Size = New System.Drawing.Size(92, 88)
        Me.picMAP1.TabIndex = 9
        Me.picMAP1.TabStop = False
        '
        'picMAP2
        '
        Me.picMAP2.Image = CType(resources.GetObject("picMAP2.Image"), System.Drawing.Image)
        Me.picMAP2.Location = New System.Drawing.Point(536, 248)
        Me.picMAP2.Name = "picMAP2"
        Me.picMAP2.Size = New System.Drawing.Size(92, 88)
        Me.picMAP2.TabIndex = 9
        Me.picMAP2.TabStop = False
        '
        'MidiTimer
        '
        Me.MidiTimer.Enabled = True
        Me.MidiTimer.Interval = 3000
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 267)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(316, 45)
        Me.Label1.TabIndex = 10
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(284, 312)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(32, 20)
        Me.btnNext.TabIndex = 11
        Me.btnNext.Text = "⇒"
        Me.btnNext.UseVisualStyleBackColor = True
        Me.btnNext.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(4, 254)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(316, 13)
        Me.Label2.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(4, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 11)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Status"
        '
        'btnMahou
        '
        Me.btnMahou.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMahou.Location = New System.Drawing.Point(64, 312)
        Me.btnMahou.Name = "btnMahou"
        Me.btnMahou.Size = New System.Drawing.Size(56, 20)
        Me.btnMahou.TabIndex = 14
        Me.btnMahou.Text = "魔法"
        Me.btnMahou.UseVisualStyleBackColor = True
        Me.btnMahou.Visible = False
        '
        'btnKougeki
        '
        Me.btnKougeki.Enabled = False
        Me.btnKougeki.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKougeki.Location = New System.Drawing.Point(124, 312)
        Me.btnKougeki.Name = "btnKougeki"
        Me.btnKougeki.Size = New System.Drawing.Size(56, 20)
        Me.btnKougeki.TabIndex = 14
        Me.btnKougeki.Text = "攻撃"
        Me.btnKougeki.UseVisualStyleBackColor = True
        Me.btnKougeki.Visible = False
        '
        'btnBougyo
        '
        Me.btnBougyo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnBougyo.Location = New System.Drawing.Point(184, 312)
        Me.btnBougyo.Name = "btnBougyo"
        Me.btnBougyo.Size = New System.Drawing.Size(56, 20)
        Me.btnBougyo.TabIndex = 14
        Me.btnBougyo.Text = "防御"
        Me.btnBougyo.UseVisualStyleBackColor = True
        Me.btnBougyo.Visible = False
        '
        'picZad3
        '
        Me.picZad3.Image = CType(resources.GetObject("picZad3.Image"), System.Drawing.Image)
        Me.picZad3.Location = New System.Drawing.Point(388, 196)
        Me.picZad3.Name = "picZad3"
        Me.picZad3.Size = New System.Drawing.Size(16, 32)
        Me.picZad3.TabIndex = 7
        Me.picZad3.TabStop = False
        '
        'picZad4
        '
        Me.picZad4.Image = CType(resources.GetObject("picZad4.Image"), System.Drawing.Image)
        Me.picZad4.Location = New System.Drawing.Point(412, 196)
        Me.picZad4.Name = "picZad4"
        Me.picZad4.Size = New System.Drawing.Size(16, 32)
        Me.picZad4.TabIndex = 7
        Me.picZad4.TabStop = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(323, 333)
        Me.Controls.Add(Me.btnBougyo)
        Me.Controls.Add(Me.btnKougeki)
        Me.Controls.Add(Me.btnMahou)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.picMAP2)
        Me.Controls.Add(Me.picMAP1)
        Me.Controls.Add(Me.picZaddle)
        Me.Controls.Add(Me.picZad4)
        Me.Controls.Add(Me.picZad2)
        Me.Controls.Add(Me.picZad3)
        Me.Controls.Add(Me.picZad1)
        Me.Controls.Add(Me.picHeppo)
        Me.Controls.Add(Me.picDragost)
        Me.Controls.Add(Me.picTiffle)
        Me.Controls.Add(Me.picSoncho)
        Me.Controls.Add(Me.picBox)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "The Legend of ZADDLE"
        CType(Me.picZad2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picZad1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHeppo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDragost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTiffle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSoncho, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picZaddle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMAP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMAP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picZad3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picZad4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picBox As System.Windows.Forms.PictureBox
    Friend WithEvents picSoncho As System.Windows.Forms.PictureBox
    Friend WithEvents picTiffle As System.Windows.Forms.PictureBox
    Friend WithEvents picDragost As System.Windows.Forms.PictureBox
    Friend WithEvents picHeppo As System.Windows.Forms.PictureBox
    Friend WithEvents picZad1 As System.Windows.Forms.PictureBox
    Friend WithEvents picZad2 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents picZaddle As System.Windows.Forms.PictureBox
    Friend WithEvents picMAP1 As System.Windows.Forms.PictureBox
    Friend WithEvents picMAP2 As System.Windows.Forms.PictureBox
    Friend WithEvents MidiTimer As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnMahou As System.Windows.Forms.Button
    Friend WithEvents btnKougeki As System.Windows.Forms.Button
    Friend WithEvents btnBougyo As System.Windows.Forms.Button
    Friend WithEvents picZad3 As System.Windows.Forms.PictureBox
    Friend WithEvents picZad4 As System.Windows.Forms.PictureBox

End Class
