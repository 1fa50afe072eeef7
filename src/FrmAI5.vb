''' <summary>
''' 当ｸﾞﾗﾌ in FrmLOT5: FrmAI7's prediction and graph on MINI's grid (five numbers of 1 to 31).
''' </summary>
Public Class FrmAI5
    Inherits FrmAI7

    Public Sub New()
        MAX_NUM = 31
        NUM_CNT = 5
        Text = "MINI 当たりグラフ"
        BackColor = Color.FromArgb(255, 255, 192)
    End Sub

    Protected Overrides Function Grid() As DataGridView
        Return FrmLOT5.DataGridView1
    End Function
End Class
