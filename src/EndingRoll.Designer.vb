<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EndingRoll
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
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(24, 333)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "The Legend of ZADDLE" & vbNewLine & vbNewLine & _
            "― 登場人物 ―" & vbNewLine & "勇者 ザドル" & vbNewLine & "ロドム村長" & vbNewLine & _
            "魔法屋 チフル" & vbNewLine & "竜 ドラゴスト" & vbNewLine & "ヘッポリアン" & vbNewLine & vbNewLine & _
            "― 舞台 ―" & vbNewLine & "イダ・ケイミカ村" & vbNewLine & "村の東の大きな草原" & vbNewLine & vbNewLine & _
            "― 音楽 ―" & vbNewLine & "ZaddleTheme" & vbNewLine & "ZaddleMarch" & vbNewLine & "soncho" & vbNewLine & _
            "Tiffle" & vbNewLine & "syounouANC" & vbNewLine & "LastDragon" & vbNewLine & "DragonDest" & vbNewLine & _
            "AfterDragost" & vbNewLine & vbNewLine & "THE END"
        '
        'EndingRoll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(323, 333)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "EndingRoll"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "The Legend of ZADDLE"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
