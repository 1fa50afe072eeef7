Module common
    ''' <summary>
    ''' Game chosen for FrmBuyLot: 5 MINI, 6 LOT6, 7 LOT7, set by the game windows before they open it.
    ''' </summary>
    Public buy As Integer
End Module
