<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormChoice
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormChoice))
        Me.LblPrompt = New System.Windows.Forms.Label()
        Me.RBChallenge = New System.Windows.Forms.RadioButton()
        Me.LblChaComment = New System.Windows.Forms.Label()
        Me.RBStandard = New System.Windows.Forms.RadioButton()
        Me.RBBasic = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblOmakase = New System.Windows.Forms.Label()
        Me.LblOmaComment = New System.Windows.Forms.Label()
        Me.RBFraction = New System.Windows.Forms.RadioButton()
        Me.RBDecimal = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RBBracket = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblPrompt
        '
        Me.LblPrompt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblPrompt.ForeColor = System.Drawing.Color.DarkGreen
        Me.LblPrompt.Location = New System.Drawing.Point(12, 9)
        Me.LblPrompt.Name = "LblPrompt"
        Me.LblPrompt.Size = New System.Drawing.Size(419, 59)
        Me.LblPrompt.TabIndex = 19
        Me.LblPrompt.Text = "マウスを動かしてコースを選択してください。チャレンジコース、①基本型②一般型③かっこをふくむ型④小数をふくむ型⑤分数をふくむ型から選択します。　　　　" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.LblPrompt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RBChallenge
        '
        Me.RBChallenge.AutoSize = True
        Me.RBChallenge.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RBChallenge.Location = New System.Drawing.Point(12, 71)
        Me.RBChallenge.Name = "RBChallenge"
        Me.RBChallenge.Size = New System.Drawing.Size(156, 28)
        Me.RBChallenge.TabIndex = 21
        Me.RBChallenge.TabStop = True
        Me.RBChallenge.Text = "チャレンジコース"
        Me.RBChallenge.UseVisualStyleBackColor = True
        '
        'LblChaComment
        '
        Me.LblChaComment.AutoSize = True
        Me.LblChaComment.Location = New System.Drawing.Point(32, 102)
        Me.LblChaComment.Name = "LblChaComment"
        Me.LblChaComment.Size = New System.Drawing.Size(260, 36)
        Me.LblChaComment.TabIndex = 20
        Me.LblChaComment.Text = "教科書や問題集などに出ている問題を入力して" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１次方程式を解く。"
        '
        'RBStandard
        '
        Me.RBStandard.AutoSize = True
        Me.RBStandard.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RBStandard.Location = New System.Drawing.Point(39, 246)
        Me.RBStandard.Name = "RBStandard"
        Me.RBStandard.Size = New System.Drawing.Size(118, 24)
        Me.RBStandard.TabIndex = 27
        Me.RBStandard.TabStop = True
        Me.RBStandard.Text = "②一般型…５問"
        Me.RBStandard.UseVisualStyleBackColor = True
        '
        'RBBasic
        '
        Me.RBBasic.AutoSize = True
        Me.RBBasic.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RBBasic.Location = New System.Drawing.Point(39, 193)
        Me.RBBasic.Name = "RBBasic"
        Me.RBBasic.Size = New System.Drawing.Size(131, 24)
        Me.RBBasic.TabIndex = 26
        Me.RBBasic.TabStop = True
        Me.RBBasic.Text = "①基本型…１０問"
        Me.RBBasic.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(55, 273)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 18)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "3x-9=4x , 2x+4=3x+5 など"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(55, 220)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(182, 18)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "2x=4 , x+3=8 , 2x－3=5 など"
        '
        'LblOmakase
        '
        Me.LblOmakase.AutoSize = True
        Me.LblOmakase.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblOmakase.Location = New System.Drawing.Point(12, 143)
        Me.LblOmakase.Name = "LblOmakase"
        Me.LblOmakase.Size = New System.Drawing.Size(122, 24)
        Me.LblOmakase.TabIndex = 23
        Me.LblOmakase.Text = "おまかせコース"
        '
        'LblOmaComment
        '
        Me.LblOmaComment.AutoSize = True
        Me.LblOmaComment.Location = New System.Drawing.Point(36, 167)
        Me.LblOmaComment.Name = "LblOmaComment"
        Me.LblOmaComment.Size = New System.Drawing.Size(236, 18)
        Me.LblOmaComment.TabIndex = 22
        Me.LblOmaComment.Text = "このアプリが作成した１次方程式を解く。"
        '
        'RBFraction
        '
        Me.RBFraction.AutoSize = True
        Me.RBFraction.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RBFraction.Location = New System.Drawing.Point(256, 246)
        Me.RBFraction.Name = "RBFraction"
        Me.RBFraction.Size = New System.Drawing.Size(170, 24)
        Me.RBFraction.TabIndex = 33
        Me.RBFraction.TabStop = True
        Me.RBFraction.Text = "⑤分数をふくむ型…３問"
        Me.RBFraction.UseVisualStyleBackColor = True
        '
        'RBDecimal
        '
        Me.RBDecimal.AutoSize = True
        Me.RBDecimal.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RBDecimal.Location = New System.Drawing.Point(256, 193)
        Me.RBDecimal.Name = "RBDecimal"
        Me.RBDecimal.Size = New System.Drawing.Size(170, 24)
        Me.RBDecimal.TabIndex = 32
        Me.RBDecimal.TabStop = True
        Me.RBDecimal.Text = "④小数をふくむ型…３問"
        Me.RBDecimal.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(272, 220)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(126, 18)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "0.5x－1.2=0.1x など"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(272, 273)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 18)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "1/2x+3=1/6x など"
        '
        'RBBracket
        '
        Me.RBBracket.AutoSize = True
        Me.RBBracket.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RBBracket.Location = New System.Drawing.Point(39, 299)
        Me.RBBracket.Name = "RBBracket"
        Me.RBBracket.Size = New System.Drawing.Size(183, 24)
        Me.RBBracket.TabIndex = 35
        Me.RBBracket.TabStop = True
        Me.RBBracket.Text = "③かっこをふくむ型…３問"
        Me.RBBracket.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(55, 326)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 18)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "4(3x+4)+1=－7 など"
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(357, 316)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(75, 28)
        Me.BtnOK.TabIndex = 36
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'FormChoice2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 356)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.RBBracket)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.RBFraction)
        Me.Controls.Add(Me.RBDecimal)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.RBStandard)
        Me.Controls.Add(Me.RBBasic)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblOmakase)
        Me.Controls.Add(Me.LblOmaComment)
        Me.Controls.Add(Me.RBChallenge)
        Me.Controls.Add(Me.LblChaComment)
        Me.Controls.Add(Me.LblPrompt)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormChoice2"
        Me.Text = "FormChoice2"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblPrompt As Label
    Friend WithEvents RBChallenge As RadioButton
    Friend WithEvents LblChaComment As Label
    Friend WithEvents RBStandard As RadioButton
    Friend WithEvents RBBasic As RadioButton
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents LblOmakase As Label
    Friend WithEvents LblOmaComment As Label
    Friend WithEvents RBFraction As RadioButton
    Friend WithEvents RBDecimal As RadioButton
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents RBBracket As RadioButton
    Friend WithEvents Label3 As Label
    Friend WithEvents BtnOK As Button
End Class
