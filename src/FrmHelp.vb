''' <summary>
''' ライセンス登録: stores Name, Mail, Key and License=1 under HKCU\Software\Lottery, which
''' FrmMain_Load reads at the next start, when the key matches the one derived from the mail.
''' </summary>
Public Class FrmHelp
    Const REG_KEY As String = "HKEY_CURRENT_USER\Software\Lottery"

    ''' <summary>
    ''' The key for a mail address: the first eight hex digits of the MD5 of the mail followed by
    ''' FrmMain's hashkey.
    ''' </summary>
    Private Function MailKey(mail As String) As String
        Using md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            Dim hash() As Byte = md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(mail & FrmMain.hashkey))
            Return BitConverter.ToString(hash).Replace("-", "").Substring(0, 8)
        End Using
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim nam As String = Trim(TextBox1.Text)
        Dim mail As String = Trim(TextBox2.Text)
        Dim key As String = Trim(TextBox3.Text)
        If nam = "" Or mail = "" Or key = "" Then
            MessageBox.Show(Me, "名前・メール・ライセンスキーを入力してください", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        If key <> MailKey(mail) Then
            MessageBox.Show(Me, "ライセンスキーが違います", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Microsoft.Win32.Registry.SetValue(REG_KEY, "Name", nam)
        Microsoft.Win32.Registry.SetValue(REG_KEY, "Mail", mail)
        Microsoft.Win32.Registry.SetValue(REG_KEY, "Key", key)
        Microsoft.Win32.Registry.SetValue(REG_KEY, "License", 1)
        MessageBox.Show(Me, "ライセンスを登録しました。次回の起動から有効です。", "ライセンス登録", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Close()
    End Sub

    Private Sub FrmHelp_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        MyBase.Dispose()
    End Sub
End Class
