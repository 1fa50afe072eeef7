Module Program
    ' Runs FrmMain's default instance, the one SubFile.checkCount reads.
    Sub Main()
        Application.Run(FrmMain)
    End Sub
End Module
