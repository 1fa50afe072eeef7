''' <summary>
''' Builds a ladder lottery: 31 vertical lines and 120 random rungs, each joining two column numbers
''' held in rn and drawn into PictureBox1. Load makes three rows of 31 labels: clickable starts in
''' lb at the top, result cells in lz above them, and clickable ends in lx at the bottom; index 0 is
''' never used. Clicking a start walks the rungs top to bottom with Cnvf, and clicking an end walks
''' them bottom to top with Cnvr. Both mark the matching labels and call lblset. Button1 makes a new
''' ladder and Button2 clears all marks.
''' </summary>
Public Class FrmAmd5
    Public lz(31) As Label
    Public lb(31) As Label
    Public lx(31) As Label
    ''' <summary>
    ''' Rung i spans columns rn(i, 1) and rn(i, 2), each 1 to 31, and is drawn at height i * 5
    ''' pixels; when both ends are equal, the rung leaves a walk unchanged.
    ''' </summary>
    Public rn(120, 2) As Integer
    Private Sub FrmAmd5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call MakeRandom()
        Call Drawline()
        ' Under Mono a maximized window gets its size after Load, so the drawing follows the picture.
        AddHandler PictureBox1.SizeChanged, AddressOf Drawline

        Dim sx, sy As Integer
        ' Labels step 30 pixels, matching the 30-pixel spacing of the drawn vertical lines.
        sx = 32 : sy = 40
        For i As Integer = 1 To 31
            lz(i) = New Label
            With lz(i)
                .AutoSize = False
                .Width = 20 : .Height = 20
                .BorderStyle = BorderStyle.FixedSingle
                .TextAlign = ContentAlignment.MiddleCenter
                .BackColor = Color.LightPink
                .Text = "  "
                .Location = New Point(sx, sy)
                sx = sx + 30
                Me.Controls.Add(lz(i))
                lz(i).Visible = True
            End With
        Next


        Dim xx, xy As Integer
        xx = 32 : xy = 60
        For i As Integer = 1 To 31
            lb(i) = New Label
            With lb(i)
                .AutoSize = False
                .Width = 20 : .Height = 20
                .BorderStyle = BorderStyle.FixedSingle
                .TextAlign = ContentAlignment.MiddleCenter
                .BackColor = Color.White
                ' The click handlers parse this two-digit text back into the column index.
                .Text = i.ToString("00")
                .Location = New Point(xx, xy)
                xx = xx + 30
                Me.Controls.Add(lb(i))
                lb(i).Visible = True
                AddHandler lb(i).Click, AddressOf OnLbClick
            End With
        Next

        Dim yx, yy As Integer
        yx = 32 : yy = 670
        For i As Integer = 1 To 31
            lx(i) = New Label
            With lx(i)
                .AutoSize = False
                .Width = 20 : .Height = 20
                .BorderStyle = BorderStyle.FixedSingle
                .TextAlign = ContentAlignment.MiddleCenter
                .BackColor = Color.White
                .Text = i.ToString("00")
                .Location = New Point(yx, yy)
                yx = yx + 30
                Me.Controls.Add(lx(i))
                lx(i).Visible = True
                AddHandler lx(i).Click, AddressOf OnLxClick
            End With
        Next
        ' The bottom row lies over the picture's lower end, so the picture goes behind it.
        PictureBox1.SendToBack()

    End Sub

    Public Sub MakeRandom()
        Dim cnt As Integer
        ' Next(1, 32) yields 1 to 31.
        Dim rsd As New Random()

        ' Every call overwrites all 120 rungs, so the previous ladder is fully replaced.
        For cnt = 1 To 120
            For k As Integer = 1 To 2
                rn(cnt, k) = rsd.Next(1, 32)
            Next
        Next
    End Sub

    Private Sub Drawline()
        Dim iScreenBitmap As New Bitmap(PictureBox1.Width, PictureBox1.Height)  '描く線の大きさを設定。
        Dim iGraphics As Graphics = Graphics.FromImage(iScreenBitmap) 'グラフィックオブジェクトをビットマップから

        'base line
        Dim lpx As Integer = 30

        'Base line
        For i As Integer = 1 To 31
            ' Column i is drawn at x = i * 30, so column 31 lands at 930; lines run down to 620,
            ' below the last rung at 600.
            iGraphics.DrawLine(System.Drawing.Pens.Black, i * lpx, 0, i * lpx, 620)
        Next

        For i1 As Integer = 1 To 120
            For i2 As Integer = 1 To 31
                ' A rung is drawn from whichever of its ends equals i2, across to the other end.
                If rn(i1, 1) = i2 Then
                    iGraphics.DrawLine(System.Drawing.Pens.Red, (i2 * lpx), (i1 * 5), (rn(i1, 2) * lpx), (i1 * 5))
                ElseIf rn(i1, 2) = i2 Then
                    iGraphics.DrawLine(System.Drawing.Pens.Red, (i2 * lpx), (i1 * 5), (rn(i1, 1) * lpx), (i1 * 5))
                End If
            Next
        Next

        iGraphics.Dispose()
        '４：かき終わったオブジェクトをピクチャボックスに反映させる。
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = iScreenBitmap 'PictureBox1にiScreenBitmapを適用

    End Sub


    Private Sub OnLbClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim x As Integer
        Dim n As Integer
        Dim c As Label

        c = sender
        c.BackColor = Color.Blue
        c.ForeColor = Color.White

        ' Text such as "07" converts to 7, the start column.
        x = CType(c.Text, Integer)
        n = Cnvf(x)

        lx(n).BackColor = Color.Blue
        lx(n).ForeColor = Color.White

        ' lz is indexed by start column and shows where that start ends.
        lz(x).BackColor = Color.Green
        lz(x).ForeColor = Color.White
        lz(x).Text = n.ToString("00")

        Call lblset()
    End Sub
    Private Sub OnLxClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim x As Integer
        Dim n As Integer
        Dim c As Label
        c = sender
        c.BackColor = Color.Blue
        c.ForeColor = Color.White
        x = CType(c.Text, Integer)
        ' Cnvr gives the start column n whose walk ends at x, so lz(n) shows x just as clicking
        ' lb(n) would.
        n = Cnvr(x)

        lb(n).BackColor = Color.Blue
        lb(n).ForeColor = Color.White

        lz(n).BackColor = Color.Green
        lz(n).ForeColor = Color.White
        lz(n).Text = x.ToString("00")

        Call lblset()

    End Sub

    Public Sub lblset()
        Dim str As New System.Text.StringBuilder("購入番号：")
        Dim cn As Integer
        Dim up As String
        cn = 0
        For i As Integer = 1 To 31
            ' A label counts as selected when it is not white; at most the first five selected
            ' numbers are listed, in ascending order.
            If lb(i).BackColor <> Color.White Then
                up = " (" & i.ToString("00") & ")"
                str.Append(up)
                cn = cn + 1
                If cn = 5 Then
                    Exit For
                End If
            End If
        Next
        Label1.Text = str.ToString
        '------
        str = New System.Text.StringBuilder("ｱﾐﾀﾞ番号：")
        cn = 0
        For i As Integer = 1 To 31
            If lx(i).BackColor <> Color.White Then
                up = " (" & i.ToString("00") & ")"
                str.Append(up)
                cn = cn + 1
                If cn = 5 Then
                    Exit For
                End If
            End If
        Next
        Label2.Text = str.ToString
    End Sub

    ''' <summary>
    ''' Each rung touching the current column moves the walk to that rung's other end, taken top to
    ''' bottom. Example: start 3, with rungs (3,7) then (7,2), gives 7 then 2, so Cnvf(3) = 2.
    ''' </summary>
    Public Function Cnvf(ByVal no As Integer) As Integer
        Cnvf = no
        For i As Integer = 1 To 120
            If rn(i, 1) = Cnvf Then
                Cnvf = rn(i, 2)
            ElseIf rn(i, 2) = Cnvf Then
                Cnvf = rn(i, 1)
            End If
        Next
    End Function
    ''' <summary>
    ''' The same walk in reverse rung order, so it undoes Cnvf: with the rungs above, Cnvr(2) goes 2
    ''' to 7 to 3.
    ''' </summary>
    Public Function Cnvr(ByVal no As Integer) As Integer
        Cnvr = no

        For i As Integer = 120 To 1 Step -1
            If rn(i, 1) = Cnvr Then
                Cnvr = rn(i, 2)
            ElseIf rn(i, 2) = Cnvr Then
                Cnvr = rn(i, 1)
            End If
        Next
    End Function

    ''' <summary>
    ''' Restores the colours and blank result cells set at Load, without changing the ladder.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        For i As Integer = 1 To 31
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

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call MakeRandom()
        Call Drawline()
        ' Old marks follow the previous ladder's paths, so they are cleared after redrawing.
        Call Button2.PerformClick()
    End Sub

    Private Sub FrmAmd5_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Me.Dispose()
    End Sub

End Class
