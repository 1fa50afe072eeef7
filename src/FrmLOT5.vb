' Shows the lottery draws stored in the LOT5 table of Lottery.db in a grid and runs frequency and
' match analyses over them. On load, the table is filled from the tab-delimited LOT5.TXT when it
' is empty, the grid is bound through ShowNumberLOT5, and 31 clickable number labels are built
' into lb. The labels' back colours are the shared selection state that the click, random-pick,
' grid double-click and search handlers read and write. Each database handler puts a fresh
' connection in the shared con field, opens it and closes it in Finally, so no connection stays
' open between handlers. Deleting or registering draws rebinds the grid by calling ShowNumberLOT5
' again, and Button8 writes the grid back to LOT5.TXT in the layout the import reads.
Imports System.Data.SQLite
Imports System.Text

Public Class FrmLOT5
    ''' <summary>
    ''' Reassigned by every database handler to a new connection from SubSQLite.CreateDatabase; each
    ''' handler opens and closes it within one Try, so it is only open while that handler runs.
    ''' </summary>
    Public con As SQLiteConnection
    ''' <summary>
    ''' Scratch text for the SQL being built; every query builder starts it afresh with "=", so no
    ''' handler depends on text left by another.
    ''' </summary>
    Public sql As String

    ''' <summary>
    ''' Labels are indexed by their number, 1..MAX_NUM; index 0 stays empty.
    ''' </summary>
    Public lb(MAX_NUM) As Label

    ''' <summary>
    ''' Numbers run from 1 to 31; the label array, the ComboBox2 and ComboBox3 lists, the pattern
    ''' buffers and the tally array are sized by this, while the SQL in Button1_Click writes 31
    ''' literally.
    ''' </summary>
    Const MAX_NUM = 31
    ''' <summary>
    ''' Five main numbers per draw; selecting exactly this many labels turns them green, and more
    ''' turns them red.
    ''' </summary>
    Const NUM_CNT = 5

    ''' <summary>
    ''' Binds the grid to every draw, newest first, with columns in the order the index-based
    ''' handlers below rely on: 0 抽選回数, 1 抽選日, 2 曜日, 3 六曜, 4 to 8 the main numbers, 9 the bonus, 10
    ''' パターン. If the query throws, the message goes to the console and DataSource is not changed.
    ''' </summary>
    Private Sub ShowNumberLOT5()
        con = SubSQLite.CreateDatabase("Lottery.db")
        Try
            SubSQLite.OpenDatabase(con)
            Dim ds As New DataSet
            sql = "SELECT"
            sql &= " '第' || LOT5.NUM || '回' AS 抽選回数"
            sql &= ", STRFTIME('%Y年%m月%d日', LOT5.YMD) AS 抽選日"
            ' The LEFT OUTER JOIN keeps draws that have no ROKU row for their date; IFNULL then
            ' shows '-' for their weekday and 六曜.
            sql &= ", IFNULL(ROKU.WEK,'-') AS 曜日"
            sql &= ", IFNULL(ROKU.ROK,'-') AS 六曜"
            ' Prefixing '0' and keeping the last two characters zero-pads the number: 7 gives
            ' '07', and 12 gives '012' and then '12'. The handlers compare these two-digit strings
            ' with label text and build LIKE patterns from them.
            sql &= ", SUBSTR('0' || LOT5.NO1, - 2, 2) AS 本数字１"
            sql &= ", SUBSTR('0' || LOT5.NO2, - 2, 2) AS 本数字２"
            sql &= ", SUBSTR('0' || LOT5.NO3, - 2, 2) AS 本数字３"
            sql &= ", SUBSTR('0' || LOT5.NO4, - 2, 2) AS 本数字４"
            sql &= ", SUBSTR('0' || LOT5.NO5, - 2, 2) AS 本数字５"
            sql &= ", SUBSTR('0' || LOT5.BO1, - 2, 2) AS ボーナス数字１"

            'パターン
            'Ｏ数字－数字－数字－数字－数字Ｏ
            sql &= ", CASE WHEN NO2 - NO1 - 1 > 0 THEN 'O' || PRINTF('%.' || (NO2 - NO1 - 1) || 'c', '-') ELSE 'O' END || 'O' "
            sql &= "|| CASE WHEN NO3 - NO2 - 1 > 0 THEN PRINTF('%.' || (NO3 - NO2 - 1) || 'c', '-') ELSE '' END || 'O' "
            sql &= "|| CASE WHEN NO4 - NO3 - 1 > 0 THEN PRINTF('%.' || (NO4 - NO3 - 1) || 'c', '-') ELSE '' END || 'O' "
            sql &= "|| CASE WHEN NO5 - NO4 - 1 > 0 THEN PRINTF('%.' || (NO5 - NO4 - 1) || 'c', '-') ELSE '' END || 'O' AS パターン"

            sql &= " FROM LOT5"
            sql &= " LEFT OUTER JOIN ROKU"
            sql &= " ON LOT5.YMD = ROKU.YMD"
            sql &= " ORDER BY NUM DESC"
            ' The name LOT5 given to Fill is the key the following line uses to read the table
            ' back from the DataSet.
            Dim da As New SQLiteDataAdapter(sql, con)
            da.Fill(ds, "LOT5")
            DataGridView1.DataSource = ds.Tables("LOT5")
            ' Mono does not redo the AllCells column sizing for a new binding.
            DataGridView1.AutoResizeColumns()
        Catch Ex As Exception
            Console.WriteLine(Ex.Message)
        Finally
            SubSQLite.CloseDatabase(con)
        End Try
    End Sub

    ''' <summary>
    ''' Imports LOT5.TXT only when LOT5 has no rows, then binds and styles the grid, fills the three
    ''' combo boxes and creates the number labels. The import closes its connection before
    ''' ShowNumberLOT5 opens its own, so the grid shows the imported rows.
    ''' </summary>
    Private Sub FrmLOT5_Load(sender As Object, e As EventArgs) Handles Me.Load
        'データがなければインポートする
        Dim iMAXCNT As Integer
        con = SubSQLite.CreateDatabase("Lottery.db")
        Try
            SubSQLite.OpenDatabase(con)
            Using cmd As SQLiteCommand = con.CreateCommand()
                ' COUNT(*) returns one row, so HasRows is true and iMAXCNT becomes the table's row
                ' count.
                sql = "SELECT COUNT(*) AS CNT FROM LOT5"
                cmd.CommandText = sql
                Dim dr As SQLiteDataReader = cmd.ExecuteReader()
                If dr.HasRows Then
                    dr.Read()
                    iMAXCNT = dr("CNT")
                End If
                dr.Close()
                If iMAXCNT = 0 Then
                    'テーブルインサート
                    Using tfp As New FileIO.TextFieldParser("LOT5.TXT", Encoding.GetEncoding("Shift_JIS"))
                        tfp.TextFieldType = FileIO.FieldType.Delimited
                        tfp.SetDelimiters(vbTab)
                        While Not tfp.EndOfData
                            Dim fields As String() = tfp.ReadFields()
                            sql = "insert into lot5 ( num, ymd, no1, no2, no3, no4, no5, bo1 ) values "
                            ' date() normalises the text date; Button8_Click writes dates as
                            ' YYYY-MM-DD, a form SQLite parses.
                            sql &= "(@num, date(@ymd), @no1, @no2, @no3, @no4, @no5, @bo1)"
                            cmd.CommandText = sql
                            ' One command is reused for every line, so the previous line's
                            ' parameters must be cleared before the new ones are added.
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@num", CInt(fields(0)))
                            cmd.Parameters.AddWithValue("@ymd", fields(1))
                            cmd.Parameters.AddWithValue("@no1", CInt(fields(2)))
                            cmd.Parameters.AddWithValue("@no2", CInt(fields(3)))
                            cmd.Parameters.AddWithValue("@no3", CInt(fields(4)))
                            cmd.Parameters.AddWithValue("@no4", CInt(fields(5)))
                            cmd.Parameters.AddWithValue("@no5", CInt(fields(6)))
                            cmd.Parameters.AddWithValue("@bo1", CInt(fields(7)))
                            cmd.ExecuteNonQuery()
                        End While
                    End Using
                End If
            End Using
        Catch Ex As Exception
            Console.WriteLine(Ex.Message)
        Finally
            SubSQLite.CloseDatabase(con)
        End Try


        ' Clearing the columns first lets the binding in ShowNumberLOT5 generate them again from
        ' the query, so the styling loop below works on the query's eleven columns.
        DataGridView1.Columns.Clear()
        Call ShowNumberLOT5()
        With DataGridView1
            'HeaderCellの文字列の折り返しを無効にする
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
            .EnableHeadersVisualStyles = False
            '列のスタイルバックカラーを変更する
            With .ColumnHeadersDefaultCellStyle
                .BackColor = Color.Yellow
            End With
            '行のスタイルバックカラーを変更する
            With .RowHeadersDefaultCellStyle
                .BackColor = Color.YellowGreen
            End With
            '左上ヘッダースタイルバックカラーを変更する
            With .TopLeftHeaderCell.Style
                .BackColor = Color.Blue
            End With

            'ユーザーが行を追加することを許すかを指定する
            .AllowUserToAddRows = False
            .ReadOnly = True
            '全部の列のソートモードを変更する
            For Each c As DataGridViewColumn In .Columns
                'ソートできないようにする
                c.SortMode = DataGridViewColumnSortMode.NotSortable
                '表示位置の変更
                c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next
            'ユーザーによる列サイズ変更を許可しない
            .AllowUserToResizeColumns = False
            '行の高さの変更を許可しない
            .AllowUserToResizeRows = False
            '列の幅を自動調整する
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            'すべてのセルを基準に行の高さを自動調整する
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        End With

        ' Each item starts with a digit that the analysis buttons read with Strings.Left to choose
        ' how many recent draws to use; 0 means all of them.
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("0: 過去全ての回")
        ComboBox1.Items.Add("1: 過去　５０回分")
        ComboBox1.Items.Add("2: 過去１００回分")
        ComboBox1.Items.Add("3: 過去１５０回分")
        ComboBox1.Items.Add("4: 過去２００回分")
        ComboBox1.Items.Add("5: 過去３００回分")
        ComboBox1.SelectedIndex = 0

        ComboBox2.Items.Clear()
        ' Index 0 is 未選択, which stands for every number, so index i is the number i; Button3_Click
        ' and Button4_Click use SelectedIndex directly as that number.
        ComboBox2.Items.Add("未選択")
        For i = 1 To MAX_NUM
            ComboBox2.Items.Add(Strings.Right("0" & i.ToString, 2))
        Next
        ComboBox2.SelectedIndex = 0

        ' Same layout as ComboBox2; it supplies the second fixed number for Button4_Click.
        ComboBox3.Items.Clear()
        ComboBox3.Items.Add("未選択")
        For i = 1 To MAX_NUM
            ComboBox3.Items.Add(Strings.Right("0" & i.ToString, 2))
        Next
        ComboBox3.SelectedIndex = 0


        ' Labels are placed 22 pixels apart starting at x=590. After label i the next x is
        ' 590+22i, which first exceeds 1010 at i=20, so labels 1 to 20 fill the first row and 21
        ' to 31 fill a second row at y=32.
        Dim pos_x = 590
        Dim pos_y = 10

        For i = 1 To MAX_NUM
            lb(i) = New Label
            lb(i).AutoSize = False
            lb(i).Width = 20
            lb(i).Height = 20
            lb(i).BorderStyle = BorderStyle.FixedSingle
            lb(i).TextAlign = ContentAlignment.MiddleCenter
            ' White is the unselected state; every handler finds selected numbers by testing for a
            ' colour other than White, so a label's colour is its selection flag.
            lb(i).BackColor = Color.White
            ' The text is the two-digit number, the same form the grid shows, so Button7_Click can
            ' compare label text with cell values directly.
            lb(i).Text = i.ToString("00")
            lb(i).Location = New Point(pos_x, pos_y)
            pos_x = pos_x + 22
            If pos_x > 1010 And i < 40 Then
                pos_y = pos_y + 22
                pos_x = 590
            End If
            Me.Controls.Add(lb(i))
            lb(i).Visible = True
            ' All labels share one handler, which finds the clicked label through sender.
            AddHandler lb(i).Click, AddressOf OnLbClick
        Next i
    End Sub

    ''' <summary>
    ''' Toggles the clicked number, recolours every selected label by how many are selected, then
    ''' shows the gap pattern of the selection in Label4.
    ''' </summary>
    Private Sub OnLbClick(sender As Object, e As EventArgs)
        Dim label As Label = DirectCast(sender, Label)

        If label.BackColor = Color.White Then
            label.BackColor = Color.Blue
            label.ForeColor = Color.White
        Else
            label.BackColor = Color.White
            label.ForeColor = Color.Black
        End If

        Dim iCnt = 0
        Dim sBuf() As String
        Dim pattern As String
        For i = 1 To MAX_NUM
            If lb(i).BackColor <> Color.White Then
                iCnt += 1
            End If
        Next i
        ' The colour signals the count: more than five turns all selected labels red, exactly five
        ' turns them green, and fewer turns them blue. Red and green are still not White, so those
        ' labels stay selected.
        If iCnt > NUM_CNT Then
            For i = 1 To MAX_NUM
                If lb(i).BackColor <> Color.White Then
                    lb(i).BackColor = Color.Red
                    lb(i).ForeColor = Color.White
                End If
            Next i
        ElseIf iCnt = NUM_CNT Then
            For i = 1 To MAX_NUM
                If lb(i).BackColor <> Color.White Then
                    lb(i).BackColor = Color.Green
                    lb(i).ForeColor = Color.White
                End If
            Next i
        Else
            For i = 1 To MAX_NUM
                If lb(i).BackColor <> Color.White Then
                    lb(i).BackColor = Color.Blue
                    lb(i).ForeColor = Color.White
                End If
            Next i
        End If

        ' The pattern buffer has one slot per number: O if selected, '-' if not. The slots before
        ' the first O and after the last O are then emptied, so selecting 03, 05 and 06 leaves
        ' O-OO, the shape the パターン column uses. With nothing selected, the forward loop empties
        ' every slot and the pattern is empty.
        ReDim sBuf(MAX_NUM)
        For i = 1 To MAX_NUM
            sBuf(i) = "-"
        Next
        For i = 1 To MAX_NUM
            If lb(i).BackColor <> Color.White Then
                sBuf(i) = "O"
            End If
        Next i
        For i = 1 To MAX_NUM
            If sBuf(i) = "O" Then
                Exit For
            Else
                sBuf(i) = ""
            End If
        Next
        For i = MAX_NUM To 1 Step -1
            If sBuf(i) = "O" Then
                Exit For
            Else
                sBuf(i) = ""
            End If
        Next
        pattern = ""
        For i = 1 To MAX_NUM
            pattern &= sBuf(i)
        Next
        ' An empty pattern makes Label4_DoubleClick search with **, which matches every draw.
        Label4.Text = Trim(pattern)

    End Sub

    ''' <summary>
    ''' Shows the ten most and the ten least frequent main numbers over the chosen number of recent
    ''' draws, in two message boxes.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        checkCount()
        Dim icount As Integer
        ' The first character of the chosen item sets how many recent draws are counted; item 0
        ' uses a LIMIT of 999999 so that all rows up to that count are included.
        Select Case CInt(Strings.Left(ComboBox1.SelectedItem.ToString, 1))
            Case 0
                icount = 999999
            Case 1
                icount = 50
            Case 2
                icount = 100
            Case 3
                icount = 150
            Case 4
                icount = 200
            Case 5
                icount = 300
            Case Else
                MessageBox.Show(Me, "選択されていません", "ERROR", CType(6, MessageBoxButtons), MessageBoxIcon.Error)
                ComboBox1.SelectedIndex = 0
                icount = 999999
        End Select

        con = SubSQLite.CreateDatabase("Lottery.db")
        Try
            SubSQLite.OpenDatabase(con)
            Using cmd As SQLiteCommand = con.CreateCommand()
                Dim cnt, kaisu As Integer, msnb As String
                Dim buf As String = "☆" & ComboBox1.SelectedItem.ToString & "☆" & "上位１０個" & vbCrLf
                'データ件数
                sql = "WITH RECURSIVE DMY(X) AS (VALUES(1) UNION ALL SELECT X+1 FROM DMY WHERE X<31),"
                sql &= "A AS (SELECT NO1, NO2, NO3, NO4, NO5 FROM LOT5 ORDER BY NUM DESC LIMIT " & icount.ToString & ")"
                sql &= "SELECT SUBSTR('0'||NOX,-2,2) AS NOX, COUNT(*)-1 AS CNT FROM"
                sql &= "(SELECT X   AS NOX FROM DMY"
                sql &= " UNION ALL SELECT NO1 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO2 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO3 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO4 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO5 AS NOX FROM A)"
                sql &= " GROUP BY NOX"
                ' Ties are ordered by the two-digit number ascending, so equal counts always list
                ' in the same order.
                sql &= " ORDER BY CNT DESC, NOX ASC"
                sql &= " LIMIT 10"
                cmd.CommandText = sql
                Dim dr As SQLiteDataReader = cmd.ExecuteReader()
                If dr.HasRows Then
                    cnt = 0
                    Do While dr.Read()
                        cnt += 1
                        msnb = dr("NOX")
                        kaisu = dr("CNT")
                        buf &= "[" & cnt.ToString("00") & "]  " & msnb & "　⇒　（" & kaisu.ToString & "回）" & vbCrLf
                    Loop
                End If
                ' The reader must be closed before the second query reuses the same command.
                dr.Close()
                '結果出力
                MessageBox.Show(Me, buf, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Same query as above but with CNT ascending, giving the ten least drawn numbers,
                ' with never-drawn numbers first.
                buf = "★" & ComboBox1.SelectedItem.ToString & "★" & "下位１０個" & vbCrLf
                'データ件数
                sql = "WITH RECURSIVE DMY(X) AS (VALUES(1) UNION ALL SELECT X+1 FROM DMY WHERE X<31),"
                sql &= "A AS (SELECT NO1, NO2, NO3, NO4, NO5 FROM LOT5 ORDER BY NUM DESC LIMIT " & icount.ToString & ")"
                sql &= "SELECT SUBSTR('0'||NOX,-2,2) AS NOX, COUNT(*)-1 AS CNT FROM"
                sql &= "(SELECT X   AS NOX FROM DMY"
                sql &= " UNION ALL SELECT NO1 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO2 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO3 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO4 AS NOX FROM A"
                sql &= " UNION ALL SELECT NO5 AS NOX FROM A)"
                sql &= " GROUP BY NOX"
                sql &= " ORDER BY CNT ASC, NOX ASC"
                sql &= " LIMIT 10"
                cmd.CommandText = sql
                dr = cmd.ExecuteReader()
                If dr.HasRows Then
                    cnt = 0
                    Do While dr.Read()
                        cnt += 1
                        msnb = dr("NOX")
                        kaisu = dr("CNT")
                        buf &= "[" & cnt.ToString("00") & "]  " & msnb & "　⇒　（" & kaisu.ToString & "回）" & vbCrLf
                    Loop
                End If
                dr.Close()
                '結果出力
                MessageBox.Show(Me, buf, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Using
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            SubSQLite.CloseDatabase(con)
        End Try
    End Sub

    ''' <summary>
    ''' Counts how many of the chosen recent draws contain both numbers of each pair, with one side
    ''' fixed by ComboBox2 or every pair when it is 未選択. It then shows the ten highest and ten
    ''' lowest pairs. One COUNT query runs per ordered pair, so with no number chosen that is 31×30
    ''' = 930 queries.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        checkCount()
        Dim icount As Integer
        Dim iCombo As Integer = CInt(Strings.Left(ComboBox1.SelectedItem.ToString, 1))
        Select Case iCombo
            Case 0
                icount = 999999
            Case 1
                icount = 50
            Case 2
                icount = 100
            Case 3
                icount = 150
            Case 4
                icount = 200
            Case 5
                icount = 300
            Case Else
                MessageBox.Show(Me, "選択されていません", "ERROR", CType(6, MessageBoxButtons), MessageBoxIcon.Error)
                ComboBox1.SelectedIndex = 0
                icount = 999999
        End Select

        ' ComboBox2's index is the number itself; index 0 widens x to every number.
        iCombo = ComboBox2.SelectedIndex
        Dim iFno, iTno As Integer
        If iCombo = 0 Then
            iFno = 1
            iTno = MAX_NUM
        Else
            iFno = iCombo
            iTno = iCombo
        End If

        con = SubSQLite.CreateDatabase("Lottery.db")
        Try
            SubSQLite.OpenDatabase(con)
            Using cmd As SQLiteCommand = con.CreateCommand()
                Dim dr As SQLiteDataReader
                Dim msno1 As Integer, msno2 As String
                Dim sMsg As String
                Dim sujiList As New List(Of String)
                For x = iFno To iTno
                    For y = 1 To MAX_NUM
                        'データ件数
                        Dim suji As String = "%(FNO)%(TNO)%"
                        Dim n1 As String = "(" & Strings.Right("0" & x.ToString, 2) & ")"
                        Dim n2 As String = "(" & Strings.Right("0" & y.ToString, 2) & ")"
                        If x <> y Then
                            ' Sorting the zero-padded (NN) strings puts the smaller number first,
                            ' so (03),(15) and (15),(03) both give the LIKE pattern %(03)%(15)%.
                            ' The pattern matches SUJI only in that order, because SUJI joins NO1
                            ' to NO5 in column order.
                            Dim work As String() = {n1, n2}
                            Array.Sort(work)
                            n1 = work(0)
                            n2 = work(1)
                            suji = Replace(suji, "(FNO)", n1)
                            suji = Replace(suji, "(TNO)", n2)
                            ' A turns each recent draw into one string such as
                            ' (03)(05)(06)(10)(20); the number of rows matching the LIKE pattern
                            ' is the number of draws that contain both numbers.
                            sql = "WITH A AS ("
                            sql &= "SELECT '(' || SUBSTR('0' || NO1, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO2, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO3, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO4, - 2, 2) || ')' "
                            sql &= "    || '(' || SUBSTR('0' || NO5, - 2, 2) || ')' AS SUJI"
                            sql &= " FROM LOT5 ORDER BY NUM DESC LIMIT " & icount.ToString & ")"
                            sql &= "select count(*) as cnt from a where suji like '" & suji & "'"
                            cmd.CommandText = sql
                            dr = cmd.ExecuteReader()
                            If dr.HasRows Then
                                dr.Read()
                                msno1 = dr("CNT")
                                ' Each entry is the count padded to six digits followed by the
                                ' pair, such as 000012(03)(15), so a string sort orders the
                                ' entries by count and then by pair.
                                msno2 = msno1.ToString("000000") & Replace(suji, "%", "")
                                sujiList.Add(msno2)
                            End If
                            dr.Close()
                        End If
                    Next
                Next
                ' Distinct drops the duplicate entries made when both x=3,y=15 and x=15,y=3 are
                ' visited; after sorting, the highest counts are at the end and the lowest at the
                ' start.
                Dim ary() As String = sujiList.Distinct().ToArray()
                Array.Sort(ary)

                sMsg = "☆" & ComboBox1.SelectedItem.ToString & "☆"
                Dim cnt As Integer
                sMsg &= vbCrLf & "２つの数字の組合せ上位１０個" & vbCrLf
                ' Walks the last ten entries backwards for the top list; Right(…,8) takes the pair
                ' text, such as (03)(15), after the six count digits, and a full-width space is
                ' inserted between the two numbers for display.
                For i = UBound(ary) To UBound(ary) - 9 Step -1
                    ' Left(…,6) is the padded count, and assigning it to an Integer drops the
                    ' leading zeros, so 000012 shows as 12.
                    cnt = Strings.Left(ary(i), 6)
                    msno2 = Strings.Replace(Strings.Right(ary(i), 8), ")(", ")　(")
                    sMsg &= cnt.ToString.PadLeft(4) & "回　⇒　" & msno2 & vbCrLf
                Next
                MessageBox.Show(Me, sMsg, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

                sMsg = "☆" & ComboBox1.SelectedItem.ToString & "☆"
                sMsg &= vbCrLf & "２つの数字の組合せ下位１０個" & vbCrLf
                For i = 0 To 9
                    cnt = Strings.Left(ary(i), 6)
                    msno2 = Strings.Replace(Strings.Right(ary(i), 8), ")(", ")　(")
                    sMsg &= cnt.ToString.PadLeft(4) & "回　⇒　" & msno2 & vbCrLf
                Next
                MessageBox.Show(Me, sMsg, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End Using
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            SubSQLite.CloseDatabase(con)
        End Try

    End Sub

    ''' <summary>
    ''' Works like Button3_Click but for triples: x comes from ComboBox2, xb from ComboBox3 and y
    ''' runs over every number, and each query counts the draws containing all three. With both
    ''' boxes at 未選択 that is 31×30×29 = 26970 queries, each advancing ProgressBar1 by one.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        checkCount()
        ' The same number in both boxes would leave no triple of distinct numbers, so the second
        ' box is reset to 未選択.
        If ComboBox2.SelectedIndex = ComboBox3.SelectedIndex And ComboBox2.SelectedIndex <> 0 Then
            ComboBox3.SelectedIndex = 0
        End If
        Dim icount As Integer
        Dim iCombo As Integer = CInt(Strings.Left(ComboBox1.SelectedItem.ToString, 1))
        Select Case iCombo
            Case 0
                icount = 999999
            Case 1
                icount = 50
            Case 2
                icount = 100
            Case 3
                icount = 150
            Case 4
                icount = 200
            Case 5
                icount = 300
            Case Else
                MessageBox.Show(Me, "選択されていません", "ERROR", CType(6, MessageBoxButtons), MessageBoxIcon.Error)
                ComboBox1.SelectedIndex = 0
                icount = 999999
        End Select

        iCombo = ComboBox2.SelectedIndex
        Dim iFno, iTno As Integer
        If iCombo = 0 Then
            iFno = 1
            iTno = MAX_NUM
        Else
            iFno = iCombo
            iTno = iCombo
        End If

        iCombo = ComboBox3.SelectedIndex
        Dim iFno2, iTno2 As Integer
        If iCombo = 0 Then
            iFno2 = 1
            iTno2 = MAX_NUM
        Else
            iFno2 = iCombo
            iTno2 = iCombo
        End If

        con = SubSQLite.CreateDatabase("Lottery.db")
        Try
            SubSQLite.OpenDatabase(con)
            Using cmd As SQLiteCommand = con.CreateCommand()
                Dim dr As SQLiteDataReader
                Dim msno As String
                Dim sMsg As String, sMsg2 As String
                Dim sujiList As New List(Of String)

                ' The bar is shown for the loop and hidden again after sorting; its Value rises by
                ' one for each counted triple.
                ProgressBar1.Visible = True
                ProgressBar1.Value = 0

                For x = iFno To iTno
                    For xb = iFno2 To iTno2
                        For y = 1 To MAX_NUM
                            'データ件数
                            Dim suji As String = "%(FNO)%(TNO)%(XNO)%"
                            Dim n1 As String = "(" & Strings.Right("0" & x.ToString, 2) & ")"
                            Dim n2 As String = "(" & Strings.Right("0" & xb.ToString, 2) & ")"
                            Dim n3 As String = "(" & Strings.Right("0" & y.ToString, 2) & ")"
                            If x <> xb AndAlso x <> y AndAlso xb <> y Then
                                ' Sorting the three padded strings gives one LIKE pattern per set,
                                ' such as %(03)%(15)%(22%)…, which matches only draws holding all
                                ' three numbers in that order in SUJI.
                                Dim work As String() = {n1, n2, n3}
                                Array.Sort(work)
                                n1 = work(0)
                                n2 = work(1)
                                n3 = work(2)
                                suji = Replace(suji, "(FNO)", n1)
                                suji = Replace(suji, "(TNO)", n2)
                                suji = Replace(suji, "(XNO)", n3)
                                sql = "WITH A AS ("
                                sql &= "SELECT '(' || SUBSTR('0' || NO1, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO2, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO3, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO4, - 2, 2) || ')' "
                                sql &= "    || '(' || SUBSTR('0' || NO5, - 2, 2) || ')' AS SUJI"
                                sql &= " FROM LOT5 ORDER BY NUM DESC LIMIT " & icount.ToString & ")"
                                sql &= "select count(*) as cnt from a where suji like '" & suji & "'"
                                cmd.CommandText = sql
                                dr = cmd.ExecuteReader()
                                If dr.HasRows Then
                                    dr.Read()
                                    Dim dCount As Integer = dr("CNT")
                                    ' Entries have the form 000004(03)(15)(22); Distinct then
                                    ' removes the copies made when the same set is visited in
                                    ' another order.
                                    msno = dCount.ToString("000000") & Replace(suji, "%", "")
                                    sujiList.Add(msno)
                                    ProgressBar1.Value += 1
                                End If
                                dr.Close()
                            End If
                        Next
                    Next
                Next
                Dim ary() As String = sujiList.Distinct().ToArray()
                Array.Sort(ary)
                ProgressBar1.Visible = False

                sMsg = "☆" & ComboBox1.SelectedItem.ToString & "☆"
                Dim cnt As Integer
                sMsg &= vbCrLf & "３つの数字の組合せ上位１０個" & vbCrLf
                ' Right(…,12) takes the three (NN) groups that follow the six count digits.
                For i = UBound(ary) To UBound(ary) - 9 Step -1
                    cnt = Strings.Left(ary(i), 6)
                    msno = Strings.Replace(Strings.Right(ary(i), 12), ")(", ")　(")
                    sMsg &= cnt.ToString.PadLeft(4) & "回　⇒　" & msno & vbCrLf
                Next
                MessageBox.Show(Me, sMsg, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

                sMsg2 = "☆" & ComboBox1.SelectedItem.ToString & "☆"
                sMsg2 &= vbCrLf & "３つの数字の組合せ下位１０個" & vbCrLf
                For i = 0 To 9
                    cnt = Strings.Left(ary(i), 6)
                    msno = Strings.Replace(Strings.Right(ary(i), 12), ")(", ")　(")
                    sMsg2 &= cnt.ToString.PadLeft(4) & "回　⇒　" & msno & vbCrLf
                Next
                MessageBox.Show(Me, sMsg2, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End Using
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            SubSQLite.CloseDatabase(con)
        End Try
    End Sub

    ''' <summary>
    ''' Compares the selected numbers, up to five, with every draw in the grid and lists the ten
    ''' draws with the most matches. It then tallies how often each number appears among the listed
    ''' draws that matched fewer than five.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        checkCount()
        '検索数字列挙
        Dim kensakuSuji(NUM_CNT - 1) As String
        Dim j As Integer = 0
        ' Labels are scanned from 1 upward, so the search numbers are kept in ascending order and
        ' only the first five selected are used; unused slots stay Nothing.
        For i = 1 To MAX_NUM
            If lb(i).BackColor <> Color.White Then
                kensakuSuji(j) = lb(i).Text
                j = j + 1
                If j > 4 Then
                    Exit For
                End If
            End If
        Next
        ' Nothing happens when no label is selected.
        If j <> 0 Then
            Dim Cnt As Integer
            Dim msn As String = ""
            'データ件数
            Cnt = DataGridView1.Rows.Count
            ' buf has room for one entry per grid row, but only rows sharing at least one number
            ' are stored, and buf is trimmed to those afterwards. If none match, ReDim to bufIdx-1
            ' = -1 leaves an empty array, and both message boxes have no entries.
            Dim buf(Cnt) As String
            Dim bufIdx As Integer = 0
            For i = 0 To DataGridView1.Rows.Count - 1
                ' Cells follow the query's column order: 0 抽選回数, 1 抽選日, 3 六曜, 4 to 8 本数字１ to ５, 9
                ' ボーナス数字１, 10 パターン.
                Dim kai As String = DataGridView1.Rows(i).Cells(0).Value
                Dim ymd As String = DataGridView1.Rows(i).Cells(1).Value
                Dim roku As String = DataGridView1.Rows(i).Cells(3).Value
                Dim suji As String = ""
                Dim Cnt2 As Integer = 0
                ' Cells 4 to 8 hold the five two-digit main numbers, and Cnt2 counts how many of
                ' them equal a search number; suji collects them as " (03) (05) …" for the entry
                ' text.
                For i2 = 4 To 8
                    For i3 = 0 To j - 1
                        If kensakuSuji(i3) = DataGridView1.Rows(i).Cells(i2).Value Then
                            Cnt2 = Cnt2 + 1
                        End If
                    Next
                    suji = suji & " (" & DataGridView1.Rows(i).Cells(i2).Value & ")"
                Next
                If Cnt2 > 0 Then
                    ' With search numbers 03 and 05, a draw 03 05 06 10 20 becomes "000002 (03)
                    ' (05) (06) (10) (20) [roku]ymd kai". The six-digit count makes the sort order
                    ' entries by match count first and then by their numbers.
                    buf(bufIdx) = Cnt2.ToString("000000") & suji & " [" & roku & "]" & ymd & " " & kai
                    bufIdx = bufIdx + 1
                End If
            Next
            ReDim Preserve buf(bufIdx - 1)
            Array.Sort(buf)
            msn = "●　検索数字⇒"
            For i = 0 To 4
                If kensakuSuji(i) Is Nothing Then
                    Exit For
                End If
                msn = msn & " (" & kensakuSuji(i) & ")"
            Next
            msn = msn & "　●" & vbCrLf & vbCrLf
            ' sucnt is indexed by number, like lb.
            Dim sucnt(MAX_NUM) As Integer
            For i = 1 To MAX_NUM
                sucnt(i) = 0
            Next
            Dim cntNum As Integer
            ' Reads up to ten best matches from the end. Mid(…,1,6) is the count. From position 7
            ' to the "]" come the five numbers and [六曜]; the text after it is shown after them.
            For i = buf.Count - 1 To Math.Max(buf.Count - 10, 0) Step -1
                cntNum = Mid(buf(i), 1, 6)
                Dim strSuji As String = Mid(buf(i), 7, InStr(buf(i), "]") - 6)
                ' Splitting on '(' leaves a space in element 0 and puts each number's two digits
                ' at the start of elements 1 to 5, such as "03) ", which Left(…,2) turns back into
                ' an index.
                Dim ArySuji() As String = Split(strSuji, "(")
                ' Only draws with fewer than five matches feed the tally, so a draw matching all
                ' five search numbers adds nothing.
                If cntNum < NUM_CNT Then
                    For i2 = 1 To NUM_CNT
                        Dim k As Integer = Strings.Left(ArySuji(i2), 2)
                        sucnt(k) += 1
                    Next
                End If
                Dim strDraw As String = Mid(buf(i), InStr(buf(i), "]") + 1)
                ' Each line shows the match count, the draw's numbers with its 六曜, then the date
                ' and draw number.
                msn = msn & cntNum.ToString("00") & "個一致⇒" & strSuji & " " & strDraw & vbCrLf
            Next
            MsgBox(msn)
            msn = ""
            ' The second box lists only numbers with a nonzero tally, each as "tally -> (number)".
            For i = 1 To MAX_NUM
                If sucnt(i) > 0 Then
                    msn = msn & sucnt(i).ToString("00") & " -> (" & i.ToString("00") & ")" & vbCrLf
                End If
            Next
            MsgBox(msn)

        End If
    End Sub

    ''' <summary>
    ''' Selects the double-clicked draw's five numbers on the labels and highlights every grid cell
    ''' equal to the clicked cell when that cell lies in columns 3 to 8. It then refreshes the gap
    ''' pattern.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Dim numList(4) As String
        Try
            numList(0) = DataGridView1.CurrentRow.Cells(4).Value
            numList(1) = DataGridView1.CurrentRow.Cells(5).Value
            numList(2) = DataGridView1.CurrentRow.Cells(6).Value
            numList(3) = DataGridView1.CurrentRow.Cells(7).Value
            numList(4) = DataGridView1.CurrentRow.Cells(8).Value
            ' All labels are reset first, so only this draw's numbers end up selected.
            For i = 1 To MAX_NUM
                lb(i).BackColor = Color.White
                lb(i).ForeColor = Color.Black
            Next
            For i = 0 To 4
                Dim k As Integer
                ' A cell value such as "07" converts to 7, the label index; a value that does not
                ' convert throws and is caught below, leaving the labels as they were recoloured
                ' up to that point.
                k = numList(i)
                lb(k).BackColor = Color.Blue
                lb(k).ForeColor = Color.White
            Next i
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

        'セルの番号を表から取得３～８列目チェック
        Dim inindexCol As Integer = DataGridView1.CurrentCell.ColumnIndex
        Dim inindexRow As Integer = DataGridView1.CurrentCell.RowIndex
        Dim recordCount As Integer = DataGridView1.Rows.Count - 1

        ' The check covers the 六曜 column (3) and the five main numbers (4 to 8), not the bonus
        ' column. Every matching cell in those columns, across all rows, turns navy, and every
        ' other cell there is reset to black on white.
        If recordCount >= 0 And inindexRow >= 0 And inindexCol >= 3 And inindexCol <= 8 Then
            Dim NumSelected As String = DataGridView1.Rows(inindexRow).Cells(inindexCol).Value
            For i = 0 To recordCount
                For j = 3 To 8
                    If NumSelected = DataGridView1.Rows(i).Cells(j).Value Then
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

        ' Rebuilds Label4's pattern from the labels exactly as OnLbClick does, so for a draw whose
        ' numbers are stored in ascending order it equals that row's パターン.
        Dim sBuf() As String
        Dim pattern As String
        ReDim sBuf(MAX_NUM)
        For i = 1 To MAX_NUM
            sBuf(i) = "-"
        Next
        For i = 1 To MAX_NUM
            If lb(i).BackColor <> Color.White Then
                sBuf(i) = "O"
            End If
        Next i
        For i = 1 To MAX_NUM
            If sBuf(i) = "O" Then
                Exit For
            Else
                sBuf(i) = ""
            End If
        Next
        For i = MAX_NUM To 1 Step -1
            If sBuf(i) = "O" Then
                Exit For
            Else
                sBuf(i) = ""
            End If
        Next
        pattern = ""
        For i = 1 To MAX_NUM
            pattern &= sBuf(i)
        Next
        Label4.Text = Trim(pattern)


    End Sub

    ''' <summary>
    ''' Disposing the form on close also disposes its controls, including the labels added in Load.
    ''' </summary>
    Private Sub FrmLOT5_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        MyBase.Dispose()
    End Sub

    Private Sub DataGridView1_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValidated

    End Sub

    ''' <summary>
    ''' Picks five distinct random numbers, marks them cyan on the labels and shows their gap
    ''' pattern.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        For i = 1 To MAX_NUM
            lb(i).BackColor = Color.White
            lb(i).ForeColor = Color.Black
        Next

        Dim ran = New System.Random
        Dim iCount As Integer = 0
        Dim sBuf() As String
        Dim inNum As Integer
        Dim pattern As String

        'All clear
        ReDim sBuf(MAX_NUM)
        For i = 1 To MAX_NUM
            sBuf(i) = "-"
        Next
        While iCount < NUM_CNT
            ' Next(32) returns 0 to 31, and the range test rejects 0. A number that is already
            ' cyan is skipped, so the loop ends only after five distinct picks; clearing every
            ' label to white first keeps earlier selections from counting as picks.
            inNum = ran.Next(MAX_NUM + 1)
            If inNum > 0 And inNum < MAX_NUM + 1 Then
                If lb(inNum).BackColor <> Color.Cyan Then
                    sBuf(inNum) = "O"
                    lb(inNum).BackColor = Color.Cyan
                    lb(inNum).ForeColor = Color.Black
                    iCount += 1
                End If
            End If
        End While
        ' Empties the slots before the first pick and after the last, as OnLbClick does.
        For i = 1 To MAX_NUM
            If sBuf(i) = "O" Then
                Exit For
            Else
                sBuf(i) = ""
            End If
        Next
        For i = MAX_NUM To 1 Step -1
            If sBuf(i) = "O" Then
                Exit For
            Else
                sBuf(i) = ""
            End If
        Next
        pattern = ""
        For i = 1 To MAX_NUM
            pattern &= sBuf(i)
        Next
        Label4.Text = Trim(pattern)
    End Sub

    ''' <summary>
    ''' After confirmation, writes every grid row back to LOT5.TXT as tab-separated Shift_JIS lines,
    ''' in the grid's order, which is newest first.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim fileName As String
        If MessageBox.Show(Me, "表示内容を退避しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                fileName = "LOT5.TXT"
                ' LOT5.TXT is the file Load imports from when the table is empty, and the old copy
                ' goes to .bak first. An existing .bak is deleted because File.Copy without
                ' overwrite throws when the target exists.
                If System.IO.File.Exists(fileName) Then
                    If System.IO.File.Exists(fileName & ".bak") Then
                        System.IO.File.Delete(fileName & ".bak")
                    End If
                    System.IO.File.Copy(fileName, fileName & ".bak")
                End If
                Dim file As New System.IO.StreamWriter(fileName,
                                                           False,
                                                           System.Text.Encoding.GetEncoding("shift_jis"))
                ' Each line turns 第N回 back into N and YYYY年MM月DD日 into YYYY-MM-DD, then adds the
                ' five main numbers and the bonus from cells 4 to 9, giving the eight fields the
                ' import in Load expects.
                Dim cnt As Integer = DataGridView1.Rows.Count - 1
                For j As Integer = 0 To cnt
                    With DataGridView1
                        Dim n1 As String = .Rows(j).Cells(0).Value
                        Dim n2 As String = .Rows(j).Cells(1).Value
                        Dim n3 As String = .Rows(j).Cells(4).Value
                        Dim n4 As String = .Rows(j).Cells(5).Value
                        Dim n5 As String = .Rows(j).Cells(6).Value
                        Dim n6 As String = .Rows(j).Cells(7).Value
                        Dim n7 As String = .Rows(j).Cells(8).Value
                        Dim n8 As String = .Rows(j).Cells(9).Value
                        Dim msg As String = ""
                        n1 = Replace(n1, "第", "")
                        n1 = Replace(n1, "回", "")
                        n2 = Replace(n2, "年", "-")
                        n2 = Replace(n2, "月", "-")
                        n2 = Replace(n2, "日", "")
                        msg = msg & n1
                        msg = msg & vbTab & n2
                        msg = msg & vbTab & n3
                        msg = msg & vbTab & n4
                        msg = msg & vbTab & n5
                        msg = msg & vbTab & n6
                        msg = msg & vbTab & n7
                        msg = msg & vbTab & n8
                        file.WriteLine(msg)
                    End With
                Next
                file.Close()
                MessageBox.Show(Me, "バックアップ完了", "退避", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch Ex As Exception
                Console.WriteLine(Ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Deletes the draws selected in the grid after confirmation, then rebinds the grid.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim dy As DataGridViewRow
        Dim i As Integer
        Dim msg As String = ""
        For Each dy In DataGridView1.SelectedRows
            i = dy.Index
            ' Each selected row adds its 第N回 text and a line break, and the question comes last,
            ' so after Split the last element is the question and the others are the draw labels.
            msg = msg & DataGridView1.Rows(i).Cells(0).Value & vbCrLf
        Next
        msg = msg & "データを削除しますか？"
        Dim work() As String = Split(msg, vbCrLf)
        ' Stripping 第 and 回 leaves the bare draw number for CInt; the confirmation box still shows
        ' the original text.
        For i = 0 To UBound(work) - 1
            work(i) = Replace(work(i), "第", "")
            work(i) = Replace(work(i), "回", "")
        Next
        If MessageBox.Show(msg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            con = SubSQLite.CreateDatabase("Lottery.db")
            Try
                SubSQLite.OpenDatabase(con)
                ' With no rows selected, Split yields only the question and nothing is deleted;
                ' Return still runs Finally, which closes the connection, but skips the rebind.
                If UBound(work) = 0 Then
                    Return
                End If
                Using cmd As SQLiteCommand = con.CreateCommand()
                    For i = 0 To UBound(work) - 1
                        ' Parameters are cleared on each pass because one command is reused for
                        ' every draw number.
                        sql = "DELETE FROM LOT5 WHERE NUM = @NUM"
                        cmd.CommandText = sql
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@NUM", CInt(work(i)))
                        cmd.ExecuteNonQuery()
                    Next
                End Using
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            Finally
                SubSQLite.CloseDatabase(con)
            End Try
            ' Rebinding shows the table without the deleted draws; it runs even when a delete has
            ' thrown.
            Call ShowNumberLOT5()
        End If

    End Sub

    ''' <summary>
    ''' Rebinds the grid only when FrmReg5 closes with OK.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'OKボタンをクリックして閉じた
        If FrmReg5.ShowDialog(Me) = DialogResult.OK Then
            Call ShowNumberLOT5()
        End If
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        buy = 5
        FrmBuyLot.ShowDialog(Me)
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        FrmAI5.ShowDialog(Me)
    End Sub


    ''' <summary>
    ''' Steps through the draws whose パターン contains Label4's pattern. The surrounding * let Like
    ''' find the pattern anywhere, and O and '-' match literally in a Like pattern. Retry moves on
    ''' to the next match, Cancel stops, and 検索終わり is shown either way.
    ''' </summary>
    Private Sub Label4_DoubleClick(sender As Object, e As EventArgs) Handles Label4.DoubleClick
        Dim pt = "*" & Label4.Text & "*"
        For i = 0 To DataGridView1.Rows.Count - 1
            Dim ps As String = DataGridView1.Rows(i).Cells("パターン").Value
            If ps Like pt Then
                Dim sa As String = DataGridView1.Rows(i).Cells("抽選回数").Value
                Dim sb As String = DataGridView1.Rows(i).Cells("抽選日").Value
                Dim s1 As String = DataGridView1.Rows(i).Cells("本数字１").Value
                Dim s2 As String = DataGridView1.Rows(i).Cells("本数字２").Value
                Dim s3 As String = DataGridView1.Rows(i).Cells("本数字３").Value
                Dim s4 As String = DataGridView1.Rows(i).Cells("本数字４").Value
                Dim s5 As String = DataGridView1.Rows(i).Cells("本数字５").Value
                If MessageBox.Show(sa & " " & sb & " : (" & s1 & ") (" & s2 & ") (" & s3 & ") (" & s4 & ") (" & s5 & ")" & vbCrLf & ps, "Info", MessageBoxButtons.RetryCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then
                    Exit For
                End If
            End If
        Next
        MsgBox("検索終わり")
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        FrmAmd5.ShowDialog(Me)
    End Sub
End Class
