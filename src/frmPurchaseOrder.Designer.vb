Partial Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

    Friend WithEvents grid_Samples As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnXSaveOrder As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXPrintSOF As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXAddBarcode As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXExit As DevComponents.DotNetBar.ButtonX

End Class
