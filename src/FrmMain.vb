Imports Microsoft.Win32
Imports System.Data.SQLite

Public Class FrmMain
    ''' <summary>
    ''' Starts at 50. For an unregistered copy, Load replaces it with the stored Count, but only
    ''' when the stored Date string equals today's yyyyMMdd.
    ''' </summary>
    Public kencnt As Integer = 50
    ''' <summary>
    ''' Load assigns this from SubSQLite.CreateDatabase and closes it again in Load's Finally block.
    ''' </summary>
    Public con As SQLiteConnection
    ''' <summary>
    ''' Shared text buffer that holds each statement Load builds and runs.
    ''' </summary>
    Public sql As String
    Public MasterKey As String = ""
    Friend Const hashkey As String = "owner@mail.example"
    ''' <summary>
    ''' Load reads each registry value with a fallback, writes the result back so the value exists
    ''' from then on, and picks the registered or unregistered layout. It then creates the tables
    ''' and fills roku once.
    ''' </summary>
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim nam As String
        Dim lic As Integer
        Dim kcn As Integer
        Dim dte As String
 
        Dim key As String
        Dim mail As String

        Try
            ' GetValue returns the default when only the value is missing, but Nothing when the
            ' Lottery key itself is absent. The check below covers that first-run case, and the
            ' SetValue after it creates the key, so later reads get their defaults.
            nam = Registry.GetValue("HKEY_CURRENT_USER\Software\Lottery", "Name", "dummy")
        Catch ex As Exception
            nam = "dummy"
        End Try
        If nam Is Nothing Then
            nam = "dummy"
        End If
        Registry.SetValue("HKEY_CURRENT_USER\Software\Lottery", "Name", nam)

        Try
            mail = Registry.GetValue("HKEY_CURRENT_USER\Software\Lottery", "Mail", "mailaddress@dummy.jp")
        Catch ex As Exception
            mail = "mailaddress@dummy.jp"
        End Try
        Registry.SetValue("HKEY_CURRENT_USER\Software\Lottery", "Mail", mail)

        Try
            ' The returned Object is converted to Integer late-bound, so a non-numeric stored
            ' value throws here and the Catch falls back to 0.
            lic = Registry.GetValue("HKEY_CURRENT_USER\Software\Lottery", "License", 0)
        Catch ex As Exception
            lic = 0
        End Try
        Registry.SetValue("HKEY_CURRENT_USER\Software\Lottery", "License", lic)


        Try
            kcn = Registry.GetValue("HKEY_CURRENT_USER\Software\Lottery", "Count", 50)
        Catch ex As Exception
            kcn = 50
        End Try
        Registry.SetValue("HKEY_CURRENT_USER\Software\Lottery", "Count", kcn)

        Try
            ' The default is today's date, so on a first run the stored Date equals today.
            dte = Registry.GetValue("HKEY_CURRENT_USER\Software\Lottery", "Date", Format(Now, "yyyyMMdd"))
        Catch ex As Exception
            dte = Format(Now, "yyyyMMdd")
        End Try
        Registry.SetValue("HKEY_CURRENT_USER\Software\Lottery", "Date", dte)

        Try
            key = Registry.GetValue("HKEY_CURRENT_USER\Software\Lottery", "Key", "XXXXXXXX")
        Catch ex As Exception
            key = "XXXXXXXX"
        End Try
        Registry.SetValue("HKEY_CURRENT_USER\Software\Lottery", "Key", key)

        ' Or evaluates both sides. The registered branch runs only when Key is no longer the
        ' placeholder and License is nonzero.
        If key = "XXXXXXXX" Or lic = 0 Then
            Label1.Visible = True
            Label2.Visible = True
            Label3.Visible = False
            Button4.Visible = True
            ' Both values were already written back above, so these reads return the stored values
            ' and not these defaults, even though Count's default here is 0 rather than 50.
            Dim dte2 As String = Registry.GetValue("HKEY_CURRENT_USER\Software\Lottery", "Date", Format(Now, "yyyyMMdd"))
            Dim kcn2 As Integer = Registry.GetValue("HKEY_CURRENT_USER\Software\Lottery", "Count", 0)
            ' Example: stored Count 12 with today's Date gives kencnt 12. A Date from any other
            ' day leaves kencnt at 50.
            If dte2 = Format(Now, "yyyyMMdd") Then
                kencnt = kcn2
            End If
        Else
            Label1.Visible = False
            Label2.Visible = False
            Dim nam2 As String = Registry.GetValue("HKEY_CURRENT_USER\Software\Lottery", "Name", "Unknown")
            Label3.Text = "User [ " & nam2 & " ] (Registed)"
            Label3.Visible = True
            Button4.Visible = False

        End If

        Dim cnt As Integer
        ' The connection is opened inside the Try, and the Finally closes it even when a statement
        ' fails partway.
        con = SubSQLite.CreateDatabase("Lottery.db")
        Try
            SubSQLite.OpenDatabase(con)
            ' LOT7
            Using cmd As SQLiteCommand = con.CreateCommand()
                ' "if not exists" lets every startup run these statements without failing on an
                ' existing database.
                sql = "create table if not exists lot7("
                sql &= "num integer primary key,"
                sql &= "ymd date,"
                sql &= "no1 int,"
                sql &= "no2 int,"
                sql &= "no3 int,"
                sql &= "no4 int,"
                sql &= "no5 int,"
                sql &= "no6 int,"
                sql &= "no7 int,"
                sql &= "bo1 int,"
                sql &= "bo2 int)"
                SubSQLite.ExecuteSQL(con, sql)
                sql = "create table if not exists lot6("
                sql &= "num integer primary key,"
                sql &= "ymd date,"
                sql &= "no1 int,"
                sql &= "no2 int,"
                sql &= "no3 int,"
                sql &= "no4 int,"
                sql &= "no5 int,"
                sql &= "no6 int,"
                sql &= "bo1 int)"
                SubSQLite.ExecuteSQL(con, sql)

                sql = "create table if not exists lot5("
                sql &= "num integer primary key,"
                sql &= "ymd date,"
                sql &= "no1 int,"
                sql &= "no2 int,"
                sql &= "no3 int,"
                sql &= "no4 int,"
                sql &= "no5 int,"
                sql &= "bo1 int)"
                SubSQLite.ExecuteSQL(con, sql)


                ' Unlike the lot tables, the number columns here default to 0, and hit defaults to
                ' -1 rather than 0.
                sql = "create table if not exists myno("
                sql &= "kid integer primary key,"
                sql &= "kbn integer,"
                sql &= "num integer,"
                sql &= "ymd date,"
                sql &= "no1 int default 0,"
                sql &= "no2 int default 0,"
                sql &= "no3 int default 0,"
                sql &= "no4 int default 0,"
                sql &= "no5 int default 0,"
                sql &= "no6 int default 0,"
                sql &= "no7 int default 0,"
                sql &= "ht1 int default 0,"
                sql &= "ht2 int default 0,"
                sql &= "ht3 int default 0,"
                sql &= "ht4 int default 0,"
                sql &= "ht5 int default 0,"
                sql &= "ht6 int default 0,"
                sql &= "ht7 int default 0,"
                sql &= "hit int default -1)"

                SubSQLite.ExecuteSQL(con, sql)
                ' ymd is the primary key, so each day can appear only once. The empty-table check
                ' below keeps a second fill from conflicting.
                sql = "create table if not exists roku("
                sql &= "ymd date primary key,"
                sql &= "wek text,"
                sql &= "rok text)"
                SubSQLite.ExecuteSQL(con, sql)
                ' 件数カウント
                cnt = 0
                sql = "SELECT COUNT(*) AS CNT FROM ROKU"
                cmd.CommandText = sql
                Dim reader As SQLiteDataReader = cmd.ExecuteReader()
                ' 読込み
                If reader.HasRows() Then
                    reader.Read()
                    cnt = reader("CNT")
                End If
                reader.Close()
                ' データがない場合（ROKUが空）
                If cnt = 0 Then
                    ' 年月日の生成
                    Dim yymmdd As Date = "2000/01/01"
                    ' The loop is inclusive of both ends, giving 31 years with 8 leap days, so it
                    ' inserts 11,323 rows.
                    Dim last As Date = "2030/12/31"
                    Dim youbi As String() = New String() {"日", "月", "火", "水", "木", "金", "土"}
                    ' 日次ループ
                    While yymmdd <= last
                        ' パラメータセット
                        SubDate.SYY = yymmdd.Year
                        ' SubDate works through shared fields. SYY, SMM and SDD must be set before
                        ' New2Old is called, and ANS16 is read only after it.
                        SubDate.SMM = yymmdd.Month
                        SubDate.SDD = yymmdd.Day
                        SubDate.New2Old()
                        ' DayOfWeek runs from Sunday = 0 to Saturday = 6, which matches the array
                        ' order.
                        Dim wek As String = youbi(yymmdd.DayOfWeek)
                        Dim rok As String = SubDate.ANS16
                        ' The stored key is built as zero-padded yyyy-MM-dd from the SubDate
                        ' fields read after the conversion, and date(@ymd) in SQLite expects that
                        ' form.
                        Dim day As String = SubDate.SYY.ToString("0000") & "-" & SubDate.SMM.ToString("00") & "-" & SubDate.SDD.ToString("00")
                        ' Insert
                        sql = "insert into roku(ymd,wek,rok) values("
                        sql &= "date(@ymd),"
                        sql &= "@wek,"
                        sql &= "@rok)"
                        cmd.CommandText = sql
                        ' The same command is reused on every pass, so the old parameters are
                        ' cleared first. Otherwise AddWithValue would add duplicate names.
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@ymd", day)
                        cmd.Parameters.AddWithValue("@wek", wek)
                        cmd.Parameters.AddWithValue("@rok", rok)
                        cmd.ExecuteNonQuery()
                        ' 次日へ
                        yymmdd = DateAdd(DateInterval.Day, 1, yymmdd)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' Errors are only written to the console. Load still completes and the form is shown.
            Console.WriteLine(ex.Message)
        Finally
            SubSQLite.CloseDatabase(con)
        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The dialog is modal and owned by this form. Control returns here only after it closes.
        FrmLot6.ShowDialog(Me)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        FrmLot7.ShowDialog(Me)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        FrmLOT5.ShowDialog(Me)
    End Sub


    ''' <summary>
    ''' Button4 is shown only in the unregistered layout. Any exception from the help dialog is
    ''' swallowed silently.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Try
            FrmHelp.ShowDialog(Me)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Like the other buttons, this opens its dialog modally with this form as owner.
        FrmBuyLot.ShowDialog(Me)
    End Sub

End Class
