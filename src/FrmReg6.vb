''' <summary>
''' 登録 in FrmLot6: FrmReg7's dialog for LOT6 (six main numbers, one bonus).
''' </summary>
Public Class FrmReg6
    Inherits FrmReg7

    Public Sub New()
        TBL = "LOT6"
        NUM_CNT = 6
        BO_CNT = 1
        Text = "LOT6 登録"
    End Sub
End Class
