Partial Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnXCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXSaveAddNew As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents btnXDelete As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXNewPO As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSOFOnly As DevComponents.DotNetBar.ButtonItem
    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboLaboratory As System.Windows.Forms.ComboBox
    Friend WithEvents txtPurchaseOrderNo As System.Windows.Forms.TextBox
    Friend WithEvents lblPO As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents grid_Samples As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnXSaveOrder As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXPrintSOF As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXAddBarcode As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXSaveBarcode As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SuperTabControl1 As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents dteSampleDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents lblSampleDate As System.Windows.Forms.Label
    Friend WithEvents cboPaddock As System.Windows.Forms.ComboBox
    Friend WithEvents lblPaddock As System.Windows.Forms.Label
    Friend WithEvents cboFarm As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cboTradingName As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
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
End Class
