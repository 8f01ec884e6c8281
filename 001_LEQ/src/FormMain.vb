''' <summary>
''' Runs one practice session of solving linear equations in x. The equation is either taken from a
''' generated list (every course except Challenge, indexed by QNmbr) or typed by the student, then
''' checked by IsOKAsFormula and IsLinear and solved by LinearEq into parallel lists of step
''' messages, right answers and hints that share the index Odr. BtnNext shows the next hint and a
''' masked answer line, BtnJudge or BtnThrough reveals the real answer and advances Odr, and
''' EndHandling closes the solution once RightAns reaches "end"; pressing F1 in the equation box
''' shows every step at once instead. Solution and hint text is kept as plain lines in Process and
''' Advice, turned into '#'/'@' token strings by BuildPaintData and drawn by the two Paint handlers,
''' whose vertical offsets OY and OYAdvice follow the scroll bars and the mouse wheel. Main must run
''' before any handler that reads Msg, RightAns or Hint, and Initialize empties both panes between
''' problems.
''' </summary>
Public Class FormMain

    ''' <summary>
    ''' Index of the current step into Msg, RightAns and Hint; Main resets it to 0 and
    ''' CorrectAnswerHandling adds one after each answered or skipped step.
    ''' </summary>
    Private Odr As Integer                              ' ***** 処理数値 *****
    ''' <summary>
    ''' Step messages from LinearEq, read in step with RightAns; EndHandling also reads the entry at
    ''' the index where RightAns holds "end" and uses it as the closing line.
    ''' </summary>
    Private Msg As List(Of String)                      ' ***** MSGテーブル各キーの内容 *****
    ''' <summary>
    ''' Right answer for each step; an entry equal to "end" marks the end of the steps, and an empty
    ''' entry gets no answer line in the F1 walk-through.
    ''' </summary>
    Private RightAns As List(Of String)                 ' ***** 正答データテーブル各キーの内容 *****
    ''' <summary>
    ''' Hint text for each step; BtnNext_Click adds one entry per step to Advice.
    ''' </summary>
    Private Hint As List(Of String)                     ' ***** ナビデータテーブル各キーの内容 *****
    ''' <summary>
    ''' Help counts skips used, and HelpTimes is the allowance LinearEq returns.
    ''' </summary>
    Private Help As Integer                             ' ***** ヘルプテーブルの処理件数 *****
    ''' <summary>
    ''' Reset along with Help by each successful Main call; the skip button caption shows HelpTimes
    ''' minus Help.
    ''' </summary>
    Private HelpTimes As Integer                        ' ***** ヘルプテーブルの処理件数 *****
    ''' <summary>
    ''' Set by Main when the equation is rejected or a runtime error is caught; only
    ''' TxtEq_PreviewKeyDown reads it and clears it again.
    ''' </summary>
    Private Err As Boolean                              ' ***** エラーフラグ *****

    ''' <summary>
    ''' Solution lines as plain text; after each change the whole list is rebuilt into ProcessData,
    ''' and during a step its last entry is the masked or revealed answer line.
    ''' </summary>
    Private Process As New List(Of String)              ' ***** 解き方の内容 *****
    ''' <summary>
    ''' Paint tokens for PicProcess: each entry splits on '#' into tokens, and each token splits on
    ''' '@' into text, font name, colour marker, x and y.
    ''' </summary>
    Private ProcessData As New List(Of String)          ' ***** 解き方ペイント用データ *****

    ''' <summary>
    ''' Hint lines for the current step; cleared when the step is answered or skipped.
    ''' </summary>
    Private Advice As New List(Of String)               ' ***** 解き方の内容 *****
    ''' <summary>
    ''' Paint tokens for PicAdvice, in the same '#'/'@' layout as ProcessData.
    ''' </summary>
    Private AdviceData As New List(Of String)           ' ***** 解き方ペイント用データ *****

    ''' <summary>
    ''' Font-name field value in a paint token that selects MyFont instead of the Meiryo font.
    ''' </summary>
    Private Const MyF As String = "MyF"                 ' ***** フォント ******
    ''' <summary>
    ''' Private font loaded from the Parts folder; Skin creates it at size 13 for both text boxes,
    ''' and each Paint handler assigns a new size 12.5 instance to it for drawing.
    ''' </summary>
    Private MyFont As Font                              ' ***** 専用フォント ******
    ''' <summary>
    ''' False until the first solution data exists; while False, PicProcess paints an empty white
    ''' box.
    ''' </summary>
    Private Permit As Boolean                           ' ***** 解き方ペイント許可フラグ *****
    Private YL As Single                                ' ***** ペイントされる領域の一番下の値 *****
    ''' <summary>
    ''' Horizontal origin shift for PicProcess, applied only when negative.
    ''' </summary>
    Private OX As Single                                ' ***** 原点Ｘ値 *****
    ''' <summary>
    ''' Vertical origin shift of the solution drawing: 0 when everything fits, otherwise a value
    ''' between MaxOY and 0 taken from the scroll bar.
    ''' </summary>
    Private OY As Single                                ' ***** 原点Ｙ値 *****
    ''' <summary>
    ''' Vertical origin shift of the hint drawing, handled like OY but against MaxOYAdvice.
    ''' </summary>
    Private OYAdvice As Single                          ' ***** 原点Ｙ値 *****
    ''' <summary>
    ''' PicProcess height minus the drawing height from GetWorldHeight; negative only when content
    ''' overflows, and its size is then the farthest the drawing can scroll up.
    ''' </summary>
    Private MaxOY As Single                             ' ***** ムービング最大値 *****
    Private MaxOYAdvice As Single                       ' ***** ムービング最大値 *****
    Private MaxOX As Single                             ' ***** ムービング最大値 *****
    ''' <summary>
    ''' LFU and LFH are added together with 10 to the last token's y in GetWorldHeight to leave
    ''' space below the final line.
    ''' </summary>
    Private Const LFU As Integer = 22                   ' ***** 上段　行間 *****
    Private Const LFH As Integer = 11                   ' ***** 行間半分 *****
    ''' <summary>
    ''' Colour markers matched against the third '@' field of each paint token; only the paint
    ''' handlers interpret them, mapping each to a brush.
    ''' </summary>
    Private Const Blk As String = "ð"                 ' ***** 黒文字 *****
    Private Const Gry As String = "ñ"                 ' ***** 灰文字 *****
    Private Const Blu As String = "ò"                 ' ***** 青文字 *****
    Private Const Red As String = "ó"                 ' ***** 赤文字 *****
    Private Const Grn As String = "ô"                 ' ***** 緑文字 *****
    Private Const Yel As String = "õ"                 ' ***** 黄文字 *****
    ''' <summary>
    ''' Font file loaded from the Parts folder under the startup path, both by Skin and by each
    ''' paint.
    ''' </summary>
    Private Const BaseFontName As String = "MathAppli.ttf"      ' ***** ベースになるフォント名 *****

    ''' <summary>
    ''' Width term for the rule drawn under the closing line; EndHandling derives it from the
    ''' largest token x of that line.
    ''' </summary>
    Private KotaeLineMeasure As Single                  ' ***** 解答線描画用変数 *****
    ''' <summary>
    ''' y of that rule, set by EndHandling to the largest token y of the closing line plus 22.
    ''' </summary>
    Private KotaeLineYL As Single                       ' ***** 解答線描画用変数 *****
    ''' <summary>
    ''' When True, the next PicProcess paint only clears the box and resets this flag, skipping one
    ''' draw.
    ''' </summary>
    Private GraphicsClear As Boolean 'ペインとクリア'   ' ***** グラフィクスペインとクリアするかどうかのフラグ *****
    ''' <summary>
    ''' Scroll position worked out by the mouse-wheel handler before it is written back to the bar.
    ''' </summary>
    Private MouseValue As Integer                       ' ***** マウス・ホイールの値 *****

    '*****【分数計算】ここからここに追加  ******************************************************************************
    Private Course As String                            ' ***** 講座名 *****
    ''' <summary>
    ''' Generated equations for the current course; QNmbr selects the one shown in TxtEq.
    ''' </summary>
    Private Equation As New List(Of String)             ' ***** 問題数のだけの装飾してある１次方程式文字列 *****
    ''' <summary>
    ''' Zero-based index into Equation; BtnNextEquation_Click raises it by one per problem.
    ''' </summary>
    Private QNmbr As Integer                            ' ***** 問題番号 *****
    '*****【分数計算】ここまで追加  ******************************************************************************


    '*****【処理する事】フォームロード時スキンを設定
    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load


        '*****【分数計算】ここからここに追加  ******************************************************************************
        Course = FormChoice.Course
        '*****【分数計算】ここまで追加  ******************************************************************************

        '*****【処理する事】スキン処理
        Skin()

        '*****【処理する事】イニシャライズ
        Initialize()

        '*****【分数計算】ここからここに追加  ******************************************************************************
        ' 講座によってテキストエリアに文字入れるかどうか
        If Course <> "Challenge" Then
            ' Runs after Skin and Initialize because Initialize clears TxtEq, which SetQuestion
            ' then fills; Challenge skips it so the student types an equation of their own.
            SetQuestion()
        End If
        '*****【分数計算】ここまで追加  ******************************************************************************

    End Sub

    '*****【分数計算】ここからここに追加  ******************************************************************************
    '#############################################################################
    ' ***** 関数名    SetQuestion                                             *****
    ' ***** 機能      問題数ぶんの装飾してある１次方程式文字列を再生する     *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  修正箇所:２箇所　追加あり                              *****
    '#############################################################################
    Private Sub SetQuestion()

        ' A new BuildEquation replaces Equation on every call, including after
        ' BtnNextEquation_Click has advanced QNmbr, and only the entry at QNmbr is shown.
        Dim BEs As New BuildEquation(Course)            ' ***** Equation をまとめて作成 *****
        Equation = BEs.ResultEquation

        ' The generated problem is read-only on a control-coloured background so it can't be
        ' edited; QNmbr has to stay below Equation.Count or this index throws.
        TxtEq.Text = Equation(QNmbr)
        TxtEq.ReadOnly = True
        TxtEq.BackColor = SystemColors.Control
        ' Setting TxtEq.Text has just fired TxtEq_TextChanged, which enables BtnStart for text
        ' longer than one character, so focus can move to it here.
        BtnStart.Select()

        ' Standard style and disabled until EndHandling switches it to Flat and enables it once
        ' the current problem is finished.
        BtnNextEquation.FlatStyle = FlatStyle.Standard
        BtnNextEquation.Enabled = False

        Dim Cnt As Integer = Equation.Count             ' ***** 問題数を取得 *****

        ' Shows the total and then the current number: with 10 problems and QNmbr 0 the label
        ' reads 10問中1問目.
        LblQNumber.Text = Cnt & "問中" & QNmbr + 1 & "問目"
        ' A two-digit total makes the text longer, so the label is placed again against the right
        ' edge of PicProcess using its current width.
        If Cnt.ToString.Length = 2 Then
            LblQNumber.Location = New Point(PicProcess.Location.X + PicProcess.Width - LblQNumber.Width, PicProcess.Location.Y - LblQNumber.Height)
        End If

        もう一度AToolStripMenuItem.Enabled = False
        問題シートPToolStripMenuItem.Enabled = False

    End Sub

    '#############################################################################
    ' ***** 関数名    Skin                                                    *****
    ' ***** 機能      スキン設定処理                                          *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub Skin()


        ' Families(0) is the first family in the loaded font file; the collection is disposed once
        ' the Font object has been created from it.
        Dim PT As New Drawing.Text.PrivateFontCollection()                  ' ***** ベースとなるフォント生成 *****
        PT.AddFontFile(Application.StartupPath & "\Parts\" & BaseFontName)  ' ***** ベースとなるフォント生成 *****
        MyFont = New Font(PT.Families(0), 13)                               ' ***** 生成されたフォントのサイズ指定 *****
        PT.Dispose()                                                        ' ***** ベースとなるフォント破棄 *****

        ' Common gap between controls in pixels, also used as the outer margin.
        Const X00 As Integer = 12                  '***** X軸開始位置 *****

        ' Width of both single-line text boxes.
        Const XL1 As Integer = 222                 '***** テキスト左第１列幅 *****
        ' Width of both picture boxes.
        Const XL2 As Integer = 300                  '***** テキストエリアの２列目の幅 *****
        ' Height of PicAdvice; inside this method it shadows the YL field.
        Const YL As Integer = 150                  '***** テキストエリアの長さ *****
        ' Starting height of PicProcess, replaced near the end of this method to reach down to
        ' BtnJudge.
        Const YL310 As Integer = 310                '***** テキストエリアの長さ *****
        ' Height of both text boxes.
        Const YE As Integer = 27                    '***** テキストの位置を補正する値 *****

        With LblLinearEq
            ' Controls are stacked from below the menu strip, each one placed from the previous
            ' control's Location and size, so these blocks must run in this order.
            .Location = New Point(X00, MenuStrip1.Location.Y + MenuStrip1.Height + X00)
        End With

        With TxtEq
            .Location = New Point(X00, LblLinearEq.Location.Y + LblLinearEq.Height)
            .Size = New Size(XL1, YE)
            .Font = MyFont
        End With

        '*****【分数計算】ここからここに追加  ******************************************************************************
        If Course = "Challenge" Then
            ' 講座によってテキストエリアに文字入れるかどうか
            LblQNumber.Visible = False
        End If
        '*****【分数計算】ここまで追加  ******************************************************************************


        With LblProcess
            .Location = New Point(X00, TxtEq.Location.Y + TxtEq.Height + X00)
        End With

        With PicProcess
            .Location = New Point(LblProcess.Location.X, LblProcess.Location.Y + LblProcess.Height)
            .Width = XL2
            .Height = YL310
            .TabStop = False
            .BackColor = SystemColors.Window
        End With
        ' Sits just above the top right corner of PicProcess, with its right edge flush to the
        ' box.
        LblQNumber.Location = New Point(PicProcess.Location.X + PicProcess.Width - LblQNumber.Width, PicProcess.Location.Y - LblQNumber.Height)

        ' The bar is made a child of the picture box, so its location is relative to the box and
        ' it sits inside the drawing area on the right edge; the mouse-wheel handler finds it
        ' through this parent link.
        With VSBProcess
            .Parent = PicProcess
            .Location = New Point(PicProcess.Width - .Width, 0) ' ***** 貼り付け場所 *****
            .Enabled = False      ' ***** 移動　有り *****
        End With

        With LblAdvice
            ' The right column starts one gap to the right of PicProcess and lines up with
            ' LblProcess.
            .Location = New Point(PicProcess.Location.X + PicProcess.Width + X00, LblProcess.Location.Y)
        End With

        With PicAdvice
            .Location = New Point(LblAdvice.Location.X, PicProcess.Location.Y)
            .Size = New Size(XL2, YL)
        End With

        With VSBAdvice
            .Parent = PicAdvice
            .Location = New Point(PicAdvice.Width - .Width, 0)  ' ***** 貼り付け場所 *****
            .Height = PicAdvice.Height                          ' ***** スクロール可能領域 *****
            .Enabled = False      ' ***** 移動　有り *****
        End With

        With BtnStart
            ' Start, next, answer label, answer box and judge button stack down the right column
            ' under PicAdvice.
            .Location = New Point(PicAdvice.Location.X, PicAdvice.Location.Y + PicAdvice.Height + X00)
        End With

        With BtnNext
            .Location = New Point(BtnStart.Location.X, BtnStart.Location.Y + BtnStart.Height + X00)
        End With

        With LblAns
            .Location = New Point(BtnNext.Location.X, BtnNext.Location.Y + BtnNext.Height + X00)
        End With

        With LblRemain
            ' The remaining-characters label sits on the same row as LblAns, right after it.
            .Location = New Point(LblAns.Location.X + LblAns.Width, LblAns.Location.Y)
        End With

        With TxtMyAns
            .Location = New Point(LblAns.Location.X, LblAns.Location.Y + LblAns.Height)
            .Size = New Size(XL1, YE)
            .Font = MyFont
        End With

        With BtnJudge
            .Location = New Point(TxtMyAns.Location.X, TxtMyAns.Location.Y + TxtMyAns.Height + X00)
        End With

        With BtnThrough
            .Location = New Point(BtnJudge.Location.X + BtnJudge.Width + X00, BtnJudge.Location.Y)
            .Size = New Size(80, 27)
        End With

        ' Hidden because it is only a text-measuring helper and is never shown.
        With LblDmy
            .Visible = False
        End With

        ' PicProcess is stretched so its bottom lines up with the bottom of BtnJudge, and its
        ' scroll bar is resized to match.
        PicProcess.Height = BtnJudge.Location.Y + BtnJudge.Height - PicProcess.Location.Y
        VSBProcess.Height = PicProcess.Height

        '*****【分数計算】ここからここに追加  ******************************************************************************
        If Course <> "Challenge" Then
            ' 講座によってテキストエリアに文字入れるかどうか
            With BtnNextEquation
                ' Right-aligned under PicAdvice on the BtnThrough row and given the same size as
                ' that button.
                .Location = New Point(PicAdvice.Location.X + PicAdvice.Width - .Width, BtnThrough.Location.Y)
                .Size = BtnThrough.Size
                .ForeColor = Color.Blue
                .Enabled = False
            End With
        Else
            BtnNextEquation.Visible = False
        End If
        '*****【分数計算】ここまで追加  ******************************************************************************

        Me.Left = My.Settings.Left
        ' Restores the window position saved by FormMain_Closed.
        Me.Top = My.Settings.Top

        ' Width runs to the right edge of PicAdvice plus one gap: PicProcess at x 12 and 300 wide
        ' puts PicAdvice at x 324, so the width is 324 + 300 + 12 = 636.
        ClientSize = New Size(PicAdvice.Location.X + PicAdvice.Width + X00, PicProcess.Location.Y + PicProcess.Height + X00)

        FormBorderStyle = FormBorderStyle.FixedSingle       ' ***** サイズ変更 禁止 *****
        MaximizeBox = False

    End Sub

    '#############################################################################
    ' ***** 関数名    Initialize                                              *****
    ' ***** 機能      メニューに戻り、描画に関するイニシャライズを行う        *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  修正箇所１箇所                                         *****
    '#############################################################################
    Private Sub Initialize()

        ' Puts the form back into the waiting-for-an-equation state, with every step button off
        ' and both panes emptied and repainted; BtnStart comes back on through TxtEq_TextChanged
        ' once enough text is typed.
        BtnStart.Enabled = False
        BtnNext.Enabled = False
        BtnJudge.Enabled = False
        BtnThrough.Text = "スルー"
        BtnThrough.Enabled = False
        ' Clearing the text fires TxtEq_TextChanged, which does nothing for empty text, so
        ' BtnStart stays disabled.
        TxtEq.Text = ""
        TxtEq.Enabled = True
        TxtEq.Focus()                                       ' *****【引き算】追加
        TxtMyAns.Text = ""
        TxtMyAns.Enabled = False
        LblAns.Enabled = False
        Advice.Clear()
        AdviceData.Clear()
        PicAdvice.Invalidate()
        VSBAdvice.Enabled = False
        ' Permit is left as it was, so PicProcess keeps painting, but the empty ProcessData gives
        ' it nothing to draw.
        Process.Clear()
        ProcessData.Clear()
        PicProcess.Invalidate()

        '*****【分数計算】ここからここに追加  ******************************************************************************
        LblRemain.Text = ""
        '*****【分数計算】ここまで追加  ******************************************************************************


    End Sub

    '#############################################################################
    '
    '
    '
    ' ***** 関数名    Main                                                    *****
    ' ***** 機能      各データを用意する主処理                                *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  修正箇所 ＊＊か所                                       *****
    '#############################################################################
    Private Sub Main()

        '----------------------------------------------------------  


        On Error GoTo L0 'エラー検出時GoToL0に飛ぶ

        ' Any runtime error from here on, including one raised inside the helper classes, jumps to
        ' the L0 handler. The text is trimmed and full-width minus signs are turned into
        ' half-width ones before validation, so IsOKAsFormula, IsLinear and LinearEq all receive
        ' the same normalised string.
        Dim EqStr As String = TxtEq.Text

        ' ***** 文字の左右の空白を削除する *****
        EqStr = EqStr.Trim()

        '*****【分数計算】ここからここに追加  ******************************************************************************

        ' ***** 全角マイナスを半角マイナスに変換する *****
        EqStr = EqStr.Replace("－", "-")

        '*****【分数計算】ここまで追加  ******************************************************************************

        ' ***** 式として正しいかどうか *****
        Dim IOAF As New IsOKAsFormula(EqStr)

        ' Each message from IsOKAsFormula becomes one line of the dialog, followed by a request to
        ' type the equation again.
        If IOAF.ResultIsCorrect = False Then
            BtnNext.Enabled = False
            Dim ErrMsg As List(Of String) = IOAF.ResultErrorMessage

            Dim Msg As String = ""
            For Each Str As String In ErrMsg
                Msg &= Str & vbCrLf
            Next
            Msg &= "もう一度式を入れ直してください。"

            Dim r As DialogResult = MessageBox.Show(Me, Msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' With an OK-only box this resets the form and sets Err, which makes the F1 path stop
            ' before it reads any step data.
            If r = DialogResult.OK Then
                Initialize()
                Err = True
                Exit Sub
            End If
        End If

        ' ***** 式が１次方程式を解く問題として適切かどうか *****
        Dim IL As New IsLinear(EqStr)

        ' Process starts with a heading line followed by the normalised equation; BuildPaintData
        ' lays it out for PicProcess, and SetVSBProcess sets the scroll range from the result.
        If IL.ResultIsLinear = True Then
            Process.Add("１次方程式を解きます。" & vbCr & Space(3) & EqStr)
            ' ***** Process を ProcessData に変換 *****
            ' ***** ※解答処理が無いので変換はここで “一度だけ行う” *****
            Dim BPD As New BuildPaintData(Process, PicProcess)
            ProcessData = BPD.Result
            Permit = True
            PicProcess.Invalidate()
            SetVSBProcess()

            ' ***** 解答処理を進める *****
            Dim LEQ As New LinearEq(EqStr)
            ' The LinearEq results are kept in fields; Msg, RightAns and Hint are read later with
            ' the shared index Odr.
            Msg = LEQ.ResultMsg
            RightAns = LEQ.ResultRightAns
            Hint = LEQ.ResultHint
            HelpTimes = LEQ.ResultHelpTimes
            BtnThrough.Text = "スルー(" & HelpTimes & ")"
            ' Each accepted equation starts at step 0 with no skips used.
            Odr = 0
            Help = 0
        Else
            BtnNext.Enabled = False
            Dim Msg As String = "「x」の１次方程式を解く問題としては不適切です。" & vbCrLf & "もう一度式を入れ直してください。"
            Dim r As DialogResult = MessageBox.Show(Me, Msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            If r = DialogResult.OK Then
                Initialize()
                Err = True
                Exit Sub

            End If
        End If
        ' Keeps the normal path from falling into the error handler below.
        Exit Sub

L0:     '***** エラーのあと *****
        ' Reached only through On Error; like the rejection branches, it resets the form and sets
        ' Err.
        BtnNext.Enabled = False

        Dim Ms As String = "申し訳ありません。エラーです。" & vbCrLf & "問題を替えてください。"

        Dim re As DialogResult = MessageBox.Show(Me, Ms, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
        If re = DialogResult.OK Then
            Initialize()
            Err = True
        Else
            Exit Sub
        End If

    End Sub

    '#############################################################################
    ' ***** 関数名    PicProcess_Paint                                        *****
    ' ***** 機能      PicProcess にペイントする為のイベントハンドラー         *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  修正箇所１箇所（まだペインしてない事象の対応）         *****
    '#############################################################################
    Private Sub PicProcess_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PicProcess.Paint

        ' Before any solution data exists the box is simply cleared.
        If Permit = False Then
            e.Graphics.Clear(SystemColors.Window)
            Exit Sub
        End If

        ' GraphicsClear gives exactly one blank paint and then resets itself.
        If GraphicsClear = True Then
            e.Graphics.Clear(SystemColors.Window)
            GraphicsClear = False
            Exit Sub                                    ' *****【分数計算】追加
        End If

        ' ***** 原点をシフト *****
        If OY < 0 Then e.Graphics.TranslateTransform(0, OY)
        ' Offsets are zero or negative, and a negative one moves the origin up or left; with OY at
        ' -60, a token whose y works out to 10 is drawn at -50, above the visible edge.
        If OX < 0 Then e.Graphics.TranslateTransform(OX, 0)

        ' X00 and Y00 inset the drawing by 10 pixels; LS is 10 / 10 = 1, so token coordinates are
        ' used unscaled.
        Const X00 As Single = 10
        Const Y00 As Single = 10
        Const FS As Single = 10             ' ***** フォントサイズ *****
        Const LS As Single = FS / 10        ' ***** 表示位置のサイズと指定されたフォントサイズの比率 *****

        '------------------------------------
        ' ***** フォントをセットする *****
        Dim PT As New Drawing.Text.PrivateFontCollection()
        ' The private font file is loaded again on every paint and the objects are disposed at the
        ' end of the handler.
        PT.AddFontFile(Application.StartupPath & "\Parts\" & BaseFontName)
        MyFont = New Font(PT.Families(0), 12.5)                 ' ***** 英数用の専用フォントに変更        
        ' Tokens whose font field is not MyF are drawn in Meiryo at size 10.
        Dim Fnt As New Font("メイリオ", FS)    ' ***** 漢字混じりの文字は XP 現行のフォント *****


        '-----------文字描画------------
        For Each Da As String In ProcessData                    ' ***** 先頭行 *****
            '--------------------------------------
            Dim Das() As String = Da.Split("#"c)
            ' Each '#' token is one piece of text with its own font, colour and position, and it
            ' must have at least five '@' fields or the indexing below throws.
            For Each D As String In Das
                Dim Dsa() As String = D.Split("@"c)             ' ***** 文字と書式指定を分ける *****
                Dim Ltr As String = Dsa(0)
                Dim Ftnm As String = Dsa(1)
                Dim Fnt2 As Font
                If Ftnm = MyF Then
                    Fnt2 = MyFont                                   ' ***** 英数用の専用フォントに変更 *****
                Else
                    Fnt2 = Fnt
                End If
                Dim n As String = Dsa(2)
                ' Black is the default, so a marker that matches none of the cases draws black
                ' here.
                Dim ltrcolor As Brush = Brushes.Black
                ' ***** ********** *****
                ' ***** 色指定処理 *****
                ' ***** ********** *****
                Select Case n
                    Case Blk
                        ltrcolor = Brushes.Black
                    Case Gry
                        ltrcolor = Brushes.Gray
                    Case Blu
                        ltrcolor = Brushes.Blue
                    Case Red
                        ltrcolor = Brushes.Crimson
                    Case Grn
                        ltrcolor = Brushes.LimeGreen
                    Case Yel
                        ltrcolor = Brushes.Yellow
                End Select
                ' Position is the inset plus the coordinate times LS: an x field of 25 is drawn at
                ' 35 pixels before the origin shift.
                Dim Xp As Single = X00 + CSng(Dsa(3)) * LS
                Dim Yp As Single = Y00 + CSng(Dsa(4)) * LS
                '***** 文字列描画開始 *****
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                e.Graphics.DrawString(Ltr, Fnt2, ltrcolor, Xp, Yp)
            Next

            ' An entry containing 答 also gets a horizontal rule drawn under it, using the values
            ' EndHandling stored in KotaeLineMeasure and KotaeLineYL.
            If Da.Contains("答") = True Then

                ' ***** ********** *****
                ' ***** 解答線描画 *****
                ' ***** ********** *****
                Dim Pt1 As Point            '*****【分数計算】追加
                Dim Pt2 As Point            '*****【分数計算】追加

                Const LF As Integer = 5                         ' ***** ラインフィード *****


                ' ***** XL_ と YL_ と AnswerData(0) を XL と YL に変換する *****
                Dim ALX1 As Integer = 0 - LF + X00 + 50         ' ***** 開始X座標 *****変化有り
                Dim ALY1 As Integer = KotaeLineYL + Y00         ' ***** 開始Y座標 *****
                Dim ALX2 As Integer = CInt(X00 + KotaeLineMeasure) + 50 + LF
                Dim ALY2 As Integer = ALY1                      ' ***** 開始Y座標 *****

                Pt1 = New Point(ALX1, ALY1)
                Pt2 = New Point(ALX2, ALY2)

                e.Graphics.DrawLine(Pens.Black, Pt1, Pt2)

            End If

        Next

        PT.Dispose()
        MyFont.Dispose()
        Fnt.Dispose()

    End Sub

    '#############################################################################
    ' ***** 関数名    PicAdvice_Paint                                         *****
    ' ***** 機能      PicAdvice にペイントする為のイベントハンドラー          *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub PicAdvice_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PicAdvice.Paint

        ' With no advice the handler returns without drawing, leaving the control's own
        ' background.
        If AdviceData.Count = 0 Then
            Exit Sub
        End If
        ' The box is cleared before the origin shift so the whole visible area starts blank.
        e.Graphics.Clear(SystemColors.Window)

        ' ***** 原点をシフト *****
        If OYAdvice < 0 Then e.Graphics.TranslateTransform(0, OYAdvice)

        Const X00 As Single = 10
        Const Y00 As Single = 10
        Const FS As Single = 10             ' ***** フォントサイズ *****
        Const LS As Single = FS / 10        ' ***** 表示位置のサイズと指定されたフォントサイズの比率 *****


        Dim PT As New Drawing.Text.PrivateFontCollection()
        PT.AddFontFile(Application.StartupPath & "\Parts\" & BaseFontName)
        ' ***** 英数用の専用フォントに変更 *****
        MyFont = New Font(PT.Families(0), 12.5)

        ' ***** 漢字混じりの文字は XP 現行のフォント *****
        Dim Fnt As New Font("メイリオ", FS)

        '-------------------------------------------------------------------------------
        ' ***** 先頭行 *****
        Dim Y_Lf As Single = Y00
        ' If the first entry contains ¥, every line is pushed down by another 10 pixels (start y
        ' 20 instead of 10).
        If AdviceData(0).Contains("¥") = True Then Y_Lf = Y00 * 2


        For Each Da As String In AdviceData

            Dim Das() As String = Da.Split("#"c)

            For Each D As String In Das
                Dim Dsa() As String = D.Split("@"c)             ' ***** 文字と書式指定を分ける *****
                Dim Ltr As String = Dsa(0)
                Dim Ftnm As String = Dsa(1)
                Dim Fnt2 As Font
                If Ftnm = MyF Then
                    Fnt2 = MyFont                                   ' ***** 英数用の専用フォントに変更 *****
                Else
                    Fnt2 = Fnt
                End If
                Dim n As String = Dsa(2)
                Dim ltrcolor As Brush
                ' ***** ********** *****
                ' ***** 色指定処理 *****
                ' ***** ********** *****
                Select Case n
                    Case Blk
                        ltrcolor = Brushes.Black
                    Case Gry
                        ltrcolor = Brushes.Gray
                    Case Blu
                        ltrcolor = Brushes.Blue
                    Case Red
                        ltrcolor = Brushes.Crimson
                    Case Grn
                        ltrcolor = Brushes.LimeGreen
                    ' Unlike PicProcess_Paint, a marker that matches none of the cases falls to
                    ' yellow here.
                    Case Else
                        ltrcolor = Brushes.Yellow
                End Select
                Dim Xp As Single = X00 + CSng(Dsa(3)) * LS
                Dim Yp As Single = Y_Lf + CSng(Dsa(4)) * LS
                '***** 文字列描画開始 *****
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                e.Graphics.DrawString(Ltr, Fnt2, ltrcolor, Xp, Yp)
            Next

        Next
        PT.Dispose()
        MyFont.Dispose()
        Fnt.Dispose()

    End Sub

    '#############################################################################
    ' ***** 関数名    GetWorldHeight                                            *****
    ' ***** 機能      ワールド(世界)の高さを求める                            *****
    ' ***** 引数      Data 解き方データ　WorldEndX　解き方の高さ　 　　      *****
    ' ***** 戻り値     なし                                                    *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Function GetWorldHeight(ByVal Data As List(Of String)) As Single

        '------------------------------------
        ' ***** 解き方の末尾を求める *****
        Dim YW As Single

        ' Height is taken from the last token of the last entry, as the lowest point, plus 22 + 11
        ' + 10: a last y of 280 gives 323. Data must not be empty, or Last throws.
        Dim Das() As String = Data.Last.Split("#"c)
        Dim Dsa() As String = Das.Last.Split("@"c)         ' ***** 文字と書式指定を分ける *****
        YW = CSng(Dsa(4)) + LFH + LFU + 10
        '-------------------------------
        Return YW

    End Function

    '#############################################################################
    ' ***** 関数名    SetVSBProcess                                           *****
    ' ***** 機能      解き方のスライダーの長さを設定する                      *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub SetVSBProcess()
        ' With the box 400 high and the drawing 523, MaxOY is -123: the bar is enabled and set to
        ' its maximum, which maps to OY = MaxOY, so the newest line is in view. When the drawing
        ' fits, OY goes back to 0 and the bar is disabled.
        MaxOY = PicProcess.Height - GetWorldHeight(ProcessData)
        If MaxOY < 0 Then
            OY = MaxOY
            VSBProcess.Enabled = True                 ' ***** 移動　有り *****
            VSBProcess.Value = VSBProcess.Maximum
        Else
            OY = 0
            VSBProcess.Enabled = False                 ' ***** 移動　有り *****
        End If
    End Sub

    '#############################################################################
    ' ***** 関数名    SetVSBAdvice                                            *****
    ' ***** 機能      アドバイスのスライダーの長さを設定する                  *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub SetVSBAdvice()
        ' Unlike SetVSBProcess, this leaves OYAdvice and the bar position as they were while the
        ' advice is taller than the box; advice that fits is drawn from its top.
        MaxOYAdvice = PicAdvice.Height - GetWorldHeight(AdviceData)
        If MaxOYAdvice < 0 Then
            VSBAdvice.Enabled = True                 ' ***** 移動　有り *****
        Else
            OYAdvice = 0
            VSBAdvice.Enabled = False                 ' ***** 移動　有り *****
        End If
    End Sub

    '#############################################################################
    ' ***** 関数名    VSBProcess_Scroll                                       *****
    ' ***** 機能      プロセスのスライダーの制御                              *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub VSBProcess_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles VSBProcess.Scroll

        ' Maps the bar value linearly onto 0 to MaxOY: Value 0 gives 0 (top), Value at Maximum
        ' gives MaxOY (bottom). With Maximum 100, Value 50 and MaxOY -120, OY becomes -60.
        OY = VSBProcess.Value * MaxOY / VSBProcess.Maximum
        PicProcess.Invalidate()

    End Sub

    '#############################################################################
    ' ***** 関数名    VSBAdvice_Scroll                                        *****
    ' ***** 機能      アドバイスのスライダーの制御                            *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub VSBAdvice_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles VSBAdvice.Scroll

        ' Same linear mapping for the hint box: Value 0 gives 0, Value at Maximum gives
        ' MaxOYAdvice.
        OYAdvice = VSBAdvice.Value * MaxOYAdvice / VSBAdvice.Maximum
        PicAdvice.Invalidate()

    End Sub

    '#############################################################################
    ' ***** 関数名    PictureBox_MouseWheel                                   *****
    ' ***** 機能      マウスホイールの値                                      *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  PicProcess_MouseWheel                                   *****
    '#############################################################################
    Private Sub PictureBox_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PicProcess.MouseWheel, PicAdvice.MouseWheel

        ' One handler serves both picture boxes; the bar is found among the sender's child
        ' controls, which Skin set up through Parent.
        Dim Pit As PictureBox = CType(sender, PictureBox)   ' ***** どのピクチャーかを確かめる *****
        Dim Vs As New VScrollBar                            ' ***** スクロールバー *****
        For Each Itm As Control In Pit.Controls             ' ***** コントロールのスキャン *****
            If TypeOf Itm Is VScrollBar Then Vs = CType(Itm, VScrollBar)
        Next
        If Vs.Enabled = False Then Exit Sub                 ' ***** スクロールさせない *****
        MouseValue = Vs.Value                               ' ***** その時の値 *****
        ' A positive Delta (wheel up) moves 5 bar units toward the top and a negative one 5 toward
        ' the bottom; the result is clamped to Minimum through Maximum before assignment, because
        ' a Value outside that range throws.
        If e.Delta > 0 Then
            MouseValue -= 5
        Else
            MouseValue += 5
        End If
        If MouseValue >= Vs.Maximum Then MouseValue = Vs.Maximum
        If MouseValue <= Vs.Minimum Then MouseValue = Vs.Minimum
        Vs.Value = MouseValue
        ' ***** 移動する *****
        If Vs Is VSBProcess Then
            ' Converts the new bar value to an origin shift with the same mapping as the Scroll
            ' handlers, picked by which bar was found.
            OY = VSBProcess.Value * MaxOY / VSBProcess.Maximum
        Else
            OYAdvice = VSBAdvice.Value * MaxOYAdvice / VSBAdvice.Maximum
        End If
        ' ***** 再表示 *****
        Pit.Invalidate()


    End Sub

    '#############################################################################
    ' ***** 関数名    Asterisk                                                *****
    ' ***** 機能      変数に代入された答え(文字列)をアスタリスクに変換する    *****
    ' ***** 戻り値     Len(Ltrs.Length)        【実策】＊＊＊＊＊＊＊＊＊＊＊  *****
    ' ***** 機能説明  修正箇所 ＊＊か所                                       *****
    '#############################################################################
    Private Function Asterisk(ByVal Ltrs As String) As String

        ' ***** 文字の長さ *****
        Dim Ln As Integer = Ltrs.Length

        ' Hides the answer but shows its length: one □ per character up to 10, otherwise a short
        ' form. "x=3" gives □□□, and a 12-character answer gives □…12文字.
        Dim Masked As String = ""

        If Ln > 10 Then
            Masked = "□…" & Ln.ToString & "文字"

        Else
            For i As Integer = 1 To Ln
                Masked &= "□"
            Next
        End If
        Return Masked
    End Function
    '#############################################################################
    ' ***** 関数名    UnderLine                                               *****
    ' ***** 機能      変数に代入された答えの長さの下線を作成する              *****
    ' ***** 戻り値     文字列                                                 *****
    ' ***** 機能説明  修正箇所 ＊＊か所                                       *****
    '#############################################################################
    Private Function UnderLine(ByVal Ltrs As String) As String

        LblDmy.Text = Ltrs
        ' ***** 文字列の長さ *****
        Dim Ln As Integer = LblDmy.Width
        Dim Bar As String = ""

        While LblDmy.Width <= Ln
            Bar &= "‾"
            LblDmy.Text = Bar
        End While
        Bar = Bar & "‾"

        Return Bar


    End Function


    'メニューバーファイル「もう一度」クリック時の処理
    Private Sub もう一度AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles もう一度AToolStripMenuItem.Click

        ' Resets the panes and buttons but keeps Course, QNmbr and Equation, so the equation box
        ' is left empty until the student types again.
        Initialize()

    End Sub

    'メニューバーファイル「閉じる」クリック時の処理
    Private Sub 閉じるCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 閉じるCToolStripMenuItem.Click


        ' Closing runs FormMain_Closed, which saves the position and brings back the choice form.
        Me.Close()

    End Sub

    'メニューバーヘルプ「操作説明」クリック時の処理
    Private Sub 操作説明MToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 操作説明MToolStripMenuItem.Click


        '***** 【キーボードショートカット】中項目に表示 htmlを開く処理
        Diagnostics.Process.Start(Application.StartupPath & "\Parts\index.html")

    End Sub

    'メニューバーヘルプ「バージョン情報」クリック時の処理
    Private Sub バージョン情報AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles バージョン情報AToolStripMenuItem.Click

        ' Shown modal to this form and disposed once it is dismissed.
        Dim Aboutbox As New AboutBox1
        Aboutbox.ShowDialog(Me)
        Aboutbox.Dispose()

    End Sub

    '#############################################################################
    ' ***** 関数名    TxtEq_PreviewKeyDown                                    *****
    ' ***** 機能      １次方程式記入欄でEnterが押された時の処理               *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  コメント アルゴリズム等を記録する                      *****
    '#############################################################################
    Private Sub TxtEq_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles TxtEq.PreviewKeyDown

        ' Nothing happens while the equation box is empty, whatever key is pressed.
        If TxtEq.Text = "" Then
            Exit Sub

        End If

        ' F1 solves the typed equation and shows every step at once instead of step by step.
        If e.KeyCode = Keys.F1 Then

            If TxtEq.Text = "" Then
                TxtEq.Enabled = True
                TxtEq.Focus()
            Else
                ' BtnNext is enabled first and Main switches it off again when the equation is
                ' rejected, just as on the start button path.
                BtnNext.Enabled = True
                BtnStart.Enabled = False
                Main()

                ' On rejection Main has already reset the form; the flag is cleared so the next
                ' attempt starts clean.
                If Err = True Then
                    Err = False
                    Initialize()
                    Exit Sub
                Else
                    ' Adds each step message and, when not empty, its indented answer until
                    ' RightAns reaches "end". That index goes to EndHandling, which uses the Msg
                    ' at the same index as the closing line and rebuilds the paint data, so these
                    ' lines first appear on screen then.
                    Dim I As Integer = 0
                    While RightAns(I) <> "end"
                        Process.Add(Msg(I))
                        If RightAns(I) <> "" Then Process.Add(Space(3) & RightAns(I))
                        I += 1
                    End While

                    EndHandling(I)                                      ' ***** 最後のメッセージだけにするための処理 *****

                End If

            End If
            ' After a full walk-through the equation can no longer be edited and stepping stays
            ' off.
            TxtEq.Enabled = False
            BtnNext.Enabled = False
        End If
        Exit Sub

    End Sub
    '#############################################################################
    ' ***** 関数名    TxtEq_KeyPress                                          *****
    ' ***** 機能      テキストエリアに入れられる文字を制限する処理            *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  コメント アルゴリズム等を記録する                      *****
    '#############################################################################
    Private Sub TxtEq_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtEq.KeyPress

        ' Only x, digits, - + = ) . / and Backspace get through; any other key is swallowed by
        ' setting Handled.
        Dim key As String = e.KeyChar

        Select Case True

            Case key = "x", (key >= "0" And key <= "9"), key = "-", key = "+", key = "=", key = ")", key = ".", key = "/", key = vbBack
                    e.KeyChar = e.KeyChar

            ' Typing ( also inserts a closing bracket: ) is written at the caret, the caret moves
            ' back one, and the ( then lands in front of it. With "2" and the caret at the end,
            ' the box ends up as "2()" with the caret between the brackets.
            Case key = ("(")
                TxtEq.SelectedText = ")"
                TxtEq.SelectionStart -= 1

            Case Else
                e.Handled = True


        End Select

    End Sub

    '#############################################################################
    ' ***** 関数名    TxtMyAns_KeyPress                                       *****
    ' ***** 機能      テキストエリアに入れられる文字を制限する処理            *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  コメント アルゴリズム等を記録する                      *****
    '#############################################################################
    Private Sub TxtMyAns_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtMyAns.KeyPress

        ' Same character filter and bracket pairing as TxtEq_KeyPress, applied to the answer box.
        Dim key As String = e.KeyChar

        Select Case True

            Case key = "x", (key >= "0" And key <= "9"), key = "-", key = "+", key = "=", key = ")", key = ".", key = "/", key = vbBack
                e.KeyChar = e.KeyChar

            Case key = ("(")
                TxtMyAns.SelectedText = ")"
                TxtMyAns.SelectionStart -= 1
            Case Else
                e.Handled = True


        End Select

    End Sub

    '#############################################################################
    ' ***** 関数名    BtnStart_Click                                          *****
    ' ***** 機能      開始ボタンの処理                                        *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub BtnStart_Click(sender As Object, e As EventArgs) Handles BtnStart.Click

        ' The equation box is disabled before the check and enabled again only when it is empty.
        TxtEq.Enabled = False

        If TxtEq.Text = "" Then
            TxtEq.Enabled = True
            TxtEq.Select()
            Exit Sub
        Else
            BtnNext.Enabled = True
            BtnStart.Enabled = False
            BtnNext.Select()
            ' BtnNext is enabled before Main, and Main turns it off again if the equation is
            ' rejected.
            Main()

        End If
    End Sub

    '#############################################################################
    ' ***** 関数名    BtnNext_Click                                           *****
    ' ***** 機能      「次へ」のプロセスのアドバイスを作成する                *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub BtnNext_Click(sender As Object, e As EventArgs) Handles BtnNext.Click

        ' Skipping is offered only while Help is below HelpTimes.
        If Help < HelpTimes Then
            BtnThrough.Enabled = True
        Else
            BtnThrough.Enabled = False
        End If


        ' ***** ヒントデータをヒントボックスに表示する為にペイントデータに変換 *****
        Advice.Add(Hint(Odr))
        Dim BPA As New BuildPaintData(Advice, PicAdvice)
        AdviceData = BPA.Result
        PicAdvice.Invalidate()
        SetVSBAdvice()

        ' ***** 解き方データに空欄を入れて解き方データボックスに表示する為にペイントデータに変換 *****
        Process.Add(Msg(Odr))
        Process.Add(Space(3) & Asterisk(RightAns(Odr)))
        Dim BPD As New BuildPaintData(Process, PicProcess)
        ProcessData = BPD.Result
        Permit = True
        PicProcess.Invalidate()
        SetVSBProcess()

        TxtMyAns.Enabled = True
        TxtMyAns.Select()
        LblAns.Enabled = True
        BtnNext.Enabled = False
        ' The judge button is now active, and the next line makes Enter press it.
        BtnJudge.Enabled = True
        ' ***** Enter キーで押した時に優先して作動させるコントロール *****
        AcceptButton = BtnJudge

    End Sub

    '#############################################################################
    ' ***** 関数名    BtnJudge_Click                                          *****
    ' ***** 機能      正答か誤答かの判定処理                                  *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub BtnJudge_Click(sender As Object, e As EventArgs) Handles BtnJudge.Click

        Dim Ans As String = TxtMyAns.Text

        ' The typed text must equal RightAns(Odr) as a string, with no trimming, so extra spaces
        ' make the answer wrong.
        If Ans = RightAns(Odr) Then

            '***********************************
            CorrectAnswerHandling()

        Else
            ' The whole answer is selected so the student can type over it, and the tooltip
            ' explains what was wrong.
            TxtMyAns.SelectAll()
            TxtMyAns.Select()
            WrongAnswerShow(Ans)
        End If

    End Sub

    '#############################################################################
    ' ***** 関数名    CorrectAnswerHandling                                   *****
    ' ***** 機能      正答の場合の処理　        ＊＊＊＊＊＊＊＊＊＊＊＊＊＊ *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub CorrectAnswerHandling()

        ' Shared by a correct judgment and a skip: the step is closed, the answer box and hints
        ' are cleared, and BtnNext takes focus for the next step.
        BtnJudge.Enabled = False
        BtnThrough.Enabled = False
        BtnNext.Enabled = True
        BtnNext.Select()

        TxtMyAns.Text = ""
        TxtMyAns.Enabled = False
        LblAns.Enabled = False

        '***** アドバイス部をクリア *****
        Advice.Clear()
        AdviceData.Clear()
        PicAdvice.Invalidate()

        ' ***** 解き方データの `答` 行の `空行` を入れた行を削除 *****
        Process.RemoveAt(Process.Count - 1)
        ' ***** 解き方データに正答を入れ解き方データボックスに表示する為にペイントデータに変換 *****
        Process.Add(Space(3) & RightAns(Odr))
        ' The masked line from BtnNext_Click has just been removed and the real answer put in its
        ' place, so the paint data is rebuilt and the scroll range reset.
        Dim BPD As New BuildPaintData(Process, PicProcess)
        ProcessData = BPD.Result
        Permit = True
        PicProcess.Invalidate()
        SetVSBProcess()

        ' Looks one step ahead: when the next answer is "end", the solution is closed now with
        ' that step's message. RightAns must contain "end" after the last step, or this index runs
        ' past the list.
        If RightAns(Odr + 1) = "end" Then
            EndHandling(Odr + 1)
            BtnNext.Enabled = False
            BtnThrough.Enabled = False
        End If

        ' When finishing, Odr moves onto the "end" entry, but the buttons that would read it are
        ' already disabled.
        Odr += 1                    ' ***** 次データへ *****

    End Sub

    '#############################################################################
    ' ***** 関数名    EndHandling                                             *****
    ' ***** 機能      終了の場合の処理　          　＊＊＊＊＊＊＊＊＊＊＊＊ *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub EndHandling(ByVal LastMessageIndex As Integer)

        ' The closing line is built twice: first unindented, to measure where its text ends and so
        ' place the answer rule that PicProcess_Paint draws, then indented by five spaces for
        ' display.
        BtnNext.Enabled = False

        ' ***** 最後のメッセージだけにするための処理 *****

        ' ***** 最後のメッセージを追加 *****
        Process.Add(" ")
        ' A one-space line goes in before the closing message as a spacer.
        Process.Add(Msg(LastMessageIndex))

        ' ***** 最後のメッセージのデータに書き換え *****
        Dim BPD1 As New BuildPaintData(Process, PicProcess)
        ProcessData = BPD1.Result

        ' ***** 解答計算の為の解答位置を求める *****
        Dim Das() As String = ProcessData.Last.Split("#"c)

        ' Scans the tokens of the last paint entry, which is the closing message, for their
        ' largest x and y.
        Dim MaxX As Single = 0                  ' ***** 最大横位置 *****
        Dim MaxY As Single = 0                  ' ***** 最大縦位置 *****

        For Each Da As String In Das
            Dim Dsas() As String = Da.Split("@"c)
            Dim CrX As Single = CSng(Dsas(3))   ' ***** 一文字の横値 *****
            If CrX > MaxX Then MaxX = CrX
            Dim CrY As Single = CSng(Dsas(4))   ' ***** 一文字の縦値 *****
            If CrY > MaxY Then MaxY = CrY
        Next

        ' With MaxX 120 and MaxY 300, the rule width term becomes 134.3 and its y 322.
        KotaeLineMeasure = MaxX + 14.3F
        KotaeLineYL = MaxY + 22

        ' ***** 追加したメッセージを削除 *****
        Process.RemoveAt(Process.Count - 1)

        ' ***** 最後のメッセージ追加 *****
        Process.Add(Space(5) & Msg(LastMessageIndex))

        ' ***** 最後のメッセージのデータに書き換え *****
        Dim BPD2 As New BuildPaintData(Process, PicProcess)
        ' The paint data is rebuilt with the indented message, and the scroll range is set again
        ' so the closing line is in view.
        ProcessData = BPD2.Result
        Permit = True
        PicProcess.Invalidate()
        SetVSBProcess()

        '*****【分数計算】ここからここに追加  ******************************************************************************

        ' ***** ここに問題数が最後かどうかの判定 *****
        If QNmbr = Equation.Count - 1 Then
            ' Reached after the last generated problem; Challenge never fills Equation, so it
            ' always takes the else branch, whose button Skin has hidden.
            With FormTryOrNot
                .StartPosition = FormStartPosition.CenterParent
                .ShowDialog(Me)
                ' Yes closes this form and shows the choice form again; any other answer closes
                ' the choice form as well.
                If .DialogResult = DialogResult.Yes Then
                    Me.Close()
                    FormChoice.Show()
                Else
                    FormChoice.Close()
                End If
                Me.Close()

            End With
        Else
            ' Flat style marks the next-problem button as ready; SetQuestion sets it back to
            ' Standard.
            BtnNextEquation.FlatStyle = FlatStyle.Flat  ' ***** ボタンのスタイルをFlatに *****
            BtnNextEquation.Enabled = True
            BtnNextEquation.Select()
        End If

        '*****【分数計算】ここまで追加  ******************************************************************************

    End Sub

    '*****【分数計算】ここからここに追加  ******************************************************************************

    '#############################################################################
    ' ***** 関数名    BtnNextEquation_Click                                   *****
    ' ***** 機能      次の問題ボタン（ BtnNextEquation_Click）               *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub BtnNextEquation_Click(sender As Object, e As EventArgs) Handles BtnNextEquation.Click

        ' Initialize empties TxtEq before SetQuestion fills it with Equation(QNmbr) for the raised
        ' index.
        Initialize()

        '問題番号カウントアップ
        QNmbr += 1

        '問題の再生
        SetQuestion()

    End Sub

    '*****【分数計算】ここまで追加  ******************************************************************************

    Private Sub TxtMyAns_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles TxtMyAns.PreviewKeyDown

        ' Ctrl+T acts as the skip button; PerformClick raises no click while BtnThrough is
        ' disabled.
        If ((e.Modifiers And Keys.Control) = Keys.Control) And (e.KeyCode = Keys.T) Then
            BtnThrough.PerformClick()

        End If

    End Sub

    '#############################################################################
    ' ***** 関数名    BtnThrough_Click                                        *****
    ' ***** 機能      スルーボタンの処理                                      *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub BtnThrough_Click(sender As Object, e As EventArgs) Handles BtnThrough.Click

        ' Help is counted before the test. With HelpTimes 3, the third skip shows スルー(0), and
        ' BtnNext_Click then keeps the button disabled.
        Help += 1

        If Help <= HelpTimes Then
            ' Disabled at once so a second skip can't land on the same step; BtnNext_Click decides
            ' whether it comes back.
            BtnThrough.Enabled = False
            BtnThrough.Text = "スルー(" & (HelpTimes - Help).ToString & ")"

            ' ***** 正答が来ることの処理 *****
            CorrectAnswerHandling()
        End If

        ' Hides any wrong-answer tooltip still showing on the answer box.
        ToolTip1.Hide(TxtMyAns)

    End Sub

    '#############################################################################
    ' ***** 関数名    RemainNmbr                                              *****
    ' ***** 機能      答えボックスの残り文字数を表示する処理                  *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub RemainNmbr()

        ' Can go negative when more is typed than the answer holds: for the answer x=3 with "x="
        ' typed the label reads (残り 1 文字). It reads RightAns(Odr), so it only works while a step
        ' is open.
        Dim Remain As Integer = RightAns(Odr).Length - TxtMyAns.Text.Length
        Dim RemainMsg As String = "(残り " & CStr(Remain) & " 文字)"

        LblRemain.ForeColor = Color.DodgerBlue 'ドジャーブルー
        LblRemain.Text = RemainMsg

    End Sub

    '#############################################################################
    ' ***** 関数名    FormMain_Closed                                         *****
    ' ***** 機能      これを終了した際の処理                                  *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  ウィンドウの位置を記憶し、開く際に記憶したウィンドウ位置*****
    '                に                                                       *****
    '#############################################################################
    Private Sub FormMain_Closed(sender As Object, e As EventArgs) Handles Me.Closed

        'ウィンドウ位置を記憶
        My.Settings.Left = Me.Left
        ' Saves the window position that Skin restores on the next load.
        My.Settings.Top = Me.Top

        ' ***** ソフトウェアボードを起動している場合それを閉じる *****
        Dim Sk As Diagnostics.Process = Nothing
        ' Looks for a running process whose main window is titled SoftwareKeyboard and asks it to
        ' close, killing it if the close request can't be sent.
        Dim Pss As Diagnostics.Process() = Diagnostics.Process.GetProcesses()
        For Each Ps As Diagnostics.Process In Pss
            If Ps.MainWindowTitle = "SoftwareKeyboard" Then
                Sk = Ps
                Exit For
            End If
        Next
        If Sk IsNot Nothing Then
            If Sk.CloseMainWindow() = False Then Sk.Kill()
        End If

        With FormChoice
            ' Brings back the choice form if it is hidden, then closes the equation sheet if it is
            ' open.
            If .Visible = False Then .Show()
        End With

        With FormEqSheet
            If .Visible = True Then
                .Close()
            End If
        End With

    End Sub

    '#############################################################################
    ' ***** 関数名    TxtMyAns_LostFocus                                      *****
    ' ***** 機能      質問記入欄を離れる際の処理                              *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub TxtMyAns_LostFocus(sender As Object, e As EventArgs) Handles TxtMyAns.LostFocus

        LblRemain.Text = ""

    End Sub

    '#############################################################################
    ' ***** 関数名    TxtMyAns_GotFocus                                       *****
    ' ***** 機能      質問記入欄にフォーカスが来た際の処理                    *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub TxtMyAns_GotFocus(sender As Object, e As EventArgs) Handles TxtMyAns.GotFocus

        RemainNmbr()

    End Sub

    '#############################################################################
    ' ***** 関数名    TxtMyAns_KeyUp                                          *****
    ' ***** 機能      キー入力後に残り文字数を表示する処理                    *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  無し                                                    *****
    '#############################################################################
    Private Sub TxtMyAns_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtMyAns.KeyUp

        RemainNmbr()

    End Sub

    '#############################################################################
    ' ***** 関数名    ソフトウェアキーボードKToolStripMenuItem_Click          *****
    ' ***** 機能      メニューバー「ソフトウェアキーボード」のクリック処理    *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  コメント アルゴリズム等を記録する                      *****
    '#############################################################################
    Private Sub ソフトウェアキーボードKToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ソフトウェアキーボードKToolStripMenuItem.Click


        Dim SoftwareKeyboardArg As String
        ' ***** ソフトウェアボードを起動する *****

        ' ***** 専用のソフトウェアキーボードの起動と起動位置の設定 *****
        Dim x As Integer = Me.Left + Me.Width
        Dim y As Integer = Me.Top

        SoftwareKeyboardArg = CStr(x) & "," & CStr(y)
        Diagnostics.Process.Start(Application.StartupPath & "\Parts\SKLinear.exe", SoftwareKeyboardArg)

    End Sub

    '#############################################################################
    ' ***** 関数名    問題シートPToolStripMenuItem_Click                      *****
    ' ***** 機能      メニューバー「問題シート」のクリック処理                *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  コメント アルゴリズム等を記録する                      *****
    '#############################################################################
    Private Sub 問題シートPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 問題シートPToolStripMenuItem.Click


        Dim Fm As New List(Of String)                                       ' ***** 問題を収めた変数 *****
        ' The sheet is read line by line from the Parts folder, and the list goes to FormEqSheet
        ' only if it holds at most 20 problems.
        Dim QSheetFileName As String = Application.StartupPath & "\Parts\Eq1Sheet.txt"
        If System.IO.File.Exists(QSheetFileName) Then

            Dim sr As New IO.StreamReader(QSheetFileName)
            '残りの行をすべて読み込む
            Do Until sr.EndOfStream                                         ' ***** Sheet1ファイル末尾まで *****
                Fm.Add(sr.ReadLine)                                         ' ***** 読み込み *****
            Loop
            '閉じる
            sr.Close()

            ' Only lines that are exactly empty are removed; lines holding spaces still count as
            ' problems.
            Fm.RemoveAll(Function(s) s = "")                                ' ***** 空行を取り除く *****

            ' More than 20 problems are refused with a message and no sheet is shown.
            If Fm.Count > 20 Then
                Dim Ms As String = "問題数が20問を超えています。"
                MessageBox.Show(Me, Ms, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            Else

                With FormEqSheet
                    .Fm = Fm
                    .Show()
                End With
            End If

        Else
            Dim Ms As String = "問題シートが見つかりません。"
            MessageBox.Show(Me, Ms, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    '#############################################################################
    ' ***** 関数名   WrongAnswerShow                                          *****
    ' ***** 機能      誤答が来る場合のアドバイス処理                          *****
    ' ***** 戻り値     なし                                                   *****
    ' ***** 機能説明  コメント アルゴリズム等を記録する                      *****
    '#############################################################################
    Private Sub WrongAnswerShow(ByVal Message As String)

        ' The tooltip is placed just under the answer box; an empty answer gets a prompt instead
        ' of the wrong-answer text.
        Dim Loc As New Point(0, 0 + TxtMyAns.Height)
        Dim Msg As String

        If Message = "" Then
            Msg = "式を入れてください。"
        Else
            Msg = Message & "　は、まちがいです。"
        End If


        ' OwnerDraw makes ToolTip1_Draw do the drawing.
        ToolTip1.OwnerDraw = True
        Me.ToolTip1.Show(Msg, TxtMyAns, Loc)

    End Sub

    Private Sub TxtMyAns_TextChanged(sender As Object, e As EventArgs) Handles TxtMyAns.TextChanged

        ' Any edit to the answer hides the wrong-answer tooltip.
        ToolTip1.Hide(TxtMyAns)

    End Sub

    Private Sub ToolTip1_Draw(sender As Object, e As DrawToolTipEventArgs) Handles ToolTip1.Draw

        ' Owner-drawn tooltip: the default background and text drawing, with the tooltip colours
        ' set to light blue and red.
        e.DrawBackground()

        ToolTip1.BackColor = Color.AliceBlue
        ToolTip1.ForeColor = Color.Red
        e.DrawText()
    End Sub

    '*****【分数計算】ここからここに追加  ******************************************************
    Private Sub FormMain_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

    End Sub

    Private Sub TxtEq_GotFocus(sender As Object, e As EventArgs) Handles TxtEq.GotFocus

        If Course = "Challenge" Then
            ' In Challenge, focusing the equation box shows an entry prompt at LblLinearEq; moving
            ' the form or typing more than one character hides it.
            ToolTip1.Show("ここに解きたい１次方程式を入力します。", LblLinearEq, 0, 0)
        End If

    End Sub

    Private Sub FormMain_Move(sender As Object, e As EventArgs) Handles Me.Move

        ToolTip1.Hide(LblLinearEq)

    End Sub

    Private Sub TxtEq_TextChanged(sender As Object, e As EventArgs) Handles TxtEq.TextChanged

        Dim txt As TextBox = CType(sender, TextBox)

        ' Start is enabled only once the text is at least two characters long, and Enter then
        ' presses it; shorter text leaves the button as it was.
        If txt.Text.Length > 1 Then
            With ToolTip1
                .Hide(LblLinearEq)
            End With
            BtnStart.Enabled = True
            AcceptButton = BtnStart

        End If

    End Sub
    '*****【分数計算】ここまで追加  ******************************************************


End Class
