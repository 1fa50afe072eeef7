Imports System.Text.RegularExpressions

''' <summary>
''' What each game window does, run in LOT7, LOT6 and MINI.
''' </summary>
Public Class GameTests
    Private Shared ReadOnly SJIS As Text.Encoding = Text.Encoding.GetEncoding("shift_jis")

    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub DrawListImportsTheFileNewestFirst(name As String)
        Dim g = Game.Of(name)
        ' Fresh runs before the file is read and before the window opens, so the grid's row count
        ' can be checked against the file's line count.
        g.Fresh()
        Dim lines = File.ReadAllLines(g.File, SJIS)
        Run(Sub() g.Open(
            Sub(w)
                Dim grid = Game.Grid(w)
                Assert.Equal(lines.Length, grid.Rows.Count)
                ' Fields are tab-separated: the draw number, the date, then Count main numbers
                ' followed by Bonus extra numbers.
                Dim f = lines(0).Split(CChar(vbTab))
                Dim r = grid.Rows(0)
                Assert.Equal("第" & f(0) & "回", r.Cells(0).Value)
                Assert.Equal(Date.Parse(f(1)).ToString("yyyy年MM月dd日"), r.Cells(1).Value)
                ' Cells 2 and 3 together must equal the roku table's wek and rok for the draw
                ' date, so one query checks both cells at once.
                Assert.Equal(Query("SELECT wek || rok FROM roku WHERE ymd = ?", f(1))(0), r.Cells(2).Value & r.Cells(3).Value)
                For i = 0 To g.Count + g.Bonus - 1
                    ' Cells 4 onward hold the main numbers and then the bonus numbers, as text
                    ' exactly as written in the file.
                    Assert.Equal(f(2 + i), r.Cells(4 + i).Value)
                Next
                ' Only the first Count numbers feed the pattern, so bonus numbers never change the
                ' パターン cell.
                Assert.Equal(Game.Pattern(f.Skip(2).Take(g.Count).Select(AddressOf Integer.Parse)), r.Cells("パターン").Value)
            End Sub))
    End Sub

    ''' <summary>検索① over all draws; LOT7 also appends both texts to FrmLot7.log.</summary>
    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub Search1ListsTheMostAndLeastDrawn(name As String)
        ' Index 0 of ComboBox1 counts every draw, so 999999 simply means every draw in the
        ' expected counts.
        Search1(Game.Of(name), 0, 999999)
    End Sub

    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub Search1With50CountsOnlyThe50NewestDraws(name As String)
        ' Index 1 limits the search to the first 50 draws that Draws returns.
        Search1(Game.Of(name), 1, 50)
    End Sub

    ''' <summary>
    ''' choice is the ComboBox1 index to select, and newest is how many leading draws the expected
    ''' counts use.
    ''' </summary>
    Private Sub Search1(g As Game, choice As Integer, newest As Integer)
        Dim log = Path.Combine(Folder, "FrmLot7.log")
        ' The log is deleted and Messages cleared, so the LOT7 log and the two message boxes hold
        ' only this search's output.
        File.Delete(log)
        Messages.Clear()
        Run(Sub() g.Open(Sub(w)
                             Ctl(Of ComboBox)(w, "ComboBox1").SelectedIndex = choice
                             Game.Click(w, "Button1")
                         End Sub))
        Dim drawn = g.Draws().Take(newest).SelectMany(Function(d) d).ToList()
        ' Each number from 1 to Max gets an entry keyed by its two-digit text, so numbers never
        ' drawn still appear with 0 and can rank among the least drawn.
        Dim counts = Enumerable.Range(1, g.Max).Select(
            Function(n) New KeyValuePair(Of String, Integer)(n.ToString("00"), drawn.Where(Function(x) x = n).Count())).ToList()
        Assert.Equal(2, Messages.Count)
        ' Ties are broken by key text ascending: if 07 and 12 were both drawn 30 times, 07 comes
        ' first. The first box holds the top ten and the second the bottom ten.
        Assert.Equal(counts.OrderByDescending(Function(c) c.Value).ThenBy(Function(c) c.Key).Take(10), Game.Listed(Messages(0)))
        Assert.Equal(counts.OrderBy(Function(c) c.Value).ThenBy(Function(c) c.Key).Take(10), Game.Listed(Messages(1)))
        ' For LOT7 the log must be the two box texts joined with nothing between them.
        If g.Name = "LOT7" Then Assert.Equal(Messages(0) & Messages(1), File.ReadAllText(log, SJIS))
    End Sub

    ''' <summary>検索② with a number chosen: the pairs holding it, most and least frequent.</summary>
    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub Search2ListsThePairsOfTheChosenNumber(name As String)
        Dim g = Game.Of(name)
        ' ComboBox2 index 5 with ComboBox3 index 0 gives one chosen number, so the expected pairs
        ' are built around 5 and have size 2.
        Combos(g, 5, 0, "Button3", {5}, 2)
    End Sub

    ''' <summary>検索③ with two numbers chosen: the triples holding both, with the progress bar.</summary>
    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub Search3ListsTheTriplesOfTheChosenNumbers(name As String)
        Dim g = Game.Of(name)
        Dim bar As ProgressBar = Nothing
        ' The bar is fetched inside the callback while the window is still open, then checked
        ' after the run.
        Combos(g, 5, 9, "Button4", {5, 9}, 3, Sub(w) bar = Ctl(Of ProgressBar)(w, "ProgressBar1"))
        ' The bar advances once per candidate third number; with two numbers chosen there are Max
        ' − 2 candidates, so for a Max of 43 it ends at 41.
        Assert.Equal(g.Max - 2, bar.Value)
        Assert.False(bar.Visible)
    End Sub

    ''' <summary>
    ''' second and third are ComboBox indexes, chosen are the numbers every expected combination
    ''' holds, and size is the combination length.
    ''' </summary>
    Private Sub Combos(g As Game, second As Integer, third As Integer, button As String, chosen As Integer(), size As Integer,
                       Optional after As Action(Of Form) = Nothing)
        Messages.Clear()
        Run(Sub() g.Open(Sub(w)
                             Ctl(Of ComboBox)(w, "ComboBox2").SelectedIndex = second
                             Ctl(Of ComboBox)(w, "ComboBox3").SelectedIndex = third
                             Game.Click(w, button)
                             ' after runs right after the click, while the window's controls can
                             ' still be read.
                             after?.Invoke(w)
                         End Sub))
        ' The windows key each combination as count (6 digits) & "(aa)(bb)…" and sort those texts.
        Dim draws = g.Draws()
        Dim keys = Enumerable.Range(1, g.Max).Where(Function(n) Not chosen.Contains(n)).Select(
            Function(n)
                ' Each number not already chosen is added to the chosen ones, and the result is
                ' sorted so the key lists numbers in ascending order.
                Dim combo = chosen.Concat({n}).OrderBy(Function(x) x).ToArray()
                ' A draw counts only if it contains every number of the combination.
                Dim cnt = draws.Where(Function(d) combo.All(Function(x) d.Contains(x))).Count()
                ' For example, a count of 12 with {5, 9, 13} gives "000012(05)(09)(13)". The zero
                ' padding makes text order follow numeric order, and equal counts fall back to the
                ' combination text.
                Return cnt.ToString("000000") & String.Concat(combo.Select(Function(x) "(" & x.ToString("00") & ")"))
            End Function).ToArray()
        ' This checks that chosen has size − 1 numbers, leaving Max − size + 1 candidates.
        Assert.Equal(g.Max - size + 1, keys.Length)
        Array.Sort(keys)
        ' Splits a key back into its combination text and its count, the shape Game.Listed
        ' returns.
        Dim listed = Function(k As String) New KeyValuePair(Of String, Integer)(k.Substring(6), CInt(k.Substring(0, 6)))
        Assert.Equal(2, Messages.Count)
        ' The most frequent list is the ascending keys reversed, so equal counts appear in
        ' descending combination order. The full-width space between groups in the message is
        ' removed before comparing.
        Assert.Equal(keys.Reverse().Take(10).Select(listed), Game.Listed(Messages(0).Replace(")　(", ")(")))
        Assert.Equal(keys.Take(10).Select(listed), Game.Listed(Messages(1).Replace(")　(", ")(")))
    End Sub

    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub BoardColoursTheSelectionAndShowsItsPattern(name As String)
        Dim g = Game.Of(name)
        Run(Sub() g.Open(
            Sub(w)
                ' The board is indexed by number, with entries 1 to Max used.
                Dim lb = g.Board(w)
                Dim pattern = Ctl(Of Label)(w, "Label4")
                ' Clicks Count − 1 numbers, one fewer than a full pick.
                For i = 1 To g.Count - 1
                    Raise(lb(i), "Click")
                Next
                Assert.All(lb.Skip(1).Take(g.Count - 1), Sub(l) Assert.Equal(Color.Blue, l.BackColor))
                ' One "O" per selected consecutive number: with a Count of 6, five clicks give
                ' "OOOOO".
                Assert.Equal(New String("O"c, g.Count - 1), pattern.Text)
                ' Clicking Count + 2 completes the pick with a gap of two numbers, which shows as
                ' "--O" in the pattern, and turns the whole selection green.
                Raise(lb(g.Count + 2), "Click")
                Assert.Equal(Color.Green, lb(1).BackColor)
                Assert.Equal(Color.Green, lb(g.Count + 2).BackColor)
                Assert.Equal(New String("O"c, g.Count - 1) & "--O", pattern.Text)
                ' A click beyond a full pick turns the selection red; clicking the same number
                ' again removes it, and the rest return to green.
                Raise(lb(g.Max), "Click")
                Assert.Equal(Color.Red, lb(1).BackColor)
                Raise(lb(g.Max), "Click")
                Assert.Equal(Color.White, lb(g.Max).BackColor)
                Assert.Equal(Color.Green, lb(1).BackColor)
            End Sub))
    End Sub

    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub PredictionPicksTheGamesCountOfNumbers(name As String)
        Dim g = Game.Of(name)
        Run(Sub() g.Open(
            Sub(w)
                ' Button5 picks numbers; every board number not left white must be one of the
                ' picks.
                Game.Click(w, "Button5")
                Dim picked = Enumerable.Range(1, g.Max).Where(Function(n) g.Board(w)(n).BackColor <> Color.White).ToList()
                Assert.Equal(g.Count, picked.Count)
                Assert.All(picked, Sub(n) Assert.Equal(Color.Cyan, g.Board(w)(n).BackColor))
                ' The range is ascending, so picked is sorted before being compared with the
                ' label's pattern.
                Assert.Equal(Game.Pattern(picked), Ctl(Of Label)(w, "Label4").Text)
            End Sub))
    End Sub

    ''' <summary>
    ''' 検索 with the newest draw's numbers: that draw is the best match. In a table of five draws,
    ''' the newest dated past the calendar (no 六曜), it lists those that share a number.
    ''' </summary>
    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub AnalysisListsTheBestMatchingDraws(name As String)
        Dim g = Game.Of(name)
        ' Imported runs before the window opens, so the search works on the imported draws.
        g.Imported()
        ' 11 lines means a header line followed by ten listed draws.
        Dim lines = Analysis(g, 11)
        ' The second list counts each number among the listed draws that are not full matches.
        Dim tally = lines.Skip(1).Where(Function(l) CInt(l.Substring(0, 2)) < g.Count).
            SelectMany(Function(l) Regex.Matches(l.Substring(0, 6 + 5 * g.Count + 4), "\((\d\d)\)").Cast(Of Match).Select(Function(m) m.Groups(1).Value)).
            GroupBy(Function(n) n).OrderBy(Function(n) n.Key).Select(Function(n) n.Count().ToString("00") & " -> (" & n.Key & ")")
        Assert.Equal(tally, Messages(1).Split({vbNewLine}, StringSplitOptions.RemoveEmptyEntries))

        ' Keeps only the four newest draws, those with NUM ≥ MAX(NUM) − 3.
        Query("DELETE FROM " & g.Table & " WHERE NUM < (SELECT MAX(NUM) - 3 FROM " & g.Table & ")")
        ' The column names are NO1 to NOCount, followed by BO1 to BOBonus.
        Dim cols = Enumerable.Range(1, g.Count).Select(Function(i) "NO" & i).Concat(Enumerable.Range(1, g.Bonus).Select(Function(i) "BO" & i)).ToList()
        ' Adds a draw numbered one past the maximum and dated beyond the roku range, holding 1 to
        ' Count + Bonus in column order.
        Query("INSERT INTO " & g.Table & " (NUM, YMD, " & String.Join(", ", cols) & ") SELECT MAX(NUM) + 1, '2031-01-07'" &
              String.Concat(cols.Select(Function(c) ", ?")) & " FROM " & g.Table, Enumerable.Range(1, cols.Count).Cast(Of Object).ToArray())
        ' The new draw's main numbers are 1 to Count, so the expected lines are the header plus
        ' every draw holding any number up to Count.
        Analysis(g, 1 + g.Draws().Where(Function(d) d.Any(Function(n) n <= g.Count)).Count())
        ' Fresh runs again so later tests do not see the trimmed table.
        g.Fresh()
    End Sub

    ''' <summary>検索 with the newest draw's numbers; returns the lines of the first list.</summary>
    Private Function Analysis(g As Game, count As Integer) As String()
        ' shown is the date cell, a space, then the draw-number cell of the top row; the best
        ' match line must end with this text.
        Dim shown As String = Nothing
        Messages.Clear()
        Run(Sub() g.Open(
            Sub(w)
                Dim r = Game.Grid(w).Rows(0)
                shown = r.Cells(1).Value & " " & r.Cells(0).Value
                For i = 0 To g.Count - 1
                    ' Clicks the newest draw's main numbers, so the selection equals that draw.
                    Raise(g.Board(w)(CInt(r.Cells(4 + i).Value)), "Click")
                Next
                Game.Click(w, "Button7")
            End Sub))
        Assert.Equal(2, Messages.Count)
        Dim lines = Messages(0).Split({vbNewLine}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(count, lines.Length)
        ' The best match shares all numbers, so with a Count of 6 the line starts with "06個一致⇒".
        Assert.StartsWith(g.Count.ToString("00") & "個一致⇒", lines(1))
        ' The line ends with the whole date and the draw.
        Assert.EndsWith("] " & shown, lines(1))
        Return lines
    End Function

    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub GridDoubleClickPutsTheDrawOnTheBoardAndMarksEqualCells(name As String)
        Dim g = Game.Of(name)
        Run(Sub() g.Open(
            Sub(w)
                Dim grid = Game.Grid(w)
                ' The current cell is the same cell the event names, so the handler gets one
                ' consistent cell whichever of the two it reads.
                grid.CurrentCell = grid.Rows(0).Cells(4)
                Raise(grid, "CellDoubleClick", New DataGridViewCellEventArgs(4, 0))
                Dim nums = Enumerable.Range(4, g.Count).Select(Function(c) CInt(grid.Rows(0).Cells(c).Value)).ToList()
                For n = 1 To g.Max
                    ' A board number is blue exactly when it is one of row 0's main numbers.
                    Assert.Equal(nums.Contains(n), g.Board(w)(n).BackColor = Color.Blue)
                Next
                Assert.Equal(grid.Rows(0).Cells("パターン").Value, Ctl(Of Label)(w, "Label4").Text)
                Dim clicked = grid.Rows(0).Cells(4).Value
                For Each r As DataGridViewRow In grid.Rows
                    ' Across all rows, columns 3 to 3 + Count turn navy exactly when their value
                    ' equals the clicked cell's value.
                    For c = 3 To 3 + g.Count
                        Assert.Equal(r.Cells(c).Value = clicked, r.Cells(c).Style.BackColor = Color.Navy)
                    Next
                Next
            End Sub))
    End Sub

    ''' <summary>Pattern search for "OO": Retry shows the next match, Cancel stops.</summary>
    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub PatternSearchStepsThroughMatchingDraws(name As String)
        Dim g = Game.Of(name)
        Dim matches As List(Of String) = Nothing
        Messages.Clear()
        ' The first dialog is answered Retry to show the next match; the second is answered Cancel
        ' to stop.
        Answers.Enqueue(DialogResult.Retry)
        Answers.Enqueue(DialogResult.Cancel)
        Run(Sub() g.Open(
            Sub(w)
                ' Selecting 1 and 2 makes the searched pattern "OO".
                Raise(g.Board(w)(1), "Click")
                Raise(g.Board(w)(2), "Click")
                ' One expected message per row whose pattern contains "OO", in grid order: the
                ' draw label, the date, the numbers in brackets, a line break, then the pattern.
                matches = Game.Grid(w).Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("パターン").Value).Contains("OO")).Select(
                    Function(r) $"{r.Cells(0).Value} {r.Cells(1).Value} : ({String.Join(") (", Enumerable.Range(4, g.Count).Select(Function(c) r.Cells(c).Value))}){vbCrLf}{r.Cells("パターン").Value}").ToList()
                Raise(Ctl(Of Label)(w, "Label4"), "DoubleClick")
            End Sub))
        ' Only the first two matches are shown, because the second answer stops the search, and
        ' the end message follows them.
        Assert.Equal(matches.Take(2).Concat({"検索終わり"}), Messages)
    End Sub

    ''' <summary>削除 asks first: No keeps the draw, Yes deletes it and reloads the grid.</summary>
    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub DeleteRemovesTheSelectedDrawAfterYes(name As String)
        Dim g = Game.Of(name)
        g.Imported()
        Dim count = CInt(Query("SELECT COUNT(*) FROM " & g.Table)(0))
        ' num is the second-highest draw number, which should be the row selected at index 1.
        Dim num = CInt(Query("SELECT MAX(NUM) FROM " & g.Table)(0)) - 1
        ' The first delete's confirmation is answered No and the second Yes.
        Answers.Enqueue(DialogResult.No)
        Answers.Enqueue(DialogResult.Yes)
        Run(Sub() g.Open(
            Sub(w)
                Dim grid = Game.Grid(w)
                ' The selection is cleared first so that row 1 is the only selected row.
                grid.ClearSelection()
                grid.Rows(1).Selected = True
                Game.Click(w, "Button6")
                Assert.Equal(count, grid.Rows.Count)
                Game.Click(w, "Button6")
                Assert.Equal(count - 1, grid.Rows.Count)
                Assert.DoesNotContain(grid.Rows.Cast(Of DataGridViewRow), Function(r) r.Cells(0).Value = "第" & num & "回")
            End Sub))
        ' After Yes the row is gone from the table too, and Fresh then restores the data for other
        ' tests.
        Assert.Empty(Query("SELECT NUM FROM " & g.Table & " WHERE NUM = ?", num))
        g.Fresh()
    End Sub

    ''' <summary>登録 stores a new draw, main numbers ascending, and the grid shows it.</summary>
    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub RegisterAddsANewDraw(name As String)
        Dim g = Game.Of(name)
        ' Numbers count down from Max; with a Max of 37, a Count of 7 and a Bonus of 2 they are 37
        ' down to 29. The main numbers are therefore entered in descending order, so sorting can
        ' be seen.
        Dim nums = Enumerable.Range(1, g.Count + g.Bonus).Select(Function(i) g.Max + 1 - i).ToArray()
        Dim num As Integer = 0
        Run(Sub() g.Open(
            Sub(w)
                Dim reg = If(name = "LOT7", Forms.FrmReg7, If(name = "LOT6", CType(Forms.FrmReg6, Form), Forms.FrmReg5))
                Modal(reg, Sub() Game.Click(w, "Button2"),
                    Sub()
                        ' The draw number proposed in TextBox1 is read before submitting, then
                        ' checked against the table.
                        num = CInt(Ctl(Of TextBox)(reg, "TextBox1").Text)
                        Ctl(Of DateTimePicker)(reg, "DateTimePicker1").Value = #2026-12-15#
                        For i = 0 To nums.Length - 1
                            ' TextBox2 onward take the main numbers first, then the bonus numbers.
                            Ctl(Of TextBox)(reg, "TextBox" & (i + 2)).Text = nums(i).ToString
                        Next
                        Game.Click(reg, "Button1")
                    End Sub)
                Dim r = Game.Grid(w).Rows(0)
                Assert.Equal("第" & num & "回", r.Cells(0).Value)
                Assert.Equal("2026年12月15日", r.Cells(1).Value)
                ' Main numbers are expected in ascending order, with the bonus numbers kept in the
                ' order entered, all as two-digit text.
                Dim sorted = nums.Take(g.Count).OrderBy(Function(n) n).Concat(nums.Skip(g.Count))
                Assert.Equal(sorted.Select(Function(n) n.ToString("00")), Enumerable.Range(4, nums.Length).Select(Function(c) CStr(r.Cells(c).Value)))
            End Sub))
        Assert.Equal(CInt(Query("SELECT MAX(NUM) FROM " & g.Table)(0)), num)
        ' The stored number is the new maximum and directly follows the previous one, so the
        ' proposed number was one past the stored maximum.
        Assert.Equal(num - 1, CInt(Query("SELECT MAX(NUM) FROM " & g.Table & " WHERE NUM < ?", num)(0)))
        ' Removes the added draw so the table is as it was.
        Query("DELETE FROM " & g.Table & " WHERE NUM = ?", num)
    End Sub

    ''' <summary>登録 refuses an empty field and a draw number already stored, and stays open.</summary>
    <Fact>
    Public Sub RegisterRefusesEmptyAndStoredDraws()
        Dim g = Game.Of("LOT6")
        g.Imported()
        Dim before = Query("SELECT COUNT(*) FROM LOT6")
        Messages.Clear()
        Run(Sub() g.Open(
            Sub(w)
                Modal(Forms.FrmReg6, Sub() Game.Click(w, "Button2"),
                    Sub()
                        Dim reg = Forms.FrmReg6
                        For i = 2 To 8
                            ' TextBox2 to TextBox8 get 6, 9, …, 24, filling every field.
                            Ctl(Of TextBox)(reg, "TextBox" & i).Text = (i * 3).ToString
                        Next
                        ' Blanking one field causes the first refusal.
                        Ctl(Of TextBox)(reg, "TextBox5").Text = ""
                        Game.Click(reg, "Button1")
                        Ctl(Of TextBox)(reg, "TextBox5").Text = "7"
                        ' A stored draw number causes the second refusal.
                        Ctl(Of TextBox)(reg, "TextBox1").Text = Query("SELECT MAX(NUM) FROM LOT6")(0)
                        Game.Click(reg, "Button1")
                        ' DialogResult stays None, so the form was not closed by either click.
                        Assert.Equal(DialogResult.None, reg.DialogResult)
                    End Sub)
            End Sub))
        Assert.Equal({"数字を入力してください", "第" & Query("SELECT MAX(NUM) FROM LOT6")(0) & "回は登録済みです"}, Messages)
        ' The row count is unchanged after both refusals.
        Assert.Equal(before, Query("SELECT COUNT(*) FROM LOT6"))
    End Sub

    ''' <summary>
    ''' 退避 writes the shown draws to LOTn.TXT, keeping the old file as .bak; an empty table
    ''' reopened imports them again.
    ''' </summary>
    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub SaveWritesTheShownDrawsForTheNextImport(name As String)
        Dim g = Game.Of(name)
        g.Fresh()
        ' The file's bytes are kept so the .bak file can be compared with them and the file
        ' restored at the end.
        Dim shipped = File.ReadAllBytes(g.File)
        Dim shown As List(Of String) = Nothing
        ' Turns each grid row into its cell values joined by spaces, so two displays can be
        ' compared.
        Dim rows = Function(w As Form) Game.Grid(w).Rows.Cast(Of DataGridViewRow).Select(
            Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToList()
        ' The window is opened and closed once before the delete, so the delete acts on a table
        ' the window has already loaded.
        Run(Sub() g.Open(Sub(w) Return))
        ' Removes the newest draw, so the saved file should lack it.
        Query("DELETE FROM " & g.Table & " WHERE NUM = (SELECT MAX(NUM) FROM " & g.Table & ")")
        Run(Sub() g.Open(Sub(w)
                             shown = rows(w)
                             Game.Click(w, "Button8")
                         End Sub))
        ' The previous file survives byte for byte as .bak.
        Assert.Equal(shipped, File.ReadAllBytes(g.File & ".bak"))
        ' The new file equals the old lines without the first one, which was the deleted newest
        ' draw.
        Assert.Equal(File.ReadAllLines(g.File & ".bak", SJIS).Skip(1), File.ReadAllLines(g.File, SJIS))
        g.Fresh()
        ' After Fresh, the reopened window must show the same rows, so the saved file imports back
        ' to the same grid.
        Run(Sub() g.Open(Sub(w) Assert.Equal(shown, rows(w))))
        ' Restores the original file and data for other tests.
        File.WriteAllBytes(g.File, shipped)
        g.Fresh()
    End Sub

    ''' <summary>当ｸﾞﾗﾌ predicts the game's count of distinct numbers and draws the graph; 予想 redraws.</summary>
    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub GraphPredictsTheNextDraw(name As String)
        Dim g = Game.Of(name)
        Run(Sub() g.Open(
            Sub(w)
                Dim ai = If(name = "LOT7", Forms.FrmAI7, If(name = "LOT6", CType(Forms.FrmAI6, Form), Forms.FrmAI5))
                Modal(ai, Sub() Game.Click(w, "Button10"),
                    Sub()
                        Dim picture = Ctl(Of PictureBox)(ai, "PictureBox1")
                        For Each level In {"10", "5"}
                            ' The image is taken before each click, so a new image can be told
                            ' apart from the old one.
                            Dim image = picture.Image
                            Ctl(Of TextBox)(ai, "TextBox1").Text = level
                            Ctl(Of TextBox)(ai, "TextBox2").Text = "1"
                            Game.Click(ai, "Button1")
                            Dim label = Ctl(Of Label)(ai, "Label1").Text
                            Assert.StartsWith("次回予想数字：", label)
                            ' Every "(nn)" group in the label is read as a predicted number.
                            Dim picked = Regex.Matches(label, "\((\d\d)\)").Cast(Of Match).Select(Function(m) CInt(m.Groups(1).Value)).ToList()
                            ' Exactly Count distinct numbers: a repeated number would lower this
                            ' count.
                            Assert.Equal(g.Count, picked.Distinct().Count())
                            Assert.All(picked, Sub(n) Assert.InRange(n, 1, g.Max))
                            Assert.NotSame(image, picture.Image)
                        Next
                        ' Key 5 predicts from draws older than the fifth newest, so rewriting the
                        ' newer ones (1 to 4 as copies of 5 to 8, which repeat its pattern) changes nothing.
                        Ctl(Of TextBox)(ai, "TextBox1").Text = "3"
                        Ctl(Of TextBox)(ai, "TextBox2").Text = "5"
                        Game.Click(ai, "Button1")
                        Dim older = Ctl(Of Label)(ai, "Label1").Text
                        Dim grid = Game.Grid(w)
                        For c = 4 To 3 + g.Count
                            ' Row 0's main numbers become 01 to Count, for example 01 to 06 when
                            ' Count is 6.
                            grid.Rows(0).Cells(c).Value = (c - 3).ToString("00")
                            For r = 1 To 4
                                grid.Rows(r).Cells(c).Value = grid.Rows(r + 4).Cells(c).Value
                            Next
                        Next
                        ' The same prediction is asked again after the grid has been rewritten.
                        Game.Click(ai, "Button1")
                        Assert.Equal(older, Ctl(Of Label)(ai, "Label1").Text)
                    End Sub)
            End Sub))
    End Sub

    ''' <summary>ｱﾐﾀﾞｸｼﾞ: a top number shows where it lands, the bottom one where it came from.</summary>
    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub LadderLeadsBothWays(name As String)
        Dim g = Game.Of(name)
        Run(Sub() g.Open(
            Sub(w)
                Dim amd = If(name = "LOT7", Forms.FrmAmd7, If(name = "LOT6", CType(Forms.FrmAmd6, Form), Forms.FrmAmd5))
                Modal(amd, Sub() Game.Click(w, "Button11"),
                    Sub()
                        ' The form is held as Object so its lb, lz, lx and rn members are reached
                        ' by late binding.
                        Dim a As Object = amd
                        ' Clicking top number 3 writes, in lz(3), the bottom number it lands on.
                        Raise(a.lb(3), "Click")
                        Dim landed = CInt(a.lz(3).Text)
                        Assert.Equal(Color.Blue, a.lx(landed).BackColor)
                        ' Button2 clears the selection and resets Label1.
                        Game.Click(amd, "Button2")
                        Assert.Equal(Color.White, a.lb(3).BackColor)
                        Assert.Equal("購入番号：", Ctl(Of Label)(amd, "Label1").Text)
                        ' Clicked where the bottom number is shown: no picture lies over it.
                        Dim bottom As Label = a.lx(landed)
                        ' The point 10, 10 inside the bottom label is used to find the control
                        ' there, as the click target.
                        Raise(amd.GetChildAtPoint(bottom.Location + New Size(10, 10)), "Click")
                        Assert.Equal(Color.Blue, a.lb(3).BackColor)
                        Assert.Equal(landed.ToString("00"), a.lz(3).Text)
                        ' rn is cloned so a change made in place to the array still shows as
                        ' different after Button1.
                        Dim before = CType(a.rn, Integer(,)).Clone()
                        Game.Click(amd, "Button1")
                        Assert.NotEqual(before, a.rn)
                        ' Button1 also clears the current selection.
                        Assert.Equal(Color.White, a.lb(3).BackColor)
                    End Sub)
            End Sub))
    End Sub

    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub BuyOpensPurchasesForThisGameAndNextDraw(name As String)
        Dim g = Game.Of(name)
        Run(Sub() g.Open(
            Sub(w)
                Modal(Forms.FrmBuyLot, Sub() Game.Click(w, "Button9"),
                    Sub()
                        ' The purchase form opens preset to this game and to the draw after the
                        ' stored maximum.
                        Assert.Equal(name, Forms.FrmBuyLot.ComboBox1.Text)
                        Assert.Equal((CInt(Query("SELECT MAX(NUM) FROM " & g.Table)(0)) + 1).ToString, Forms.FrmBuyLot.TextBox60.Text)
                    End Sub)
            End Sub))
    End Sub

    ''' <summary>購入 from a game with no draws: 抽選回数 0, and 更新 still stores the ticket.</summary>
    <Fact>
    Public Sub BuyFromAGameWithNoDrawsStillStoresATicket()
        Dim g = Game.Of("LOT7")
        Run(Sub() g.Open(
            Sub(w)
                ' Fresh runs with the game window already open, and the purchase form then shows 0
                ' as the draw number.
                g.Fresh()
                Modal(Forms.FrmBuyLot, Sub() Game.Click(w, "Button9"),
                    Sub()
                        Dim buy = Forms.FrmBuyLot
                        Assert.Equal("0", buy.TextBox60.Text)
                        buy.TextBox60.Text = "5"
                        ' Clicks Lb1 to Lb7 to pick seven numbers.
                        For n = 1 To 7
                            Raise(Ctl(Of Label)(buy, "Lb" & n), "Click")
                        Next
                        buy.Button3.PerformClick()
                    End Sub)
            End Sub))
        ' The ticket is stored under KBN 7 with draw 5, and its seventh number is 7.
        Assert.Equal({"1"}, Query("SELECT COUNT(*) FROM MYNO WHERE KBN = 7 AND NUM = 5 AND NO7 = 7"))
        ' The ticket is removed again so the MYNO table stays unchanged.
        Query("DELETE FROM MYNO WHERE KBN = 7 AND NUM = 5")
    End Sub
End Class
