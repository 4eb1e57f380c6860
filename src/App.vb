Imports System.Windows.Forms

Imports SoilMate.Data

Imports DevComponents.DotNetBar

Imports C1.Win.C1Spell
Imports C1.C1Zip
Imports C1.C1Excel

#Region "MainApp"

Partial Class App

End Class

#End Region
