Partial Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents btnXExit As DevComponents.DotNetBar.ButtonX

End Class
