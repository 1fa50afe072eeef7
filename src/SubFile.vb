Module SubFile

    Sub WriteLog(Log As String, Msg As String, Optional appendflg As Boolean = True)
        ' Appends Msg to the file Log, or replaces the file when appendflg is False.
        Using sw As New IO.StreamWriter(Log, appendflg, System.Text.Encoding.GetEncoding("shift_jis"))
            sw.Write(Msg)
        End Using
    End Sub

    'カウントダウン用
    Public Sub checkCount()

        ' Counts only while Label1 is shown, and the app exits once kencnt drops below 1.
        If FrmMain.Label1.Visible = True Then
            FrmMain.kencnt -= 1
            If FrmMain.kencnt < 1 Then
                Application.Exit()
            End If
        End If
    End Sub

End Module
