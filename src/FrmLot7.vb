''' <summary>
''' Keeps a table of draws, each with seven main numbers from 1 to 37 and two bonus numbers, in an
''' SQLite database, shows it in a grid and runs several counting analyses over it. On load the form
''' fills the LOT7 table from a tab-separated Shift_JIS text file when the table is empty. It then
''' binds the grid to a query that formats each draw and builds 37 clickable number labels. The
''' later handlers read grid cells by position, so they depend on the column order the query
''' produces: draw, date, weekday, 六曜, seven main numbers, two bonus numbers, pattern. Every method
''' here that queries the database creates the shared connection, opens it and closes it in a
''' Finally block. The labels' back colors hold the current selection, which is read by the click
''' handler, the match analysis and the pattern text in Label4; the pattern search compares that
''' text with the grid's パターン column.
''' </summary>
Public Class FrmLot7
    ''' <summary>
    ''' Highest number a label or combo entry can hold; the labels and counters are indexed 1 to
    ''' MAX_NUM.
    ''' </summary>
    Private Const MAX_NUM = 37
    ''' <summary>
    ''' How many main numbers a draw has. It is the selection size that turns the labels green, and
    ''' the number of random picks in Button5_Click.
    ''' </summary>
    Private Const NUM_CNT = 7

    ''' <summary>
    ''' One shared connection field: each handler assigns a fresh connection from
    ''' SubSQLite.CreateDatabase, and so does each call to ShowNumberLOT7, even one made from inside
    ''' another handler.
    ''' </summary>
    Public con As System.Data.SQLite.SQLiteConnection
    ''' <summary>
    ''' Scratch SQL text shared by all handlers; each query rebuilds it from scratch before use.
    ''' </summary>
    Public sql As String

    ''' <summary>
    ''' Sized MAX_NUM + 1, so index 0 is never filled and lb(n) is the label for number n. This lets
    ''' the number read from a grid cell or combo index be used directly as the subscript.
    ''' </summary>
    Public lb(MAX_NUM) As Label

    '=================================
    '   当選番号を表示する
    '=================================
    Private Sub ShowNumberLOT7()
        '
        ' データベース作成前に接続しなければならない
        '
        con = SubSQLite.CreateDatabase("Lottery.db")

        '
        ' データベース オープン前に接続する
        '
        Try

            '
            ' データベース オープン
            '
            OpenDatabase(con)

            ' Reloads the whole LOT7 table into a new DataSet on each call, so the grid always
            ' reflects the current rows after an insert or delete. The query's column order is
            ' what other handlers rely on when they read Cells(0) to Cells(13).
            Dim ds As New DataSet

            ' Draw number becomes "第n回" and the date becomes Japanese year-month-day text.
            ' Button6_Click and Button8_Click strip these wrappers again to recover the raw
            ' values.
            sql = "SELECT"
            sql &= " '第' || LOT7.NUM || '回' AS 抽選回数"
            sql &= ", STRFTIME('%Y年%m月%d日', LOT7.YMD) AS 抽選日"
            sql &= ", ROKU.WEK AS 曜日"
            sql &= ", ROKU.ROK AS 六曜"
            ' Prefixing "0" and keeping the last two characters zero-pads each number: 5 gives
            ' "05", 12 gives "012" and then "12". Label text ("00" format) and combo text use the
            ' same two-digit form, so plain string comparison works between them.
            sql &= ", SUBSTR('0' || LOT7.NO1, - 2, 2) AS 本数字１"
            sql &= ", SUBSTR('0' || LOT7.NO2, - 2, 2) AS 本数字２"
            sql &= ", SUBSTR('0' || LOT7.NO3, - 2, 2) AS 本数字３"
            sql &= ", SUBSTR('0' || LOT7.NO4, - 2, 2) AS 本数字４"
            sql &= ", SUBSTR('0' || LOT7.NO5, - 2, 2) AS 本数字５"
            sql &= ", SUBSTR('0' || LOT7.NO6, - 2, 2) AS 本数字６"
            sql &= ", SUBSTR('0' || LOT7.NO7, - 2, 2) AS 本数字７"
            sql &= ", SUBSTR('0' || LOT7.BO1, - 2, 2) AS ボーナス数字１"
            sql &= ", SUBSTR('0' || LOT7.BO2, - 2, 2) AS ボーナス数字２"
            ' Builds the gap pattern. Each drawn number is an "O", and the gap between neighbours
            ' is filled with (difference − 1) dashes through SQLite's printf, where a precision on
            ' %c repeats the character. Example 3,5,6,10: 5−3−1=1 gives "O-O", 6−5−1=0 adds only
            ' "O", 10−6−1=3 adds "---O", giving "O-OO---O". A gap that is zero or negative adds no
            ' dashes.
            sql &= ", CASE WHEN NO2 - NO1 - 1 > 0 THEN 'O' || PRINTF('%.' || (NO2 - NO1 - 1) || 'c', '-') ELSE 'O' END || 'O' "
            sql &= "|| CASE WHEN NO3 - NO2 - 1 > 0 THEN PRINTF('%.' || (NO3 - NO2 - 1) || 'c', '-') ELSE '' END || 'O' "
            sql &= "|| CASE WHEN NO4 - NO3 - 1 > 0 THEN PRINTF('%.' || (NO4 - NO3 - 1) || 'c', '-') ELSE '' END || 'O' "
            sql &= "|| CASE WHEN NO5 - NO4 - 1 > 0 THEN PRINTF('%.' || (NO5 - NO4 - 1) || 'c', '-') ELSE '' END || 'O' "
            sql &= "|| CASE WHEN NO6 - NO5 - 1 > 0 THEN PRINTF('%.' || (NO6 - NO5 - 1) || 'c', '-') ELSE '' END || 'O' "
            sql &= "|| CASE WHEN NO7 - NO6 - 1 > 0 THEN PRINTF('%.' || (NO7 - NO6 - 1) || 'c', '-') ELSE '' END || 'O' AS パターン"
            sql &= " FROM LOT7"
            ' A left join keeps draws that have no ROKU row; their weekday and 六曜 come back null,
            ' which Button7_Click turns into an empty string.
            sql &= " LEFT OUTER JOIN ROKU"
            sql &= " ON LOT7.YMD = ROKU.YMD"
            ' Newest draw first. Button8_Click writes rows in this order, and the pattern search
            ' walks the rows in it.
            sql &= " ORDER BY NUM DESC"

            Dim da As New System.Data.SQLite.SQLiteDataAdapter(sql, con)
            ' The table name "LOT7" given here is the key used on the next line to pull the table
            ' back out of the DataSet.
            da.Fill(ds, "LOT7")
            ' Binding regenerates the columns from the query's result set, which is why
            ' FrmLot7_Load styles the columns only after this call.
            DataGridView1.DataSource = ds.Tables("LOT7")
            ' Mono does not redo the AllCells column sizing for a new binding.
            DataGridView1.AutoResizeColumns()

        Catch ex As Exception
        Finally
            '
            ' データベース クローズ
            '
            CloseDatabase(con)
        End Try
    End Sub

    '=================================
    '   フォーム ロード
    '=================================
    Private Sub FrmLot7_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starts at 0, so if the count query returns no row the import below still runs.
        Dim cntLot7 As Integer

        '
        ' データベース作成前に接続しなければならない
        '
        con = SubSQLite.CreateDatabase("Lottery.db")

        '
        ' データベース作成
        ' 抽選回数が無い場合
        '
        Try
            '
            ' データベース オープン
            '
            OpenDatabase(con)

            '
            ' 抽選回数取得
            '
            Using cm As System.Data.SQLite.SQLiteCommand = con.CreateCommand()
                '
                ' 抽選回数取得
                '
                sql = "SELECT COUNT(*) AS CNT FROM LOT7"
                cm.CommandText = sql
                Dim reader As System.Data.SQLite.SQLiteDataReader
                reader = cm.ExecuteReader()
                ' COUNT(*) always yields one row, so this branch normally runs and sets cntLot7 to
                ' the number of stored draws.
                If reader.HasRows Then
                    'データあり
                    reader.Read()
                    ' Implicit conversion from the reader's value; this depends on Option Strict
                    ' being off, as do many assignments in this file.
                    cntLot7 = reader("CNT")
                End If
                ' The reader must be closed before the same command object is reused for the
                ' inserts below.
                reader.Close()

                '
                ' 抽選回数が無い場合
                '
                If cntLot7 = 0 Then
                    '
                    ' 当選番号ファイルのデータを追加する
                    ' ここでは削除した場合もあるあんしん
                    '
                    Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(
                            "LOT7.TXT", System.Text.Encoding.GetEncoding("Shift_JIS"))

                        ' Each line of the file must hold at least eleven tab-separated fields:
                        ' draw number, date, seven main numbers and two bonus numbers. This is the
                        ' layout Button8_Click writes.
                        MyReader.TextFieldType = FileIO.FieldType.Delimited
                        '区切り文字はタブ
                        MyReader.SetDelimiters(vbTab)

                        '
                        ' データがある間、先頭から末尾まで読む
                        '
                        While Not MyReader.EndOfData
                            '
                            ' 行データを取得
                            '
                            Dim currentField As String() = MyReader.ReadFields()

                            '
                            ' データを追加
                            '
                            sql = "insert into lot7 ( num, ymd, no1, no2, no3, no4, no5, no6, no7, bo1, bo2 ) values "
                            ' SQLite's date() normalises the date text to YYYY-MM-DD before it is
                            ' stored.
                            sql &= "(@num, date(@ymd), @no1, @no2, @no3, @no4, @no5, @no6, @no7, @bo1, @bo2)"
                            cm.CommandText = sql
                            ' The one command object is reused for every line, so its parameters
                            ' are cleared first; otherwise AddWithValue would add a second @num
                            ' and further duplicates.
                            cm.Parameters.Clear()
                            ' CLng throws on a non-numeric field. The exception goes to the Catch
                            ' below and ends the import at that line, keeping the rows already
                            ' inserted.
                            cm.Parameters.AddWithValue("@num", CLng(currentField(0)))
                            cm.Parameters.AddWithValue("@ymd", currentField(1))
                            cm.Parameters.AddWithValue("@no1", CLng(currentField(2)))
                            cm.Parameters.AddWithValue("@no2", CLng(currentField(3)))
                            cm.Parameters.AddWithValue("@no3", CLng(currentField(4)))
                            cm.Parameters.AddWithValue("@no4", CLng(currentField(5)))
                            cm.Parameters.AddWithValue("@no5", CLng(currentField(6)))
                            cm.Parameters.AddWithValue("@no6", CLng(currentField(7)))
                            cm.Parameters.AddWithValue("@no7", CLng(currentField(8)))
                            cm.Parameters.AddWithValue("@bo1", CLng(currentField(9)))
                            cm.Parameters.AddWithValue("@bo2", CLng(currentField(10)))

                            ' Each line is inserted on its own, with no enclosing transaction in
                            ' this method.
                            cm.ExecuteNonQuery()
                        End While
                    End Using
                End If
            End Using
        Catch ex As Exception
            ' Failures are only written to the console; the form still goes on to show whatever
            ' the table holds.
            Console.WriteLine(ex.Message)
        Finally
            '
            ' データベース クローズ
            '
            CloseDatabase(con)
        End Try

        '
        ' データグリッドビュー再表示時に更新しないとエラー(複数再表示してもエラーなし)
        '
        DataGridView1.Columns.Clear()

        '
        ' 当選番号表示
        '
        ShowNumberLOT7()

        '
        ' 表示属性
        '
        With Me.DataGridView1
            '列ヘッダーの折り返しを無効にする
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
            'ビジュアルスタイルを使わない設定（線消し）
            .EnableHeadersVisualStyles = False
            '列ヘッダーのスタイル調整（色つけ）
            .ColumnHeadersDefaultCellStyle.BackColor = Color.Yellow
            '行ヘッダのスタイルを変更
            .RowHeadersDefaultCellStyle.BackColor = Color.YellowGreen
            '左上のセルの背景色を設定
            .TopLeftHeaderCell.Style.BackColor = Color.Blue

            ' With no blank new-row line, Rows.Count equals the number of draws, which the loops
            ' over Rows in Button7_Click, the cell double-click and Button8_Click rely on.
            .AllowUserToAddRows = False

            '読み取り専用
            .ReadOnly = True
            ' These per-column settings only reach columns that exist at this point, which is why
            ' this block follows the ShowNumberLOT7 call that creates them through binding.
            For Each c As DataGridViewColumn In .Columns
                'ソート禁止
                c.SortMode = DataGridViewColumnSortMode.NotSortable
                '文字記載セル位置を中央寄せ
                c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next

            '列幅の手動調整を禁止
            .AllowUserToResizeColumns = False
            '行幅の手動調整を禁止
            .AllowUserToResizeRows = False

            '列幅の自動調整
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            '行幅の自動調整
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

        End With

        '
        ' コンボボックス1（回数）
        '
        ComboBox1.Items.Clear()
        ' The digit before the colon is what the search buttons parse with Left(…, 1) to choose
        ' how many recent draws to analyse.
        ComboBox1.Items.Add("0: 過去全ての回")
        ComboBox1.Items.Add("1: 過去　５０回分")
        ComboBox1.Items.Add("2: 過去１００回分")
        ComboBox1.Items.Add("3: 過去１５０回分")
        ComboBox1.Items.Add("4: 過去２００回分")
        ComboBox1.Items.Add("5: 過去３００回分")
        ComboBox1.SelectedIndex = 0

        '
        ' コンボボックス2/3（数値）
        '
        ComboBox2.Items.Clear()
        ' Entry 0 means "not chosen", and entry i is number i, so SelectedIndex equals the chosen
        ' number. Button3_Click and Button4_Click use it directly as the number.
        ComboBox2.Items.Add("未選択")
        For i = 1 To MAX_NUM
            ComboBox2.Items.Add(Microsoft.VisualBasic.Right("0" & i.ToString, 2))
        Next
        ComboBox2.SelectedIndex = 0

        ' Same layout as ComboBox2, for the second fixed number in the triple search.
        ComboBox3.Items.Clear()
        ComboBox3.Items.Add("未選択")
        For i = 1 To MAX_NUM
            ComboBox3.Items.Add(Microsoft.VisualBasic.Right("0" & i.ToString, 2))
        Next
        ComboBox3.SelectedIndex = 0

        '
        ' ラベル1～37追加
        '
        Dim x As Integer = 590, y As Integer = 10
        ' Labels are 20 pixels wide on a 22-pixel step starting at x = 590. After label i the next
        ' x is 590 + 22·i, which first exceeds 1010 at i = 20. So labels 1–20 form the first row
        ' and 21–37 the second, 22 pixels lower.
        For i = 1 To MAX_NUM
            lb(i) = New Label
            lb(i).AutoSize = False
            lb(i).Width = 20
            lb(i).Height = 20
            lb(i).BorderStyle = BorderStyle.FixedSingle
            lb(i).TextAlign = ContentAlignment.MiddleCenter
            lb(i).BackColor = Color.White

            ' Two-digit text such as "07" is compared directly with grid cell values in
            ' Button7_Click.
            lb(i).Text = i.ToString("00")
            lb(i).Location = New Point(x, y)
            ' Advances to the next slot. The wrap check after it resets x and moves down one row
            ' once the row is full.
            x += 22
            If x > 1010 Then
                If i < 40 Then
                    y += 22
                    x = 590
                End If
            End If
            ' Labels are added at run time, so they exist only after the form has loaded; every
            ' handler that touches lb(i) depends on this loop having run.
            Me.Controls.Add(lb(i))
            lb(i).Visible = True

            ' All 37 labels share one click handler, which finds the clicked label through sender.
            AddHandler lb(i).Click, AddressOf Me.OnLbClick
        Next
    End Sub

    '=================================
    '   ラベルをクリックした時
    '=================================
    Private Sub OnLbClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This local shadows the form's lb array, so the array is reached through Me.lb below.
        Dim lb As Label

        ' Works only for labels; the handler is attached nowhere else.
        lb = CType(sender, Label)

        '
        ' 色の制御
        '
        If lb.BackColor = Color.White Then
            ' Any color other than white counts as selected. Clicking a blue, green, red or cyan
            ' label clears it, and clicking a white one selects it.
            lb.BackColor = Color.Blue
            lb.ForeColor = Color.White
        Else
            lb.BackColor = Color.White
            lb.ForeColor = Color.Black
        End If

        '
        ' 選択数を取得
        '
        Dim select_cnt As Integer = 0
        ' A selected label is one whose back color is not white, whatever shade earlier steps gave
        ' it.
        For i = 1 To MAX_NUM
            If Me.lb(i).BackColor <> Color.White Then
                select_cnt += 1
            End If
        Next

        '
        ' 選択上限は７
        '
        If select_cnt > NUM_CNT Then
            ' More than seven selected: every selected label turns red.
            For i = 1 To MAX_NUM
                If Me.lb(i).BackColor <> Color.White Then
                    Me.lb(i).BackColor = Color.Red
                    Me.lb(i).ForeColor = Color.White
                End If
            Next
        ElseIf select_cnt = NUM_CNT Then
            ' Exactly seven selected: every selected label turns green.
            For i = 1 To MAX_NUM
                If Me.lb(i).BackColor <> Color.White Then
                    Me.lb(i).BackColor = Color.Green
                    Me.lb(i).ForeColor = Color.White
                End If
            Next
        Else
            ' Fewer than seven: selected labels go back to blue, which also turns earlier red or
            ' green labels blue after a deselect.
            For i = 1 To MAX_NUM
                If Me.lb(i).BackColor <> Color.White Then
                    Me.lb(i).BackColor = Color.Blue
                    Me.lb(i).ForeColor = Color.White
                End If
            Next
        End If

        '
        ' リスト登録用半角文字作成
        '
        Dim listitem(MAX_NUM) As String
        ' Builds a 37-slot map of the selection: "O" for a selected number and "-" for an
        ' unselected one.
        For i = 1 To MAX_NUM
            listitem(i) = "-"
        Next
        ' The rule for what counts as selected is the same one used for the color change above.
        For i = 1 To MAX_NUM
            If Me.lb(i).BackColor <> Color.White Then
                listitem(i) = "O"
            End If
        Next
        ' Blanks the dashes before the first "O", and the next loop blanks those after the last
        ' "O". With nothing selected, both loops blank every slot and the result is empty.
        For i = 1 To MAX_NUM
            If listitem(i) = "O" Then Exit For
            listitem(i) = ""
        Next
        ' Scans from 37 downwards. Example: selecting 3, 5 and 6 leaves "", "", "O", "-", "O",
        ' "O", then blanks, which joins to "O-OO".
        For i = MAX_NUM To 1 Step -1
            If listitem(i) = "O" Then Exit For
            listitem(i) = ""
        Next
        Dim str As String = ""
        For i = 1 To MAX_NUM
            str &= listitem(i)
        Next
        ' The text has the same form as the grid's パターン column, so Label4_DoubleClick can search
        ' the grid for it.
        Label4.Text = Trim(str)
    End Sub

    '=================================
    '   フォームクロース
    '=================================
    Private Sub FrmLot7_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        ' Releases the form once it has closed.
        Me.Dispose()
    End Sub

    '=================================
    '   検索１（本数字毎）
    '=================================
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '
        ' 当選番号ファイルの抽選回数とレコード数を比較する
        '
        checkCount()

        '
        ' 順番を設定
        '
        Dim select1 As Integer = Microsoft.VisualBasic.Left(ComboBox1.SelectedItem.ToString, 1)
        ' Window size passed to SQL LIMIT as the number of most recent draws to analyse.
        Dim cnt As Integer
        ' The leading digit of the chosen item text picks the window, so the items added in
        ' FrmLot7_Load must keep their "n:" prefixes in this order.
        Select Case select1
            Case 0
                ' Used as a LIMIT meaning all draws, which holds while the table has fewer rows
                ' than this.
                cnt = 999999
            Case 1
                cnt = 50
            Case 2
                cnt = 100
            Case 3
                cnt = 150
            Case 4
                cnt = 200
            Case 5
                cnt = 300
            Case Else
                ' Reached only when the leading digit is outside 0–5. It shows an error, puts the
                ' box back on its first entry and analyses all draws.
                MessageBox.Show(Me, "選択されていません", "ERROR",
                    CType(6, MessageBoxButtons), MessageBoxIcon.Error)
                ComboBox1.SelectedIndex = 0
                cnt = 999999
        End Select

        '
        ' データベース作成前に接続しなければならない
        '
        con = SubSQLite.CreateDatabase("Lottery.db")

        '
        ' 数字検索
        '
        Try

            '
            ' データベース オープン
            '
            OpenDatabase(con)

            ' The command is created after OpenDatabase, so the connection is open while both
            ' queries below run.
            Using cm As System.Data.SQLite.SQLiteCommand = con.CreateCommand()

                Dim rfd As System.Data.SQLite.SQLiteDataReader
                Dim i As Integer
                Dim k As String

                ' The heading repeats the chosen window so the message box and the log say which
                ' draws were counted.
                Dim text As String = "☆" & ComboBox1.SelectedItem.ToString() & "☆" & vbNewLine & vbNewLine

                '
                ' 多い数字
                '
                sql = "WITH RECURSIVE DMY(X) AS (VALUES(1) UNION ALL SELECT X+1 FROM DMY WHERE X<37),"
                ' A holds the seven main numbers of the latest cnt draws, newest first.
                sql &= "A AS (SELECT NO1, NO2, NO3, NO4, NO5, NO6, NO7 FROM LOT7 ORDER BY NUM DESC LIMIT " &
                    cnt.ToString & ")"
                ' DMY contributes one row for each number 1–37 so that numbers never drawn still
                ' form a group. COUNT(*)−1 removes that seed row. Example: a number drawn 4 times
                ' in the window has 5 rows and reports 4, and one never drawn reports 0.
                sql &= "SELECT SUBSTR('0'||NOX,-2,2) AS NOX, COUNT(*)-1 AS CNT FROM"
                sql &= "(SELECT X   AS NOX FROM DMY"
                sql &= " UNION ALL SELECT NO1 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO2 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO3 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO4 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO5 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO6 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO7 AS NOX FROM A)"
                sql &= " GROUP BY NOX"
                ' Ties on count are broken by the zero-padded number text, which sorts the same
                ' way as the numbers.
                sql &= " ORDER BY CNT DESC, NOX ASC"
                ' Only the ten most frequent numbers are kept.
                sql &= " LIMIT 10"

                cm.CommandText = sql
                rfd = cm.ExecuteReader()
                If rfd.HasRows Then
                    While rfd.Read()
                        k = rfd("NOX")
                        i = rfd("CNT")

                        text &= i.ToString() & "回出現　⇒　( " & k & " )" & vbNewLine
                    End While
                End If
                rfd.Close()

                ' Shows the result first and then appends the same text to the log file.
                MessageBox.Show(Me, text, "上位１０個", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ' The log is appended to (True), so each search adds to earlier results in the
                ' file.
                WriteLog("FrmLot7.log", text, True)

                '
                ' 少ない数字
                '
                text = "★" & ComboBox1.SelectedItem.ToString() & "★" & vbNewLine & vbNewLine

                ' Same query as above with the sort reversed, so it lists the ten numbers drawn
                ' least often, including those with 0.
                sql = "WITH RECURSIVE DMY(X) AS (VALUES(1) UNION ALL SELECT X+1 FROM DMY WHERE X<37),"
                sql &= "A AS (SELECT NO1, NO2, NO3, NO4, NO5, NO6, NO7 FROM LOT7 ORDER BY NUM DESC LIMIT " &
                    cnt.ToString & ")"
                sql &= "SELECT SUBSTR('0'||NOX,-2,2) AS NOX, COUNT(*)-1 AS CNT FROM"
                sql &= "(SELECT X   AS NOX FROM DMY"
                sql &= " UNION ALL SELECT NO1 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO2 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO3 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO4 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO5 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO6 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO7 AS NOX FROM A)"
                sql &= " GROUP BY NOX"
                ' Ascending count gives the rarest numbers first; ties are again broken by number.
                sql &= " ORDER BY CNT ASC, NOX ASC"
                sql &= " LIMIT 10"

                cm.CommandText = sql
                rfd = cm.ExecuteReader()
                If rfd.HasRows Then
                    While rfd.Read()
                        k = rfd("NOX")
                        i = rfd("CNT")

                        text &= i.ToString() & "回出現　⇒　( " & k & " )" & vbNewLine
                    End While
                End If
                rfd.Close()
                MessageBox.Show(Me, text, "下位１０個", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                WriteLog("FrmLot7.log", text, True)
            End Using
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            '
            ' データベース クローズ
            '
            CloseDatabase(con)
        End Try
    End Sub

    '=================================
    '   検索２（２組の数字毎）
    '=================================
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        '
        ' 当選番号ファイルの抽選回数とレコード数を比較する
        '
        checkCount()

        '
        ' 順番を設定
        '
        Dim select1 As Integer = Microsoft.VisualBasic.Left(ComboBox1.SelectedItem.ToString, 1)
        ' Same window selection as in Button1_Click, based on ComboBox1's leading digit.
        Dim cnt As Integer
        Select Case select1
            Case 0
                cnt = 999999
            Case 1
                cnt = 50
            Case 2
                cnt = 100
            Case 3
                cnt = 150
            Case 4
                cnt = 200
            Case 5
                cnt = 300
            Case Else
                MessageBox.Show(Me, "選択されていません", "ERROR",
                    CType(6, MessageBoxButtons), MessageBoxIcon.Error)
                ComboBox1.SelectedIndex = 0
                cnt = 999999
        End Select

        '
        ' ２つの数字指定？
        '
        Dim num1 As Integer
        Dim num2 As Integer
        ' With no number chosen, every number 1–37 is tried as the first member of a pair.
        ' Otherwise only the chosen number is used, since SelectedIndex equals that number.
        Select Case ComboBox2.SelectedIndex
            Case 0
                num1 = 1
                num2 = MAX_NUM
            Case Else
                num1 = ComboBox2.SelectedIndex
                num2 = ComboBox2.SelectedIndex
        End Select

        '
        ' データベース作成前に接続しなければならない
        '
        con = SubSQLite.CreateDatabase("Lottery.db")

        '
        ' 数字検索
        '
        Try

            '
            ' データベース オープン
            '
            OpenDatabase(con)

            ' One count query runs for each pair tried: up to 37 × 36 = 1332 queries when no
            ' number is chosen.
            Using cm As System.Data.SQLite.SQLiteCommand = con.CreateCommand()
                Dim rfd As System.Data.SQLite.SQLiteDataReader
                Dim suji As String
                ' Holds one entry per pair, formatted as a six-digit count followed by the pair,
                ' so that a plain string sort orders them by count.
                Dim SortList As New System.Collections.Generic.List(Of String)
                Dim i As Integer
                Dim text As String

                '
                ' リスト登録用
                '
                For fno = num1 To num2
                    ' The partner number ranges over all 37 values, and the equal case is skipped
                    ' below.
                    For tno = 1 To MAX_NUM

                        Dim fm As String = "%(FNO)%(TNO)%"
                        Dim fns As String = "(" & Microsoft.VisualBasic.Right("0" & fno.ToString, 2) & ")"
                        Dim tns As String = "(" & Microsoft.VisualBasic.Right("0" & tno.ToString, 2) & ")"
                        ' A number paired with itself is skipped, because each number appears only
                        ' once within a draw.
                        If fno = tno Then
                            '
                            ' 同値は対象外とする、表示するレコードに存在しない数字
                            '
                        Else
                            '
                            ' ソートに合わせた順番に（必要）
                            '
                            Dim strArray As String() = New String() {fns, tns}
                            ' The two "(nn)" strings have equal length and zero padding, so a
                            ' string sort puts the smaller number first. This matches SUJI, which
                            ' lists NO1 to NO7 in stored order.
                            System.Array.Sort(strArray)
                            fns = strArray(0)
                            tns = strArray(1)

                            '
                            ' 検索条件セット
                            '
                            fm = Replace(fm, "(FNO)", fns, 1, , CompareMethod.Binary)
                            ' The pattern becomes, for example, "%(05)%(12)%", which SQL LIKE
                            ' matches against any draw text containing "(05)" followed later by
                            ' "(12)".
                            fm = Replace(fm, "(TNO)", tns, 1, , CompareMethod.Binary)

                            '
                            ' 検索処理
                            '
                            sql = "WITH A AS ("
                            ' Each draw becomes a string of seven bracketed two-digit numbers such
                            ' as "(03)(05)(06)…". The brackets keep "(1" from matching inside
                            ' "(12)".
                            sql &= "SELECT '(' || SUBSTR('0' || NO1, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO2, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO3, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO4, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO5, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO6, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO7, - 2, 2) || ')' AS SUJI"
                            ' The window limit is applied inside the CTE, so only the latest cnt
                            ' draws are searched.
                            sql &= " FROM LOT7 ORDER BY NUM DESC LIMIT " & cnt.ToString & ")"
                            ' The pattern is built only from zero-padded numbers and brackets, so
                            ' it is concatenated straight into the SQL text.
                            sql &= "select count(*) as cnt from a where suji like '" + fm + "'"
                            cm.CommandText = sql
                            rfd = cm.ExecuteReader()
                            If rfd.HasRows Then
                                rfd.Read()
                                i = rfd("CNT")

                                ' Removing the "%" signs leaves the pair text, so an entry reads,
                                ' for example, "000003(05)(12)" for a pair found in 3 draws.
                                suji = i.ToString("000000") & Replace(fm, "%", "", 1, , CompareMethod.Binary)
                                SortList.Add(suji)
                            End If
                            rfd.Close()
                        End If
                    Next tno
                Next fno

                '
                ' リスト登録
                '
                Dim ArySuji() As String = SortList.Distinct.ToArray()
                ' With no number chosen, each pair is produced twice (5,12 and 12,5 both sort to
                ' "(05)(12)"), and Distinct removes the copy. The sort then orders entries by
                ' count, with ties ordered by the pair text.
                System.Array.Sort(ArySuji)

                '
                ' 分析結果を表示
                '
                text = "☆" & ComboBox1.SelectedItem.ToString() & "☆"
                text &= vbNewLine & "２つの数字の組合せ" & vbNewLine
                ' The highest counts sit at the end of the sorted array, so this walks the last
                ' ten entries backwards.
                For i = UBound(ArySuji) To UBound(ArySuji) - 9 Step -1
                    Dim cnt2 As Integer
                    Dim csuji As String
                    cnt2 = Microsoft.VisualBasic.Left(ArySuji(i), 6)
                    ' Right(…, 8) cuts out the "(nn)(nn)" tail and Left(…, 6) the count; both
                    ' depend on the layout of the entries built above.
                    csuji = Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Right(ArySuji(i), 8), ")(", ")　(",
                        Start:=1, Count:=-1, Compare:=Microsoft.VisualBasic.CompareMethod.Binary)
                    text &= cnt2.ToString.PadLeft(4) & "回　⇒　" & csuji & vbCrLf
                Next
                MessageBox.Show(Me, text, "上位１０個", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                WriteLog("FrmLot7.log", text, True)

                text = "☆" & ComboBox1.SelectedItem.ToString() & "☆"
                text &= vbNewLine & "２つの数字の組合せ" & vbNewLine
                ' The first ten entries hold the lowest counts, including pairs never drawn
                ' together.
                For i = 0 To 9
                    Dim cnt2 As Integer
                    Dim csuji As String
                    cnt2 = Microsoft.VisualBasic.Left(ArySuji(i), 6)
                    csuji = Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Right(ArySuji(i), 8), ")(", ")　(",
                        Start:=1, Count:=-1, Compare:=Microsoft.VisualBasic.CompareMethod.Binary)
                    text &= cnt2.ToString.PadLeft(4) & "回　⇒　" & csuji & vbCrLf
                Next
                MessageBox.Show(Me, text, "下位１０個", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                WriteLog("FrmLot7.log", text, True)

            End Using
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            '
            ' データベース クローズ
            '
            CloseDatabase(con)
        End Try
    End Sub

    '=================================
    '   検索３（３組の数字毎）
    '=================================
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        '
        ' 当選番号ファイルの抽選回数とレコード数を比較する
        '
        checkCount()

        '
        ' ２つの数字と３つの数字の指定があり
        ' ２つの数字と３つの数字が同じの場合
        ' ３つ数字を未選択にする
        '
        If (ComboBox2.SelectedIndex = ComboBox3.SelectedIndex) And ComboBox2.SelectedIndex <> 0 Then
            ' If both boxes held the same number, every triple would be skipped as holding a
            ' number twice, and nothing would be left to show. So the third box falls back to all
            ' numbers.
            ComboBox3.SelectedIndex = 0
        End If

        '
        ' 順番を設定
        '
        Dim select1 As Integer = Microsoft.VisualBasic.Left(ComboBox1.SelectedItem.ToString, 1)
        ' Same window selection as in the other search buttons.
        Dim cnt As Integer
        Select Case select1
            Case 0
                cnt = 999999
            Case 1
                cnt = 50
            Case 2
                cnt = 100
            Case 3
                cnt = 150
            Case 4
                cnt = 200
            Case 5
                cnt = 300
            Case Else
                MessageBox.Show(Me, "選択されていません", "ERROR",
                    CType(6, MessageBoxButtons), MessageBoxIcon.Error)
                ComboBox1.SelectedIndex = 0
                cnt = 999999
        End Select

        '
        ' ２つの数字指定？
        '
        Dim num1 As Integer
        Dim num2 As Integer
        ' The first fixed number comes from ComboBox2, and all numbers are used when it is
        ' unselected.
        Select Case ComboBox2.SelectedIndex
            Case 0
                num1 = 1
                num2 = MAX_NUM
            Case Else
                num1 = ComboBox2.SelectedIndex
                num2 = ComboBox2.SelectedIndex
        End Select

        '
        ' ３つの数字指定？
        '
        Dim num3 As Integer
        Dim num4 As Integer
        ' The second fixed number comes from ComboBox3, with the same all-numbers fallback.
        Select Case ComboBox3.SelectedIndex
            Case 0
                num3 = 1
                num4 = MAX_NUM
            Case Else
                num3 = ComboBox3.SelectedIndex
                num4 = ComboBox3.SelectedIndex
        End Select

        '
        ' データベース作成前に接続しなければならない
        '
        con = SubSQLite.CreateDatabase("Lottery.db")

        '
        ' 数字検索
        ' プログレス表示必要（時間がかかる）
        '
        Try

            '
            ' データベース オープン
            '
            OpenDatabase(con)

            ' With neither box set, the loops below run 37 × 37 × 37 iterations and send a query
            ' for each of the 46,620 with three different numbers, so this search takes noticeably
            ' longer than the others.
            Using cm As System.Data.SQLite.SQLiteCommand = con.CreateCommand()
                Dim rfd As System.Data.SQLite.SQLiteDataReader
                Dim suji As String
                Dim SortList As New System.Collections.Generic.List(Of String)
                Dim i As Integer
                Dim text As String
                '
                ' リスト登録用
                '
                ProgressBar1.Visible = True
                ' The bar is reset here and advanced once for each count query that returns a row.
                ProgressBar1.Value = 0
                ' The outer two loops are narrowed to a single value when a number is chosen in
                ' the matching combo box.
                For fno = num1 To num2
                    For tno = num3 To num4
                        ' The third number always ranges over 1–37.
                        For xno = 1 To MAX_NUM
                            Dim fm As String = "%(FNO)%(TNO)%(XNO)%"
                            Dim fns As String = "(" & Microsoft.VisualBasic.Right("0" & fno.ToString, 2) & ")"
                            Dim tns As String = "(" & Microsoft.VisualBasic.Right("0" & tno.ToString, 2) & ")"
                            Dim xns As String = "(" & Microsoft.VisualBasic.Right("0" & xno.ToString, 2) & ")"
                            ' Any repeated number is skipped, because a draw cannot contain the
                            ' same number twice.
                            If fno = tno OrElse fno = xno OrElse tno = xno Then
                                '
                                ' 同値は対象外とする、
                                ' 表示するレコードに存在しないため検索をしない
                                '
                            Else
                                '
                                ' ソートに合わせた順番に（必要）
                                '
                                Dim strArray As String() = New String() {fns, tns, xns}
                                ' Sorting the three padded strings puts them in rising order,
                                ' which matches the order of SUJI, so that "%(a)%(b)%(c)%" can
                                ' match.
                                System.Array.Sort(strArray)
                                fns = strArray(0)
                                tns = strArray(1)
                                xns = strArray(2)

                                '
                                ' 検索条件セット
                                '
                                fm = Replace(fm, "(FNO)", fns, 1, , CompareMethod.Binary)
                                fm = Replace(fm, "(TNO)", tns, 1, , CompareMethod.Binary)
                                ' For example, the pattern "%(03)%(05)%(06)%" matches every draw
                                ' text containing those three in that order.
                                fm = Replace(fm, "(XNO)", xns, 1, , CompareMethod.Binary)

                                '
                                ' 検索処理
                                '
                                sql = "WITH A AS ("
                                sql &= "SELECT '(' || SUBSTR('0' || NO1, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO2, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO3, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO4, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO5, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO6, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO7, - 2, 2) || ')' AS SUJI"
                                sql &= " FROM LOT7 ORDER BY NUM DESC LIMIT " & cnt.ToString & ")"
                                ' The same SUJI expression as in Button3_Click, counted against
                                ' the three-number pattern.
                                sql &= "select count(*) as cnt from a where suji like '" + fm + "'"
                                cm.CommandText = sql
                                rfd = cm.ExecuteReader()
                                If rfd.HasRows Then
                                    rfd.Read()
                                    i = rfd("CNT")

                                    ' An entry looks like "000002(03)(05)(06)"; the six-digit
                                    ' count makes string order match count order.
                                    suji = i.ToString("000000") & Replace(fm, "%", "", 1, , CompareMethod.Binary)
                                    SortList.Add(suji)
                                    '
                                    ' プログレスバー
                                    '
                                    ProgressBar1.Value += 1
                                End If
                                rfd.Close()
                            End If
                        Next xno
                    Next tno
                Next fno

                '
                ' リスト登録
                '
                Dim ArySuji() As String = SortList.Distinct.ToArray()
                ' Each triple is produced once per ordering of its members when the loops cover
                ' them, and Distinct reduces these to one. With nothing fixed, 7,770 entries
                ' remain, one per set of three numbers.
                System.Array.Sort(ArySuji)

                ' The bar is hidden before the result boxes are shown.
                ProgressBar1.Visible = False

                '
                ' 分析結果を表示
                '
                text = "☆" & ComboBox1.SelectedItem.ToString() & "☆"
                text &= vbNewLine & "３つの数字の組合せ" & vbNewLine
                ' The last ten sorted entries are the triples that occurred most often.
                For i = UBound(ArySuji) To UBound(ArySuji) - 9 Step -1
                    Dim cnt2 As Integer
                    Dim csuji As String
                    cnt2 = Microsoft.VisualBasic.Left(ArySuji(i), 6)
                    ' Right(…, 12) takes the three "(nn)" groups, and the full-width space
                    ' separates them for display.
                    csuji = Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Right(ArySuji(i), 12), ")(", ")　(",
                        Start:=1, Count:=-1, Compare:=Microsoft.VisualBasic.CompareMethod.Binary)
                    text &= cnt2.ToString.PadLeft(4) & "回　⇒　" & csuji & vbCrLf
                Next
                MessageBox.Show(Me, text, "上位１０個", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                WriteLog("FrmLot7.log", text, True)

                text = "☆" & ComboBox1.SelectedItem.ToString() & "☆"
                text &= vbNewLine & "３つの数字の組合せ" & vbNewLine
                For i = 0 To 9
                    Dim cnt2 As Integer
                    Dim csuji As String
                    cnt2 = Microsoft.VisualBasic.Left(ArySuji(i), 6)
                    csuji = Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Right(ArySuji(i), 12), ")(", ")　(",
                        Start:=1, Count:=-1, Compare:=Microsoft.VisualBasic.CompareMethod.Binary)
                    text &= cnt2.ToString.PadLeft(4) & "回　⇒　" & csuji & vbCrLf
                Next
                MessageBox.Show(Me, text, "下位１０個", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                WriteLog("FrmLot7.log", text, True)

            End Using
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            '
            ' データベース クローズ
            '
            CloseDatabase(con)
        End Try
    End Sub

    '=================================
    '   数字予想（本数字毎）
    '=================================
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        '
        ' 前回選択があったらクリア
        '
        For i = 1 To MAX_NUM
            ' Clears all earlier colors, which lets the cyan test below detect a repeated pick
            ' within this run.
            Me.lb(i).BackColor = Color.White
            Me.lb(i).ForeColor = Color.Black
        Next

        '
        ' 予想用の数値乱数
        '
        Dim r As New Random()
        ' A new Random is created on each click.
        Dim rr As Integer
        ' Counts distinct numbers picked so far; the loop stops at seven.
        Dim rc As Integer = 0

        '
        ' リスト登録用半角文字作成
        '
        Dim listitem(MAX_NUM) As String
        ' Same "O"/"-" map as in OnLbClick, but only picked numbers are marked.
        For i = 1 To MAX_NUM
            listitem(i) = "-"
        Next

        '
        ' 予想番号の設定
        '
        While rc < NUM_CNT
            ' Next(MAX_NUM + 1) returns 0 to 37, and 0 is dropped so rr can index a label. Cyan marks
            ' numbers already picked in this run. All labels were reset to white above, so the
            ' loop ends with seven different numbers.
            rr = r.Next(MAX_NUM + 1)
            If rr > 0 And rr < MAX_NUM + 1 Then
                ' A number already cyan was picked earlier in this run, so drawing it again does
                ' not count toward the seven.
                If Me.lb(rr).BackColor <> Color.Cyan Then
                    listitem(rr) = "O"
                    Me.lb(rr).BackColor = Color.Cyan
                    Me.lb(rr).ForeColor = Color.Black
                    rc += 1
                End If
            End If
        End While

        '
        ' 予想番号をラベルへ転記
        '
        For i = 1 To MAX_NUM
            ' Trims the dashes before the first pick and after the last pick, as in OnLbClick.
            ' This yields a pattern string that Label4_DoubleClick can search for.
            If listitem(i) = "O" Then Exit For
            listitem(i) = ""
        Next
        For i = MAX_NUM To 1 Step -1
            If listitem(i) = "O" Then Exit For
            listitem(i) = ""
        Next
        Dim str As String = ""
        For i = 1 To MAX_NUM
            str &= listitem(i)
        Next
        ' The cyan labels count as selected in OnLbClick and Button7_Click, because those only
        ' test for "not white".
        Label4.Text = Trim(str)
    End Sub

    '=================================
    '   数字予想分析（本数字の組）
    '=================================
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        '
        ' 当選番号ファイルの抽選回数とレコード数を比較する
        '
        checkCount()

        '
        ' 対象数字を得る（７つ未満可）
        '
        Dim numList(6) As String
        ' Number of selected labels gathered, from 1 to 7, and the valid length of numList.
        Dim cnt As Integer = 0
        For i = 1 To MAX_NUM
            If Me.lb(i).BackColor <> Color.White Then
                ' Label text is two-digit, such as "05", the same form as the grid's number cells,
                ' so the comparison below is a plain string match.
                numList(cnt) = Me.lb(i).Text
                cnt += 1
                ' Stops at seven so that numList(6) is the last slot written.
                If cnt > 6 Then Exit For
            End If
        Next

        '
        ' レコードの対象数字が何個かをカウントする
        '
        If cnt <> 0 Then
            Dim buffer As String = ""

            ' Rows.Count is the number of draws, because adding rows is turned off at load.
            Dim rowcnt As Integer = DataGridView1.Rows.Count
            ' Gives one slot per row; the array is trimmed to the filled part after the loop.
            Dim Ary(rowcnt) As String
            Dim AryCnt As Integer = 0
            For rowno As Integer = 0 To rowcnt - 1
                ' Cells 0, 1 and 3 are the draw text, the date text and the 六曜 from
                ' ShowNumberLOT7's column order.
                Dim wknum As String = DataGridView1.Rows(rowno).Cells(0).Value       ' 番号
                Dim wkymd As String = DataGridView1.Rows(rowno).Cells(1).Value       ' 抽選日

                ' A draw without a ROKU row has no 六曜, which reads as "".
                Dim wkroku As String = DataGridView1.Rows(rowno).Cells(3).Value.ToString     ' 六曜

                ' Collects the seven numbers of this draw as " (05) (12) …" while the matches are
                ' counted.
                Dim wksuji As String = ""
                Dim sum As Integer = 0
                ' Columns 4 to 10 are the seven main numbers; bonus numbers are not compared.
                For no As Integer = 4 To 10
                    For num As Integer = 0 To cnt - 1
                        ' Each main number is compared with every selected number. A draw sharing
                        ' 3 of the selected numbers ends with sum = 3.
                        If numList(num) = DataGridView1.Rows(rowno).Cells(no).Value Then
                            sum += 1
                        End If
                    Next
                    ' Every draw's numbers are appended whether they match or not, so the entry
                    ' shows the full draw.
                    wksuji &= " (" & DataGridView1.Rows(rowno).Cells(no).Value & ")"
                Next
                If sum > 0 Then
                    ' The entry starts with a six-digit match count so that a string sort orders
                    ' by count. For example, "000003 (03) (05) … [六曜] date 第n回".
                    Ary(AryCnt) = sum.ToString("000000") & wksuji & " [" & wkroku & "] " & wkymd & " " & wknum
                    AryCnt += 1
                End If
            Next
            ' 
            ' 一致数にソート
            ' 
            ReDim Preserve Ary(AryCnt - 1)
            ' After ReDim the array holds only filled entries, and an ascending sort leaves the
            ' best matches at the end. With no matches AryCnt is 0, ReDim leaves an empty array
            ' and the loop below does not run.
            Array.Sort(Ary)
            '
            ' データグリッドビューループ完了
            ' 指定数以上から上位１０位まで表示、数が多い順
            '
            buffer = "●　検索数字⇒"
            ' Lists the selected numbers; numList slots past the selection are Nothing, which ends
            ' the loop.
            For no As Integer = 0 To 6
                If numList(no) Is Nothing Then Exit For
                buffer &= " (" & numList(no) & ") "
            Next
            buffer &= "　●" & vbNewLine & vbNewLine

            ' Counts how often each number appears among the listed partial-match draws.
            Dim cntAry(MAX_NUM) As Integer
            For i = 1 To MAX_NUM
                cntAry(i) = 0
            Next

            ' Reads up to the last ten entries, which have the highest match counts.
            For AryNo As Integer = AryCnt - 1 To Math.Max(AryCnt - 10, 0) Step -1
                ' The first six characters are the match count.
                Dim cntNum As Integer = Mid(Ary(AryNo), 1, 6)
                ' The numbers and [六曜] run from character 7 to the "]", and the date follows
                ' after "] ", so an empty 六曜 does not shift them.
                Dim strSuji As String = Mid(Ary(AryNo), 7, InStr(Ary(AryNo), "]") - 6)
                ' Splitting on "(" gives a leading piece followed by seven pieces that each begin
                ' with a two-digit number, such as "05) "; Left(…, 2) reads that number.
                Dim ArySuji As String() = Split(strSuji, "(")
                ' Only draws matching fewer than seven numbers add to the tally, so a full match
                ' does not count its numbers.
                If cntNum < NUM_CNT Then
                    For x As Integer = 1 To NUM_CNT
                        ' Index 1 to 7 skips the leading piece before the first "(".
                        Dim no As Integer = Microsoft.VisualBasic.Left(ArySuji(x), 2)
                        cntAry(no) += 1
                    Next
                End If

                ' The text after "] " is the date followed by the draw label.
                Dim strDraw As String = Mid(Ary(AryNo), InStr(Ary(AryNo), "]") + 2)
                buffer &= cntNum.ToString("00") & "個一致⇒" & strSuji & " " & strDraw & vbNewLine
            Next
            ' First message: up to ten draws with the most matches, highest first.
            MsgBox(buffer)

            buffer = ""
            For i As Integer = 1 To MAX_NUM
                If cntAry(i) > 0 Then
                    ' Second message: one line per number that occurs in the partial-match draws
                    ' listed above, formatted "count -> (number)".
                    buffer &= cntAry(i).ToString("00") & " -> (" & i.ToString("00") & ")" & vbNewLine
                End If
            Next
            MsgBox(buffer)
        End If

    End Sub

    '=================================
    '   選択削除
    '=================================
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        '
        ' 削除対象を求める
        '
        Dim wk As String = ""
        ' Only whole selected rows are collected; selecting a single cell does not mark its draw.
        For Each row As DataGridViewRow In Me.DataGridView1.SelectedRows
            Dim index As Integer = row.Index
            ' Cell 0 holds "第n回", one line per selected draw.
            wk &= DataGridView1.Rows(index).Cells(0).Value & vbNewLine
        Next

        ' Adding the question last means that after the split on vbNewLine, the final element is
        ' the question and every earlier element is a draw.
        wk &= "データを削除しますか？"
        ' 
        ' 抽選回数を取り出す
        ' 
        Dim strArray As String() = Split(wk, vbNewLine)
        ' Stops before the last element, which is the question text, and strips 第 and 回 so that
        ' each earlier element becomes a plain draw number.
        For i As Integer = 0 To UBound(strArray) - 1
            strArray(i) = Microsoft.VisualBasic.Replace(strArray(i), "第", "",
                Start:=1, Count:=-1, Compare:=Microsoft.VisualBasic.CompareMethod.Binary)
            strArray(i) = Microsoft.VisualBasic.Replace(strArray(i), "回", "",
                Start:=1, Count:=-1, Compare:=Microsoft.VisualBasic.CompareMethod.Binary)
        Next

        '
        ' OKかい！
        '
        If MessageBox.Show(wk, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            '
            ' データベース作成前に接続しなければならない
            '
            con = SubSQLite.CreateDatabase("Lottery.db")

            '
            ' 数字検索
            '
            Try

                '
                ' データベース オープン
                '
                OpenDatabase(con)

                ' With nothing selected the split yields only the question, so UBound is 0. Return
                ' leaves at once; Finally still closes the connection, but the grid is not
                ' reloaded.
                If UBound(strArray) = 0 Then
                    Return
                End If

                Using cm As System.Data.SQLite.SQLiteCommand = con.CreateCommand()
                    ' 
                    ' データを削除
                    ' 
                    For i As Integer = 0 To UBound(strArray) - 1
                        ' Rows are deleted one at a time, with the draw number passed as a
                        ' parameter.
                        sql = "DELETE FROM LOT7 WHERE NUM = @num"
                        cm.CommandText = sql
                        cm.Parameters.Clear()
                        ' The stripped text must parse as a number; a failure goes to the Catch,
                        ' and the deletions already done stay in place.
                        cm.Parameters.AddWithValue("@num", CLng(strArray(i)))
                        cm.ExecuteNonQuery()
                    Next
                End Using
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            Finally
                '
                ' データベース クローズ
                '
                CloseDatabase(con)
            End Try

            ' Reloads the grid from the table after the connection has been closed.
            ShowNumberLOT7()
        End If
    End Sub

    '=================================
    '   新レコード登録
    '=================================
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The grid is reloaded only when the registration dialog returns OK.
        If FrmReg7.ShowDialog(Me) = DialogResult.OK Then
            '
            ' 入力データがあった
            ' 再表示
            '
            ShowNumberLOT7()
        End If
    End Sub

    '=================================
    '   　マスと同じ数値の位置を反転表示
    '       行順次
    '=================================
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        '
        ' 検索ポイント
        '
        Dim numList(6) As String
        ' The label recoloring is inside its own Try, so a bad cell or number still lets the grid
        ' highlighting below run.
        Try
            ' Columns 4–10 of the current row are the seven main numbers as two-digit text.
            numList(0) = DataGridView1.CurrentRow.Cells(4).Value
            numList(1) = DataGridView1.CurrentRow.Cells(5).Value
            numList(2) = DataGridView1.CurrentRow.Cells(6).Value
            numList(3) = DataGridView1.CurrentRow.Cells(7).Value
            numList(4) = DataGridView1.CurrentRow.Cells(8).Value
            numList(5) = DataGridView1.CurrentRow.Cells(9).Value
            numList(6) = DataGridView1.CurrentRow.Cells(10).Value

            '
            ' ラベル表示色を戻す
            '
            For i = 1 To MAX_NUM
                Me.lb(i).BackColor = Color.White
                Me.lb(i).ForeColor = Color.Black
            Next

            ' ラベル表示色指定
            For i = 0 To 6
                ' The two-digit text converts to the number, which is used directly as the label
                ' index.
                Dim num As Integer = numList(i)
                Me.lb(num).BackColor = Color.Blue
                Me.lb(num).ForeColor = Color.White
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

        '
        ' 色指定処理
        ' 
        Dim cc As Integer = DataGridView1.CurrentCell.ColumnIndex
        ' The row and column of the cell that was double-clicked, used as the value to search for.
        Dim cr As Integer = DataGridView1.CurrentCell.RowIndex
        ' rc is the last row index.
        Dim rc As Integer = DataGridView1.Rows.Count - 1

        '
        ' 指定セルと同じ値のセルを全て検索し Navy とする
        '
        If rc >= 0 And cr >= 0 And cc >= 3 And cc <= 10 Then
            ' 
            ' 比較値
            ' 
            Dim str As String = DataGridView1.Rows(cr).Cells(cc).Value
            ' The loop covers every row, so the highlight shows where the value recurs across the
            ' whole history.
            For rowno As Integer = 0 To rc
                ' Columns 3–10 are the 六曜 and the seven main numbers, the same range the click
                ' must fall in. A double-click on a 六曜 cell highlights every draw with that 六曜,
                ' and one on a number highlights every occurrence of that number.
                For colno As Integer = 3 To 10
                    ' 
                    ' 同一値
                    ' 
                    If str = DataGridView1.Rows(rowno).Cells(colno).Value Then
                        ' A matching cell is painted navy with white text, and any other cell in
                        ' the range is reset. This clears the previous search's highlights.
                        DataGridView1.Rows(rowno).Cells(colno).Style.ForeColor = System.Drawing.Color.White
                        DataGridView1.Rows(rowno).Cells(colno).Style.BackColor = Color.Navy
                    Else
                        ' 
                        ' 異なる値
                        ' 
                        DataGridView1.Rows(rowno).Cells(colno).Style.ForeColor = System.Drawing.Color.Black
                        DataGridView1.Rows(rowno).Cells(colno).Style.BackColor = Color.White
                    End If
                Next
            Next
            ' Mono does not repaint the grid for changed cell styles.
            DataGridView1.Invalidate()
        End If

        '
        ' リスト登録用半角文字作成
        '
        Dim listitem(MAX_NUM) As String
        ' Rebuilds the "O"/"-" pattern from the labels just colored, in the same way as OnLbClick.
        For i = 1 To MAX_NUM
            listitem(i) = "-"
        Next
        For i = 1 To MAX_NUM
            If Me.lb(i).BackColor <> Color.White Then
                listitem(i) = "O"
            End If
        Next
        For i = 1 To MAX_NUM
            If listitem(i) = "O" Then Exit For
            listitem(i) = ""
        Next
        For i = MAX_NUM To 1 Step -1
            If listitem(i) = "O" Then Exit For
            listitem(i) = ""
        Next
        Dim str2 As String = ""
        For i = 1 To MAX_NUM
            str2 &= listitem(i)
        Next
        ' Shows the clicked draw's pattern, ready for Label4_DoubleClick to search with.
        Label4.Text = Trim(str2)
    End Sub

    '=================================
    '   表示内容を退避
    '=================================
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Writes the grid back to the import file in the layout FrmLot7_Load reads, so an emptied
        ' table can be refilled from it.
        If MessageBox.Show(Me, "表示内容を退避しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                ' Same file the load reads.
                Dim fn As String = "LOT7.TXT"
                ' A backup copy is made only when an earlier file exists.
                If IO.File.Exists(fn) Then
                    'バックアップ
                    If IO.File.Exists(fn & ".bak") Then
                        ' File.Copy without overwrite throws when the target exists, so the old
                        ' backup is removed first.
                        IO.File.Delete(fn & ".bak")
                    End If
                    ' The backup is taken before the StreamWriter below truncates the file.
                    IO.File.Copy(fn, fn & ".bak")
                End If

                'StreamWriterを作成
                Dim sw As IO.StreamWriter = New IO.StreamWriter(fn, False, System.Text.Encoding.GetEncoding("shift_jis"))

                ' Rows are written in grid order, newest draw first; the import does not depend on
                ' row order.
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    Dim wk As String
                    ' The cell indexes follow ShowNumberLOT7's columns. Weekday, 六曜 and パターン (3, 4
                    ' and 13) are not written, because the import does not read them.
                    Dim fld1 As String = DataGridView1.Rows(i).Cells(0).Value       ' 抽選回数
                    Dim fld2 As String = DataGridView1.Rows(i).Cells(1).Value       ' 抽選日
                    Dim fld3 As String = DataGridView1.Rows(i).Cells(4).Value       ' Number1
                    Dim fld4 As String = DataGridView1.Rows(i).Cells(5).Value       ' Number2
                    Dim fld5 As String = DataGridView1.Rows(i).Cells(6).Value       ' Number3
                    Dim fld6 As String = DataGridView1.Rows(i).Cells(7).Value       ' Number4
                    Dim fld7 As String = DataGridView1.Rows(i).Cells(8).Value       ' Number5
                    Dim fld8 As String = DataGridView1.Rows(i).Cells(9).Value       ' Number6
                    Dim fld9 As String = DataGridView1.Rows(i).Cells(10).Value      ' Number7
                    ' Cells 11 and 12 are the two bonus numbers, the last fields the import reads.
                    Dim fld10 As String = DataGridView1.Rows(i).Cells(11).Value     ' Bo1
                    Dim fld11 As String = DataGridView1.Rows(i).Cells(12).Value     ' Bo2

                    wk = ""
                    ' Removing 第 and 回 leaves the bare draw number that the import passes to CLng.
                    fld1 = Replace(fld1, "第", "", 1, , CompareMethod.Binary)
                    fld1 = Replace(fld1, "回", "", 1, , CompareMethod.Binary)
                    ' Turns the year-month-day text back into YYYY-MM-DD, which date() on import
                    ' accepts.
                    fld2 = Replace(fld2, "年", "-", 1, , CompareMethod.Binary)
                    fld2 = Replace(fld2, "月", "-", 1, , CompareMethod.Binary)
                    fld2 = Replace(fld2, "日", "", 1, , CompareMethod.Binary)
                    wk &= fld1
                    ' Fields are joined with tabs to match SetDelimiters(vbTab) on import.
                    ' Two-digit numbers such as "05" still parse with CLng.
                    wk &= vbTab & fld2
                    wk &= vbTab & fld3
                    wk &= vbTab & fld4
                    wk &= vbTab & fld5
                    wk &= vbTab & fld6
                    wk &= vbTab & fld7
                    wk &= vbTab & fld8
                    wk &= vbTab & fld9
                    wk &= vbTab & fld10
                    wk &= vbTab & fld11
                    ' One line per draw, with eleven fields in the import's order.
                    sw.WriteLine(wk)
                Next i
                ' Close flushes the Shift_JIS text to disk before the completion message.
                sw.Close()

                MessageBox.Show(Me, "バックアップ完了", "退避", MessageBoxButtons.OK,
                    MessageBoxIcon.Asterisk)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        End If
    End Sub

    '=================================
    '   グラフ分析
    '=================================
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        ' Opens the graph analysis form modally on top of this one.
        FrmAI7.ShowDialog(Me)
    End Sub

    '=================================
    '   購入
    '=================================
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' The value is assigned before ShowDialog, so it is already set while the purchase dialog
        ' runs.
        common.buy = 7
        FrmBuyLot.ShowDialog(Me)
    End Sub

    '=================================
    '   パターン検索
    '=================================
    Private Sub Label4_DoubleClick(sender As Object, e As EventArgs) Handles Label4.DoubleClick
        ' VB Like pattern: "*" on both sides finds the label text anywhere in a row's pattern. An
        ' empty label gives "**", which matches every row.
        Dim ptn As String = "*" & Label4.Text & "*"

        For row As Integer = 0 To DataGridView1.Rows.Count - 1
            ' Reads by column name, so this does not depend on the column's position.
            Dim pattern As String = DataGridView1.Rows(row).Cells("パターン").Value

            ' For example, "O-OO" matches any draw containing one number, another two above it and
            ' a third right after, such as 3, 5, 6.
            If pattern Like ptn Then
                Dim kai As String = DataGridView1.Rows(row).Cells("抽選回数").Value
                Dim ymd As String = DataGridView1.Rows(row).Cells("抽選日").Value
                Dim no1 As String = DataGridView1.Rows(row).Cells("本数字１").Value
                Dim no2 As String = DataGridView1.Rows(row).Cells("本数字２").Value
                Dim no3 As String = DataGridView1.Rows(row).Cells("本数字３").Value
                Dim no4 As String = DataGridView1.Rows(row).Cells("本数字４").Value
                Dim no5 As String = DataGridView1.Rows(row).Cells("本数字５").Value
                Dim no6 As String = DataGridView1.Rows(row).Cells("本数字６").Value
                Dim no7 As String = DataGridView1.Rows(row).Cells("本数字７").Value

                Dim text As String = kai & " " & ymd & " : (" & no1 & ") (" & no2 & ") (" &
                    no3 & ") (" & no4 & ") (" & no5 & ") (" & no6 & ") (" & no7 & ")" &
                    vbNewLine & pattern

                ' Each match is shown in turn, newest first. Retry moves on to the next match and
                ' Cancel stops the search.
                If MessageBox.Show(text, "Info", MessageBoxButtons.RetryCancel,
                    MessageBoxIcon.Question) = DialogResult.Cancel Then Exit For
            End If
        Next row

        ' Shown when the search ends, whether the rows ran out or Cancel was pressed.
        MsgBox("検索終わり")
    End Sub

    '=================================
    '   誤差による為出目選択
    '=================================
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ' Opens the FrmAmd7 form modally.
        FrmAmd7.ShowDialog(Me)
    End Sub
End Class
