' Records the user's own number picks for three draw types (KBN 5 shown as MINI, 6 as LOT6, 7 as
' LOT7) in the SQLite table MYNO and lists them beside the matching draw results. On load it reads
' the next draw number, builds a strip of clickable number labels, selects the type in ComboBox1,
' binds the grid through ShowBuyLOT and scores every row through Button2. Clicking labels fills
' TextBox61 to TextBox67; Button3 saves them, Button4 deletes by the key in TextBox1, and a
' row-header click loads a saved row back into the labels. The read routines share the fields con,
' cmd, sdr and sql, while the save and delete handlers open their own connection.
Imports System.Data.SQLite

Public Class FrmBuyLot
    ''' <summary>
    ''' Highest selectable number for LOT6 and MINI (43) and for LOT7 (37); 43 also fixes how many
    ''' labels Load builds.
    ''' </summary>
    Const MAX_LOT6 As Integer = 43
    Const MAX_LOT7 As Integer = 37
    ''' <summary>
    ''' Upper bound of the labels Lb_Click scans; it is set only by Load and by the LOT6 branch of
    ''' ComboBox1_SelectedIndexChanged.
    ''' </summary>
    Public MAX_NUM As Integer = MAX_LOT6 '入力最大番号
    ''' <summary>
    ''' How many numbers one pick holds (5, 6 or 7), set by ComboBox1_SelectedIndexChanged; Lb_Click
    ''' caps the blue labels at this count.
    ''' </summary>
    Public NUM_CNT As Integer = 6   '入力数値の数
    ''' <summary>
    ''' Next draw numbers per type, MAX(NUM)+1 from LOT5, LOT6 and LOT7; the NextLOT functions reset
    ''' them to 0 first, so 0 is left after a failed read.
    ''' </summary>
    Public NXT_LOT5 As Integer = 1
    Public NXT_LOT6 As Integer = 1 '最大番号
    Public NXT_LOT7 As Integer = 1
    ''' <summary>
    ''' Used by NextLOT5/6/7 and ShowBuyLOT; each of them replaces con with a new connection and
    ''' closes it before returning.
    ''' </summary>
    Public con As SQLiteConnection
    Public cmd As SQLiteCommand
    Public sdr As SQLiteDataReader
    Public sql As String
    ''' <summary>
    ''' The number labels, index i showing number i+1; Nothing until Load builds them, which the
    ''' combo handler and Button1 check.
    ''' </summary>
    Private lb() As Label

    Private Sub FrmBuyLot_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Chooses the number range and the next draw number for the type held in buy; for any
        ' other value both keep their defaults and TextBox60 is left unchanged.
        If buy = 5 Then
            MAX_NUM = MAX_LOT6
            NextLOT5()
            TextBox60.Text = NXT_LOT5.ToString
        ElseIf buy = 6 Then
            MAX_NUM = MAX_LOT6
            NextLOT6()
            TextBox60.Text = NXT_LOT6.ToString
        ElseIf buy = 7 Then
            MAX_NUM = MAX_LOT7
            NextLOT7()
            TextBox60.Text = NXT_LOT7.ToString
        End If

        ' All 43 labels are built whatever the type; ComboBox1_SelectedIndexChanged later hides
        ' those outside the current range.
        ReDim lb(MAX_LOT6 - 1)     '数字チェック用ラベル
        Me.SuspendLayout()
        For i = 0 To lb.Length - 1
            lb(i) = New Label
            lb(i).Name = "Lb" & (i + 1).ToString
            lb(i).Text = (i + 1).ToString("00")

            lb(i).BackColor = Color.White
            lb(i).ForeColor = Color.Black
            lb(i).Font = New Font("MS UI Gothic", 10, FontStyle.Regular)
            lb(i).BorderStyle = BorderStyle.FixedSingle
            lb(i).TextAlign = ContentAlignment.MiddleCenter
            lb(i).Size = New Size(25, 25)

            ' One row with a 30 px pitch: number 1 sits at x=10 and number 43 at x=1270.
            lb(i).Location = New Point(i * 30 + 10, 100)
            lb(i).Visible = True
            lb(i).Parent = Me

            AddHandler lb(i).Click, AddressOf Lb_Click
        Next
        Me.ResumeLayout()

        '　ComboBoxの指定
        If buy = 5 Then
            ComboBox1.SelectedIndex = 2  ' 初期表示位置
        ElseIf buy = 6 Then
            ComboBox1.SelectedIndex = 0  ' 初期表示位置
        ElseIf buy = 7 Then
            ComboBox1.SelectedIndex = 1  ' 初期表示位置
        End If
        ' Called directly so NUM_CNT and the label layout are applied even when SelectedIndex
        ' already held that value and no change event fired; lb exists by now, so its visibility
        ' loops run.
        ComboBox1_SelectedIndexChanged(sender, e)


        ' Binds the grid before the styling below, so the column loop finds the generated columns.
        ShowBuyLOT()

        ' *DataGridViewの外観の設定
        With DataGridView1
            '列ヘッダーの書式設定
            '   文字列の折り返しは行わない
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
            '   列のヘッダーのスタイルを反映させるために必要
            .EnableHeadersVisualStyles = False
            '   列ヘッダーの色設定
            .ColumnHeadersDefaultCellStyle.BackColor = Color.Yellow

            '行ヘッダーの色設定
            .RowHeadersDefaultCellStyle.BackColor = Color.YellowGreen

            '行・列ヘッダーが交わる部分の色設定
            .TopLeftHeaderCell.Style.BackColor = Color.Blue

            '   追加行表示しない
            .AllowUserToAddRows = False
            '   データを編集されないようにする
            .ReadOnly = True
            '   各列を操作不能にする
            For Each col As DataGridViewColumn In .Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next

            '   列の幅を変更されないようにする
            .AllowUserToResizeColumns = False
            '   行の高さを変更されないようにする
            .AllowUserToResizeRows = False

            '   列の幅を自動調整する
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            '   行の高さを自動調整する
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        End With
        ' Scores the freshly bound rows, overwriting the 当否 text the query produced.
        Button2.PerformClick()  ' 的中計算
    End Sub
    ''' <summary>
    ''' Toggles one label, then rebuilds TextBox61 to TextBox67 from the blue labels in ascending
    ''' number order.
    ''' </summary>
    Private Sub Lb_Click(sender As Object, e As EventArgs)  ' lb.Click
        Dim lbb As Label = DirectCast(sender, Label)
        ' Counts the blue labels before this click changes anything, so the limit check sees the
        ' earlier state.
        Dim N_Cnt As Integer = 0
        For i As Integer = 0 To MAX_NUM - 1
            If lb(i).BackColor = Color.Blue Then
                N_Cnt = N_Cnt + 1
            End If
        Next
        ' Blue or red go back to white; white turns blue while fewer than NUM_CNT are blue,
        ' otherwise red, marking an extra number that is never copied to the boxes. Example:
        ' NUM_CNT=6 with six blue, so a seventh click gives red.
        If lbb.BackColor <> Color.White Then
            lbb.BackColor = Color.White
            lbb.ForeColor = Color.Black
        Else
            If N_Cnt < NUM_CNT Then
                lbb.BackColor = Color.Blue
                lbb.ForeColor = Color.White
            Else
                lbb.BackColor = Color.Red
                lbb.ForeColor = Color.White
            End If
        End If

        ' Rebuilt on every click; slots left unfilled stay Nothing, so their boxes come out empty
        ' when fewer than NUM_CNT labels are blue.
        Dim num() As String
        ReDim num(NUM_CNT - 1)
        Dim N_cnt2 As Integer = 0
        For i As Integer = 0 To MAX_NUM - 1
            If lb(i).BackColor = Color.Blue Then
                num(N_cnt2) = lb(i).Text
                N_cnt2 = N_cnt2 + 1
            End If
            If N_cnt2 = NUM_CNT Then Exit For
        Next
        TextBox61.Text = num(0)
        TextBox62.Text = num(1)
        TextBox63.Text = num(2)
        TextBox64.Text = num(3)
        TextBox65.Text = num(4)
        ' The sixth and seventh boxes are written only when the type uses them; otherwise their
        ' old text stays.
        If NUM_CNT > 5 Then TextBox66.Text = num(5)
        If NUM_CNT > 6 Then TextBox67.Text = num(6)
    End Sub
    ''' <summary>
    ''' Returns the highest draw number in LOT5 plus one and stores it in NXT_LOT5, e.g.
    ''' MAX(NUM)=100 gives 101. On an empty table MAX is NULL and CInt fails, like any database
    ''' error; the exception is only printed and the result stays 0.
    ''' </summary>
    Public Function NextLOT5() As Integer
        NXT_LOT5 = 0
        con = CreateDatabase("Lottery.db")
        Try
            OpenDatabase(con)
            sql = "SELECT MAX(NUM) AS KAI FROM LOT5"
            cmd = con.CreateCommand
            cmd.CommandText = sql
            sdr = cmd.ExecuteReader
            ' The aggregate yields a single row; Exit Do takes just that one.
            Do While sdr.Read
                NXT_LOT5 = CInt(sdr("KAI")) + 1
                Exit Do
            Loop
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            If sdr IsNot Nothing Then sdr.Close()
            CloseDatabase(con)
        End Try
        Return NXT_LOT5
    End Function
    ''' <summary>
    ''' Same steps as NextLOT5, reading LOT6 into NXT_LOT6.
    ''' </summary>
    Public Function NextLOT6() As Integer
        NXT_LOT6 = 0
        con = CreateDatabase("Lottery.db")
        Try
            OpenDatabase(con)
            sql = "SELECT MAX(NUM) AS KAI FROM LOT6"
            cmd = con.CreateCommand
            cmd.CommandText = sql
            sdr = cmd.ExecuteReader
            Do While sdr.Read
                NXT_LOT6 = CInt(sdr("KAI")) + 1
                Exit Do
            Loop
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            If sdr IsNot Nothing Then sdr.Close()
            CloseDatabase(con)
        End Try
        Return NXT_LOT6
    End Function
    ''' <summary>
    ''' Same steps as NextLOT5, reading LOT7 into NXT_LOT7.
    ''' </summary>
    Public Function NextLOT7() As Integer
        NXT_LOT7 = 0
        con = CreateDatabase("Lottery.db")
        Try
            OpenDatabase(con)
            sql = "SELECT MAX(NUM) AS KAI FROM LOT7"
            cmd = con.CreateCommand
            cmd.CommandText = sql
            sdr = cmd.ExecuteReader
            Do While sdr.Read
                NXT_LOT7 = CInt(sdr("KAI")) + 1
                Exit Do
            Loop
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            If sdr IsNot Nothing Then sdr.Close()
            CloseDatabase(con)
        End Try
        Return NXT_LOT7
    End Function
    ''' <summary>
    ''' Loads every saved pick of the three types into DataGridView1 with its draw result and the
    ''' purchase day's weekday and 六曜 from ROKU. Button2_Click and the row-header handler read cells
    ''' by these Japanese aliases, so renaming one breaks them. Errors are only printed and the grid
    ''' keeps its previous source.
    ''' </summary>
    Private Sub ShowBuyLOT()
        Dim ds As DataSet
        Dim da As SQLiteDataAdapter

        con = CreateDatabase("Lottery.db")
        Try
            OpenDatabase(con)

            ' Selectクエリの実行
            sql = "SELECT"
            sql &= " Z.KID AS 連番"
            ' Produces the type text that Button2_Click and the row loader compare against.
            sql &= ",CASE WHEN Z.KBN = 6 THEN 'LOT6' WHEN Z.KBN = 7 THEN 'LOT7' ELSE 'MINI' END AS 区分"
            sql &= ",'第' || Z.NUM || '回' AS 抽選回数"
            sql &= ",STRFTIME('%Y年%m月%d日', Z.YMD) AS 購入日"
            sql &= ",X.WEK AS 曜日"
            sql &= ",X.ROK AS 六曜"
            ' Zero-pads by keeping the last two characters: 7 becomes '07', 12 becomes '012' and
            ' then '12'. The padding lets picks and drawn numbers match as equal strings in
            ' Button2_Click.
            sql &= ",SUBSTR('0' || Z.MN1, - 2, 2) AS 本数字１"
            sql &= ",SUBSTR('0' || Z.MN2, - 2, 2) AS 本数字２"
            sql &= ",SUBSTR('0' || Z.MN3, - 2, 2) AS 本数字３"
            sql &= ",SUBSTR('0' || Z.MN4, - 2, 2) AS 本数字４"
            sql &= ",SUBSTR('0' || Z.MN5, - 2, 2) AS 本数字５"
            ' Unused sixth and seventh slots are stored as 0 and shown as '--', which
            ' Button2_Click never counts as a match.
            sql &= ",CASE WHEN Z.MN6 = 0 THEN '--' ELSE SUBSTR('0' || Z.MN6, - 2, 2) END AS 本数字６"
            sql &= ",CASE WHEN Z.MN7 = 0 THEN '--' ELSE SUBSTR('0' || Z.MN7, - 2, 2) END AS 本数字７"

            ' HIT 0 reads はずれ, -1 (what Button3 saves) reads 未確認, any other n reads n等;
            ' Button2_Click later overwrites this cell.
            sql &= ",CASE WHEN Z.MHT = 0 THEN 'はずれ' WHEN Z.MHT = - 1 THEN '未確認' ELSE Z.MHT || '等' END AS 当否"

            ' A pick with no joined draw row has CHU NULL; IFNULL turns it into 1900-01-01, so
            ' both cases read 未抽選, which Button2_Click uses to tell a pending draw from a miss.
            sql &= ",CASE WHEN IFNULL(Z.CHU, DATE ('1900-01-01')) = DATE ('1900-01-01') THEN '未抽選' ELSE STRFTIME('%Y年%m月%d日', Z.CHU) END AS 抽選日"

            ' Drawn numbers are 0 when no draw row matched, so they show '--' and score nothing.
            sql &= ",CASE WHEN Z.LN1 = 0 THEN '--' ELSE SUBSTR('0' || Z.LN1, - 2, 2) END AS 当数字１"
            sql &= ",CASE WHEN Z.LN2 = 0 THEN '--' ELSE SUBSTR('0' || Z.LN2, - 2, 2) END AS 当数字２"
            sql &= ",CASE WHEN Z.LN3 = 0 THEN '--' ELSE SUBSTR('0' || Z.LN3, - 2, 2) END AS 当数字３"
            sql &= ",CASE WHEN Z.LN4 = 0 THEN '--' ELSE SUBSTR('0' || Z.LN4, - 2, 2) END AS 当数字４"
            sql &= ",CASE WHEN Z.LN5 = 0 THEN '--' ELSE SUBSTR('0' || Z.LN5, - 2, 2) END AS 当数字５"
            sql &= ",CASE WHEN Z.LN6 = 0 THEN '--' ELSE SUBSTR('0' || Z.LN6, - 2, 2) END AS 当数字６"
            sql &= ",CASE WHEN Z.LN7 = 0 THEN '--' ELSE SUBSTR('0' || Z.LN7, - 2, 2) END AS 当数字７"

            sql &= ",CASE WHEN Z.LB1 = 0 THEN '--' ELSE SUBSTR('0' || Z.LB1, - 2, 2) END AS ボ数字１"
            sql &= ",CASE WHEN Z.LB2 = 0 THEN '--' ELSE SUBSTR('0' || Z.LB2, - 2, 2) END AS ボ数字２"
            ' Each branch joins the MYNO rows of one type to that type's draw table by draw number
            ' and yields the same column list, as UNION ALL requires.
            sql &= " FROM ( SELECT"
            sql &= " M0.KID AS KID"
            sql &= ",M0.KBN AS KBN"
            sql &= ",M0.NUM AS NUM"
            sql &= ",M0.YMD AS YMD"

            sql &= ",M0.NO1 AS MN1"
            sql &= ",M0.NO2 AS MN2"
            sql &= ",M0.NO3 AS MN3"
            sql &= ",M0.NO4 AS MN4"
            sql &= ",M0.NO5 AS MN5"
            sql &= ",M0.NO6 AS MN6"
            sql &= ",M0.NO7 AS MN7"
            sql &= ",M0.HIT AS MHT"

            sql &= ",L5.YMD AS CHU"

            sql &= ",IFNULL(L5.NO1, 0) AS LN1"
            sql &= ",IFNULL(L5.NO2, 0) AS LN2"
            sql &= ",IFNULL(L5.NO3, 0) AS LN3"
            sql &= ",IFNULL(L5.NO4, 0) AS LN4"
            sql &= ",IFNULL(L5.NO5, 0) AS LN5"
            ' The MINI table supplies five drawn numbers and one bonus, so the other slots are
            ' fixed at 0.
            sql &= ",0 AS LN6"
            sql &= ",0 AS LN7"

            ' LB1,LB2
            sql &= ",IFNULL(L5.BO1, 0) AS LB1"
            sql &= ",0 AS LB2"

            sql &= " FROM MYNO AS M0"
            sql &= " LEFT OUTER JOIN LOT5 AS L5"
            sql &= " ON M0.NUM = L5.NUM"
            sql &= " WHERE M0.KBN = 5"
            sql &= " UNION ALL"
            sql &= " SELECT"
            sql &= " M1.KID AS KID"
            sql &= ",M1.KBN AS KBN"
            sql &= ",M1.NUM AS NUM"
            sql &= ",M1.YMD AS YMD"

            sql &= ",M1.NO1 AS MN1"
            sql &= ",M1.NO2 AS MN2"
            sql &= ",M1.NO3 AS MN3"
            sql &= ",M1.NO4 AS MN4"
            sql &= ",M1.NO5 AS MN5"
            sql &= ",M1.NO6 AS MN6"
            sql &= ",M1.NO7 AS MN7"
            sql &= ",M1.HIT AS MHT"

            sql &= ",L6.YMD AS CHU"
            sql &= ",IFNULL(L6.NO1, 0) AS LN1"
            sql &= ",IFNULL(L6.NO2, 0) AS LN2"
            sql &= ",IFNULL(L6.NO3, 0) AS LN3"
            sql &= ",IFNULL(L6.NO4, 0) AS LN4"
            sql &= ",IFNULL(L6.NO5, 0) AS LN5"
            sql &= ",IFNULL(L6.NO6, 0) AS LN6"
            ' LOT6 supplies six drawn numbers and one bonus.
            sql &= ",0 AS LN7"

            ' LB1,LB2
            sql &= ",IFNULL(L6.BO1, 0) AS LB1"
            sql &= ",0 AS LB2"

            sql &= " FROM MYNO AS M1"
            sql &= " LEFT OUTER JOIN LOT6 AS L6"
            sql &= " ON M1.NUM = L6.NUM"
            sql &= " WHERE M1.KBN = 6"
            sql &= " UNION ALL"
            sql &= " SELECT"
            sql &= " M2.KID AS KID"
            sql &= ",M2.KBN AS KBN"
            sql &= ",M2.NUM AS NUM"
            sql &= ",M2.YMD AS YMD"
            sql &= ",M2.NO1 AS MN1"
            sql &= ",M2.NO2 AS MN2"
            sql &= ",M2.NO3 AS MN3"
            sql &= ",M2.NO4 AS MN4"
            sql &= ",M2.NO5 AS MN5"
            sql &= ",M2.NO6 AS MN6"
            sql &= ",M2.NO7 AS MN7"
            sql &= ",M2.HIT AS MHT"

            sql &= ",L7.YMD AS CHU"

            sql &= ",IFNULL(L7.NO1, 0) AS LN1"
            sql &= ",IFNULL(L7.NO2, 0) AS LN2"
            sql &= ",IFNULL(L7.NO3, 0) AS LN3"
            sql &= ",IFNULL(L7.NO4, 0) AS LN4"
            sql &= ",IFNULL(L7.NO5, 0) AS LN5"
            sql &= ",IFNULL(L7.NO6, 0) AS LN6"
            ' LOT7 supplies seven drawn numbers and two bonus numbers.
            sql &= ",IFNULL(L7.NO7, 0) AS LN7"

            ' LB1,LB2
            sql &= ",IFNULL(L7.BO1, 0) AS LB1"
            sql &= ",IFNULL(L7.BO2, 0) AS LB2"

            sql &= " FROM MYNO AS M2"
            sql &= " LEFT OUTER JOIN LOT7 AS L7"
            sql &= " ON M2.NUM = L7.NUM"
            sql &= " WHERE M2.KBN = 7"
            sql &= " ) Z"
            ' Left join on the purchase date: a date missing from ROKU leaves 曜日 and 六曜 empty but
            ' keeps the row. There is no ORDER BY, so rows come in whatever order SQLite returns.
            sql &= " LEFT OUTER JOIN ROKU X"
            sql &= " ON X.YMD = Z.YMD"

            ds = New DataSet
            da = New SQLiteDataAdapter(sql, con)
            da.Fill(ds, "MYNO")

            ' A new table means new grid rows, so cell colours from an earlier scoring run are
            ' gone until Button2_Click runs again.
            DataGridView1.DataSource = ds.Tables("MYNO")
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            CloseDatabase(con)
        End Try
    End Sub

    Private Sub FrmBuyLot_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Resets the pick: every label turns white and every number box plus TextBox1 is emptied, so
    ''' the next Button3 save inserts a new row instead of replacing one.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If lb Is Nothing Then Exit Sub
        For i As Integer = 0 To lb.Length - 1
            lb(i).ForeColor = Color.Black
            lb(i).BackColor = Color.White
        Next
        TextBox1.Text = ""
        TextBox61.Text = ""
        TextBox62.Text = ""
        TextBox63.Text = ""
        TextBox64.Text = ""
        TextBox65.Text = ""
        TextBox66.Text = ""
        TextBox67.Text = ""
    End Sub

    ''' <summary>
    ''' Switching type drops the current pick and the loaded key, then sets NUM_CNT and which number
    ''' slots and labels are visible.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        TextBox1.Text = ""
        TextBox61.Text = ""
        TextBox62.Text = ""
        TextBox63.Text = ""
        TextBox64.Text = ""
        TextBox65.Text = ""
        TextBox66.Text = ""
        TextBox67.Text = ""
        If lb IsNot Nothing Then
            For i As Integer = 0 To MAX_LOT6 - 1
                lb(i).ForeColor = Color.Black
                lb(i).BackColor = Color.White
            Next
        End If
        If ComboBox1.Text = "MINI" Then
            'MINIの場合　32~43を非表示
            NUM_CNT = 5
            Label66.Visible = False
            Label67.Visible = False
            TextBox66.Visible = False
            TextBox67.Visible = False
            ' Index 31 is number 32, so MINI hides 32 to 43; MAX_NUM keeps its previous value in
            ' this branch.
            For i As Integer = 31 To MAX_LOT6 - 1
                If lb IsNot Nothing Then lb(i).Visible = False
            Next
        ElseIf ComboBox1.Text = "LOT6" Then
            'LOT6の場合　全て表示
            NUM_CNT = 6
            MAX_NUM = MAX_LOT6
            Label66.Visible = True
            Label67.Visible = False
            TextBox66.Visible = True
            TextBox67.Visible = False
            For i As Integer = 31 To MAX_LOT6 - 1
                If lb IsNot Nothing Then lb(i).Visible = True
            Next
        Else
            'LOT7の場合　38~43を非表示
            NUM_CNT = 7
            Label66.Visible = True
            Label67.Visible = True
            TextBox66.Visible = True
            TextBox67.Visible = True
            ' Shows numbers 32 to 37 and hides 38 to 43; MAX_NUM is not changed here either.
            For i As Integer = 31 To MAX_LOT7 - 1
                If lb IsNot Nothing Then lb(i).Visible = True
            Next
            For i As Integer = MAX_LOT7 To MAX_LOT6 - 1
                If lb IsNot Nothing Then lb(i).Visible = False
            Next
        End If
    End Sub

    Private Sub DateTimePicker6_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker6.ValueChanged
        ' 入力日付の六曜を表示
        Dim str1 As String

        ' The date reaches New2Old through SYY, SMM and SDD as four- and two-digit strings, so all
        ' three must be set before the call; the text shown is read back from ANS16.
        str1 = Format(DateTimePicker6.Value, "yyyy")
        SYY = str1
        str1 = Format(DateTimePicker6.Value, "MM")
        SMM = str1
        str1 = Format(DateTimePicker6.Value, "dd")
        SDD = str1
        New2Old()
        Label10.Text = ANS16
    End Sub

    ''' <summary>
    ''' Loads the selected grid row back into the editor so it can be changed with Button3 or
    ''' removed with Button4.
    ''' </summary>
    Private Sub DataGridView1_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) _
        Handles DataGridView1.RowHeaderMouseClick
        If DataGridView1.SelectedRows.Count <= 0 Then Exit Sub
        ' Clears first, so loading the same row twice leaves the same state.
        Button1_Click(sender, e)
        Dim KID As String
        Dim KBN As String = "LOT6"
        Dim NUM As String
        Dim YMD As String
        Dim MNx() As String = New String() {"本数字１", "本数字２", "本数字３", "本数字４", "本数字５", "本数字６", "本数字７"}
        Dim MNn() As String = New String() {"", "", "", "", "", "", ""}
        ' Only the first selected row is read.
        For Each row As DataGridViewRow In DataGridView1.SelectedRows
            KID = row.Cells("連番").Value
            KBN = row.Cells("区分").Value
            NUM = row.Cells("抽選回数").Value
            YMD = row.Cells("購入日").Value
            For i As Integer = 0 To 6
                MNn(i) = row.Cells(MNx(i)).Value
            Next
            Exit For
        Next
        ' Setting the type fires the combo handler, which clears labels and boxes again and sets
        ' NUM_CNT, so the label clicks and TextBox1 must come after it. Slots the type does not
        ' use are blanked so their '--' text never reaches CInt below.
        If KBN = "MINI" Then
            MNn(5) = ""
            MNn(6) = ""
            ComboBox1.SelectedIndex = 2  ' 初期表示位置
        ElseIf KBN = "LOT6" Then
            MNn(6) = ""
            ComboBox1.SelectedIndex = 0  ' 初期表示位置
        Else
            ComboBox1.SelectedIndex = 1  ' 初期表示位置
        End If
        ' Strips the wrapper text: 第123回 becomes 123.
        NUM = Replace(Replace(NUM, "第", ""), "回", "")
        TextBox60.Text = NUM
        ' yyyy年MM月dd日 becomes yyyy/MM/dd, converted to a Date on assignment; a changed value also
        ' fires DateTimePicker6_ValueChanged.
        YMD = Replace(Replace(Replace(YMD, "年", "/"), "月", "/"), "日", "")
        DateTimePicker6.Value = YMD

        For i As Integer = 0 To 6
            ' The '0' prefix makes a blank slot parse as 0 and give -1, which is skipped; '07'
            ' gives index 6, the label for number 7. Each pick goes through Lb_Click, so the boxes
            ' fill as if chosen by hand.
            Dim lb1 As Integer = CInt("0" & MNn(i)) - 1
            If lb1 >= 0 Then
                Lb_Click(lb(lb1), e)
            End If
        Next
        TextBox1.Text = KID
    End Sub

    ' Mono's DataGridView raises no RowHeaderMouseClick: a click on a row header comes as MouseClick.
    Private Sub DataGridView1_MouseClick(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseClick
        ' Maps a header click to the row-header handler, passing column -1 and the row that was
        ' hit.
        Dim hit As DataGridView.HitTestInfo = DataGridView1.HitTest(e.X, e.Y)
        If hit.Type = DataGridViewHitTestType.RowHeader Then
            DataGridView1_RowHeaderMouseClick(sender, New DataGridViewCellMouseEventArgs(-1, hit.RowIndex, e.X, e.Y, e))
        End If
    End Sub

    ''' <summary>
    ''' Saves the editor's pick with HIT -1. A key in TextBox1 replaces that MYNO row by deleting it
    ''' and inserting again under the same KID; with no key the row is inserted without a KID.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click  ' 更新
        Dim KID As String = TextBox1.Text
        Dim KBN As String = "6"
        ' Combo indexes 0, 1 and 2 map to KBN 6, 7 and 5, the same order Load and the row loader
        ' use.
        If ComboBox1.SelectedIndex = 2 Then  ' MINI
            KBN = "5"
        ElseIf ComboBox1.SelectedIndex = 0 Then
            KBN = "6"
        ElseIf ComboBox1.SelectedIndex = 1 Then
            KBN = "7"
        End If
        Dim NUM As String = TextBox60.Text  ' NUM 
        Dim YMD As String = Format(DateTimePicker6.Value, "yyyy-MM-dd") ' YMD 購入日
        Dim NO1 As String = TextBox61.Text  ' MN1 
        Dim NO2 As String = TextBox62.Text  ' MN2 
        Dim NO3 As String = TextBox63.Text  ' MN3
        Dim NO4 As String = TextBox64.Text  ' MN4
        Dim NO5 As String = TextBox65.Text  ' MN5
        Dim NO6 As String = TextBox66.Text  ' MN6
        Dim NO7 As String = TextBox67.Text  ' MN7
        ' Unused slots are saved as 0, which ShowBuyLOT shows as '--'.
        If KBN = "5" Then
            NO6 = "00"
            NO7 = "00"
        ElseIf KBN = "6" Then
            NO7 = "00"
        End If
        Dim HIT As String = "-1"

        ' Its own connection: ShowBuyLOT below opens and closes the field con.
        Dim con As SQLiteConnection = CreateDatabase("Lottery.db")
        Dim cmd As SQLiteCommand = con.CreateCommand
        Try
            OpenDatabase(con)
            ' All values are converted before any statement runs, so an empty or non-numeric box
            ' throws here, is printed, and the existing row is not deleted.
            cmd.Parameters.AddWithValue("@KBN", CLng(KBN))
            cmd.Parameters.AddWithValue("@NUM", CLng(NUM))
            cmd.Parameters.AddWithValue("@YMD", YMD)
            cmd.Parameters.AddWithValue("@NO1", CLng(NO1))
            cmd.Parameters.AddWithValue("@NO2", CLng(NO2))
            cmd.Parameters.AddWithValue("@NO3", CLng(NO3))
            cmd.Parameters.AddWithValue("@NO4", CLng(NO4))
            cmd.Parameters.AddWithValue("@NO5", CLng(NO5))
            cmd.Parameters.AddWithValue("@NO6", CLng(NO6))
            cmd.Parameters.AddWithValue("@NO7", CLng(NO7))
            cmd.Parameters.AddWithValue("@HIT", CLng(HIT))
            If Trim(KID) <> "" Then
                ' Deleteクエリの実行
                cmd.Parameters.AddWithValue("@KID", CLng(KID))
                sql = "DELETE FROM MYNO WHERE KID=@KID"
                cmd.CommandText = sql
                cmd.ExecuteNonQuery()

                sql = "INSERT INTO MYNO(KID,KBN,NUM,YMD,NO1,NO2,NO3,NO4,NO5,NO6,NO7,HIT) "
                sql &= "VALUES("
                sql &= " @KID"
                sql &= ",@KBN"
                sql &= ",@NUM"
                ' date() stores the yyyy-MM-dd text as an SQLite date, the form STRFTIME reads in
                ' ShowBuyLOT.
                sql &= ",date(@YMD)"
                sql &= ",@NO1"
                sql &= ",@NO2"
                sql &= ",@NO3"
                sql &= ",@NO4"
                sql &= ",@NO5"
                sql &= ",@NO6"
                sql &= ",@NO7"
                sql &= ",@HIT"
                sql &= ")"
                cmd.CommandText = sql
                cmd.ExecuteNonQuery()

            Else
                sql = "INSERT INTO MYNO(KBN,NUM,YMD,NO1,NO2,NO3,NO4,NO5,NO6,NO7,HIT) "
                sql &= "VALUES("
                sql &= " @KBN"
                sql &= ",@NUM"
                sql &= ",date(@YMD)"
                sql &= ",@NO1"
                sql &= ",@NO2"
                sql &= ",@NO3"
                sql &= ",@NO4"
                sql &= ",@NO5"
                sql &= ",@NO6"
                sql &= ",@NO7"
                sql &= ",@HIT"
                sql &= ")"
                cmd.CommandText = sql
                cmd.ExecuteNonQuery()
            End If
            ' The grid is refreshed only after the statements succeed.
            ShowBuyLOT()

        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            CloseDatabase(con)
        End Try
        Button2.PerformClick()  ' 的中計算
    End Sub

    ''' <summary>
    ''' Deletes the MYNO row whose KID is in TextBox1; with an empty key it only refreshes the grid.
    ''' A non-numeric key throws in CLng and is printed before anything is deleted.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click  ' 削除
        Dim KID As String = TextBox1.Text
        ' Its own connection: ShowBuyLOT below opens and closes the field con.
        Dim con As SQLiteConnection = CreateDatabase("Lottery.db")
        Dim cmd As SQLiteCommand = con.CreateCommand
        Try
            OpenDatabase(con)
            If Trim(KID) <> "" Then
                ' Deleteクエリの実行
                sql = "DELETE FROM MYNO WHERE KID=@KID"
                cmd.CommandText = sql
                cmd.Parameters.AddWithValue("@KID", CLng(KID))
                cmd.ExecuteNonQuery()
            End If
            ShowBuyLOT()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            CloseDatabase(con)
        End Try
        Button2.PerformClick()  ' 的中計算
    End Sub

    ''' <summary>
    ''' Scores every grid row by comparing its picks with the drawn numbers as two-digit strings: a
    ''' pick found among the seven drawn numbers adds 10 and turns blue, one found only among the
    ''' two bonus numbers adds 1 and turns gray. The total then selects the 当否 text for the row's
    ''' type. Example: a LOT6 pick with five drawn numbers plus the bonus totals 51, shown as ２等.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click ' 的中計算
        Dim total As Integer
        Dim MinList As New List(Of String)
        Dim BbList As New List(Of String)
        Dim intList As New List(Of Long)
        Dim MNx() As String = {"本数字１", "本数字２", "本数字３", "本数字４", "本数字５", "本数字６", "本数字７"}
        Dim Tnx() As String = {"当数字１", "当数字２", "当数字３", "当数字４", "当数字５", "当数字６", "当数字７", "ボ数字１", "ボ数字２"}


        With DataGridView1
            For rc = 0 To (.Rows.Count - 1)
                MinList.Clear()
                BbList.Clear()
                intList.Clear() '数字数分のlongリスト

                total = 0

                For col As Integer = 0 To MNx.Length - 1
                    MinList.Add(.Rows(rc).Cells(MNx(col)).Value)
                    intList.Add(0)
                Next
                For col As Integer = 0 To Tnx.Length - 1
                    BbList.Add(.Rows(rc).Cells(Tnx(col)).Value)
                Next
                For y As Integer = 0 To MNx.Length - 1
                    For idx As Integer = 0 To Tnx.Length - 1
                        ' '--' marks an unused or undrawn slot; excluding it stops two empty slots
                        ' from counting as a match.
                        If MinList(y) = BbList(idx) AndAlso MinList(y) <> "--" Then
                            If idx < 7 Then ' 当数字に含まれている場合の判定 10P
                                .Rows(rc).Cells(MNx(y)).Style.BackColor = Color.Blue
                                .Rows(rc).Cells(MNx(y)).Style.ForeColor = Color.White
                                .Rows(rc).Cells(MNx(y)).Style.Font = New Font(.Font, FontStyle.Bold)
                                intList(y) = 10
                                total += 10
                            Else  ' ボーナス数字の場合  1P
                                .Rows(rc).Cells(MNx(y)).Style.BackColor = Color.Gray
                                .Rows(rc).Cells(MNx(y)).Style.ForeColor = Color.White
                                .Rows(rc).Cells(MNx(y)).Style.Font = New Font(.Font, FontStyle.Bold)
                                intList(y) = 1
                                total += 1
                            End If
                            ' Stops at the first match so a pick scores once and its colours are
                            ' not reset below.
                            Exit For
                        End If
                        ' Runs on each non-matching comparison, clearing colours from an earlier
                        ' run; a later match in the same scan overrides them.
                        .Rows(rc).Cells(MNx(y)).Style.BackColor = Color.White
                        .Rows(rc).Cells(MNx(y)).Style.ForeColor = Color.Black
                        .Rows(rc).Cells(MNx(y)).Style.Font = New Font(.Font, FontStyle.Regular)
                    Next
                Next
                If (.Rows(rc).Cells("区分").Value = "MINI") Then
                    ' For MINI: 30 or 31 means 3 main matches (４等), 40 is 4 main (３等), 41 is 4 main
                    ' plus bonus (２等), and 50 is all 5 main (１等).
                    If total >= 30 Then
                        Select Case total
                            Case 30, 31 : .Rows(rc).Cells("当否").Value = "４等"
                            Case 40 : .Rows(rc).Cells("当否").Value = "３等"
                            Case 41 : .Rows(rc).Cells("当否").Value = "２等"
                            Case 50 : .Rows(rc).Cells("当否").Value = "１等"
                        End Select
                        .Rows(rc).Cells("当否").Style.BackColor = Color.Red
                        .Rows(rc).Cells("当否").Style.ForeColor = Color.White
                    Else
                        ' Below the prize threshold, a row whose draw is not yet stored reads 未抽選
                        ' rather than はずれ; the 抽選日 text comes from ShowBuyLOT.
                        If (.Rows(rc).Cells("抽選日").Value = "未抽選") Then
                            .Rows(rc).Cells("当否").Value = "未抽選"
                            .Rows(rc).Cells("当否").Style.BackColor = Color.White
                            .Rows(rc).Cells("当否").Style.ForeColor = Color.Black
                        Else
                            .Rows(rc).Cells("当否").Value = "はずれ"
                            .Rows(rc).Cells("当否").Style.BackColor = Color.Black
                            .Rows(rc).Cells("当否").Style.ForeColor = Color.White
                        End If
                    End If
                ElseIf (.Rows(rc).Cells("区分").Value = "LOT6") Then
                    ' For LOT6, 30 or 31 is three drawn numbers with or without the bonus (５等), 40
                    ' or 41 is four (４等), 50 is five (３等), 51 is five plus the bonus (２等) and 60
                    ' is all six (１等).
                    If total >= 30 Then
                        Select Case total
                            Case 30, 31 : .Rows(rc).Cells("当否").Value = "５等"
                            Case 40, 41 : .Rows(rc).Cells("当否").Value = "４等"
                            Case 50 : .Rows(rc).Cells("当否").Value = "３等"
                            Case 51 : .Rows(rc).Cells("当否").Value = "２等"
                            Case 60 : .Rows(rc).Cells("当否").Value = "１等"
                        End Select
                        .Rows(rc).Cells("当否").Style.BackColor = Color.Red
                        .Rows(rc).Cells("当否").Style.ForeColor = Color.White
                    Else
                        If (.Rows(rc).Cells("抽選日").Value = "未抽選") Then
                            .Rows(rc).Cells("当否").Value = "未抽選"
                            .Rows(rc).Cells("当否").Style.BackColor = Color.White
                            .Rows(rc).Cells("当否").Style.ForeColor = Color.Black
                        Else
                            .Rows(rc).Cells("当否").Value = "はずれ"
                            .Rows(rc).Cells("当否").Style.BackColor = Color.Black
                            .Rows(rc).Cells("当否").Style.ForeColor = Color.White

                        End If
                    End If
                Else
                    ' For LOT7 the test is > 30, so 3 main matches alone is not a prize. 31 or 32 (3
                    ' main plus bonus) is ６等, and 61 or 62 (6 main plus bonus) is ２等; below 6 main
                    ' the bonus does not change the class.
                    If total > 30 Then
                        Select Case total
                            Case 31, 32 : .Rows(rc).Cells("当否").Value = "６等"
                            Case 40, 41, 42 : .Rows(rc).Cells("当否").Value = "５等"
                            Case 50, 51, 52 : .Rows(rc).Cells("当否").Value = "４等"
                            Case 60 : .Rows(rc).Cells("当否").Value = "３等"
                            Case 61, 62 : .Rows(rc).Cells("当否").Value = "２等"
                            Case 70 : .Rows(rc).Cells("当否").Value = "１等"
                        End Select
                        .Rows(rc).Cells("当否").Style.BackColor = Color.Red
                        .Rows(rc).Cells("当否").Style.ForeColor = Color.White
                    Else
                        If (.Rows(rc).Cells("抽選日").Value = "未抽選") Then
                            .Rows(rc).Cells("当否").Value = "未抽選"
                            .Rows(rc).Cells("当否").Style.BackColor = Color.White
                            .Rows(rc).Cells("当否").Style.ForeColor = Color.Black
                        Else
                            .Rows(rc).Cells("当否").Value = "はずれ"
                            .Rows(rc).Cells("当否").Style.BackColor = Color.Black
                            .Rows(rc).Cells("当否").Style.ForeColor = Color.White
                        End If
                    End If
                End If
            Next
            ' Mono does not redo the AllCells column sizing for a new binding or new 当否 texts.
            .AutoResizeColumns()
        End With
    End Sub


End Class
