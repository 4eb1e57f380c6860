Partial Class frmPurchaseOrderDetail1
    Inherits System.Windows.Forms.Form

    Friend WithEvents c1cboPaddock As C1.Win.C1List.C1Combo
    Friend WithEvents lblPaddock As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnXNewPaddock As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkFav As System.Windows.Forms.CheckBox
    Friend WithEvents btnXFindPaddock As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cboPaddock As System.Windows.Forms.ComboBox
    Friend WithEvents cboFarm As System.Windows.Forms.ComboBox
    Friend WithEvents cboTradingName As System.Windows.Forms.ComboBox
    Friend WithEvents txtPaddock As System.Windows.Forms.TextBox
    Friend WithEvents txtFarm As System.Windows.Forms.TextBox
    Friend WithEvents txtTradingName As System.Windows.Forms.TextBox
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnXSaveBarcode As DevComponents.DotNetBar.ButtonX

    Friend WithEvents SuperTabControl1 As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents dteSampleDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents lblSampleDate As System.Windows.Forms.Label
    Friend WithEvents grpBSoil As System.Windows.Forms.GroupBox
    Friend WithEvents lblSurface As System.Windows.Forms.Label
    Friend WithEvents radDeep As System.Windows.Forms.RadioButton
    Friend WithEvents radSurface As System.Windows.Forms.RadioButton
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cboProduct As System.Windows.Forms.ComboBox
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents lblBarcode As System.Windows.Forms.Label
    Friend WithEvents SuperTabItem1 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents grpSoilDepth As System.Windows.Forms.GroupBox
    Friend WithEvents txtBulkDensity As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtDepthTo As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtDepthFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents btnXEvalParam As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtCropInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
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
