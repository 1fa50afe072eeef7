''' <summary>
''' Purchase management, opened from the menu.
''' </summary>
Public Class BuyTests
    ''' <summary>
    ''' Test tickets use KIDs from here upward, and Scored deletes every MYNO row at or above this
    ''' value.
    ''' </summary>
    Private Const KID_FROM As Integer = 9000

    ''' <summary>
    ''' Stores a ticket for the newest draw of the game: main numbers matching its first
    ''' mains, then bonus numbers matching its first bonuses, the rest numbers not drawn.
    ''' </summary>
    Private Shared Sub Ticket(kid As Integer, g As Game, mains As Integer, bonuses As Integer, Optional later As Integer = 0)
        g.Imported()
        ' For LOT7 this gives "NO1, NO2, …, NO7, BO1, BO2".
        Dim cols = String.Join(", ", Enumerable.Range(1, g.Count + g.Bonus).Select(Function(i) If(i <= g.Count, "NO" & i, "BO" & (i - g.Count))))
        ' The Replace turns the column list into one comma-joined text per row. Only the newest
        ' draw is read, and draw(0) is its NUM.
        Dim draw = Query("SELECT NUM || ',' || " & cols.Replace(", ", " || ',' || ") & " FROM " & g.Table & " ORDER BY NUM DESC LIMIT 1")(0).
            Split(","c).Select(Function(x) CInt(x)).ToArray()
        ' For LOT6 with mains = 5 and bonuses = 1: NO1 to NO5, then BO1, then the lowest numbers
        ' not drawn, cut to six. Two zeros pad it so NO1 to NO7 can always be filled; MINI uses
        ' positions 5 and 6 for them.
        Dim nums = draw.Skip(1).Take(mains).Concat(draw.Skip(1 + g.Count).Take(bonuses)).
            Concat(Enumerable.Range(1, g.Max).Except(draw.Skip(1))).Take(g.Count).Concat({0, 0}).ToArray()
        ' KBN is the table's digit, for example 6 from "LOT6". The later argument moves NUM past
        ' the newest draw, so that ticket has no draw yet.
        Query("INSERT INTO MYNO(KID, KBN, NUM, YMD, NO1, NO2, NO3, NO4, NO5, NO6, NO7, HIT) VALUES(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
              kid, CInt(g.Table.Substring(3)), draw(0) + later, "2026-01-05", nums(0), nums(1), nums(2), nums(3), nums(4), nums(5), nums(6), -1)
    End Sub

    ''' <summary>
    ''' Opens purchase management from the menu (or from the 購入 of the game via), runs use,
    ''' and returns each row's cells by 連番: the value under the column's name, the colour
    ''' under name & ".BackColor". Tickets of the tests are removed after.
    ''' </summary>
    Private Shared Function Scored(Optional use As Action(Of Form) = Nothing, Optional via As Game = Nothing) As Dictionary(Of Integer, Dictionary(Of String, Object))
        Dim rows As New Dictionary(Of Integer, Dictionary(Of String, Object))
        Run(Sub()
                Dim f = Forms.FrmBuyLot
                ' Runs inside the dialog once it is shown, so the grid already holds the scored
                ' tickets.
                Dim read = Sub()
                               use?.Invoke(f)
                               For Each r As DataGridViewRow In Game.Grid(f).Rows
                                   Dim cells As New Dictionary(Of String, Object)
                                   For Each c As DataGridViewCell In r.Cells
                                       cells(c.OwningColumn.Name) = c.Value
                                       cells(c.OwningColumn.Name & ".BackColor") = c.Style.BackColor
                                   Next
                                   ' Rows are keyed by the 連番 cell, which the tests look up by
                                   ' KID.
                                   rows(CInt(r.Cells("連番").Value)) = cells
                               Next
                           End Sub
                If via Is Nothing Then
                    Modal(f, Sub() Forms.FrmMain.Button5.PerformClick(), read)
                Else
                    ' Opens the game window first, then purchase management from that window's
                    ' Button9.
                    via.Open(Sub(w) Modal(f, Sub() Game.Click(w, "Button9"), read))
                End If
            End Sub)
        ' Runs only after the UI steps have returned.
        Query("DELETE FROM MYNO WHERE KID >= ?", KID_FROM)
        Return rows
    End Function

    <Fact>
    Public Sub ListScoresTicketsAgainstTheirDraws()
        Dim g = Game.Of("LOT6")
        ' All six mains, only two mains, and all six for a draw not yet held; these are expected
        ' to give 1等, はずれ and 未抽選.
        Ticket(KID_FROM, g, 6, 0)
        Ticket(KID_FROM + 1, g, 2, 0)
        Ticket(KID_FROM + 2, g, 6, 0, later:=1)
        Dim rows = Scored()
        Dim draw = Query("SELECT NO1 FROM LOT6 ORDER BY NUM DESC LIMIT 1")(0)
        Assert.Equal("１等", rows(KID_FROM)("当否"))
        ' A matched main number shows in 当数字 as two digits, and its 本数字 cell turns blue.
        Assert.Equal(CInt(draw).ToString("00"), rows(KID_FROM)("当数字１"))
        Assert.Equal(Color.Blue, rows(KID_FROM)("本数字１.BackColor"))
        Assert.Equal("はずれ", rows(KID_FROM + 1)("当否"))
        Assert.Equal("未抽選", rows(KID_FROM + 2)("当否"))
    End Sub

    ''' <summary>Every prize class of each game, and the matches that win nothing.</summary>
    <Fact>
    Public Sub ScoringFollowsEachGamesPrizeRules()
        ' Each case is (game, mains matched, bonuses matched, expected class). For example, LOT7
        ' 6+2 and 6+1 both expect 2等, and LOT6 3+1 still expects 5等.
        Dim cases = {
            ("MINI", 5, 0, "１等"), ("MINI", 4, 1, "２等"), ("MINI", 4, 0, "３等"), ("MINI", 3, 0, "４等"), ("MINI", 3, 1, "４等"),
            ("MINI", 2, 1, "はずれ"),
            ("LOT6", 6, 0, "１等"), ("LOT6", 5, 1, "２等"), ("LOT6", 5, 0, "３等"), ("LOT6", 4, 1, "４等"), ("LOT6", 3, 0, "５等"),
            ("LOT6", 3, 1, "５等"), ("LOT6", 2, 1, "はずれ"),
            ("LOT7", 7, 0, "１等"), ("LOT7", 6, 2, "２等"), ("LOT7", 6, 1, "２等"), ("LOT7", 6, 0, "３等"), ("LOT7", 5, 1, "４等"),
            ("LOT7", 4, 2, "５等"), ("LOT7", 4, 0, "５等"), ("LOT7", 3, 2, "６等"), ("LOT7", 3, 1, "６等"), ("LOT7", 3, 0, "はずれ"),
            ("LOT7", 2, 2, "はずれ")}
        For i = 0 To cases.Length - 1
            Ticket(KID_FROM + i, Game.Of(cases(i).Item1), cases(i).Item2, cases(i).Item3)
        Next
        Dim rows = Scored()
        ' Comparing whole labelled lines makes a failure show which game and match count went
        ' wrong.
        Assert.Equal(cases.Select(Function(c) c.Item1 & " " & c.Item2 & "+" & c.Item3 & " " & c.Item4),
            cases.Select(Function(c, i) c.Item1 & " " & c.Item2 & "+" & c.Item3 & " " & CStr(rows(KID_FROM + i)("当否"))))
    End Sub

    ''' <summary>
    ''' A new LOT6 ticket, entered after opening from LOT7's 購入: date with its 六曜, numbers
    ''' by clicking (up to 43), 更新, then ﾘｾｯﾄ.
    ''' </summary>
    <Fact>
    Public Sub EnterStoresANewTicket()
        ' Values are captured inside the dialog and asserted after it has closed.
        Dim rok As String = Nothing, entered As String = Nothing
        Dim rows = Scored(
            Sub(f)
                Dim buy = Forms.FrmBuyLot
                ' The stored 区分 below shows this choice as LOT6.
                buy.ComboBox1.SelectedIndex = 0
                ' The form assigns this ticket's KID, so it may fall below KID_FROM. It is found
                ' by 第9999回 and removed by NUM at the end.
                buy.TextBox60.Text = "9999"
                ' The 六曜 label is read right after the date is set.
                buy.DateTimePicker6.Value = #2024-01-01#
                rok = buy.Label10.Text
                For Each n In {4, 8, 15, 16, 23, 42}
                    Raise(Ctl(Of Label)(f, "Lb" & n), "Click")
                Next
                entered = String.Join(" ", {buy.TextBox61, buy.TextBox62, buy.TextBox63, buy.TextBox64, buy.TextBox65, buy.TextBox66}.Select(Function(t) t.Text))
                buy.Button3.PerformClick()
                ' ﾘｾｯﾄ must empty the boxes and return the board's labels to white.
                buy.Button1.PerformClick()
                Assert.Equal("", buy.TextBox61.Text)
                Assert.Equal(Color.White, Ctl(Of Label)(f, "Lb4").BackColor)
            End Sub, Game.Of("LOT7"))
        Assert.Equal("赤口", rok)
        Assert.Equal("04 08 15 16 23 42", entered)
        Dim stored = rows.Values.Single(Function(r) r("抽選回数") = "第9999回")
        ' 本数字７ shows "--" because a six-number game has no seventh number.
        Assert.Equal({"LOT6", "2024年01月01日", "04", "08", "15", "16", "23", "42", "--", "未抽選"},
            {"区分", "購入日", "本数字１", "本数字２", "本数字３", "本数字４", "本数字５", "本数字６", "本数字７", "当否"}.Select(Function(c) stored(c)))
        Query("DELETE FROM MYNO WHERE NUM = ?", 9999)
    End Sub

    ''' <summary>A row header loads the ticket; 更新 replaces it, 削除 removes it.</summary>
    <Fact>
    Public Sub EditReplacesAndDeleteRemovesATicket()
        ' A ticket with nothing matched: five numbers that are not in the newest MINI draw.
        Ticket(KID_FROM, Game.Of("MINI"), 0, 0)
        Dim loaded As String = Nothing, replaced As String = Nothing
        Dim rows = Scored(
            Sub(f)
                Dim buy = Forms.FrmBuyLot
                Dim grid = Game.Grid(f)
                Dim row = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("連番").Value) = KID_FROM)
                grid.ClearSelection()
                row.Selected = True
                ' What Mono raises for a click on the row header.
                Dim y = grid.GetRowDisplayRectangle(row.Index, False).Top + 5
                ' Clicks at half the row-header width, 5 px below the row's top edge.
                Raise(grid, "MouseClick", New MouseEventArgs(MouseButtons.Left, 1, grid.RowHeadersWidth \ 2, y, 0))
                loaded = buy.ComboBox1.Text & " " & buy.TextBox1.Text & " " & buy.TextBox61.Text
                ' Clicks the loaded first number and then 31; after 更新, NO5 must be 31.
                Raise(Ctl(Of Label)(f, "Lb" & CInt(buy.TextBox61.Text)), "Click")
                Raise(Ctl(Of Label)(f, "Lb31"), "Click")
                buy.Button3.PerformClick()
                ' Read before 削除 removes the row.
                replaced = Query("SELECT NO1 || ' ' || NO5 FROM MYNO WHERE KID = ?", KID_FROM)(0)
                buy.Button4.PerformClick()
            End Sub)
        Assert.StartsWith("MINI " & KID_FROM & " ", loaded)
        Assert.EndsWith(" 31", replaced)
        Assert.False(rows.ContainsKey(KID_FROM))
    End Sub

    ''' <summary>A click past the game's count turns red and is not written; a missing number stores nothing.</summary>
    <Fact>
    Public Sub EntryRefusesNumbersPastTheCountAndMissingNumbers()
        ' Kept as text and compared after the dialog, to show that no row was added.
        Dim count = Query("SELECT COUNT(*) FROM MYNO")(0)
        Scored(Sub(f)
                   Dim buy = Forms.FrmBuyLot
                   ' This choice accepts five numbers, so the sixth click, on Lb6, must turn red
                   ' and fill nothing.
                   buy.ComboBox1.SelectedIndex = 2
                   buy.TextBox60.Text = "9999"
                   For n = 1 To 6
                       Raise(Ctl(Of Label)(f, "Lb" & n), "Click")
                   Next
                   Assert.Equal(Color.Red, Ctl(Of Label)(f, "Lb6").BackColor)
                   Assert.Equal("01 02 03 04 05", String.Join(" ", {buy.TextBox61, buy.TextBox62, buy.TextBox63, buy.TextBox64, buy.TextBox65}.Select(Function(t) t.Text)))
                   ' Clicking 5 again clears its box, leaving four numbers, so 更新 must store
                   ' nothing.
                   Raise(Ctl(Of Label)(f, "Lb5"), "Click")
                   Assert.Equal("", buy.TextBox65.Text)
                   buy.Button3.PerformClick()
               End Sub)
        Assert.Equal(count, Query("SELECT COUNT(*) FROM MYNO")(0))
    End Sub
End Class
