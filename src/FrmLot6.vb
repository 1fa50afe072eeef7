''' <summary>
''' Shows six-number draws (numbers 1 to 43) from the SQLite table LOT6 in DataGridView1, with
''' weekday and 六曜 joined in from ROKU, and runs frequency, pair and triple counts over the newest N
''' draws. On load it fills an empty LOT6 from the tab-separated LOT6.TXT, binds the grid, then
''' builds 43 clickable number labels held in lb(1..43). The labels, the grid's パターン column and
''' Label4 share one gap notation: an 'O' for each chosen number and a '-' for each number skipped
''' between them. A click, a random pick and a grid double-click all end by writing that pattern to
''' Label4, and Label4_DoubleClick searches the grid with it. Each database handler puts its own
''' connection into the shared con field, opens it, and closes it in Finally, while sql is scratch
''' text reused by all of them.
''' </summary>
Public Class FrmLot6
    ''' <summary>
    ''' Each database method assigns a fresh connection here from SubSQLite.CreateDatabase and
    ''' closes it in its Finally block, so none stays open between events.
    ''' </summary>
    Public con As SQLite.SQLiteConnection
    ''' <summary>
    ''' Scratch text for the query being built; every method rebuilds it from the start, so a value
    ''' left from an earlier call means nothing to the next.
    ''' </summary>
    Public sql As String
    ''' <summary>
    ''' Declared with MAX_NUM as upper bound, giving slots 0 to 43; FrmLot6_Load fills 1 to 43 and
    ''' slot 0 stays Nothing, so lb(n) is the label for number n. Handlers treat a label whose
    ''' BackColor is not White as selected, whatever its other colour.
    ''' </summary>
    Public lb(MAX_NUM) As Label
    ''' <summary>
    ''' Button1_Click writes 43 as a literal in its SQL, so changing this constant means changing
    ''' that too.
    ''' </summary>
    Const MAX_NUM = 43
    ''' <summary>
    ''' Main numbers per draw: OnLbClick colours a selection of exactly this many green and more
    ''' than this red, Button5_Click picks this many, and Button7_Click leaves draws matching this
    ''' many out of its tally.
    ''' </summary>
    Const NUM_CNT = 6

    '-----------------------------------------------------------------------
    '   指定された件数の当選番号の一覧を表示する
    '-----------------------------------------------------------------------
    Private Sub ShowNumberLOT6()
        ' ＤＢを開く
        con = SubSQLite.CreateDatabase("Lottery.db")
        ' The whole result set is rebuilt and rebound on each call; an exception is caught without
        ' action, so a failed query leaves the grid as it was, and Finally still closes the
        ' connection.
        Try
            SubSQLite.OpenDatabase(con)
            ' データセットを生成し_
            ' ＳＱＬ文を実行した結果がデータセットに入る
            Dim ds As New DataSet()
            '--------------------------------------------------------------
            ' データ集計SQLを発行
            '--------------------------------------------------------------
            sql = "SELECT"
            ' 年月・曜日・六曜
            sql &= " " & "'第' || LOT6.NUM || '回' AS 抽選回数"
            ' YMD is stored through SQLite's date() on import, so STRFTIME can reformat it as
            ' YYYY年MM月DD日; Button8_Click turns that text back into YYYY-MM-DD.
            sql &= ", " & "STRFTIME('%Y年%m月%d日', LOT6.YMD) AS 抽選日"
            ' The outer join keeps draws that have no ROKU row for their date; their weekday and
            ' 六曜 come back NULL and show as '-'.
            sql &= ", " & "IFNULL(ROKU.WEK,'-') AS 曜日"
            sql &= ", " & "IFNULL(ROKU.ROK,'-') AS 六曜"
            ' 当選数字
            sql &= ", " & "SUBSTR('0' || LOT6.NO1, - 2, 2) AS 本数字１"
            ' Prefixing '0' and keeping the last two characters pads to two digits: 7 gives '07',
            ' 12 gives '012' and then '12'. The numbers therefore reach the grid as two-character
            ' text, which Button7_Click compares with label texts and Button8_Click writes back
            ' unchanged.
            sql &= ", " & "SUBSTR('0' || LOT6.NO2, - 2, 2) AS 本数字２"
            sql &= ", " & "SUBSTR('0' || LOT6.NO3, - 2, 2) AS 本数字３"
            sql &= ", " & "SUBSTR('0' || LOT6.NO4, - 2, 2) AS 本数字４"
            sql &= ", " & "SUBSTR('0' || LOT6.NO5, - 2, 2) AS 本数字５"
            sql &= ", " & "SUBSTR('0' || LOT6.NO6, - 2, 2) AS 本数字６"
            ' The bonus lands in grid column 10; columns 4 to 9 hold the six main numbers, the
            ' positions Button7_Click, Button8_Click and the double-click handler read.
            sql &= ", " & "SUBSTR('0' || LOT6.BO1, - 2, 2) AS ボーナス数字１"
            ' 当選数字をチェックパターンに変換する
            sql &= ", " & "CASE WHEN NO2 - NO1 - 1 > 0 THEN 'O' || PRINTF('%.' || (NO2 - NO1 - 1) || 'c', '-') ELSE 'O' END || 'O' "
            ' Together with the first CASE, this builds パターン: an 'O' for each number and, between
            ' neighbours, a '-' for each number skipped, using SQLite's PRINTF, which repeats a %c
            ' character by the precision. For 3, 5, 6, 10 the gaps are 1, 0 and 3, giving 'O-O',
            ' then 'O-OO', then 'O-OO---O'. Dashes are added only for a positive gap, so the
            ' result reads NO1 to NO6 as ascending.
            sql &= "|| CASE WHEN NO3 - NO2 - 1 > 0 THEN PRINTF('%.' || (NO3 - NO2 - 1) || 'c', '-') ELSE '' END || 'O' "
            sql &= "|| CASE WHEN NO4 - NO3 - 1 > 0 THEN PRINTF('%.' || (NO4 - NO3 - 1) || 'c', '-') ELSE '' END || 'O' "
            sql &= "|| CASE WHEN NO5 - NO4 - 1 > 0 THEN PRINTF('%.' || (NO5 - NO4 - 1) || 'c', '-') ELSE '' END || 'O' "
            ' Label4_DoubleClick finds this column by the name パターン, so the alias and the 'O'/'-'
            ' letters must stay in step with the pattern the label handlers build.
            sql &= "|| CASE WHEN NO6 - NO5 - 1 > 0 THEN PRINTF('%.' || (NO6 - NO5 - 1) || 'c', '-') ELSE '' END || 'O' AS パターン"
            ' テーブル間の接続
            sql &= " " & "FROM LOT6"
            sql &= " " & "LEFT OUTER JOIN ROKU"
            sql &= " " & "ON LOT6.YMD = ROKU.YMD"
            ' Newest draw first; Button8_Click writes the file in this row order.
            sql &= " " & "ORDER BY NUM DESC"
            ' SQLデータアダプタを生成してデータセットに入れる
            Dim da As New SQLite.SQLiteDataAdapter(sql, con)
            ' Fill creates a table named LOT6 in the new DataSet, and the binding below looks it
            ' up by that name.
            da.Fill(ds, "LOT6")
            ' DataGridViewにデータソースとしてデータセットのテーブルを設定する
            DataGridView1.DataSource = ds.Tables("LOT6")
            ' Mono does not redo the AllCells column sizing for a new binding.
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        Finally
            ' Runs after the swallowed exception too, so the connection opened above is closed on
            ' every path.
            SubSQLite.CloseDatabase(con)
        End Try

    End Sub
    '-----------------------------------------------------------------------
    '   起動時の処理
    '-----------------------------------------------------------------------
    Private Sub FrmLot6_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        '
        ' テキスト"LOT6.TXT"から抽選番号を読込んでデータベースに登録する
        '
        ' local variables
        Dim Cnt As Integer
        '
        ' SQLiteを開く
        con = SubSQLite.CreateDatabase("Lottery.db")
        ' The text file is imported only when LOT6 holds no rows, so an existing database is not
        ' reloaded from it.
        Try
            ' データベースを開く
            SubSQLite.OpenDatabase(con)
            ' SQLiteコマンドオブジェクトの作成
            Using cmd As SQLite.SQLiteCommand = con.CreateCommand()
                ' データ件数取得SQLを発行
                sql = "SELECT COUNT(*) AS CNT FROM LOT6"
                ' COUNT(*) returns one row even for an empty table, so Cnt is 0 exactly when LOT6
                ' is empty.
                cmd.CommandText = sql
                ' データリーダーにSQLを実行させる
                Dim dr As SQLite.SQLiteDataReader = cmd.ExecuteReader
                ' 結果を取得（１レコードのみ）
                If dr.HasRows Then
                    dr.Read()
                    ' The reader's value is converted to Integer on assignment; had no row come
                    ' back, Cnt would keep its default 0 and the import would run.
                    Cnt = dr("CNT")
                End If
                ' クローズ
                dr.Close()
                ' データが１件もない時、テキストのデータを登録する
                If Cnt = 0 Then
                    ' LOT6.TXT is read as Shift_JIS, the encoding Button8_Click writes it in, one
                    ' tab-separated line per draw: draw number, date, six main numbers, bonus.
                    Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(
                        "LOT6.TXT", System.Text.Encoding.GetEncoding("Shift_JIS"))
                        MyReader.TextFieldType = FileIO.FieldType.Delimited
                        MyReader.SetDelimiters(vbTab)
                        While Not MyReader.EndOfData
                            ' Nine fields are expected at indexes 0 to 8; a shorter line raises an
                            ' exception at the missing index, which ends the import loop at the
                            ' outer Catch.
                            Dim currentRow() As String = MyReader.ReadFields()
                            sql = "insert into lot6 ( num, ymd, no1, no2, no3, no4, no5, no6, bo1 ) values "
                            ' Numeric fields go through CInt, so '07' is stored as 7, and
                            ' non-numeric text throws before this line's INSERT runs.
                            sql &= "(" & CInt(currentRow(0)).ToString
                            ' The date is the only text value; doubling any single quote keeps it
                            ' inside the SQL literal, and date() stores it as YYYY-MM-DD for
                            ' STRFTIME to read later.
                            sql &= ",date(" & Chr(39) & Replace(currentRow(1), Chr(39), Chr(39) & Chr(39)) & Chr(39) & ")"
                            sql &= "," & CInt(currentRow(2)).ToString
                            sql &= "," & CInt(currentRow(3)).ToString
                            sql &= "," & CInt(currentRow(4)).ToString
                            sql &= "," & CInt(currentRow(5)).ToString
                            sql &= "," & CInt(currentRow(6)).ToString
                            sql &= "," & CInt(currentRow(7)).ToString
                            sql &= "," & CInt(currentRow(8)).ToString & ")"
                            ' One INSERT per line, run through SubSQLite.ExecuteSQL on the
                            ' connection opened above.
                            SubSQLite.ExecuteSQL(con, sql)
                        End While
                    End Using

                End If
            End Using
        Catch ex As Exception
            ' A failure while counting or importing is only written to the console; loading
            ' continues and the grid shows whatever LOT6 holds.
            Console.WriteLine(ex.Message)
        Finally
            ' SQLiteを閉じる
            SubSQLite.CloseDatabase(con)
        End Try
        '
        ' 当選番号をデータグリッドビューにセットする
        '
        Me.DataGridView1.Columns.Clear()
        ' Columns.Clear drops earlier columns before binding. The styling below must follow
        ' ShowNumberLOT6 because its loop changes the columns the binding has just created.
        ShowNumberLOT6()
        With Me.DataGridView1
            ' データグリッドビューの見栄えを少し良くする
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
            .EnableHeadersVisualStyles = False
            .ColumnHeadersDefaultCellStyle.BackColor = Color.Yellow
            .RowHeadersDefaultCellStyle.BackColor = Color.YellowGreen
            .TopLeftHeaderCell.Style.BackColor = Color.Blue
            ' データグリッドビュー上でセルの内容を変更できなくする
            .AllowUserToAddRows = False
            .ReadOnly = True
            ' 各列を自動的にソートする機能を無効にする
            ' 列の中央揃え
            For Each c As DataGridViewColumn In .Columns
                ' With sorting off, rows stay in the query's NUM DESC order, the order
                ' Button8_Click writes out.
                c.SortMode = DataGridViewColumnSortMode.NotSortable
                c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next
            ' ユーザーによる列のサイズ変更を無効にする
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            ' AllCells sizing is set here after the first binding; ShowNumberLOT6 calls
            ' AutoResizeColumns again on later rebinds.
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        End With
        '
        ' コンボボックスにデータをセットする
        '
        With Me.ComboBox1
            .Items.Clear()
            ' Button1, Button3 and Button4 read only the first character of the chosen item as a
            ' digit from 0 to 5 and map it to a draw count, so each item text must start with its
            ' digit.
            .Items.Add("0: 過去全ての回")
            .Items.Add("1: 過去　５０回分")
            .Items.Add("2: 過去１００回分")
            .Items.Add("3: 過去１５０回分")
            .Items.Add("4: 過去２００回分")
            .Items.Add("5: 過去３００回分")
            .SelectedIndex = 0
        End With
        With Me.ComboBox2
            .Items.Clear()
            .Items.Add("未選択")
            ' Index 0 is 未選択 and indexes 1 to 43 hold '01' to '43', so SelectedIndex equals the
            ' chosen number; Button3_Click and Button4_Click use the index directly as that
            ' number.
            For i As Integer = 1 To MAX_NUM
                .Items.Add(Microsoft.VisualBasic.Right("0" & i.ToString, 2))
            Next
            .SelectedIndex = 0
        End With
        With Me.ComboBox3
            .Items.Clear()
            .Items.Add("未選択")
            ' Same layout as ComboBox2; Button4_Click reads its index as the second fixed number
            ' of a triple.
            For i As Integer = 1 To MAX_NUM
                .Items.Add(Microsoft.VisualBasic.Right("0" & i.ToString, 2))
            Next
            .SelectedIndex = 0
        End With
        '
        ' 抽選番号１～４３をラべルオブジェクトに表示し
        ' クリックイベントを拾えるように動的生成する
        '
        Dim px As Integer = 590
        ' Labels are 20 pixels square on a 22-pixel pitch starting at x 590. After label 20, px
        ' reaches 590 + 20 × 22 = 1030, past 1010, so the row wraps; for label 40 the i < 40 test
        ' blocks the wrap, so the second row holds 21 to 43 and ends at x 1074.
        Dim py As Integer = 10
        For i As Integer = 1 To MAX_NUM
            lb(i) = New System.Windows.Forms.Label
            With lb(i)
                .AutoSize = False
                .Width = 20
                .Height = 20
                .BorderStyle = BorderStyle.FixedSingle
                .TextAlign = ContentAlignment.MiddleCenter
                .BackColor = Color.White
                .Text = i.ToString("00")
                .Location = New System.Drawing.Point(px, py)
                px += 22
                If px > 1010 And i < 40 Then
                    py += 22
                    px = 590
                End If
                Me.Controls.Add(lb(i))
                .Visible = True
                ' All labels share OnLbClick, which finds the clicked one through sender.
                AddHandler .Click, AddressOf OnLbClick
            End With
        Next
    End Sub
    '-----------------------------------------------------------------------
    '   抽選番号クリック時の処理
    '-----------------------------------------------------------------------
    Private Sub OnLbClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Toggles one number, recolours the whole selection by its size, then rebuilds Label4's
        ' gap pattern from the selected labels.
        Dim work As Label
        Dim cnt As Integer
        '
        work = DirectCast(sender, Label)
        ' Any non-white colour (blue, green, red, or Button5's cyan) counts as selected, so
        ' clicking any of them clears it to white.
        If work.BackColor = Color.White Then
            work.BackColor = Color.Blue
            work.ForeColor = Color.White
        Else
            work.BackColor = Color.White
            work.ForeColor = Color.Black
        End If
        ' The count is taken after the toggle, so the clicked label is already included.
        cnt = 0
        For i As Integer = 1 To MAX_NUM
            If lb(i).BackColor <> Color.White Then
                cnt += 1
            End If
        Next
        ' All selected labels are repainted, not only the clicked one: red above six, green at
        ' six, blue below. Deselecting one of seven turns the remaining six from red to green.
        If cnt > NUM_CNT Then
            For i As Integer = 1 To MAX_NUM
                If lb(i).BackColor <> Color.White Then
                    lb(i).BackColor = Color.Red
                    lb(i).ForeColor = Color.White
                End If
            Next
        ElseIf cnt = NUM_CNT Then
            For i As Integer = 1 To MAX_NUM
                If lb(i).BackColor <> Color.White Then
                    lb(i).BackColor = Color.Green
                    lb(i).ForeColor = Color.White
                End If
            Next
        Else
            For i As Integer = 1 To MAX_NUM
                If lb(i).BackColor <> Color.White Then
                    lb(i).BackColor = Color.Blue
                    lb(i).ForeColor = Color.White
                End If
            Next
        End If
        ' t(1) to t(43) start as '-' and become 'O' for each selected label, so t mirrors the
        ' number line.
        Dim t(MAX_NUM) As String
        For i As Integer = 1 To MAX_NUM
            t(i) = "-"
        Next
        For i As Integer = 1 To MAX_NUM
            If lb(i).BackColor <> Color.White Then
                t(i) = "O"
            End If
        Next
        ' Dashes before the first and after the last selected number are blanked, leaving the
        ' notation of the パターン column: selecting 3, 5 and 6 gives 'O-OO'. With nothing selected,
        ' this loop blanks every entry and the text is empty.
        For i As Integer = 1 To MAX_NUM
            If t(i) = "O" Then Exit For
            t(i) = ""
        Next
        For i As Integer = MAX_NUM To 1 Step -1
            If t(i) = "O" Then Exit For
            t(i) = ""
        Next
        Dim pp As String = ""
        For i As Integer = 1 To MAX_NUM
            pp = pp & t(i)
        Next
        ' Label4 keeps this text for Label4_DoubleClick, which searches the grid with it.
        Me.Label4.Text = Trim(pp)
    End Sub
    '-----------------------------------------------------------------------
    '   検索①ボタンクリック時の処理
    '-----------------------------------------------------------------------
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        '
        ' 最新のデータを取得する
        SubFile.checkCount()
        ' 検索対象件数を算出する
        Dim CNT As Integer
        ' CNT is how many of the newest draws are counted; option 0 maps to 999999, a LIMIT that
        ' takes every row unless the table holds more.
        Select Case CInt(Microsoft.VisualBasic.Left(ComboBox1.SelectedItem.ToString, 1))
            Case 0 : CNT = 999999
            Case 1 : CNT = 50
            Case 2 : CNT = 100
            Case 3 : CNT = 150
            Case 4 : CNT = 200
            Case 5 : CNT = 300
            ' Reached only for a leading digit outside 0 to 5; the box returns to the first item
            ' and all draws are counted.
            Case Else
                MessageBox.Show(Me, "選択されていません", "ERROR", CType(6, MessageBoxButtons), MessageBoxIcon.Error)
                Me.ComboBox1.SelectedIndex = 0
                CNT = 999999
        End Select
        ' データ件数を集計する
        con = SubSQLite.CreateDatabase("Lottery.db")
        ' Both queries share one connection and one command; each reader is closed before the
        ' command runs again.
        Try
            ' ＤＢを開く
            SubSQLite.OpenDatabase(con)
            ' SQLiteコマンドオブジェクトを作成
            Using cmd As SQLite.SQLiteCommand = con.CreateCommand()
                ' データ件数集計SQLを発行
                Dim cName As String
                Dim cCnt As Integer
                Dim dr As SQLite.SQLiteDataReader
                Dim outStr1 As String = "☆" & ComboBox1.SelectedItem.ToString & "☆上位１０個" & vbCrLf
                ' DMY is a recursive CTE yielding 1 to 43, one row per number, so numbers never
                ' drawn in the window still form a group.
                sql = "WITH RECURSIVE DMY(X) AS (VALUES(1) UNION ALL SELECT X+1 FROM DMY WHERE X<43),"
                ' A holds the six main numbers of the CNT newest draws; with CNT = 50 that is 300
                ' values.
                sql &= "A AS (SELECT NO1, NO2, NO3, NO4, NO5, NO6 FROM LOT6 ORDER BY NUM DESC LIMIT " & CNT.ToString & ")"
                ' Each group has one DMY row plus one row per appearance, hence COUNT(*)-1: a
                ' number drawn 4 times in A forms 5 rows and reports 4, and a number never drawn
                ' reports 0.
                sql &= "SELECT SUBSTR('0'||NOX,-2,2) AS NOX, COUNT(*)-1 AS CNT FROM"
                sql &= "(SELECT X   AS NOX FROM DMY"
                sql &= " UNION ALL SELECT NO1 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO2 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO3 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO4 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO5 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO6 AS NOX FROM A)"
                sql &= " GROUP BY NOX"
                ' Ties on count are broken by number ascending, and LIMIT 10 keeps the ten most
                ' frequent.
                sql &= " ORDER BY CNT DESC, NOX ASC"
                sql &= " LIMIT 10"
                cmd.CommandText = sql
                dr = cmd.ExecuteReader
                If dr.HasRows Then
                    Dim wk As Integer = 0
                    Do While dr.Read
                        wk += 1
                        cName = dr("NOX")
                        cCnt = dr("CNT")
                        outStr1 &= "[" & wk.ToString("00") & "]  " & cName & "　⇒　（" & cCnt.ToString & "回）" & vbCrLf
                    Loop
                End If
                dr.Close()
                MessageBox.Show(Me, outStr1, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The second query differs only in sorting count ascending, so it lists the ten
                ' least frequent numbers, zero counts included.
                outStr1 = "★" & ComboBox1.SelectedItem.ToString & "★下位１０個" & vbCrLf
                sql = "WITH RECURSIVE DMY(X) AS (VALUES(1) UNION ALL SELECT X+1 FROM DMY WHERE X<43),"
                sql &= "A AS (SELECT NO1, NO2, NO3, NO4, NO5, NO6 FROM LOT6 ORDER BY NUM DESC LIMIT " & CNT.ToString & ")"
                sql &= "SELECT SUBSTR('0'||NOX,-2,2) AS NOX, COUNT(*)-1 AS CNT FROM"
                sql &= "(SELECT X   AS NOX FROM DMY"
                sql &= " UNION ALL SELECT NO1 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO2 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO3 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO4 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO5 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO6 AS NOX FROM A)"
                sql &= " GROUP BY NOX"
                sql &= " ORDER BY CNT ASC, NOX ASC"
                sql &= " LIMIT 10"
                cmd.CommandText = sql
                dr = cmd.ExecuteReader
                If dr.HasRows Then
                    Dim wk As Integer = 0
                    Do While dr.Read
                        wk += 1
                        cName = dr("NOX")
                        cCnt = dr("CNT")
                        outStr1 &= "[" & wk.ToString("00") & "]  " & cName & "　⇒　（" & cCnt.ToString & "回）" & vbCrLf
                    Loop
                End If
                dr.Close()
                MessageBox.Show(Me, outStr1, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Using
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            ' 開いたデータベースをクローズする
            SubSQLite.CloseDatabase(con)
        End Try
    End Sub
    '-----------------------------------------------------------------------
    '   検索②ボタンクリック時の処理
    '-----------------------------------------------------------------------
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        '
        ' 最新のデータを取得する
        SubFile.checkCount()
        ' 検索対象件数を算出する
        Dim CNT As Integer
        Dim SEL As Integer
        SEL = Microsoft.VisualBasic.Left(ComboBox1.SelectedItem.ToString, 1)
        Select Case SEL
            Case 0 : CNT = 999999
            Case 1 : CNT = 50
            Case 2 : CNT = 100
            Case 3 : CNT = 150
            Case 4 : CNT = 200
            Case 5 : CNT = 300
            Case Else
                MessageBox.Show(Me, "選択されていません", "ERROR", CType(6, MessageBoxButtons), MessageBoxIcon.Error)
                Me.ComboBox1.SelectedIndex = 0
                CNT = 999999
        End Select
        ' 必要なファクターの数字を決定する
        Dim fromNo As Integer
        Dim toNo As Integer
        ' ComboBox2's index is the fixed number; 未選択 at index 0 opens the outer loop to 1 to 43.
        SEL = ComboBox2.SelectedIndex
        If SEL = 0 Then
            fromNo = 1
            toNo = MAX_NUM
        Else
            fromNo = SEL
            toNo = SEL
        End If
        ' データ件数を集計する
        con = SubSQLite.CreateDatabase("Lottery.db")
        Try
            ' ＤＢを開く
            SubSQLite.OpenDatabase(con)
            ' SQLiteコマンドオブジェクトを作成
            Using cmd As SQLite.SQLiteCommand = con.CreateCommand()
                ' データ件数集計SQLを発行
                Dim pCnt As Integer
                Dim pStr As String
                Dim dr As SQLite.SQLiteDataReader
                Dim wkList As New List(Of String)
                ' ２つの数字の組合せにする
                For i As Integer = fromNo To toNo
                    For j As Integer = 1 To MAX_NUM
                        Dim ptn As String = "%(FNO)%(TNO)%"
                        Dim x1 As String = "(" & Microsoft.VisualBasic.Right("0" & i.ToString, 2) & ")"
                        Dim x2 As String = "(" & Microsoft.VisualBasic.Right("0" & j.ToString, 2) & ")"
                        If i <> j Then
                            ' The two '(nn)' tokens are sorted as text, which zero padding makes
                            ' the numeric order, so (17, 3) and (3, 17) both give '%(03)%(17)%'.
                            Dim sort() As String = {x1, x2}
                            Array.Sort(sort)
                            x1 = sort(0)
                            x2 = sort(1)
                            ptn = Replace(ptn, "(FNO)", x1)
                            ptn = Replace(ptn, "(TNO)", x2)
                            ' SUJI joins a draw's six main numbers as tokens, e.g.
                            ' '(03)(05)(17)...'. LIKE '%(03)%(17)%' needs the tokens in the
                            ' pattern's order, so a draw holding both numbers is counted when its
                            ' NO columns are ascending; parentheses are literal in LIKE.
                            sql = "WITH A AS ("
                            sql &= "SELECT '(' || SUBSTR('0' || NO1, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO2, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO3, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO4, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO5, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO6, - 2, 2) || ')' AS SUJI"
                            sql &= " FROM LOT6 ORDER BY NUM DESC LIMIT " & CNT.ToString & ")"
                            sql &= "select count(*) as cnt from a where suji like '" & ptn & "'"
                            cmd.CommandText = sql
                            dr = cmd.ExecuteReader
                            If dr.HasRows Then
                                dr.Read()
                                pCnt = dr("CNT")
                                ' Six-digit count first, then the tokens with '%' removed, e.g.
                                ' '000012(03)(17)', so sorting these strings orders by count, then
                                ' by pair.
                                pStr = pCnt.ToString("000000") & Replace(ptn, "%", "") ' 行数＋数字の順
                                wkList.Add(pStr)
                            End If
                            dr.Close()
                        End If
                    Next
                Next
                ' 数字の昇順にソート
                Dim nn() As String = wkList.Distinct.ToArray
                ' Distinct drops the entry repeated by the reversed pair, leaving 903 with no
                ' number fixed; after the ascending sort the most frequent pairs sit at the end.
                Array.Sort(nn)
                Dim outStr1 As String
                outStr1 = "☆" & ComboBox1.SelectedItem.ToString & "☆"
                outStr1 &= vbCrLf & "２つの数字の組合せ上位１０個" & vbCrLf
                ' Walks back from the last entry for the ten highest counts; Right(…, 8) takes the
                ' eight characters of '(03)(17)', and a full-width space is put between the
                ' tokens.
                For i As Integer = UBound(nn) To UBound(nn) - 9 Step -1
                    Dim CNTm As Integer = Microsoft.VisualBasic.Left(nn(i), 6)
                    Dim SUJIm As String = Replace(Microsoft.VisualBasic.Right(nn(i), 8), ")(", ")　(")
                    outStr1 &= CNTm.ToString.PadLeft(4) & "回　⇒　" & SUJIm & vbCrLf
                Next
                MessageBox.Show(Me, outStr1, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                outStr1 = "☆" & ComboBox1.SelectedItem.ToString & "☆"
                outStr1 &= vbCrLf & "２つの数字の組合せ下位１０個" & vbCrLf
                ' The first ten entries of the ascending array are the ten lowest counts, ties in
                ' pair order.
                For i As Integer = 0 To 9
                    Dim CNTm As Integer = Microsoft.VisualBasic.Left(nn(i), 6)
                    Dim SUJIm As String = Replace(Microsoft.VisualBasic.Right(nn(i), 8), ")(", ")　(")
                    outStr1 &= CNTm.ToString.PadLeft(4) & "回　⇒　" & SUJIm & vbCrLf
                Next
                MessageBox.Show(Me, outStr1, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Using
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            ' 開いたデータベースをクローズする
            SubSQLite.CloseDatabase(con)
        End Try
    End Sub
    '-----------------------------------------------------------------------
    '   検索③ボタンクリック時の処理
    '-----------------------------------------------------------------------
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        '
        ' 最新のデータを取得する
        SubFile.checkCount()
        ' 検索対象に除外しない数字が２つ同じ場合、どちらかを未選択にする
        If ComboBox2.SelectedIndex = ComboBox3.SelectedIndex And
            ComboBox2.SelectedIndex <> 0 Then
            ' If both boxes name the same number, every i equals j and the test below would skip
            ' every query, so ComboBox3 goes back to 未選択.
            ComboBox3.SelectedIndex = 0
        End If
        ' 検索対象件数を算出する
        Dim CNT As Integer
        Dim SEL As Integer
        SEL = Microsoft.VisualBasic.Left(ComboBox1.SelectedItem.ToString, 1)
        Select Case SEL
            Case 0 : CNT = 999999
            Case 1 : CNT = 50
            Case 2 : CNT = 100
            Case 3 : CNT = 150
            Case 4 : CNT = 200
            Case 5 : CNT = 300
            Case Else
                MessageBox.Show(Me, "選択されていません", "ERROR", CType(6, MessageBoxButtons), MessageBoxIcon.Error)
                Me.ComboBox1.SelectedIndex = 0
                CNT = 999999
        End Select
        ' 必要なファクターの数字を決定する
        Dim fromNo1 As Integer
        Dim toNo1 As Integer
        ' ComboBox2 fixes the first number of each triple and ComboBox3 the second; index 0 in
        ' either opens that loop to 1 to 43.
        SEL = ComboBox2.SelectedIndex
        If SEL = 0 Then
            fromNo1 = 1
            toNo1 = MAX_NUM
        Else
            fromNo1 = SEL
            toNo1 = SEL
        End If
        ' 除外対象の数字を決定する
        Dim fromNo2 As Integer
        Dim toNo2 As Integer
        SEL = ComboBox3.SelectedIndex
        If SEL = 0 Then
            fromNo2 = 1
            toNo2 = MAX_NUM
        Else
            fromNo2 = SEL
            toNo2 = SEL
        End If
        ' データ件数を集計する
        con = SubSQLite.CreateDatabase("Lottery.db")
        Try
            ' ＤＢを開く
            SubSQLite.OpenDatabase(con)
            ' SQLiteコマンドオブジェクトを作成
            Using cmd As SQLite.SQLiteCommand = con.CreateCommand()
                ' データ件数集計SQLを発行
                Dim pCnt As Integer
                Dim pStr As String
                Dim dr As SQLite.SQLiteDataReader
                Dim wkList As New List(Of String)
                ' ３つの数字の組合せにする
                ProgressBar1.Visible = True
                ProgressBar1.Value = 0
                ' Query count: 43 × 42 × 41 = 74046 with neither box set, 42 × 41 = 1722 with one
                ' set, 41 with both.
                For i As Integer = fromNo1 To toNo1
                    For j As Integer = fromNo2 To toNo2
                        For k As Integer = 1 To MAX_NUM
                            Dim ptn As String = "%(FNO)%(TNO)%(XNO)%"
                            Dim x1 As String = "(" & Microsoft.VisualBasic.Right("0" & i.ToString, 2) & ")"
                            Dim x2 As String = "(" & Microsoft.VisualBasic.Right("0" & j.ToString, 2) & ")"
                            Dim x3 As String = "(" & Microsoft.VisualBasic.Right("0" & k.ToString, 2) & ")"
                            ' All three numbers must differ; sorting the tokens as text gives
                            ' ascending numbers, so every ordering of one triple yields the same
                            ' pattern, such as '%(03)%(05)%(17)%'.
                            If i <> j And i <> k And j <> k Then
                                Dim sort() As String = {x1, x2, x3}
                                Array.Sort(sort)
                                x1 = sort(0)
                                x2 = sort(1)
                                x3 = sort(2)
                                ptn = Replace(ptn, "(FNO)", x1)
                                ptn = Replace(ptn, "(TNO)", x2)
                                ptn = Replace(ptn, "(XNO)", x3)
                                sql = "WITH A AS ("
                                sql &= "SELECT '(' || SUBSTR('0' || NO1, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO2, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO3, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO4, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO5, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO6, - 2, 2) || ')' AS SUJI"
                                sql &= " FROM LOT6 ORDER BY NUM DESC LIMIT " & CNT.ToString & ")"
                                sql &= "select count(*) as cnt from a where suji like '" & ptn & "'"
                                cmd.CommandText = sql
                                dr = cmd.ExecuteReader
                                If dr.HasRows Then
                                    dr.Read()
                                    pCnt = dr("CNT")
                                    ' Same count-then-tokens key as in Button3_Click with three
                                    ' tokens, e.g. '000004(03)(05)(17)'.
                                    pStr = pCnt.ToString("000000") & Replace(ptn, "%", "")
                                    wkList.Add(pStr)
                                    ' The bar advances once per query that returned its row.
                                    ProgressBar1.Value += 1
                                End If
                                dr.Close()
                            End If
                        Next
                    Next
                Next
                ' 数字の昇順にソート
                Dim nn() As String = wkList.Distinct.ToArray
                Array.Sort(nn)
                ProgressBar1.Visible = False
                Dim outStr1 As String
                outStr1 = "☆" & ComboBox1.SelectedItem.ToString & "☆"
                outStr1 &= vbCrLf & "３つの数字の組合せ上位１０個" & vbCrLf
                For i As Integer = UBound(nn) To UBound(nn) - 9 Step -1
                    Dim CNTm As Integer = Microsoft.VisualBasic.Left(nn(i), 6)
                    ' Twelve characters hold the three tokens, e.g. '(03)(05)(17)'.
                    Dim SUJIm As String = Replace(Microsoft.VisualBasic.Right(nn(i), 12), ")(", ")　(")
                    outStr1 &= CNTm.ToString.PadLeft(4) & "回　⇒　" & SUJIm & vbCrLf
                Next
                MessageBox.Show(Me, outStr1, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                outStr1 = "☆" & ComboBox1.SelectedItem.ToString & "☆"
                outStr1 &= vbCrLf & "３つの数字の組合せ下位１０個" & vbCrLf
                For i As Integer = 0 To 9
                    Dim CNTm As Integer = Microsoft.VisualBasic.Left(nn(i), 6)
                    Dim SUJIm As String = Replace(Microsoft.VisualBasic.Right(nn(i), 12), ")(", ")　(")
                    outStr1 &= CNTm.ToString.PadLeft(4) & "回　⇒　" & SUJIm & vbCrLf
                Next
                MessageBox.Show(Me, outStr1, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Using
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            ' 開いたデータベースをクローズする
            SubSQLite.CloseDatabase(con)
        End Try
    End Sub
    '-----------------------------------------------------------------------
    '   当番号予想ボタンクリック時の処理
    '-----------------------------------------------------------------------
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        ' Clears every label, marks NUM_CNT distinct random numbers cyan, and writes their gap
        ' pattern to Label4.
        Dim rnd As New Random()
        ' 当選番号を色付けし配列にセットする
        For i As Integer = 1 To MAX_NUM
            lb(i).BackColor = Color.White
            lb(i).ForeColor = Color.Black
        Next
        Dim cnt As Integer = 0
        Dim t(MAX_NUM) As String
        For i As Integer = 1 To MAX_NUM
            t(i) = "-"
        Next
        Do While cnt < NUM_CNT
            ' Next(MAX_NUM + 1) returns 0 to 43; 0 fails the range test and a number already cyan
            ' is redrawn, so the loop ends with exactly NUM_CNT distinct numbers.
            Dim num = rnd.Next(MAX_NUM + 1)
            If num > 0 And num < MAX_NUM + 1 Then
                If lb(num).BackColor <> Color.Cyan Then
                    t(num) = "O"
                    lb(num).BackColor = Color.Cyan
                    lb(num).ForeColor = Color.Black
                    cnt += 1
                End If
            End If
        Loop
        ' Same trimming as in OnLbClick, giving the pattern of the picks.
        For i As Integer = 1 To MAX_NUM
            If t(i) = "O" Then Exit For
            t(i) = ""
        Next
        For i As Integer = MAX_NUM To 1 Step -1
            If t(i) = "O" Then Exit For
            t(i) = ""
        Next
        Dim pp As String = ""
        For i As Integer = 1 To MAX_NUM
            pp = pp & t(i)
        Next
        Me.Label4.Text = Trim(pp)
    End Sub
    '-----------------------------------------------------------------------
    '   フォームクローズ時の処理
    '-----------------------------------------------------------------------
    Private Sub FrmLot6_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        ' フォーム解放
        MyBase.Dispose()
    End Sub
    '-----------------------------------------------------------------------
    '   選択行削除ボタンクリック時の処理
    '-----------------------------------------------------------------------
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Deletes the selected grid rows from LOT6 by draw number after confirmation, then reloads
        ' the grid.
        Dim index As Integer
        Dim outStr As String = ""
        ' Cell 0 holds text like '第123回'; each selected row adds one line, and the question goes
        ' last.
        For Each r As DataGridViewRow In DataGridView1.SelectedRows()
            index = r.Index
            outStr &= DataGridView1.Rows(index).Cells(0).Value & vbCrLf
        Next
        outStr &= "データを削除しますか？"
        ' Splitting on CrLf puts draw texts at 0 to UBound - 1 and the question at UBound, which
        ' is why both loops stop one short; two selected rows give three entries and visits to 0
        ' and 1.
        Dim wk As String() = Split(outStr, vbCrLf)
        ' Stripping 第 and 回 leaves the bare number for CInt, '第123回' becoming '123'.
        For i As Integer = 0 To UBound(wk) - 1
            wk(i) = Replace(wk(i), "第", "")
            wk(i) = Replace(wk(i), "回", "")
        Next
        If MessageBox.Show(outStr, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            con = SubSQLite.CreateDatabase("Lottery.db")
            Try
                '  データベースから削除する
                SubSQLite.OpenDatabase(con)
                ' 削除対象がなければ終了する
                If UBound(wk) = 0 Then Return
                ' With no rows selected wk holds only the question, UBound is 0 and the Return
                ' above leaves before any DELETE; Finally still closes the connection, and the
                ' grid is not reloaded.
                Using cmd As SQLite.SQLiteCommand = con.CreateCommand()
                    For i As Integer = 0 To UBound(wk) - 1
                        ' One DELETE per selected draw, run through SubSQLite.ExecuteSQL on the
                        ' open connection.
                        sql = "DELETE FROM LOT6 WHERE NUM = " & CInt(wk(i)).ToString
                        SubSQLite.ExecuteSQL(con, sql)
                    Next
                End Using
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            Finally
                ' SQLiteを閉じる
                SubSQLite.CloseDatabase(con)
            End Try
            ' Runs after the connection above is closed; ShowNumberLOT6 opens its own to reload
            ' the grid.
            ShowNumberLOT6()
        End If
    End Sub
    '-----------------------------------------------------------------------
    '   登録ボタンをクリックした時の処理
    '-----------------------------------------------------------------------
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The grid is reloaded only when FrmReg6 returns OK.
        If FrmReg6.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ShowNumberLOT6()
        End If
    End Sub
    '-----------------------------------------------------------------------
    '   選択された行との一致数をカウントする処理
    '-----------------------------------------------------------------------
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' 最新のデータを取得する
        SubFile.checkCount()
        ' pNo gets up to six selected numbers as label text such as '07', in ascending order; the
        ' loop stops at the sixth and unused slots stay Nothing.
        Dim pNo(5) As String
        Dim x As Integer = 0
        For i As Integer = 1 To MAX_NUM
            If lb(i).BackColor <> Color.White Then
                pNo(x) = lb(i).Text
                x += 1
                If x > 5 Then
                    Exit For
                End If
            End If
        Next
        If x = 0 Then Return
        Dim outStr1 As String
        outStr1 = ""
        ' One slot larger than the row count so every row can produce an entry; it is cut to the
        ' stored count below.
        Dim tmpList(DataGridView1.Rows.Count) As String
        Dim cnt As Integer = 0
        For row As Integer = 0 To DataGridView1.Rows.Count - 1
            Dim kai As String = DataGridView1.Rows(row).Cells(0).Value
            Dim ymd As String = DataGridView1.Rows(row).Cells(1).Value
            Dim roku As String = DataGridView1.Rows(row).Cells(3).Value
            Dim suji As String = ""
            Dim saveCnt As Integer = 0
            ' Columns 4 to 9 hold two-digit text like the label texts, so string equality counts
            ' hits: searching 07, 12 and 30 against a draw with 07 and 12 gives saveCnt 2.
            For i6 As Integer = 4 To 9
                For j6 As Integer = 0 To x - 1
                    If pNo(j6) = DataGridView1.Rows(row).Cells(i6).Value Then
                        saveCnt += 1
                    End If
                Next
                suji = suji & " (" & DataGridView1.Rows(row).Cells(i6).Value & ")"
            Next
            If saveCnt > 0 Then
                ' The entry is a 6-digit match count, then six " (nn)" groups (30 characters), "
                ' [", 六曜, "]", the date, a space and the draw. The Mid calls below cut it at the
                ' "]". After sorting, the highest counts come last.
                tmpList(cnt) = saveCnt.ToString("000000") & suji & " [" & roku & "]" & ymd & " " & kai
                cnt += 1
            End If
        Next
        ' Shrinks to the entries stored; with cnt 0 the bound becomes -1 and the array is empty.
        ReDim Preserve tmpList(cnt - 1)
        ' The six-digit prefix makes text order follow match count, with ties ordered by the
        ' number block.
        Array.Sort(tmpList)
        outStr1 = "●　検索数字⇒"
        ' Lists the search numbers, stopping at the first empty slot of pNo.
        For i As Integer = 0 To 5
            If pNo(i) Is Nothing Then Exit For
            outStr1 &= " (" & pNo(i) & ")"
        Next
        outStr1 &= "　●" & vbCrLf & vbCrLf
        ' 数字別出現回数をカウントする
        Dim pCnt(MAX_NUM) As Integer
        ' pCnt(n) will count how often number n appears among the listed draws.
        For i As Integer = 1 To MAX_NUM
            pCnt(i) = 0
        Next
        ' Reads up to ten highest-count entries from the end of the sorted list.
        For i As Integer = cnt - 1 To Math.Max(cnt - 10, 0) Step -1
            ' The first six characters are the match count, converted to Integer on assignment.
            Dim cntNum As Integer = Mid(tmpList(i), 1, 6)
            ' Characters 7 to the "]" cover the 30-character number block and [六曜], which is
            ' "[-]" for a draw without a ROKU row. Splitting on "(" leaves ArySuji(1) to
            ' ArySuji(6), each starting with a two-digit number.
            Dim strSuji As String = Mid(tmpList(i), 7, InStr(tmpList(i), "]") - 6)
            Dim ArySuji As String() = Split(strSuji, "(")
            '
            If cntNum < NUM_CNT Then
                ' Only partial matches feed the tally: a draw matching NUM_CNT or more search
                ' numbers is skipped, otherwise all six of its numbers are counted, the searched
                ' ones included.
                For j As Integer = 1 To NUM_CNT
                    Dim bNo As Integer = Microsoft.VisualBasic.Left(ArySuji(j), 2)
                    pCnt(bNo) += 1
                Next
            End If
            ' Everything after the ']' is the date, a space and the draw text from the grid.
            Dim strDraw As String = Mid(tmpList(i), InStr(tmpList(i), "]") + 1)
            outStr1 &= cntNum.ToString("00") & "個一致⇒" & strSuji & " " & strDraw & vbCrLf
        Next
        MsgBox(outStr1)
        outStr1 = ""
        ' The second box lists each number with a non-zero tally as 'count -> (number)', in number
        ' order.
        For i As Integer = 1 To MAX_NUM
            If pCnt(i) > 0 Then
                outStr1 &= pCnt(i).ToString("00") & " -> (" & i.ToString("00") & ")" & vbCrLf
            End If
        Next
        MsgBox(outStr1)
    End Sub

    '-----------------------------------------------------------------------
    '   表示されている抽選番号の全件を退避するボタンをクリックした時の処理
    '-----------------------------------------------------------------------
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Writes every grid row to LOT6.TXT in the layout FrmLot6_Load imports, after copying the
        ' previous file to LOT6.TXT.bak.
        Dim msg As String = "表示内容を退避しますか？"
        If MessageBox.Show(Me, msg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                ' The same file FrmLot6_Load imports when the database is empty.
                Dim path As String = "LOT6.TXT"
                '既存ファイルをバックアップする
                If System.IO.File.Exists(path) = True Then
                    ' File.Copy without overwrite fails on an existing target, so the old .bak is
                    ' deleted first; one backup is kept.
                    If System.IO.File.Exists(path & ".bak") Then
                        System.IO.File.Delete(path & ".bak")
                    End If
                    System.IO.File.Copy(path, path & ".bak")
                End If
                ' テキストファイルの新規作成
                Dim objWriter As New System.IO.StreamWriter(
                            path, False, System.Text.Encoding.GetEncoding("shift_jis"))
                ' Rows go out in grid order, newest draw first.
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    With DataGridView1
                        Dim kai As String = .Rows(i).Cells(0).Value
                        Dim ymd As String = .Rows(i).Cells(1).Value
                        Dim no1 As String = .Rows(i).Cells(4).Value
                        Dim no2 As String = .Rows(i).Cells(5).Value
                        Dim no3 As String = .Rows(i).Cells(6).Value
                        Dim no4 As String = .Rows(i).Cells(7).Value
                        Dim no5 As String = .Rows(i).Cells(8).Value
                        Dim no6 As String = .Rows(i).Cells(9).Value
                        Dim bo1 As String = .Rows(i).Cells(10).Value
                        Dim lines As String = ""
                        ' The display text is undone: '第123回' becomes '123', and YYYY年MM月DD日
                        ' becomes YYYY-MM-DD, the form date() takes on import.
                        kai = Replace(kai, "第", "")
                        kai = Replace(kai, "回", "")
                        ymd = Replace(ymd, "年", "-")
                        ymd = Replace(ymd, "月", "-")
                        ymd = Replace(ymd, "日", "")
                        ' Nine tab-separated fields in the order the import reads them; numbers
                        ' stay zero-padded, which CInt reads back to the same value.
                        lines &= kai
                        lines &= vbTab & ymd
                        lines &= vbTab & no1
                        lines &= vbTab & no2
                        lines &= vbTab & no3
                        lines &= vbTab & no4
                        lines &= vbTab & no5
                        lines &= vbTab & no6
                        lines &= vbTab & bo1
                        objWriter.WriteLine(lines)
                    End With
                Next
                ' ファイルを閉じる
                objWriter.Close()
                ' Reached only after the writer is closed; an exception goes to the console
                ' instead.
                MessageBox.Show(Me, "バックアップ完了", "退避", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        End If
    End Sub
    '-----------------------------------------------------------------------
    '   数字をクリックした時の処理
    '-----------------------------------------------------------------------
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object,
            ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Marks the current row's six main numbers on the labels, highlights matching cells across
        ' the grid, and writes the row's gap pattern to Label4.
        Dim numList(5) As String
        Try
            ' Cells 4 to 9 hold two-digit text such as '07', converted below into an index into
            ' lb.
            numList(0) = DataGridView1.CurrentRow.Cells(4).Value
            numList(1) = DataGridView1.CurrentRow.Cells(5).Value
            numList(2) = DataGridView1.CurrentRow.Cells(6).Value
            numList(3) = DataGridView1.CurrentRow.Cells(7).Value
            numList(4) = DataGridView1.CurrentRow.Cells(8).Value
            numList(5) = DataGridView1.CurrentRow.Cells(9).Value
            ' All labels are reset first, so only this row's numbers end up blue.
            For i As Integer = 1 To MAX_NUM
                lb(i).BackColor = Color.White
                lb(i).ForeColor = Color.Black
            Next
            For j As Integer = 0 To 5
                Dim num As Integer = numList(j)
                lb(num).BackColor = Color.Blue
                lb(num).ForeColor = Color.White
            Next
        Catch ex As Exception
            ' A failure here skips the rest of the marking, but the highlighting and pattern below
            ' still run.
            Console.WriteLine(ex.Message)
        End Try
        '
        ' 数字をクリックした時にその数字の背景色を紺色にする
        '
        Dim colX, rowY, CheckN As Integer
        colX = DataGridView1.CurrentCell.ColumnIndex   '列のインデックスを取得
        rowY = DataGridView1.CurrentCell.RowIndex   '行のインデックスを取得
        ' CheckN is the last row index, -1 when the grid is empty.
        CheckN = DataGridView1.Rows.Count - 1
        ' Highlighting needs a grid row and a click in columns 3 to 9 (六曜 and the six
        ' 本数字). Every cell in those columns whose text equals the clicked cell turns navy, and all
        ' other cells are reset, which clears any earlier highlight.
        If CheckN >= 0 And rowY >= 0 And colX >= 3 And colX <= 9 Then
            Dim CheckNo As String = DataGridView1.Rows(rowY).Cells(colX).Value
            ' Every row is visited, so the whole grid's highlight is recomputed on each
            ' double-click.
            For i As Integer = 0 To CheckN
                For j As Integer = 3 To 9
                    If CheckNo = DataGridView1.Rows(i).Cells(j).Value Then
                        DataGridView1.Rows(i).Cells(j).Style.ForeColor = Color.White
                        DataGridView1.Rows(i).Cells(j).Style.BackColor = Color.Navy
                    Else
                        DataGridView1.Rows(i).Cells(j).Style.ForeColor = Color.Black
                        DataGridView1.Rows(i).Cells(j).Style.BackColor = Color.White
                    End If
                Next
            Next
            ' Mono does not repaint the grid for changed cell styles.
            DataGridView1.Invalidate()
        End If
        ' パターンの設定
        Dim t(MAX_NUM) As String
        ' Built from the labels just marked, so for a row with ascending numbers Label4 shows the
        ' same text as that row's パターン cell.
        For i As Integer = 1 To MAX_NUM
            t(i) = "-"
        Next
        For i As Integer = 1 To MAX_NUM
            If lb(i).BackColor <> Color.White Then
                t(i) = "O"
            End If
        Next
        For i As Integer = 1 To MAX_NUM
            If t(i) = "O" Then Exit For
            t(i) = ""
        Next
        For i As Integer = MAX_NUM To 1 Step -1
            If t(i) = "O" Then Exit For
            t(i) = ""
        Next
        Dim pp As String = ""
        For i As Integer = 1 To MAX_NUM
            pp = pp & t(i)
        Next
        Me.Label4.Text = Trim(pp)
    End Sub
    '-----------------------------------------------------------------------
    '   当ｸﾞﾗﾌボタンをクリックした時の処理
    '-----------------------------------------------------------------------
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        ' Opened modally; nothing on this form is refreshed afterwards.
        FrmAI6.ShowDialog(Me)
    End Sub
    '-----------------------------------------------------------------------
    '   購入ボタンをクリックした時の処理
    '-----------------------------------------------------------------------
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' Set before ShowDialog, so the value is already in place while FrmBuyLot is open.
        common.buy = 6
        FrmBuyLot.ShowDialog(Me)
    End Sub

    '-----------------------------------------------------------------------
    '   パターン数字をダブルクリックすると同一パターンを表示する処理
    '-----------------------------------------------------------------------
    Private Sub Label4_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.DoubleClick
        ' Wrapping in '*' makes VB's Like test whether the label pattern appears anywhere in a
        ' row's パターン; 'O' and '-' are literals to Like. 'OO' matches any draw with two consecutive
        ' numbers, and an empty Label4 gives '**', which matches every row.
        Dim ptn As String = "*" & Label4.Text & "*"
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            Dim pattern As String = DataGridView1.Rows(i).Cells("パターン").Value
            If pattern Like ptn Then
                Dim KNo As String = DataGridView1.Rows(i).Cells("抽選回数").Value
                Dim KDt As String = DataGridView1.Rows(i).Cells("抽選日").Value
                Dim KN1 As String = DataGridView1.Rows(i).Cells("本数字１").Value
                Dim KN2 As String = DataGridView1.Rows(i).Cells("本数字２").Value
                Dim KN3 As String = DataGridView1.Rows(i).Cells("本数字３").Value
                Dim KN4 As String = DataGridView1.Rows(i).Cells("本数字４").Value
                Dim KN5 As String = DataGridView1.Rows(i).Cells("本数字５").Value
                Dim KN6 As String = DataGridView1.Rows(i).Cells("本数字６").Value
                ' Matches are shown one at a time; Retry moves on to the next and Cancel ends the
                ' search.
                If MessageBox.Show(KNo & " " & KDt & " : (" & KN1 & ") (" & KN2 & ") (" & KN3 & ") (" &
                KN4 & ") (" & KN5 & ") (" & KN6 & ")" & vbCrLf & pattern, "Info",
                MessageBoxButtons.RetryCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then
                    Exit For
                End If
            End If
        Next
        ' Shown whether the search ran to the end or was cancelled.
        MsgBox("検索終わり")
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ' Opens FrmAmd6 modally; unlike after FrmReg6, the grid is not reloaded.
        FrmAmd6.ShowDialog(Me)
    End Sub
End Class
