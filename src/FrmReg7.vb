Imports System.Data.SQLite

''' <summary>
''' 登録 in FrmLot7: registers one new draw and closes with OK, and the caller reloads its grid.
''' FrmReg6 and FrmReg5 run the same dialog for LOT6 and MINI.
''' </summary>
Public Class FrmReg7
    ''' <summary>
    ''' Subclasses set these in their constructors, before Load reads them. TBL is pasted straight
    ''' into the SQL text.
    ''' </summary>
    Protected TBL As String = "LOT7"
    Protected NUM_CNT As Integer = 7
    Protected BO_CNT As Integer = 2

    ''' <summary>
    ''' Indexes 0 to NUM_CNT - 1 are the main numbers, the rest the bonus numbers.
    ''' </summary>
    Private tb() As TextBox

    Private Sub FrmReg7_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' One box per number: main numbers go in the row at y = 70 and bonuses at y = 100, 34 px
        ' apart. For LOT7 the second bonus sits at x = 124.
        ReDim tb(NUM_CNT + BO_CNT - 1)
        For i = 0 To tb.Length - 1
            tb(i) = New TextBox
            tb(i).Name = "TextBox" & (i + 2)
            tb(i).Width = 30
            tb(i).TextAlign = HorizontalAlignment.Center
            If i < NUM_CNT Then
                tb(i).Location = New Point(90 + i * 34, 70)
            Else
                tb(i).Location = New Point(90 + (i - NUM_CNT) * 34, 100)
            End If
            tb(i).TabIndex = 10 + i
            Me.Controls.Add(tb(i))
        Next

        ' 次の抽選回数
        Dim con As SQLiteConnection = SubSQLite.CreateDatabase("Lottery.db")
        Try
            SubSQLite.OpenDatabase(con)
            Using cmd As SQLiteCommand = con.CreateCommand()
                ' IFNULL makes an empty table propose draw 1; otherwise the proposal is the
                ' largest stored NUM plus one.
                cmd.CommandText = "SELECT IFNULL(MAX(NUM), 0) + 1 FROM " & TBL
                TextBox1.Text = cmd.ExecuteScalar().ToString
            End Using
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            SubSQLite.CloseDatabase(con)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim num As Integer
        Dim no(tb.Length - 1) As Integer
        ' Uses And, not AndAlso, so every box is still parsed after a failure, and any failure
        ' leaves ok False.
        Dim ok As Boolean = Integer.TryParse(TextBox1.Text, num)
        For i = 0 To tb.Length - 1
            ok = ok And Integer.TryParse(tb(i).Text, no(i))
        Next
        If Not ok Then
            MessageBox.Show(Me, "数字を入力してください", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' The パターン SQL needs NO1 < NO2 < …
        Array.Sort(no, 0, NUM_CNT)

        Dim con As SQLiteConnection = SubSQLite.CreateDatabase("Lottery.db")
        Try
            SubSQLite.OpenDatabase(con)
            Using cmd As SQLiteCommand = con.CreateCommand()
                cmd.Parameters.AddWithValue("@num", num)
                cmd.CommandText = "SELECT COUNT(*) FROM " & TBL & " WHERE NUM = @num"
                ' Returning here still runs Finally. DialogResult stays None, so the dialog stays
                ' open for another draw number. The @num parameter is kept for the insert.
                If CInt(cmd.ExecuteScalar()) > 0 Then
                    MessageBox.Show(Me, "第" & num & "回は登録済みです", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If

                Dim cols As String = "num, ymd"
                Dim vals As String = "@num, date(@ymd)"
                cmd.Parameters.AddWithValue("@ymd", Format(DateTimePicker1.Value, "yyyy-MM-dd"))
                For i = 0 To tb.Length - 1
                    ' Index 0 maps to no1; for LOT7, indexes 7 and 8 map to bo1 and bo2.
                    Dim col As String = If(i < NUM_CNT, "no" & (i + 1), "bo" & (i - NUM_CNT + 1))
                    cols &= ", " & col
                    vals &= ", @" & col
                    cmd.Parameters.AddWithValue("@" & col, no(i))
                Next
                ' For MINI the columns are num, ymd, no1 to no5 and bo1, each with a parameter of
                ' the same name.
                cmd.CommandText = "insert into " & TBL & " ( " & cols & " ) values (" & vals & ")"
                cmd.ExecuteNonQuery()
            End Using
            ' Reached only when nothing above threw. A database error is only written to the
            ' console and leaves the dialog open.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            SubSQLite.CloseDatabase(con)
        End Try
    End Sub

    Private Sub FrmReg7_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        MyBase.Dispose()
    End Sub
End Class
