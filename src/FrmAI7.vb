''' <summary>
''' What FrmAI6 does for LOT6, on FrmLot7's grid: one predicted number per position and the
''' graph of the last 66 draws. FrmAI5 runs the same code on FrmLOT5's grid.
''' </summary>
Public Class FrmAI7
    Public yso() As String
    ''' <summary>
    ''' Defaults for LOT7; FrmAI5's constructor overwrites both before Load. Drawline has seven
    ''' pens, so NUM_CNT can be at most 7.
    ''' </summary>
    Protected MAX_NUM As Integer = 37
    Protected NUM_CNT As Integer = 7

    ''' <summary>
    ''' The game window's grid; its main numbers sit in cells 4 to 4 + NUM_CNT - 1.
    ''' </summary>
    Protected Overridable Function Grid() As DataGridView
        Return FrmLot7.DataGridView1
    End Function

    ''' <summary>
    ''' Same rule as FrmAI6.YosoSuji: for each position, the draw that followed the most recent
    ''' earlier window whose rise/fall pattern matches the window at row Key.
    ''' </summary>
    Public Sub YosoSuji()
        Dim dgv As DataGridView = Grid()
        ' TextBox1 sets the window length, and the implicit conversion throws on non-numeric text.
        ' For example, 100 rows and s0 = 5 give N = 95, so rows 0 to 95 are read.
        Dim s0 As Integer = TextBox1.Text
        Dim N As Integer = dgv.Rows.Count - s0

        Dim h(N) As String
        Dim ht(N) As Integer
        Dim hs(N) As String
        Dim nYosoSuji(NUM_CNT - 1) As Integer
        Dim flg As Boolean
        Dim txt As String

        For i As Integer = 0 To NUM_CNT - 1
            nYosoSuji(i) = 0
            For k As Integer = 0 To N
                h(k) = dgv.Rows(k).Cells(4 + i).Value
                ht(k) = h(k)
            Next
            For k As Integer = 0 To N - 1
                ' After this, ht(k) = h(k) - h(k + 1), so each sign compares a row with the row
                ' below it. ht(N) keeps the raw number.
                ht(k) -= ht(k + 1)

                Select Case True
                    Case ht(k) = 0
                        hs(k) = "="
                    Case ht(k) < 0
                        hs(k) = "-"
                    Case ht(k) > 0
                        hs(k) = "+"
                End Select
            Next

            ' The ascending order of k matters. hs(k) takes hs(k + 1) to hs(k + s0 - 1) while
            ' those still hold single signs, so each hs(k) ends up with s0 signs; for example "+",
            ' "-" and "=" give "+-=". Rows past N - s0 keep shorter strings.
            For k As Integer = 0 To N - s0
                For m As Integer = k + 1 To k + s0 - 1
                    hs(k) += hs(m)
                Next
            Next

            Dim L As Integer = 0
            Dim j As Integer = TextBox2.Text
            Dim s As String = hs(j) '現在値の変化
            Dim mk As Integer = s0
            Dim bFlag As Boolean = False
            ' Tries the full pattern first, then shortens the compared prefix by one each round.
            ' The first row k > j that agrees, the one nearest to j, wins. Outside brackets "+",
            ' "-" and "=" are not wildcards in Like, so the test is plain prefix equality.
            Do While mk > 0 And Not bFlag
                For k As Integer = 0 To N
                    If k > j Then '現在日以外
                        If Strings.Left(s, mk) Like Strings.Left(hs(k), mk) Then '変化検索
                            L = k
                            bFlag = True
                            Exit For
                        End If
                    End If
                Next
                If bFlag Then Exit Do
                mk -= 1
            Loop
            ' Since ht(L - 1) = h(L - 1) - h(L), the sum is h(L - 1), the number just above the
            ' matched row: 12 above 20 gives -8 + 20 = 12. With no match the position stays 0.
            If bFlag Then
                nYosoSuji(i) = ht(L - 1) + CInt(h(L))
            End If
        Next

        flg = False

        ' Bumps the later of the first equal pair by one, wrapping MAX_NUM to 1.
        Do Until flg '予想数字の重複を排除
            ' Each pass sorts again, so a bumped value that meets its neighbour is handled next
            ' pass: {5, 5, 5} becomes {5, 6, 5}, then sorts to {5, 5, 6}, then {5, 6, 6}, then {5,
            ' 6, 7}. With MAX_NUM = 37 a doubled 37 becomes 1.
            Array.Sort(nYosoSuji)
            flg = True
            For i As Integer = 0 To nYosoSuji.Length - 2
                If nYosoSuji(i) = nYosoSuji(i + 1) Then
                    If nYosoSuji(i + 1) > MAX_NUM - 1 Then
                        nYosoSuji(i + 1) -= MAX_NUM - 1
                    Else
                        nYosoSuji(i + 1) += 1
                    End If
                    flg = False
                    Exit For
                End If
            Next
        Loop

        txt = ""
        ReDim yso(NUM_CNT - 1)
        For i As Integer = 0 To NUM_CNT - 1
            yso(i) = "(" & nYosoSuji(i).ToString("00") & ")"
            txt += " " & yso(i)
        Next
        Label1.Text = "次回予想数字：" & txt

    End Sub

    Private Sub FrmAI7_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Drawline reads yso, so YosoSuji must run first.
        YosoSuji()
        Drawline()
        ' Under Mono a maximized window gets its size after Load, so the drawing follows the picture.
        AddHandler PictureBox1.SizeChanged, AddressOf Drawline
    End Sub

    Private Sub Drawline()
        Dim dgv As DataGridView = Grid()
        ' Number v is drawn at y = 500 - 10v and column c at x = 20c. For example, 37 lands at y =
        ' 130; row 0 sits at column 65 and the prediction at 66.
        Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim y As Integer
        ' FrmAI6's colours per position, the unused yellow last.
        Dim p() As Pen = {New Pen(Color.Black, 3), New Pen(Color.Red, 3), New Pen(Color.Blue, 3),
            New Pen(Color.Green, 3), New Pen(Color.Cyan, 3), New Pen(Color.Orange, 3), New Pen(Color.Yellow, 3)}
        ' FrmAI6.getBrushes: the colour follows n mod 7.
        Dim b() As Brush = {Brushes.Purple, Brushes.Red, Brushes.Yellow, Brushes.Orange, Brushes.Green,
            Brushes.Blue, Brushes.Navy}
        Dim Points(66) As Point
        Dim dx As Integer = 20
        Dim dy As Integer = 10
        Dim zero As Integer = 500
        Dim fnt As New Font("MS UI Gothic", 8)

        For i As Integer = 0 To MAX_NUM + 1
            If (i > 0 AndAlso i Mod 10 = 0) Or i = 1 Or i = MAX_NUM Then
                g.DrawLine(Pens.Red, 0, zero - i * dy, 66 * dx, zero - i * dy)
                g.DrawString(i.ToString("00"), fnt, Brushes.Blue, 66 * dx + 5, zero - i * dy - 5)
            Else
                g.DrawLine(Pens.Black, 0, zero - i * dy, 66 * dx, zero - i * dy)
                If i <> 0 And i <> MAX_NUM + 1 Then g.DrawString(i.ToString("00"), fnt, Brushes.Black, 66 * dx + 5, zero - i * dy - 5)
            End If
        Next

        For i As Integer = 0 To 66
            g.DrawLine(Pens.Black, i * dx, zero - (MAX_NUM + 1) * dy, i * dx, zero)
        Next

        For n As Integer = 0 To NUM_CNT - 1
            ' Needs at least 66 grid rows; row i is drawn at column 65 - i.
            For i As Integer = 0 To 65
                y = dgv.Rows(i).Cells(4 + n).Value
                Points(65 - i) = New Point((65 - i) * dx, zero - y * dy)
            Next
            y = Mid(yso(n), 2, 2)
            Points(66) = New Point(66 * dx, zero - y * dy)
            g.DrawLines(p(n), Points)
            y = dgv.Rows(0).Cells(4 + n).Value
            ' The newest draw's ball takes its colour from the number mod 7; for example, 15 gives
            ' index 1, red.
            g.FillEllipse(b(y Mod 7), Points(65).X - 5, Points(65).Y - 5, 10, 10)
        Next

        Dim ymd = dgv.Rows(0).Cells(1).Value
        ' Moves the origin under the newest column and turns it a quarter, so the date in cell 1
        ' reads downward.
        g.TranslateTransform(dx * 65 + 5, zero + 5)
        g.RotateTransform(90)
        g.DrawString(ymd, fnt, Brushes.Red, 0, 0)
        g.Dispose()
        For Each pen As Pen In p
            pen.Dispose()
        Next
        fnt.Dispose()
        ' Each resize or click makes a new bitmap, so the old one is disposed first.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = bmp
    End Sub

    Private Sub FrmAI7_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        MyBase.Dispose()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        YosoSuji()
        Drawline()
    End Sub

End Class
