Public Class FrmAmd6
    ''' <summary>
    ''' Each array is used from index 1 to 43, one label per column, and index 0 stays empty: lb is
    ''' the clickable top row, lx the clickable bottom row, and lz the row above lb that shows
    ''' results.
    ''' </summary>
    Public lz(43) As Label, lb(43) As Label, lx(43) As Label
    ''' <summary>
    ''' Each row j is one rung, joining column rn(j, 1) to column rn(j, 2). Row 0 and column 0 stay
    ''' unused.
    ''' </summary>
    Public rn(120, 2) As Integer
    Private Sub FrmAmd6_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The rungs must be generated before the first drawing, because Drawline reads rn.
        MakeRandom()
        Call Drawline()
        ' Under Mono a maximized window gets its size after Load, so the drawing follows the picture.
        AddHandler PictureBox1.SizeChanged, AddressOf Drawline

        ' Label i gets its left edge at x = 2 + 30 * i. The vertical lines in Drawline use the
        ' same 30-pixel step.
        Dim x1 As Integer = 32
        Dim y1 As Integer = 40
        Dim i As Integer
        For i = 1 To 43
            lz(i) = New Label
            lz(i).AutoSize = False
            lz(i).Width = 20
            lz(i).Height = 20
            lz(i).BorderStyle = BorderStyle.FixedSingle
            lz(i).TextAlign = ContentAlignment.MiddleCenter
            lz(i).BackColor = Color.LightPink
            lz(i).Text = "  "
            lz(i).Location = New Point(x1, y1)
            x1 += 30
            Me.Controls.Add(lz(i))
            lz(i).Visible = True
        Next
        Dim x2 As Integer = 32
        Dim y2 As Integer = 60
        For i = 1 To 43
            lb(i) = New Label
            lb(i).AutoSize = False
            lb(i).Width = 20
            lb(i).Height = 20
            lb(i).BorderStyle = BorderStyle.FixedSingle
            lb(i).TextAlign = ContentAlignment.MiddleCenter
            lb(i).BackColor = Color.White
            ' The click handlers read this two-digit text back with CInt, so the text must stay a
            ' plain column number.
            lb(i).Text = i.ToString("00")
            lb(i).Location = New Point(x2, y2)
            x2 += 30
            Me.Controls.Add(lb(i))
            lb(i).Visible = True
            AddHandler lb(i).Click, AddressOf OnLbClick
        Next
        Dim x3 As Integer = 32
        Dim y3 As Integer = 670
        For i = 1 To 43
            lx(i) = New Label
            lx(i).AutoSize = False
            lx(i).Width = 20
            lx(i).Height = 20
            lx(i).BorderStyle = BorderStyle.FixedSingle
            lx(i).TextAlign = ContentAlignment.MiddleCenter
            lx(i).BackColor = Color.White
            lx(i).Text = i.ToString("00")
            lx(i).Location = New Point(x3, y3)
            x3 += 30
            Me.Controls.Add(lx(i))
            lx(i).Visible = True
            AddHandler lx(i).Click, AddressOf OnLxClick
        Next
        ' The bottom row lies over the picture's lower end, so the picture goes behind it.
        PictureBox1.SendToBack()
    End Sub

    ''' <summary>
    ''' Redraws the whole ladder from rn onto a new bitmap the current size of the picture. It keeps
    ''' no state between calls, so it is safe to repeat after MakeRandom or a resize.
    ''' </summary>
    Private Sub Drawline()
        '作成するBitmapのサイズを指定する
        Dim canvas As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        'ImageオブジェクトのGraphicsオブジェクトを作成する
        Dim g As Graphics = Graphics.FromImage(canvas)

        Dim ms As Integer = 30 ' 全ラインで黒ラインの表示区間
        Dim ys As Integer = 0 ' y 軸スタート位置
        Dim ye As Integer = 620 ' y 軸終了位置

        '縦線の表示
        Dim i As Integer = 1
        Do Until (i > 43)
            g.DrawLine(Pens.Black, i * ms, ys, i * ms, ye)
            i += 1
        Loop
        For i = 1 To 120
            For j As Integer = 1 To 43
                ' With rn(i, 1) = 5 and rn(i, 2) = 9, the segment from x = 150 to x = 270 at y = 5
                ' * i is drawn when j is 5 and again when j is 9.
                If rn(i, 1) = j Then
                    ' Rung i is drawn at y = 5 * i, so row 120 lands at 600, inside ye = 620.
                    g.DrawLine(Pens.Red, j * ms, i * 5, rn(i, 2) * ms, i * 5)
                ElseIf rn(i, 2) = j Then
                    g.DrawLine(Pens.Red, j * ms, i * 5, rn(i, 1) * ms, i * 5)
                End If
            Next
        Next
        g.Dispose()
        'PictureBox1に表示する
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = canvas
    End Sub

    ''' <summary>
    ''' Follows the ladder down from the clicked top column. The matching bottom label is marked,
    ''' and the pink label above the start shows where the path ends.
    ''' </summary>
    Private Sub OnLbClick(sender As Object, e As EventArgs)
        Dim clickedControl As Label = CType(sender, Label)
        ' クリックされたLabelを青にする
        clickedControl.BackColor = Color.Blue
        clickedControl.ForeColor = Color.White

        Dim bf As Integer = CInt(clickedControl.Text)
        Dim af As Integer = Cnvf(bf)
        lx(af).BackColor = Color.Blue
        lx(af).ForeColor = Color.White
        lz(bf).BackColor = Color.Green
        lz(bf).ForeColor = Color.White
        lz(bf).Text = af.ToString("00")
        Call lblset()
    End Sub

    ''' <summary>
    ''' Follows the ladder up from the clicked bottom column. The top column it reaches is marked,
    ''' and its pink label shows the clicked bottom number, so both directions fill lz the same way.
    ''' </summary>
    Private Sub OnLxClick(sender As Object, e As EventArgs)
        Dim clickedControl As Label = CType(sender, Label)
        ' クリックされたLabelを青にする
        clickedControl.BackColor = Color.Blue
        clickedControl.ForeColor = Color.White

        Dim bf As Integer = CInt(clickedControl.Text)
        Dim af As Integer = Cnvr(bf)
        lb(af).BackColor = Color.Blue
        lb(af).ForeColor = Color.White
        lz(af).BackColor = Color.Green
        lz(af).ForeColor = Color.White
        lz(af).Text = bf.ToString("00")
        Call lblset()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call MakeRandom()
        Call Drawline()
        ' Marks made on the old ladder no longer match the new rungs, so they are cleared.
        Button2.PerformClick()
    End Sub
    ''' <summary>
    ''' Marked labels are found by a non-white BackColor. They are listed in column order, not click
    ''' order, and each row stops after six numbers.
    ''' </summary>
    Public Sub lblset()
        Dim wk As String = "購入番号："
        Dim cnt As Integer = 0
        For i As Integer = 1 To 43
            If lb(i).BackColor <> Color.White Then
                wk = wk & " (" & i.ToString("00") & ")"
                cnt += 1
                If cnt = 6 Then Exit For
            End If
        Next
        Label1.Text = wk
        wk = "ｱﾐﾀﾞ番号："
        cnt = 0
        For i As Integer = 1 To 43
            If lx(i).BackColor <> Color.White Then
                wk = wk & " (" & i.ToString("00") & ")"
                cnt += 1
                If cnt = 6 Then Exit For
            End If
        Next
        Label2.Text = wk
    End Sub
    Public Sub MakeRandom()
        Dim r As New Random()

        For j As Integer = 1 To 120
            For i As Integer = 1 To 2
                ' Next(1, 44) returns 1 to 43. A rung may join a column to itself, and in Cnvf and
                ' Cnvr such a rung leaves the value unchanged.
                rn(j, i) = r.Next(1, 44)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Walks the rungs from row 1, which is drawn at the top, down to row 120, crossing each rung
    ''' that touches the current column. For example, from 5 with rung 1 = (5, 9) and rung 2 = (9,
    ''' 2), the result is 2.
    ''' </summary>
    Public Function Cnvf(no As Integer) As Integer
        ' 前転換
        Dim bf As Integer = no
        For j As Integer = 1 To 120
            If rn(j, 1) = bf Then
                bf = rn(j, 2)
            ElseIf rn(j, 2) = bf Then
                bf = rn(j, 1)
            End If
        Next
        Return bf
    End Function
    Public Function Cnvr(no As Integer) As Integer
        ' 逆転換
        Dim bf As Integer = no
        ' Each rung only swaps its two ends, so replaying the rungs in reverse order undoes Cnvf:
        ' Cnvr(Cnvf(n)) = n.
        For j As Integer = 120 To 1 Step -1
            If rn(j, 1) = bf Then
                bf = rn(j, 2)
            ElseIf rn(j, 2) = bf Then
                bf = rn(j, 1)
            End If
        Next
        Return bf
    End Function

    ''' <summary>
    ''' Clears only the marks and texts. The rungs in rn and the picture are left unchanged.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        For i As Integer = 1 To 43
            lb(i).BackColor = Color.White
            lx(i).BackColor = Color.White
            lz(i).BackColor = Color.LightPink
            lb(i).ForeColor = Color.Black
            lx(i).ForeColor = Color.Black
            lz(i).ForeColor = Color.Black
            lz(i).Text = "  "
        Next
        Label1.Text = "購入番号："
        Label2.Text = "ｱﾐﾀﾞ番号："
    End Sub

    Private Sub FrmAmd6_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        MyBase.Dispose()
    End Sub
End Class
