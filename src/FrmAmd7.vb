''' <summary>
''' Shows an amidakuji-style lottery: 37 vertical lines crossed by 120 random rungs, a clickable
''' numbered row above and below, and a result row on top. MakeRandom fills rn, Drawline paints it
''' into PictureBox1, and Cnvf and Cnvr walk rn down or up. A click on either row therefore marks
''' the matching number on the other row and in the result row. Selection lives only in the label
''' colours, which lblset reads to build the two summary texts. MakeRandom must run before Drawline
''' and before any click, since both read rn.
''' </summary>
Public Class FrmAmd7

    Public lz(37) As Label  'z行　:購入番号
    Public lb(37) As Label  'b行　:1st
    Public lx(37) As Label  'x行　:2nd
    ''' <summary>
    ''' Row i (1 to 120) holds one rung joining lines rn(i,1) and rn(i,2); index 0 of each dimension
    ''' is unused, and the two ends need not be neighbours or even differ.
    ''' </summary>
    Public rn(120, 2) As Integer  'ラインの組合せ　rn(120,1 to 2)　アミダ=1ではないのが不思議である。

    Private Sub FrmAmd7_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ix As Integer
        Dim savx, savy, x, y As Integer

        ' ラインの設定（ランダム生成）
        MakeRandom()
        Drawline()
        ' Under Mono a maximized window gets its size after Load, so the drawing follows the picture.
        AddHandler PictureBox1.SizeChanged, AddressOf Drawline

        'z行Labelの設定
        savx = 32        'x座標
        savy = 40        'y座標
        ' Result row: lz(n) later shows where top number n ends up; it starts blank and pink.
        For ix = 1 To 37  'id=1から順に設定
            lz(ix) = New Label
            lz(ix).AutoSize = False
            lz(ix).Width = 20
            lz(ix).Height = 20
            lz(ix).BorderStyle = BorderStyle.FixedSingle
            lz(ix).TextAlign = ContentAlignment.MiddleCenter
            lz(ix).BackColor = Color.LightPink
            lz(ix).Text = "  "

            lz(ix).Location = New Point(savx, savy) : savx += 30
            'Formに登録
            Me.Controls.Add(lz(ix))
            lz(ix).Visible = True
        Next

        'b行Labelの設定
        x = 32        'x座標
        y = 60        'y座標
        ' Labels sit 30 pixels apart, matching the line spacing in Drawline, and their text is
        ' what OnLbClick parses back into a number.
        For ix = 1 To 37  'id=1から順に設定
            lb(ix) = New Label
            lb(ix).AutoSize = False
            lb(ix).Width = 20
            lb(ix).Height = 20
            lb(ix).BorderStyle = BorderStyle.FixedSingle
            lb(ix).TextAlign = ContentAlignment.MiddleCenter
            lb(ix).BackColor = Color.White
            lb(ix).Text = ix.ToString("00")

            lb(ix).Location = New Point(x, y) : x += 30
            'Formに登録
            Me.Controls.Add(lb(ix))
            lb(ix).Visible = True
            AddHandler lb(ix).Click, AddressOf OnLbClick

        Next

        'x行Labelの設定
        x = 32        'x座標
        y = 670        'y座標
        ' Same layout as the top row, but a click here traces upward through the ladder.
        For ix = 1 To 37  'id=1から順に設定
            lx(ix) = New Label
            lx(ix).AutoSize = False
            lx(ix).Width = 20
            lx(ix).Height = 20
            lx(ix).BorderStyle = BorderStyle.FixedSingle
            lx(ix).TextAlign = ContentAlignment.MiddleCenter
            lx(ix).BackColor = Color.White
            lx(ix).Text = ix.ToString("00")

            lx(ix).Location = New Point(x, y) : x += 30
            'Formに登録
            Me.Controls.Add(lx(ix))
            lx(ix).Visible = True
            AddHandler lx(ix).Click, AddressOf OnLxClick

        Next
        ' The bottom row lies over the picture's lower end, so the picture goes behind it.
        PictureBox1.SendToBack()

    End Sub

    Private Sub Drawline()
        Dim myBmp As Bitmap
        Dim myGraphics As Graphics

        Dim gx As Integer = 30

        Dim ix, iy As Integer


        'PictureBoxサイズのBitmapを作る
        myBmp = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        'Graphicsオブジェクトを作る
        myGraphics = Graphics.FromImage(myBmp)

        '線の表示(縦）
        For ix = 1 To 37

            myGraphics.DrawLine(Pens.Black, ix * gx, 0, ix * gx, 620)

        Next


        '線の表示(横)
        For ix = 1 To 120
            ' Rung ix is drawn at y = 5·ix (5 to 600, above the 620 line ends); the inner loop
            ' meets it at both ends and draws the same segment from each, and a rung with equal
            ' ends has no length.
            For iy = 1 To 37
                If rn(ix, 1) = iy Then
                    myGraphics.DrawLine(Pens.Red, iy * gx, ix * 5, rn(ix, 2) * gx, ix * 5)
                ElseIf rn(ix, 2) = iy Then
                    myGraphics.DrawLine(Pens.Red, iy * gx, ix * 5, rn(ix, 1) * gx, ix * 5)
                End If
            Next

        Next

        myGraphics.Dispose()
        ' The previous bitmap is released before the new one replaces it, since Drawline reruns on
        ' every resize and on Button1.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = myBmp
    End Sub

    Public Sub MakeRandom()

        Dim ix, iy As Integer
        Dim rnd As New Random()

        'rn(120 * 2)　設定
        For ix = 1 To 120
            For iy = 1 To 2
                ' Random.Next excludes its upper bound, so each end falls in 1..37.
                rn(ix, iy) = rnd.Next(1, 38)
            Next
        Next

    End Sub

    Private Sub OnLbClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lbv As Label = CType(sender, Label)
        Dim st As Integer
        Dim sd As Integer

        lbv.BackColor = Color.Blue : lbv.ForeColor = Color.White
        ' Text such as "05" gives top number 5; if 5 traces down to 12, lx(12) turns blue and
        ' lz(5) turns green showing "12".
        st = CInt(lbv.Text)
        sd = Cnvf(st)
        lx(sd).BackColor = Color.Blue : lx(sd).ForeColor = Color.White
        lz(st).BackColor = Color.Green : lz(st).ForeColor = Color.White
        lz(st).Text = sd.ToString("00")

        'Label表示
        lblset()

    End Sub

    Private Sub OnLxClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lbv As Label = CType(sender, Label)
        Dim st As Integer
        Dim sd As Integer

        lbv.BackColor = Color.Blue : lbv.ForeColor = Color.White
        ' Tracing up from bottom st gives top sd, so the result lands in lz(sd) with the bottom
        ' number as text, keeping lz indexed by top number as in OnLbClick.
        st = CInt(lbv.Text)
        sd = Cnvr(st)
        lb(sd).BackColor = Color.Blue : lb(sd).ForeColor = Color.White
        lz(sd).BackColor = Color.Green : lz(sd).ForeColor = Color.White
        lz(sd).Text = st.ToString("00")

        'Label表示
        lblset()

    End Sub

    Public Sub lblset()

        Dim ix As Integer
        Dim cn As Integer
        Dim s1, s2 As String

        s1 = "購入番号："
        cn = 0
        For ix = 1 To 37
            ' Any non-white label counts as selected; numbers are listed in ascending order rather
            ' than click order, and at most seven per row.
            If lb(ix).BackColor <> Color.White Then
                s1 += " (" + ix.ToString("00") + ")" : cn += 1
                If cn = 7 Then Exit For
            End If
        Next
        Label1.Text = s1

        s2 = "ｱﾐﾀﾞ番号："
        cn = 0
        For ix = 1 To 37
            If lx(ix).BackColor <> Color.White Then
                s2 += " (" + ix.ToString("00") + ")" : cn += 1
                If cn = 7 Then Exit For
            End If
        Next
        Label2.Text = s2

    End Sub

    Public Function Cnvf(no As Integer) As Integer
        Dim sf As Integer = no
        Dim ir As Integer

        ' Each rung swaps the two lines it joins, so walking rungs 1 to 120 follows a path down
        ' the ladder; a rung touching neither current line, or with equal ends, leaves sf
        ' unchanged.
        For ir = 1 To 120
            If rn(ir, 1) = sf Then
                sf = rn(ir, 2)
            ElseIf rn(ir, 2) = sf Then
                sf = rn(ir, 1)
            End If
        Next
        Cnvf = sf
    End Function

    Public Function Cnvr(no As Integer) As Integer
        Dim sf As Integer = no
        Dim ir As Integer

        ' Applying the same swaps in reverse order undoes Cnvf, so Cnvr(Cnvf(n)) = n for every n
        ' in 1..37.
        For ir = 120 To 1 Step -1
            If rn(ir, 1) = sf Then
                sf = rn(ir, 2)
            ElseIf rn(ir, 2) = sf Then
                sf = rn(ir, 1)
            End If
        Next
        Cnvr = sf

    End Function

    Private Sub FrmAmd7_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Me.Dispose()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim ix As Integer

        'Label表示
        For ix = 1 To 37
            ' Restores the colours and blank text set in FrmAmd7_Load, so lblset would find no
            ' selection, matching the reset summary texts.
            lb(ix).BackColor = Color.White
            lx(ix).BackColor = Color.White
            lz(ix).BackColor = Color.LightPink

            lb(ix).ForeColor = Color.Black
            lx(ix).ForeColor = Color.Black
            lz(ix).ForeColor = Color.Black
            lz(ix).Text = "  "
        Next
        Label1.Text = "購入番号："
        Label2.Text = "ｱﾐﾀﾞ番号："

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        MakeRandom()
        Drawline()
        ' Selections made against the previous ladder are cleared by reusing the reset handler.
        Button2.PerformClick()
    End Sub
End Class
