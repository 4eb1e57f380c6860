Partial Class frmDetailLabTestPrelogged2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents text_Description As System.Windows.Forms.TextBox
    Friend WithEvents label_Description As System.Windows.Forms.Label
    Friend WithEvents button_Cancel As System.Windows.Forms.Button
    Friend WithEvents button_Ok As System.Windows.Forms.Button
    Friend WithEvents text_Barcode As System.Windows.Forms.TextBox
    Friend WithEvents label_Barcode As System.Windows.Forms.Label
    Friend WithEvents combo_PUm1PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm1PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents group_PastPaddockCrop As System.Windows.Forms.GroupBox
    Friend WithEvents combo_PUm2PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm3PastPaddockCropID As System.Windows.Forms.ComboBox
    Friend WithEvents label_PUm2PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents label_PUm3PastPaddockCropID As System.Windows.Forms.Label
    Friend WithEvents combo_PUm3ManureTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm2ManureTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm1ManureTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm4ManureTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents group_Manure As System.Windows.Forms.GroupBox
    Friend WithEvents label_PUm4ManureTypeID As System.Windows.Forms.Label
    Friend WithEvents label_PUm3ManureTypeID As System.Windows.Forms.Label
    Friend WithEvents label_PUm2ManureTypeID As System.Windows.Forms.Label
    Friend WithEvents label_PUm1ManureTypeID As System.Windows.Forms.Label
    Friend WithEvents combo_PUm4ManureApplicationID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm3ManureApplicationID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm2ManureApplicationID As System.Windows.Forms.ComboBox
    Friend WithEvents combo_PUm1ManureApplicationID As System.Windows.Forms.ComboBox
    Friend WithEvents label_ManureType As System.Windows.Forms.Label
    Friend WithEvents label_ManureApplication As System.Windows.Forms.Label
    Friend WithEvents button_EvaluationSelect As System.Windows.Forms.Button
    Friend WithEvents text_Organisation As System.Windows.Forms.TextBox
    Friend WithEvents label_Organisation As System.Windows.Forms.Label
    Friend WithEvents combo_PaddockSection As System.Windows.Forms.ComboBox
    Friend WithEvents text_Farm As System.Windows.Forms.TextBox
    Friend WithEvents label_Farm As System.Windows.Forms.Label
    Friend WithEvents text_Paddock As System.Windows.Forms.TextBox
    Friend WithEvents label_Paddock As System.Windows.Forms.Label
    Friend WithEvents text_Evaluation As System.Windows.Forms.TextBox
    Friend WithEvents label_Evaluation As System.Windows.Forms.Label
    Friend WithEvents label_GrowingSeason As System.Windows.Forms.Label
    Friend WithEvents label_PaddockSection As System.Windows.Forms.Label
    Friend WithEvents error_Detail As System.Windows.Forms.ErrorProvider
    Friend WithEvents text_GrowingSeasonYear As System.Windows.Forms.TextBox
    Friend WithEvents combo_GrowingSeasonSeason As System.Windows.Forms.ComboBox
    Friend WithEvents grid_AdvancedLabTestResults As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grid_AdvancedLabTests As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents button_LabResultUp As System.Windows.Forms.Button
    Friend WithEvents button_LabResultRemove As System.Windows.Forms.Button
    Friend WithEvents button_LabResultAdd As System.Windows.Forms.Button
    Friend WithEvents button_LabResultDown As System.Windows.Forms.Button
    Friend WithEvents label_Associate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents group_FarmPaddock As System.Windows.Forms.GroupBox
    Friend WithEvents button_FarmPaddockAdd As System.Windows.Forms.Button
    Friend WithEvents button_FarmPaddockSelect As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents text_PUm1ManureRate As System.Windows.Forms.TextBox
    Friend WithEvents text_PUm2ManureRate As System.Windows.Forms.TextBox
    Friend WithEvents text_PUm3ManureRate As System.Windows.Forms.TextBox
    Friend WithEvents text_PUm4ManureRate As System.Windows.Forms.TextBox
    Friend WithEvents label_BarcodeMatch As System.Windows.Forms.Label
    Friend WithEvents group_GrainSample As System.Windows.Forms.GroupBox
    Friend WithEvents Label_GrainHarvestDate As System.Windows.Forms.Label
    Friend WithEvents Label_GrainPlantingDate As System.Windows.Forms.Label
    Friend WithEvents Label_GrainSampleDate As System.Windows.Forms.Label
End Class
