''' <summary>
''' Turns text lines into the drawing data that FormMain's painters read: one entry per line,
''' each entry one segment per character, "text@font@colour@x@y", joined by "#".
''' </summary>
Public Class BuildPaintData
    Private Const MyF As String = "MyF"                 ' ***** 専用フォントで描く文字 *****
    Private Const Other As String = "Mei"               ' ***** メイリオで描く文字 *****
    Private Const Blk As String = "ð"                   ' ***** 黒文字 *****
    Private Const LFU As Integer = 22                   ' ***** 行間 *****
    Private Const Margin As Integer = 10                ' ***** 描画の余白 *****
    ''' <summary>
    ''' Characters in this set are measured with the 12.5-point private font and tagged MyF; every
    ''' other character uses the 10-point font and is tagged with Other.
    ''' </summary>
    Private Const MyFChars As String = "0123456789x+-()/.="

    Public ReadOnly Property Result As New List(Of String)

    Public Sub New(Lines As List(Of String), Pic As PictureBox)
        Dim PT As New Drawing.Text.PrivateFontCollection()
        PT.AddFontFile(Application.StartupPath & "\Parts\MathAppli.ttf")
        Dim MyFont As New Font(PT.Families(0), 12.5)
        Dim Fnt As New Font("メイリオ", 10)
        Dim SF As StringFormat = CType(StringFormat.GenericTypographic.Clone, StringFormat)
        ' GenericTypographic leaves trailing spaces out of the measured width, so without this
        ' flag a lone space would measure 0 and the next character would be drawn over it.
        SF.FormatFlags = SF.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
        ' E.g. a 300-pixel box with a 17-pixel scroll bar leaves 300 - 17 - 20 = 263 pixels per
        ' row.
        Dim MaxX As Single = Pic.Width - SystemInformation.VerticalScrollBarWidth - Margin * 2

        Using G As Graphics = Pic.CreateGraphics
            ' Starting one row above 0 puts the first entry at Y = 0; each later entry begins one
            ' row below the last row of the entry before it.
            Dim Y As Single = -LFU
            For Each Line As String In Lines
                Dim Segments As New List(Of String)
                Dim X As Single = 0
                Y += LFU
                For Each C As Char In Line.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
                    If C = vbLf Then
                        X = 0
                        Y += LFU
                        Continue For
                    End If
                    Dim IsMyF As Boolean = MyFChars.Contains(C)
                    Dim W As Single = G.MeasureString(C, If(IsMyF, MyFont, Fnt), PointF.Empty, SF).Width
                    ' Only a row that already holds a character wraps, so a character wider than
                    ' MaxX is placed at X = 0 without an empty row above it.
                    If X > 0 AndAlso X + W > MaxX Then
                        X = 0
                        Y += LFU
                    End If
                    Segments.Add(C & "@" & If(IsMyF, MyF, Other) & "@" & Blk & "@" & X.ToString & "@" & Y.ToString)
                    X += W
                Next
                ' An empty line still gets one segment, so that every entry can be read.
                If Segments.Count = 0 Then Segments.Add(" @" & Other & "@" & Blk & "@0@" & Y.ToString)
                Result.Add(String.Join("#", Segments))
            Next
        End Using

        MyFont.Dispose()
        Fnt.Dispose()
        PT.Dispose()
    End Sub
End Class
