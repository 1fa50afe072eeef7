''' <summary>
''' Predicts the next six numbers from the draw history in FrmLot6's grid and charts that history.
''' YosoSuji turns each number column into rise/fall/equal signs between neighbouring rows. It finds
''' the nearest older row whose sign window matches the current one, takes the number that followed
''' it, removes duplicates and stores the results in yso. Drawline reads yso, so YosoSuji must run
''' first, which Load and Button1 both keep. Row 0 of the grid is plotted as the newest draw.
''' </summary>
Public Class FrmAI6
    ''' <summary>
    ''' Six predictions formatted as "(NN)", written by YosoSuji and read back by Drawline.
    ''' </summary>
    Public yso(5) As String

    Public Sub YosoSuji()
        Dim dgv As DataGridView = FrmLot6.DataGridView1

        Dim cols() As String = {"本数字１", "本数字２", "本数字３", "本数字４", "本数字５", "本数字６"}

        ' Window length in signs; N below leaves s0 rows spare, so rows 0 to N are read.
        Dim s0 As Integer = TextBox1.Text

        Dim N As Integer = dgv.Rows.Count - s0

        Dim h(N) As String
        Dim ht(N) As Integer
        Dim hs(N) As String
        Dim nYosoSuji(cols.Length - 1) As Integer
        Dim flg As Boolean
        Dim txt As String

        For i As Integer = 0 To cols.Length - 1
            nYosoSuji(i) = 0
            For k As Integer = 0 To N
                h(k) = dgv.Rows(k).Cells(cols(i)).Value
                ht(k) = h(k)
            Next
            ' Compares each row with the next, older row: h(0)=12 and h(1)=20 give ht(0)=-8 and
            ' "-". ht(N) keeps its raw value.
            For k As Integer = 0 To N - 1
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

            ' Extends each sign into a window in place: with s0=3, hs(0) becomes
            ' hs(0)&hs(1)&hs(2), such as "-+=". This works because a window only reads higher
            ' indices not yet extended. Entries past N-s0 keep one sign.
            For k As Integer = 0 To N - s0
                For m As Integer = k + 1 To k + s0 - 1
                    hs(k) += hs(m)
                Next
            Next

            Dim L As Integer = 0
            ' Row whose window is treated as the current change; only rows with higher index are
            ' searched.
            Dim j As Integer = TextBox2.Text
            Dim s As String = hs(j) '現在値の変化
            Dim mk As Integer = s0
            Dim bFlag As Boolean = False
            ' Tries the full window first, then one sign shorter per pass. If not even one sign
            ' matches, the prediction for this column stays 0. The signs are not Like wildcards,
            ' so they compare literally.
            Do While mk > 0 And Not bFlag
                For k As Integer = 0 To N
                    ' Only windows older than row j count; k > j also keeps L - 1 a valid row
                    ' for the follow-up draw.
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
            If bFlag Then
                ' ht(L-1) holds h(L-1)-h(L), so the sum is h(L-1), the number in the row just
                ' newer than the match: h(L)=20 and h(L-1)=15 give -5+20=15.
                nYosoSuji(i) = ht(L - 1) + CInt(h(L))
            End If
        Next

        flg = False

        ' Each pass changes only the first equal pair, then re-sorts: {3,3,…} gives 3 and 4. A
        ' value above 42 wraps down by 42, so 43 becomes 1.
        Do Until flg '予想数字の重複を排除
            Array.Sort(nYosoSuji)
            flg = True
            For i As Integer = 0 To nYosoSuji.Length - 2
                If nYosoSuji(i) = nYosoSuji(i + 1) Then
                    If nYosoSuji(i + 1) > 42 Then
                        nYosoSuji(i + 1) -= 42
                    Else
                        nYosoSuji(i + 1) += 1
                    End If
                    flg = False
                    Exit For
                End If
            Next
        Loop

        txt = ""
        For i As Integer = 0 To 5
            ' Drawline reads the digits back with Mid(…, 2, 2), so this "(NN)" shape must stay.
            yso(i) = "(" & nYosoSuji(i).ToString("00") & ")"
            txt += " " & yso(i)
        Next
        Label1.Text = "次回予想数字：" & txt

    End Sub

    Private Sub FrmAI6_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        YosoSuji()
        Drawline()
        ' Under Mono a maximized window gets its size after Load, so the drawing follows the picture.
        AddHandler PictureBox1.SizeChanged, AddressOf Drawline
    End Sub

    ''' <summary>
    ''' Value v is plotted at y = zero - v*dy, so 0 sits at 500 and 44 at 60. Columns 0 to 66 sit at
    ''' x = i*dx, and the last column holds the prediction.
    ''' </summary>
    Private Sub Drawline()
        Dim dgv As DataGridView = FrmLot6.DataGridView1
        Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim y As Integer
        Dim p1 As New Pen(Color.Black, 3)
        Dim p2 As New Pen(Color.Red, 3)
        Dim p3 As New Pen(Color.Blue, 3)
        Dim p4 As New Pen(Color.Green, 3)
        Dim p5 As New Pen(Color.Cyan, 3)
        Dim p6 As New Pen(Color.Yellow, 3)
        Dim p7 As New Pen(Color.Orange, 3)
        Dim Points(66) As Point
        Dim dx As Integer = 20
        Dim dy As Integer = 10
        Dim zero As Integer = 500
        Dim fnt As New Font("MS UI Gothic", 8)

        For i As Integer = 0 To 5
            y = yso(i)
            Points(66) = New Point(66 * dx, zero - y * dy)
        Next

        For i As Integer = 0 To 44
            ' Lines for 1, 43 and each multiple of 10 are red with blue labels. Other lines are
            ' black, and 0 and 44 get no label.
            If (i > 0 AndAlso i Mod 10 = 0) Or i = 1 Or i = 43 Then
                g.DrawLine(Pens.Red, 0, zero - i * dy, 66 * dx, zero - i * dy)
                g.DrawString(i.ToString("00"), fnt, Brushes.Blue, 66 * dx + 5, zero - i * dy - 5)
            Else
                g.DrawLine(Pens.Black, 0, zero - i * dy, 66 * dx, zero - i * dy)
                If i <> 0 And i <> 44 Then g.DrawString(i.ToString("00"), fnt, Brushes.Black, 66 * dx + 5, zero - i * dy - 5)
            End If

        Next

        For i As Integer = 0 To 66
            g.DrawLine(Pens.Black, i * dx, zero - 44 * dy, i * dx, zero)
        Next

        ' Needs grid rows 0 to 65. Row i goes to column 65-i, so the oldest draw is at the left.
        ' The same Points array is reused for every column, and each use rewrites all 67 entries.
        For i As Integer = 0 To 65
            y = dgv.Rows(i).Cells(4).Value '本数字１
            Points(65 - i) = New Point((65 - i) * dx, zero - y * dy)
        Next
        ' Column 66 takes the predicted value from the matching yso entry.
        y = Mid(yso(0), 2, 2)
        Points(66) = New Point(66 * dx, zero - y * dy)
        g.DrawLines(p1, Points)
        y = dgv.Rows(0).Cells(4).Value
        ' Marks the newest draw with a dot coloured by its number.
        g.FillEllipse(getBrushes(y), Points(65).X - 5, Points(65).Y - 5, 10, 10)
        For i As Integer = 0 To 65
            y = dgv.Rows(i).Cells(5).Value
            Points(65 - i) = New Point((65 - i) * dx, zero - y * dy)
        Next
        y = Mid(yso(1), 2, 2)
        Points(66) = New Point(66 * dx, zero - y * dy)
        g.DrawLines(p2, Points)
        y = dgv.Rows(0).Cells(5).Value
        g.FillEllipse(getBrushes(y), Points(65).X - 5, Points(65).Y - 5, 10, 10)
        For i As Integer = 0 To 65
            y = dgv.Rows(i).Cells(6).Value
            Points(65 - i) = New Point((65 - i) * dx, zero - y * dy)
        Next
        y = Mid(yso(2), 2, 2)
        Points(66) = New Point(66 * dx, zero - y * dy)
        g.DrawLines(p3, Points)
        y = dgv.Rows(0).Cells(6).Value
        g.FillEllipse(getBrushes(y), Points(65).X - 5, Points(65).Y - 5, 10, 10)
        For i As Integer = 0 To 65
            y = dgv.Rows(i).Cells(7).Value
            Points(65 - i) = New Point((65 - i) * dx, zero - y * dy)
        Next
        y = Mid(yso(3), 2, 2)
        Points(66) = New Point(66 * dx, zero - y * dy)
        g.DrawLines(p4, Points)
        y = dgv.Rows(0).Cells(7).Value
        g.FillEllipse(getBrushes(y), Points(65).X - 5, Points(65).Y - 5, 10, 10)
        For i As Integer = 0 To 65
            y = dgv.Rows(i).Cells(8).Value
            Points(65 - i) = New Point((65 - i) * dx, zero - y * dy)
        Next
        y = Mid(yso(4), 2, 2)
        Points(66) = New Point(66 * dx, zero - y * dy)
        g.DrawLines(p5, Points)
        y = dgv.Rows(0).Cells(8).Value
        g.FillEllipse(getBrushes(y), Points(65).X - 5, Points(65).Y - 5, 10, 10)
        For i As Integer = 0 To 65
            y = dgv.Rows(i).Cells(9).Value
            Points(65 - i) = New Point((65 - i) * dx, zero - y * dy)
        Next
        y = Mid(yso(5), 2, 2)
        Points(66) = New Point(66 * dx, zero - y * dy)
        g.DrawLines(p7, Points)
        y = dgv.Rows(0).Cells(9).Value
        g.FillEllipse(getBrushes(y), Points(65).X - 5, Points(65).Y - 5, 10, 10)

        Dim ymd = dgv.Rows(0).Cells(1).Value
        ' Writes the newest draw's date sideways below its column.
        g.TranslateTransform(dx * 65 + 5, zero + 5)
        g.RotateTransform(90)
        g.DrawString(ymd, fnt, Brushes.Red, 0, 0)
        g.Dispose()
        For Each p As Pen In {p1, p2, p3, p4, p5, p6, p7}
            p.Dispose()
        Next
        fnt.Dispose()
        ' The old bitmap is freed because this runs again on each resize and button press.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = bmp
    End Sub

    ''' <summary>
    ''' Colours by remainder mod 7: 22 leaves 1, so it is red like 1. Values outside 1 to 43 get
    ''' black.
    ''' </summary>
    Public Function getBrushes(n As Integer) As Brush
        Select Case n
            Case 1, 8, 15, 22, 29, 36, 43
                Return Brushes.Red
            Case 2, 9, 16, 23, 30, 37
                Return Brushes.Yellow
            Case 3, 10, 17, 24, 31, 38
                Return Brushes.Orange
            Case 4, 11, 18, 25, 32, 39
                Return Brushes.Green
            Case 5, 12, 19, 26, 33, 40
                Return Brushes.Blue
            Case 6, 13, 20, 27, 34, 41
                Return Brushes.Navy
            Case 7, 14, 21, 28, 35, 42
                Return Brushes.Purple
            Case Else
                Return Brushes.Black
        End Select
    End Function

    Private Sub FrmAI6_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        MyBase.Dispose()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Rereads both text boxes, so new window or row settings take effect here.
        YosoSuji()
        Drawline()
    End Sub

End Class
