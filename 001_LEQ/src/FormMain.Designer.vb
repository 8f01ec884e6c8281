<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.BtnJudge = New System.Windows.Forms.Button()
        Me.LblAns = New System.Windows.Forms.Label()
        Me.LblProcess = New System.Windows.Forms.Label()
        Me.LblLinearEq = New System.Windows.Forms.Label()
        Me.ヘルプHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.操作説明MToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.バージョン情報AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TxtMyAns = New System.Windows.Forms.TextBox()
        Me.BtnNext = New System.Windows.Forms.Button()
        Me.TxtEq = New System.Windows.Forms.TextBox()
        Me.BtnStart = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.もう一度AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.閉じるCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ソフトウェアキーボードKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.問題シートPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnThrough = New System.Windows.Forms.Button()
        Me.LblRemain = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblAdvice = New System.Windows.Forms.Label()
        Me.LblDmy = New System.Windows.Forms.Label()
        Me.PicProcess = New System.Windows.Forms.PictureBox()
        Me.PicAdvice = New System.Windows.Forms.PictureBox()
        Me.VSBAdvice = New System.Windows.Forms.VScrollBar()
        Me.VSBProcess = New System.Windows.Forms.VScrollBar()
        Me.BtnNextEquation = New System.Windows.Forms.Button()
        Me.LblQNumber = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PicProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicAdvice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnJudge
        '
        Me.BtnJudge.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnJudge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnJudge.Location = New System.Drawing.Point(321, 423)
        Me.BtnJudge.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnJudge.Name = "BtnJudge"
        Me.BtnJudge.Size = New System.Drawing.Size(70, 27)
        Me.BtnJudge.TabIndex = 272
        Me.BtnJudge.Text = "解　答"
        Me.BtnJudge.UseVisualStyleBackColor = True
        '
        'LblAns
        '
        Me.LblAns.AutoSize = True
        Me.LblAns.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblAns.Location = New System.Drawing.Point(321, 368)
        Me.LblAns.Name = "LblAns"
        Me.LblAns.Size = New System.Drawing.Size(44, 18)
        Me.LblAns.TabIndex = 271
        Me.LblAns.Text = "解答欄"
        '
        'LblProcess
        '
        Me.LblProcess.AutoSize = True
        Me.LblProcess.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblProcess.Location = New System.Drawing.Point(13, 89)
        Me.LblProcess.Name = "LblProcess"
        Me.LblProcess.Size = New System.Drawing.Size(44, 18)
        Me.LblProcess.TabIndex = 270
        Me.LblProcess.Text = "解き方"
        '
        'LblLinearEq
        '
        Me.LblLinearEq.AutoSize = True
        Me.LblLinearEq.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblLinearEq.Location = New System.Drawing.Point(12, 32)
        Me.LblLinearEq.Name = "LblLinearEq"
        Me.LblLinearEq.Size = New System.Drawing.Size(68, 18)
        Me.LblLinearEq.TabIndex = 269
        Me.LblLinearEq.Text = "１次方程式"
        '
        'ヘルプHToolStripMenuItem
        '
        Me.ヘルプHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.操作説明MToolStripMenuItem, Me.バージョン情報AToolStripMenuItem})
        Me.ヘルプHToolStripMenuItem.Name = "ヘルプHToolStripMenuItem"
        Me.ヘルプHToolStripMenuItem.Size = New System.Drawing.Size(65, 19)
        Me.ヘルプHToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        '操作説明MToolStripMenuItem
        '
        Me.操作説明MToolStripMenuItem.Name = "操作説明MToolStripMenuItem"
        Me.操作説明MToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.操作説明MToolStripMenuItem.Text = "操作説明(&M)"
        '
        'バージョン情報AToolStripMenuItem
        '
        Me.バージョン情報AToolStripMenuItem.Name = "バージョン情報AToolStripMenuItem"
        Me.バージョン情報AToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.バージョン情報AToolStripMenuItem.Text = "バージョン情報(&A)"
        '
        'TxtMyAns
        '
        Me.TxtMyAns.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.TxtMyAns.BackColor = System.Drawing.SystemColors.Window
        Me.TxtMyAns.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtMyAns.Location = New System.Drawing.Point(321, 388)
        Me.TxtMyAns.Name = "TxtMyAns"
        Me.TxtMyAns.Size = New System.Drawing.Size(222, 25)
        Me.TxtMyAns.TabIndex = 267
        '
        'BtnNext
        '
        Me.BtnNext.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnNext.Location = New System.Drawing.Point(321, 337)
        Me.BtnNext.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Size = New System.Drawing.Size(70, 27)
        Me.BtnNext.TabIndex = 264
        Me.BtnNext.Text = "次　へ"
        Me.BtnNext.UseVisualStyleBackColor = True
        '
        'TxtEq
        '
        Me.TxtEq.BackColor = System.Drawing.SystemColors.Window
        Me.TxtEq.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtEq.Location = New System.Drawing.Point(12, 52)
        Me.TxtEq.Name = "TxtEq"
        Me.TxtEq.Size = New System.Drawing.Size(222, 25)
        Me.TxtEq.TabIndex = 0
        '
        'BtnStart
        '
        Me.BtnStart.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnStart.Location = New System.Drawing.Point(322, 302)
        Me.BtnStart.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnStart.Name = "BtnStart"
        Me.BtnStart.Size = New System.Drawing.Size(70, 27)
        Me.BtnStart.TabIndex = 265
        Me.BtnStart.Text = "開　始"
        Me.BtnStart.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルFToolStripMenuItem, Me.ToolStripMenuItem1, Me.ヘルプHToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(7, 3, 0, 3)
        Me.MenuStrip1.Size = New System.Drawing.Size(639, 25)
        Me.MenuStrip1.TabIndex = 268
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルFToolStripMenuItem
        '
        Me.ファイルFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.もう一度AToolStripMenuItem, Me.閉じるCToolStripMenuItem})
        Me.ファイルFToolStripMenuItem.Name = "ファイルFToolStripMenuItem"
        Me.ファイルFToolStripMenuItem.Size = New System.Drawing.Size(67, 19)
        Me.ファイルFToolStripMenuItem.Text = "ファイル(&F)"
        '
        'もう一度AToolStripMenuItem
        '
        Me.もう一度AToolStripMenuItem.Name = "もう一度AToolStripMenuItem"
        Me.もう一度AToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.もう一度AToolStripMenuItem.Text = "もう一度(&A)"
        '
        '閉じるCToolStripMenuItem
        '
        Me.閉じるCToolStripMenuItem.Name = "閉じるCToolStripMenuItem"
        Me.閉じるCToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.閉じるCToolStripMenuItem.Text = "閉じる(&C)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ソフトウェアキーボードKToolStripMenuItem, Me.問題シートPToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(60, 19)
        Me.ToolStripMenuItem1.Text = "ツール(&T)"
        '
        'ソフトウェアキーボードKToolStripMenuItem
        '
        Me.ソフトウェアキーボードKToolStripMenuItem.Name = "ソフトウェアキーボードKToolStripMenuItem"
        Me.ソフトウェアキーボードKToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ソフトウェアキーボードKToolStripMenuItem.Text = "ソフトウェアキーボード(&K)"
        '
        '問題シートPToolStripMenuItem
        '
        Me.問題シートPToolStripMenuItem.Name = "問題シートPToolStripMenuItem"
        Me.問題シートPToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.問題シートPToolStripMenuItem.Text = "問題シート(&P)"
        '
        'BtnThrough
        '
        Me.BtnThrough.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnThrough.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnThrough.Location = New System.Drawing.Point(403, 423)
        Me.BtnThrough.Name = "BtnThrough"
        Me.BtnThrough.Size = New System.Drawing.Size(78, 27)
        Me.BtnThrough.TabIndex = 274
        Me.BtnThrough.Text = "スルー(11)"
        Me.BtnThrough.UseVisualStyleBackColor = True
        '
        'LblRemain
        '
        Me.LblRemain.AutoSize = True
        Me.LblRemain.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRemain.Location = New System.Drawing.Point(371, 368)
        Me.LblRemain.Name = "LblRemain"
        Me.LblRemain.Size = New System.Drawing.Size(69, 18)
        Me.LblRemain.TabIndex = 275
        Me.LblRemain.Text = "LblRemain"
        '
        'LblAdvice
        '
        Me.LblAdvice.AutoSize = True
        Me.LblAdvice.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblAdvice.Location = New System.Drawing.Point(319, 91)
        Me.LblAdvice.Name = "LblAdvice"
        Me.LblAdvice.Size = New System.Drawing.Size(68, 18)
        Me.LblAdvice.TabIndex = 276
        Me.LblAdvice.Text = "アドバイス"
        '
        'LblDmy
        '
        Me.LblDmy.AutoSize = True
        Me.LblDmy.Location = New System.Drawing.Point(319, 55)
        Me.LblDmy.Name = "LblDmy"
        Me.LblDmy.Size = New System.Drawing.Size(53, 18)
        Me.LblDmy.TabIndex = 278
        Me.LblDmy.Text = "LblDmy"
        '
        'PicProcess
        '
        Me.PicProcess.BackColor = System.Drawing.SystemColors.Window
        Me.PicProcess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicProcess.Location = New System.Drawing.Point(16, 111)
        Me.PicProcess.Name = "PicProcess"
        Me.PicProcess.Size = New System.Drawing.Size(300, 341)
        Me.PicProcess.TabIndex = 279
        Me.PicProcess.TabStop = False
        '
        'PicAdvice
        '
        Me.PicAdvice.BackColor = System.Drawing.SystemColors.Window
        Me.PicAdvice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicAdvice.Location = New System.Drawing.Point(327, 112)
        Me.PicAdvice.Name = "PicAdvice"
        Me.PicAdvice.Size = New System.Drawing.Size(300, 183)
        Me.PicAdvice.TabIndex = 280
        Me.PicAdvice.TabStop = False
        '
        'VSBAdvice
        '
        Me.VSBAdvice.Location = New System.Drawing.Point(574, 131)
        Me.VSBAdvice.Name = "VSBAdvice"
        Me.VSBAdvice.Size = New System.Drawing.Size(17, 80)
        Me.VSBAdvice.TabIndex = 281
        '
        'VSBProcess
        '
        Me.VSBProcess.Location = New System.Drawing.Point(265, 131)
        Me.VSBProcess.Name = "VSBProcess"
        Me.VSBProcess.Size = New System.Drawing.Size(17, 80)
        Me.VSBProcess.TabIndex = 282
        '
        'BtnNextEquation
        '
        Me.BtnNextEquation.BackColor = System.Drawing.SystemColors.Control
        Me.BtnNextEquation.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnNextEquation.ForeColor = System.Drawing.Color.Blue
        Me.BtnNextEquation.Location = New System.Drawing.Point(549, 423)
        Me.BtnNextEquation.Name = "BtnNextEquation"
        Me.BtnNextEquation.Size = New System.Drawing.Size(78, 27)
        Me.BtnNextEquation.TabIndex = 283
        Me.BtnNextEquation.Text = "次の問題"
        Me.BtnNextEquation.UseVisualStyleBackColor = False
        '
        'LblQNumber
        '
        Me.LblQNumber.AutoSize = True
        Me.LblQNumber.Location = New System.Drawing.Point(245, 91)
        Me.LblQNumber.Name = "LblQNumber"
        Me.LblQNumber.Size = New System.Drawing.Size(68, 18)
        Me.LblQNumber.TabIndex = 285
        Me.LblQNumber.Text = "…問中…問"
        '
        'FormMain
        '
        Me.AcceptButton = Me.BtnJudge
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(639, 500)
        Me.Controls.Add(Me.LblQNumber)
        Me.Controls.Add(Me.BtnNextEquation)
        Me.Controls.Add(Me.VSBProcess)
        Me.Controls.Add(Me.VSBAdvice)
        Me.Controls.Add(Me.PicAdvice)
        Me.Controls.Add(Me.PicProcess)
        Me.Controls.Add(Me.LblDmy)
        Me.Controls.Add(Me.LblAdvice)
        Me.Controls.Add(Me.LblRemain)
        Me.Controls.Add(Me.BtnThrough)
        Me.Controls.Add(Me.BtnJudge)
        Me.Controls.Add(Me.LblAns)
        Me.Controls.Add(Me.LblProcess)
        Me.Controls.Add(Me.LblLinearEq)
        Me.Controls.Add(Me.TxtMyAns)
        Me.Controls.Add(Me.BtnNext)
        Me.Controls.Add(Me.TxtEq)
        Me.Controls.Add(Me.BtnStart)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "FormMain"
        Me.Text = "１次方程式指南"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PicProcess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicAdvice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblAns As Label
    Friend WithEvents LblProcess As Label
    Friend WithEvents LblLinearEq As Label
    Friend WithEvents ヘルプHToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 操作説明MToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents バージョン情報AToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TxtMyAns As TextBox
    Friend WithEvents TxtEq As TextBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ファイルFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents もう一度AToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 閉じるCToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LblRemain As Label
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ソフトウェアキーボードKToolStripMenuItem As ToolStripMenuItem
    Private WithEvents ToolTip1 As ToolTip
    Friend WithEvents LblAdvice As Label
    Friend WithEvents BtnJudge As Button
    Friend WithEvents BtnNext As Button
    Friend WithEvents BtnStart As Button
    Friend WithEvents BtnThrough As Button
    Friend WithEvents 問題シートPToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LblDmy As Label
    Friend WithEvents PicProcess As PictureBox
    Friend WithEvents PicAdvice As PictureBox
    Friend WithEvents VSBAdvice As VScrollBar
    Friend WithEvents VSBProcess As VScrollBar
    Friend WithEvents BtnNextEquation As Button
    Friend WithEvents LblQNumber As Label
End Class
