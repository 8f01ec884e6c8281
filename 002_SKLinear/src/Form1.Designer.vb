<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.BtnEnd = New System.Windows.Forms.Button()
        Me.BtnDel = New System.Windows.Forms.Button()
        Me.BtnToRight = New System.Windows.Forms.Button()
        Me.BtnToLeft = New System.Windows.Forms.Button()
        Me.BtnBs = New System.Windows.Forms.Button()
        Me.BtnPoint = New System.Windows.Forms.Button()
        Me.BtnEqual = New System.Windows.Forms.Button()
        Me.BtnX = New System.Windows.Forms.Button()
        Me.BtnMinus = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.BtnRB = New System.Windows.Forms.Button()
        Me.Btn3 = New System.Windows.Forms.Button()
        Me.Btn2 = New System.Windows.Forms.Button()
        Me.Btn1 = New System.Windows.Forms.Button()
        Me.BtnLB = New System.Windows.Forms.Button()
        Me.BtnPlus = New System.Windows.Forms.Button()
        Me.BtnSL = New System.Windows.Forms.Button()
        Me.Btn6 = New System.Windows.Forms.Button()
        Me.Btn5 = New System.Windows.Forms.Button()
        Me.Btn4 = New System.Windows.Forms.Button()
        Me.Btn9 = New System.Windows.Forms.Button()
        Me.Btn8 = New System.Windows.Forms.Button()
        Me.Btn7 = New System.Windows.Forms.Button()
        Me.BtnEnter = New System.Windows.Forms.Button()
        Me.BtnThrough = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'BtnEnd
        '
        Me.BtnEnd.BackColor = System.Drawing.SystemColors.ControlDark
        Me.BtnEnd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnEnd.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnEnd.ForeColor = System.Drawing.SystemColors.Window
        Me.BtnEnd.Location = New System.Drawing.Point(108, 12)
        Me.BtnEnd.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnEnd.Name = "BtnEnd"
        Me.BtnEnd.Size = New System.Drawing.Size(42, 25)
        Me.BtnEnd.TabIndex = 140
        Me.BtnEnd.TabStop = False
        Me.BtnEnd.Text = "End"
        Me.BtnEnd.UseVisualStyleBackColor = False
        '
        'BtnDel
        '
        Me.BtnDel.BackColor = System.Drawing.SystemColors.ControlDark
        Me.BtnDel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnDel.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnDel.ForeColor = System.Drawing.SystemColors.Window
        Me.BtnDel.Location = New System.Drawing.Point(204, 12)
        Me.BtnDel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnDel.Name = "BtnDel"
        Me.BtnDel.Size = New System.Drawing.Size(42, 25)
        Me.BtnDel.TabIndex = 139
        Me.BtnDel.TabStop = False
        Me.BtnDel.Text = "Del"
        Me.BtnDel.UseVisualStyleBackColor = False
        '
        'BtnToRight
        '
        Me.BtnToRight.BackColor = System.Drawing.SystemColors.ControlDark
        Me.BtnToRight.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnToRight.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnToRight.ForeColor = System.Drawing.SystemColors.Window
        Me.BtnToRight.Location = New System.Drawing.Point(60, 12)
        Me.BtnToRight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnToRight.Name = "BtnToRight"
        Me.BtnToRight.Size = New System.Drawing.Size(42, 25)
        Me.BtnToRight.TabIndex = 138
        Me.BtnToRight.TabStop = False
        Me.BtnToRight.Text = "→"
        Me.BtnToRight.UseVisualStyleBackColor = False
        '
        'BtnToLeft
        '
        Me.BtnToLeft.BackColor = System.Drawing.SystemColors.ControlDark
        Me.BtnToLeft.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnToLeft.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnToLeft.ForeColor = System.Drawing.SystemColors.Window
        Me.BtnToLeft.Location = New System.Drawing.Point(12, 12)
        Me.BtnToLeft.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnToLeft.Name = "BtnToLeft"
        Me.BtnToLeft.Size = New System.Drawing.Size(42, 25)
        Me.BtnToLeft.TabIndex = 137
        Me.BtnToLeft.TabStop = False
        Me.BtnToLeft.Text = "←"
        Me.BtnToLeft.UseVisualStyleBackColor = False
        '
        'BtnBs
        '
        Me.BtnBs.BackColor = System.Drawing.SystemColors.ControlDark
        Me.BtnBs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBs.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnBs.ForeColor = System.Drawing.SystemColors.Window
        Me.BtnBs.Location = New System.Drawing.Point(156, 12)
        Me.BtnBs.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnBs.Name = "BtnBs"
        Me.BtnBs.Size = New System.Drawing.Size(42, 25)
        Me.BtnBs.TabIndex = 136
        Me.BtnBs.TabStop = False
        Me.BtnBs.Text = "BS"
        Me.BtnBs.UseVisualStyleBackColor = False
        '
        'BtnPoint
        '
        Me.BtnPoint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnPoint.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPoint.Location = New System.Drawing.Point(156, 144)
        Me.BtnPoint.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnPoint.Name = "BtnPoint"
        Me.BtnPoint.Size = New System.Drawing.Size(42, 25)
        Me.BtnPoint.TabIndex = 135
        Me.BtnPoint.TabStop = False
        Me.BtnPoint.Text = "."
        Me.BtnPoint.UseVisualStyleBackColor = True
        '
        'BtnEqual
        '
        Me.BtnEqual.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnEqual.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnEqual.Location = New System.Drawing.Point(156, 177)
        Me.BtnEqual.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnEqual.Name = "BtnEqual"
        Me.BtnEqual.Size = New System.Drawing.Size(42, 25)
        Me.BtnEqual.TabIndex = 134
        Me.BtnEqual.TabStop = False
        Me.BtnEqual.Text = "="
        Me.BtnEqual.UseVisualStyleBackColor = True
        '
        'BtnX
        '
        Me.BtnX.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnX.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnX.Location = New System.Drawing.Point(60, 143)
        Me.BtnX.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnX.Name = "BtnX"
        Me.BtnX.Size = New System.Drawing.Size(42, 25)
        Me.BtnX.TabIndex = 133
        Me.BtnX.TabStop = False
        Me.BtnX.Text = "x"
        Me.BtnX.UseVisualStyleBackColor = True
        '
        'BtnMinus
        '
        Me.BtnMinus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnMinus.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnMinus.Location = New System.Drawing.Point(156, 78)
        Me.BtnMinus.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnMinus.Name = "BtnMinus"
        Me.BtnMinus.Size = New System.Drawing.Size(42, 25)
        Me.BtnMinus.TabIndex = 132
        Me.BtnMinus.TabStop = False
        Me.BtnMinus.Text = "－"
        Me.BtnMinus.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button11.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button11.Location = New System.Drawing.Point(12, 144)
        Me.Button11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(42, 25)
        Me.Button11.TabIndex = 126
        Me.Button11.TabStop = False
        Me.Button11.Text = "0"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'BtnRB
        '
        Me.BtnRB.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnRB.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnRB.Location = New System.Drawing.Point(60, 177)
        Me.BtnRB.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnRB.Name = "BtnRB"
        Me.BtnRB.Size = New System.Drawing.Size(42, 25)
        Me.BtnRB.TabIndex = 125
        Me.BtnRB.TabStop = False
        Me.BtnRB.Text = ")"
        Me.BtnRB.UseVisualStyleBackColor = True
        '
        'Btn3
        '
        Me.Btn3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn3.Location = New System.Drawing.Point(108, 111)
        Me.Btn3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn3.Name = "Btn3"
        Me.Btn3.Size = New System.Drawing.Size(42, 25)
        Me.Btn3.TabIndex = 124
        Me.Btn3.TabStop = False
        Me.Btn3.Text = "3"
        Me.Btn3.UseVisualStyleBackColor = True
        '
        'Btn2
        '
        Me.Btn2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn2.Location = New System.Drawing.Point(60, 111)
        Me.Btn2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn2.Name = "Btn2"
        Me.Btn2.Size = New System.Drawing.Size(42, 25)
        Me.Btn2.TabIndex = 123
        Me.Btn2.TabStop = False
        Me.Btn2.Text = "2"
        Me.Btn2.UseVisualStyleBackColor = True
        '
        'Btn1
        '
        Me.Btn1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn1.Location = New System.Drawing.Point(12, 111)
        Me.Btn1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn1.Name = "Btn1"
        Me.Btn1.Size = New System.Drawing.Size(42, 25)
        Me.Btn1.TabIndex = 122
        Me.Btn1.TabStop = False
        Me.Btn1.Text = "1"
        Me.Btn1.UseVisualStyleBackColor = True
        '
        'BtnLB
        '
        Me.BtnLB.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnLB.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnLB.Location = New System.Drawing.Point(12, 177)
        Me.BtnLB.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnLB.Name = "BtnLB"
        Me.BtnLB.Size = New System.Drawing.Size(42, 25)
        Me.BtnLB.TabIndex = 121
        Me.BtnLB.TabStop = False
        Me.BtnLB.Text = "("
        Me.BtnLB.UseVisualStyleBackColor = True
        '
        'BtnPlus
        '
        Me.BtnPlus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnPlus.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPlus.Location = New System.Drawing.Point(156, 45)
        Me.BtnPlus.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnPlus.Name = "BtnPlus"
        Me.BtnPlus.Size = New System.Drawing.Size(42, 25)
        Me.BtnPlus.TabIndex = 120
        Me.BtnPlus.TabStop = False
        Me.BtnPlus.Text = "＋"
        Me.BtnPlus.UseVisualStyleBackColor = True
        '
        'BtnSL
        '
        Me.BtnSL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSL.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnSL.Location = New System.Drawing.Point(156, 111)
        Me.BtnSL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnSL.Name = "BtnSL"
        Me.BtnSL.Size = New System.Drawing.Size(42, 25)
        Me.BtnSL.TabIndex = 118
        Me.BtnSL.TabStop = False
        Me.BtnSL.Text = "/"
        Me.BtnSL.UseVisualStyleBackColor = True
        '
        'Btn6
        '
        Me.Btn6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn6.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn6.Location = New System.Drawing.Point(108, 78)
        Me.Btn6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn6.Name = "Btn6"
        Me.Btn6.Size = New System.Drawing.Size(42, 25)
        Me.Btn6.TabIndex = 117
        Me.Btn6.TabStop = False
        Me.Btn6.Text = "6"
        Me.Btn6.UseVisualStyleBackColor = True
        '
        'Btn5
        '
        Me.Btn5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn5.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn5.Location = New System.Drawing.Point(60, 78)
        Me.Btn5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn5.Name = "Btn5"
        Me.Btn5.Size = New System.Drawing.Size(42, 25)
        Me.Btn5.TabIndex = 116
        Me.Btn5.TabStop = False
        Me.Btn5.Text = "5"
        Me.Btn5.UseVisualStyleBackColor = True
        '
        'Btn4
        '
        Me.Btn4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn4.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn4.Location = New System.Drawing.Point(12, 78)
        Me.Btn4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn4.Name = "Btn4"
        Me.Btn4.Size = New System.Drawing.Size(42, 25)
        Me.Btn4.TabIndex = 115
        Me.Btn4.TabStop = False
        Me.Btn4.Text = "4"
        Me.Btn4.UseVisualStyleBackColor = True
        '
        'Btn9
        '
        Me.Btn9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn9.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn9.Location = New System.Drawing.Point(108, 45)
        Me.Btn9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn9.Name = "Btn9"
        Me.Btn9.Size = New System.Drawing.Size(42, 25)
        Me.Btn9.TabIndex = 114
        Me.Btn9.TabStop = False
        Me.Btn9.Text = "9"
        Me.Btn9.UseVisualStyleBackColor = True
        '
        'Btn8
        '
        Me.Btn8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn8.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn8.Location = New System.Drawing.Point(60, 45)
        Me.Btn8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn8.Name = "Btn8"
        Me.Btn8.Size = New System.Drawing.Size(42, 25)
        Me.Btn8.TabIndex = 113
        Me.Btn8.TabStop = False
        Me.Btn8.Text = "8"
        Me.Btn8.UseVisualStyleBackColor = True
        '
        'Btn7
        '
        Me.Btn7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn7.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn7.Location = New System.Drawing.Point(12, 45)
        Me.Btn7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn7.Name = "Btn7"
        Me.Btn7.Size = New System.Drawing.Size(42, 25)
        Me.Btn7.TabIndex = 112
        Me.Btn7.TabStop = False
        Me.Btn7.Text = "7"
        Me.Btn7.UseVisualStyleBackColor = True
        '
        'BtnEnter
        '
        Me.BtnEnter.BackColor = System.Drawing.SystemColors.ControlDark
        Me.BtnEnter.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnEnter.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnEnter.ForeColor = System.Drawing.SystemColors.Window
        Me.BtnEnter.Location = New System.Drawing.Point(204, 175)
        Me.BtnEnter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnEnter.Name = "BtnEnter"
        Me.BtnEnter.Size = New System.Drawing.Size(42, 25)
        Me.BtnEnter.TabIndex = 141
        Me.BtnEnter.TabStop = False
        Me.BtnEnter.Text = "⏎"
        Me.BtnEnter.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnEnter.UseVisualStyleBackColor = False
        '
        'BtnThrough
        '
        Me.BtnThrough.BackColor = System.Drawing.SystemColors.ControlDark
        Me.BtnThrough.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnThrough.Font = New System.Drawing.Font("メイリオ", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnThrough.ForeColor = System.Drawing.SystemColors.Window
        Me.BtnThrough.Location = New System.Drawing.Point(205, 142)
        Me.BtnThrough.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnThrough.Name = "BtnThrough"
        Me.BtnThrough.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.BtnThrough.Size = New System.Drawing.Size(42, 25)
        Me.BtnThrough.TabIndex = 142
        Me.BtnThrough.TabStop = False
        Me.BtnThrough.Text = "スルー"
        Me.BtnThrough.UseVisualStyleBackColor = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(259, 215)
        Me.Controls.Add(Me.BtnThrough)
        Me.Controls.Add(Me.BtnEnter)
        Me.Controls.Add(Me.BtnEnd)
        Me.Controls.Add(Me.BtnDel)
        Me.Controls.Add(Me.BtnToRight)
        Me.Controls.Add(Me.BtnToLeft)
        Me.Controls.Add(Me.BtnBs)
        Me.Controls.Add(Me.BtnPoint)
        Me.Controls.Add(Me.BtnEqual)
        Me.Controls.Add(Me.BtnX)
        Me.Controls.Add(Me.BtnMinus)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.BtnRB)
        Me.Controls.Add(Me.Btn3)
        Me.Controls.Add(Me.Btn2)
        Me.Controls.Add(Me.Btn1)
        Me.Controls.Add(Me.BtnLB)
        Me.Controls.Add(Me.BtnPlus)
        Me.Controls.Add(Me.BtnSL)
        Me.Controls.Add(Me.Btn6)
        Me.Controls.Add(Me.Btn5)
        Me.Controls.Add(Me.Btn4)
        Me.Controls.Add(Me.Btn9)
        Me.Controls.Add(Me.Btn8)
        Me.Controls.Add(Me.Btn7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form1"
        Me.Text = "SoftwareKeyboard"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnEnd As Button
    Friend WithEvents BtnDel As Button
    Friend WithEvents BtnToRight As Button
    Friend WithEvents BtnToLeft As Button
    Friend WithEvents BtnBs As Button
    Friend WithEvents BtnPoint As Button
    Friend WithEvents BtnEqual As Button
    Friend WithEvents BtnX As Button
    Friend WithEvents BtnMinus As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents BtnRB As Button
    Friend WithEvents Btn3 As Button
    Friend WithEvents Btn2 As Button
    Friend WithEvents Btn1 As Button
    Friend WithEvents BtnLB As Button
    Friend WithEvents BtnPlus As Button
    Friend WithEvents BtnSL As Button
    Friend WithEvents Btn6 As Button
    Friend WithEvents Btn5 As Button
    Friend WithEvents Btn4 As Button
    Friend WithEvents Btn9 As Button
    Friend WithEvents Btn8 As Button
    Friend WithEvents Btn7 As Button
    Friend WithEvents BtnEnter As Button
    Friend WithEvents BtnThrough As Button
End Class
