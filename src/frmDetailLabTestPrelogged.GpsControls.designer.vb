Partial Class frmDetailLabTestPrelogged
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblNConcentration As System.Windows.Forms.Label
    Friend WithEvents text_IrrigationVolume As System.Windows.Forms.TextBox
    Friend WithEvents Combo_Irrigation As System.Windows.Forms.ComboBox
    Friend WithEvents lblVolume As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Combo_MillByProductRate As System.Windows.Forms.ComboBox
    Friend WithEvents combo_millbyproduct As System.Windows.Forms.ComboBox
    Friend WithEvents lblAppRate As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents button_DeselectPaddock As System.Windows.Forms.Button
    Friend WithEvents button_SelectPaddock As System.Windows.Forms.Button
    Friend WithEvents lbxSelectedPaddocks As System.Windows.Forms.ListBox
    Friend WithEvents lbxPaddocks As System.Windows.Forms.ListBox
    Friend WithEvents group_GPSLabTest As System.Windows.Forms.GroupBox
    Friend WithEvents label_Format As System.Windows.Forms.Label
    Friend WithEvents text_Format As System.Windows.Forms.TextBox
    Friend WithEvents label_Grid As System.Windows.Forms.Label
    Friend WithEvents text_Grid As System.Windows.Forms.TextBox
    Friend WithEvents label_Datum As System.Windows.Forms.Label
    Friend WithEvents text_Datum As System.Windows.Forms.TextBox
    Friend WithEvents label_EastingNorthingZone As System.Windows.Forms.Label
    Friend WithEvents text_EastingNorthingZone As System.Windows.Forms.TextBox
    Friend WithEvents label_LongitudeGPS As System.Windows.Forms.Label
    Friend WithEvents text_LongitudeGPS As System.Windows.Forms.TextBox
    Friend WithEvents label_LatitudeGPS As System.Windows.Forms.Label
    Friend WithEvents text_LatitudeGPS As System.Windows.Forms.TextBox
    Friend WithEvents group_LabResults As System.Windows.Forms.GroupBox
End Class
