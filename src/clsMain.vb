' Declares clsMain with an empty body; the imports add nothing to it by themselves.
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports C1.Win.C1Spell

Class clsMain


End Class
