''' <summary>
''' 登録 in FrmLOT5: FrmReg7's dialog for MINI (five main numbers, one bonus).
''' </summary>
Public Class FrmReg5
    Inherits FrmReg7

    Public Sub New()
        TBL = "LOT5"
        NUM_CNT = 5
        BO_CNT = 1
        Text = "MINI 登録"
    End Sub
End Class
