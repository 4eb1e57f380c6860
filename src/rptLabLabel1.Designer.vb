Imports DataDynamics.ActiveReports 
Imports DataDynamics.ActiveReports.Document 

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptLabLabel1
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptLabLabel1))
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.txtLaboratory = New DataDynamics.ActiveReports.TextBox
        Me.txtAddr1 = New DataDynamics.ActiveReports.TextBox
        Me.txtAddr2 = New DataDynamics.ActiveReports.TextBox
        Me.txtAddr3 = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtLaboratory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddr3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail1
        '
        Me.Detail1.CanGrow = False
        Me.Detail1.ColumnCount = 3
        Me.Detail1.ColumnDirection = DataDynamics.ActiveReports.ColumnDirection.AcrossDown
        Me.Detail1.ColumnSpacing = 0.2!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtLaboratory, Me.txtAddr1, Me.txtAddr2, Me.txtAddr3})
        Me.Detail1.Height = 0.96!
        Me.Detail1.Name = "Detail1"
        '
        'txtLaboratory
        '
        Me.txtLaboratory.Border.BottomColor = System.Drawing.Color.Black
        Me.txtLaboratory.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLaboratory.Border.LeftColor = System.Drawing.Color.Black
        Me.txtLaboratory.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLaboratory.Border.RightColor = System.Drawing.Color.Black
        Me.txtLaboratory.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLaboratory.Border.TopColor = System.Drawing.Color.Black
        Me.txtLaboratory.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLaboratory.Height = 0.1875!
        Me.txtLaboratory.Left = 0.03125!
        Me.txtLaboratory.Name = "txtLaboratory"
        Me.txtLaboratory.Style = "text-align: center; font-weight: bold; font-size: 9.5pt; "
        Me.txtLaboratory.Text = "txtLaboratory"
        Me.txtLaboratory.Top = 0.09375!
        Me.txtLaboratory.Width = 2.4375!
        '
        'txtAddr1
        '
        Me.txtAddr1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAddr1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddr1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAddr1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddr1.Border.RightColor = System.Drawing.Color.Black
        Me.txtAddr1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddr1.Border.TopColor = System.Drawing.Color.Black
        Me.txtAddr1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddr1.Height = 0.1875!
        Me.txtAddr1.Left = 0.03125!
        Me.txtAddr1.Name = "txtAddr1"
        Me.txtAddr1.Style = "text-align: center; font-size: 9pt; "
        Me.txtAddr1.Text = "txtAddr1"
        Me.txtAddr1.Top = 0.2812501!
        Me.txtAddr1.Width = 2.4375!
        '
        'txtAddr2
        '
        Me.txtAddr2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAddr2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddr2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAddr2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddr2.Border.RightColor = System.Drawing.Color.Black
        Me.txtAddr2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddr2.Border.TopColor = System.Drawing.Color.Black
        Me.txtAddr2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddr2.Height = 0.1875!
        Me.txtAddr2.Left = 0.03125!
        Me.txtAddr2.Name = "txtAddr2"
        Me.txtAddr2.Style = "text-align: center; font-size: 9pt; "
        Me.txtAddr2.Text = "txtAddr2"
        Me.txtAddr2.Top = 0.46875!
        Me.txtAddr2.Width = 2.4375!
        '
        'txtAddr3
        '
        Me.txtAddr3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAddr3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddr3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAddr3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddr3.Border.RightColor = System.Drawing.Color.Black
        Me.txtAddr3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddr3.Border.TopColor = System.Drawing.Color.Black
        Me.txtAddr3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddr3.Height = 0.1875!
        Me.txtAddr3.Left = 0.03125!
        Me.txtAddr3.Name = "txtAddr3"
        Me.txtAddr3.Style = "text-align: center; font-size: 9pt; "
        Me.txtAddr3.Text = "txtAddr3"
        Me.txtAddr3.Top = 0.65625!
        Me.txtAddr3.Width = 2.4375!
        '
        'rptLabLabel1
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.5!
        Me.PageSettings.Margins.Left = 0.2!
        Me.PageSettings.Margins.Right = 0.2!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 7.829167!
        Me.Sections.Add(Me.Detail1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-w" & _
                    "eight: normal; font-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font" & _
                    "-style: italic; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.txtLaboratory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddr3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents txtLaboratory As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAddr1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAddr2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAddr3 As DataDynamics.ActiveReports.TextBox
End Class
