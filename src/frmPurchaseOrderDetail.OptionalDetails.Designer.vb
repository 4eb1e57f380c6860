Partial Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtInterestRate As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtTargetYieldHigh As System.Windows.Forms.TextBox
    Friend WithEvents txtTargetYieldLow As System.Windows.Forms.TextBox
    Friend WithEvents txtYVWA As System.Windows.Forms.TextBox
    Friend WithEvents chkYVWA As System.Windows.Forms.CheckBox
    Friend WithEvents text_GrainTargetOilHigh As System.Windows.Forms.TextBox
    Friend WithEvents text_GrainTargetOilLow As System.Windows.Forms.TextBox
    Friend WithEvents text_GrainTargetOil As System.Windows.Forms.TextBox
    Friend WithEvents lblTargetOil As System.Windows.Forms.Label
    Friend WithEvents grid_GPS As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents text_OverrideNTransferEfficiencyHigh As System.Windows.Forms.TextBox
    Friend WithEvents text_OverrideNTransferEfficiencyLow As System.Windows.Forms.TextBox
    Friend WithEvents label_OverrideNTransferEfficiency As System.Windows.Forms.Label
    Friend WithEvents text_OverrideNTransferEfficiency As System.Windows.Forms.TextBox

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnXSaveBarcode As DevComponents.DotNetBar.ButtonX
    Friend WithEvents stSuperTab As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents grpSoilDepth As System.Windows.Forms.GroupBox
    Friend WithEvents txtBulkDensity As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents btnXEvalParam As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtCropInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents SuperTabItem2 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents text_EastingNorthingZone As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents text_Grid As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents text_Datum As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents text_Format As System.Windows.Forms.TextBox
    Friend WithEvents lbl_LongitudeGPS As System.Windows.Forms.Label
    Friend WithEvents text_LongitudeGPS As System.Windows.Forms.TextBox
    Friend WithEvents text_LatitudeGPS As System.Windows.Forms.TextBox
    Friend WithEvents lbl_LatitudeGPS As System.Windows.Forms.Label
End Class
