Module SubFile

    Sub WriteLog(Log As String, Msg As String, Optional appendflg As Boolean = True)
        ' Appends Msg to the file Log, or replaces the file when appendflg is False.
        Using sw As New IO.StreamWriter(Log, appendflg, System.Text.Encoding.GetEncoding("shift_jis"))
            sw.Write(Msg)
        End Using
    End Sub

    'カウントダウン用
    Public Sub checkCount()

        ' Counts only while Label1 is shown, and the app exits once kencnt drops below 1. The count
        ' left and today's date are stored for FrmMain_Load, so the limit holds for the whole day.
        If FrmMain.Label1.Visible = True Then
            FrmMain.kencnt -= 1
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Lottery", "Count", FrmMain.kencnt)
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Lottery", "Date", Format(Now, "yyyyMMdd"))
            If FrmMain.kencnt < 1 Then
                ' Mono's Application.Exit inside a ShowDialog ends only that loop, so the process
                ' is ended here unless a window refused to close.
                Dim ce As New System.ComponentModel.CancelEventArgs
                Application.Exit(ce)
                If Not ce.Cancel Then End
            End If
        End If
    End Sub

End Module
