''' <summary>
''' The menu: start, trial limit, licence registration, windows.
''' </summary>
Public Class MenuTests
    <Fact>
    Public Sub StartShowsTrialAndMakesTheDatabase()
        Run(Sub()
                Dim m = Forms.FrmMain
                ' At start the trial text, Label2 and the registration button are shown, and
                ' Label3 is hidden.
                Assert.True(m.Label1.Visible)
                Assert.Equal("評価版です。", m.Label1.Text)
                Assert.True(m.Label2.Visible)
                Assert.True(m.Button4.Visible)
                Assert.False(m.Label3.Visible)
            End Sub)
        ' Starting creates these five SQLite tables.
        Assert.Equal({"lot5", "lot6", "lot7", "myno", "roku"},
            Query("SELECT name FROM sqlite_master WHERE type = ? ORDER BY name", "table"))
        ' The count equals the number of days from the first to the last date, so roku has one row
        ' per day, none missing or repeated.
        Assert.Equal({"11323", "2000-01-01", "2030-12-31"},
            Query("SELECT COUNT(*) FROM roku UNION ALL SELECT MIN(ymd) FROM roku UNION ALL SELECT MAX(ymd) FROM roku"))
    End Sub

    ''' <summary>
    ''' The old calendar behind 六曜: a plain date, one before the old new year, one in a leap month.
    ''' </summary>
    <Theory>
    <InlineData("2024-01-01", "月赤口", "旧暦 2023/11/20")>
    <InlineData("2025-01-28", "火仏滅", "旧暦 2024/12/29")>
    <InlineData("2023-03-22", "水友引", "旧暦 2023/12/1")>
    Public Sub RokuHoldsTheOldCalendarsDay(day As String, wekRok As String, old As String)
        ' wek and rok are joined into one text, so one compare checks both.
        Assert.Equal({wekRok}, Query("SELECT wek || rok FROM roku WHERE ymd = ?", day))
        Dim d = Date.Parse(day)
        ' SubDate reads its input from shared fields, so all three must be set before New2Old,
        ' which writes its answer to ANS1.
        SubDate.SYY = d.Year
        SubDate.SMM = d.Month
        SubDate.SDD = d.Day
        SubDate.New2Old()
        Assert.Equal(old, SubDate.ANS1)
    End Sub

    ''' <summary>
    ''' Each search of each window counts the trial down by one and stores the count left with
    ''' today's date, which the next start of the day goes on from.
    ''' </summary>
    <Theory, InlineData("LOT7"), InlineData("LOT6"), InlineData("MINI")>
    Public Sub TrialCountsEverySearchDown(name As String)
        Dim g = Game.Of(name)
        Dim counts As New List(Of Integer)
        Run(Sub() g.Open(
            Sub(w)
                ' Numbers are chosen in ComboBox2 and ComboBox3, so the Button3 and Button4
                ' searches have something to search for.
                Ctl(Of ComboBox)(w, "ComboBox2").SelectedIndex = 1
                Ctl(Of ComboBox)(w, "ComboBox3").SelectedIndex = 2
                counts.Add(Forms.FrmMain.kencnt)
                For Each search In {"Button1", "Button3", "Button4", "Button7"}
                    Game.Click(w, search)
                    counts.Add(Forms.FrmMain.kencnt)
                Next
            End Sub))
        ' Each of the four searches lowers kencnt by exactly one: c, c−1, c−2, c−3, c−4.
        Assert.Equal(Enumerable.Range(0, 5).Select(Function(i) counts(0) - i), counts)
        Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Lottery")
            ' The registry holds the last count and today's date as yyyyMMdd.
            Assert.Equal(counts.Last(), key.GetValue("Count"))
            Assert.Equal(Format(Now, "yyyyMMdd"), key.GetValue("Date"))
        End Using
    End Sub

    ''' <summary>
    ''' Without the trial labels a search does not count; at the last count a search exits.
    ''' </summary>
    <Fact>
    Public Sub TrialLimitCountsOnlyInTrialAndExitsBelowOne()
        Dim reason As CloseReason = CloseReason.None
        Run(Sub() Game.Of("LOT6").Open(
            Sub(w)
                Dim m = Forms.FrmMain
                Dim left = m.kencnt
                ' Label1 is hidden only around this click, so the search runs as if not in trial
                ' mode.
                m.Label1.Visible = False
                Game.Click(w, "Button1")
                m.Label1.Visible = True
                Assert.Equal(left, m.kencnt)
                ' The exit is asked of the open windows; it is refused here so the run goes on.
                Dim refuse As FormClosingEventHandler = Sub(s, e)
                                                            reason = e.CloseReason
                                                            e.Cancel = True
                                                        End Sub
                AddHandler m.FormClosing, refuse
                AddHandler w.FormClosing, refuse
                ' With one search left, the next search brings the count to 0 and calls for an
                ' application exit.
                m.kencnt = 1
                Game.Click(w, "Button1")
                RemoveHandler m.FormClosing, refuse
                RemoveHandler w.FormClosing, refuse
                Assert.Equal(0, m.kencnt)
                ' Restores the count so later tests start with the same trial state.
                m.kencnt = left
            End Sub))
        Assert.Equal(CloseReason.ApplicationExitCall, reason)
    End Sub

    ''' <summary>
    ''' Snapshots every value under the key as text, so registry contents before and after can be
    ''' compared.
    ''' </summary>
    Private Shared Function Licence() As Dictionary(Of String, String)
        Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Lottery")
            Return key.GetValueNames().ToDictionary(Function(n) n, Function(n) CStr(key.GetValue(n)))
        End Using
    End Function

    ''' <summary>
    ''' Opens the registration form through Button4, fills the three fields and submits them.
    ''' </summary>
    Private Shared Sub Register(name As String, mail As String, key As String)
        Modal(Forms.FrmHelp, Sub() Forms.FrmMain.Button4.PerformClick(),
            Sub()
                Forms.FrmHelp.TextBox1.Text = name
                Forms.FrmHelp.TextBox2.Text = mail
                Forms.FrmHelp.TextBox3.Text = key
                Forms.FrmHelp.Button1.PerformClick()
            End Sub)
    End Sub

    ''' <summary>A wrong key is refused and nothing is stored (no right key is made anywhere).</summary>
    <Fact>
    Public Sub LicenceRefusesAWrongKey()
        Dim before = Licence()
        Messages.Clear()
        Run(Sub() Register("Taro", "taro@example.jp", "WRONGKEY"))
        Assert.Equal({"ライセンスキーが違います"}, Messages)
        Assert.Equal(before, Licence())
    End Sub

    <Fact>
    Public Sub LicenceRefusesAnEmptyField()
        Dim before = Licence()
        Messages.Clear()
        Run(Sub()
                Register("", "taro@example.jp", "WRONGKEY")
                ' A mail of a single space is refused just like an empty field.
                Register("Taro", " ", "WRONGKEY")
                Register("Taro", "taro@example.jp", "")
            End Sub)
        ' Each of the three attempts gives the same message once.
        Assert.Equal(Enumerable.Repeat("名前・メール・ライセンスキーを入力してください", 3), Messages)
        Assert.Equal(before, Licence())
    End Sub

    <Fact>
    Public Sub MenuOpensEachWindow()
        Dim opened As New List(Of String)
        Run(Sub()
                Dim m = Forms.FrmMain
                For Each pair In {(m.Button2, CType(Forms.FrmLot7, Form)), (m.Button3, Forms.FrmLot6),
                                  (m.Button1, Forms.FrmLOT5), (m.Button5, Forms.FrmBuyLot)}
                    Dim f = pair.Item2
                    ' A form is recorded only if it is visible when the modal body runs, so a form
                    ' that never opened leaves a gap in the list.
                    Modal(f, Sub() pair.Item1.PerformClick(), Sub() If f.Visible Then opened.Add(f.Name))
                Next
            End Sub)
        Assert.Equal({"FrmLot7", "FrmLot6", "FrmLOT5", "FrmBuyLot"}, opened)
    End Sub
End Class
