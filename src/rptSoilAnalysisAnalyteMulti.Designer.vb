Partial Class rptSoilAnalysisAnalyteMulti
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail

    Private WithEvents Analyte As DataDynamics.ActiveReports.Field
    Private WithEvents Result As DataDynamics.ActiveReports.Field
    Private WithEvents ResultB As DataDynamics.ActiveReports.Field
    Private WithEvents ResultC As DataDynamics.ActiveReports.Field
    Private WithEvents ResultD As DataDynamics.ActiveReports.Field
    Private WithEvents ResultE As DataDynamics.ActiveReports.Field
    Private WithEvents ResultF As DataDynamics.ActiveReports.Field
    Private WithEvents ResultType As DataDynamics.ActiveReports.Field
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents text_Analyte As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_Result As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_ResultType As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_HeaderResult As DataDynamics.ActiveReports.TextBox
    Private WithEvents line_Detail As DataDynamics.ActiveReports.Line
    Private WithEvents line_Footer As DataDynamics.ActiveReports.Line
    Private WithEvents text_ResultD As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_ResultC As DataDynamics.ActiveReports.TextBox
    Private WithEvents text_ResultB As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Depth1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Depth2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Depth3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Depth4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_DepthHeader As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_BarcodeHeader As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Barcode1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Barcode2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Barcode3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Barcode4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_ReportRefHeader As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_ReportRef1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_ReportRef2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_ReportRef3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_ReportRef4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_ResultE As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_ResultF As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Depth5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents text_Depth6 As DataDynamics.ActiveReports.TextBox
    Private WithEvents ResultHeader As DataDynamics.ActiveReports.Field

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptSoilAnalysisAnalyte))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.text_ResultD = New DataDynamics.ActiveReports.TextBox
        Me.text_ResultC = New DataDynamics.ActiveReports.TextBox
        Me.text_ResultB = New DataDynamics.ActiveReports.TextBox
        Me.text_Analyte = New DataDynamics.ActiveReports.TextBox
        Me.text_Result = New DataDynamics.ActiveReports.TextBox
        Me.line_Detail = New DataDynamics.ActiveReports.Line
        Me.text_ResultE = New DataDynamics.ActiveReports.TextBox
        Me.text_ResultF = New DataDynamics.ActiveReports.TextBox
        Me.Analyte = New DataDynamics.ActiveReports.Field
        Me.Result = New DataDynamics.ActiveReports.Field
        Me.ResultB = New DataDynamics.ActiveReports.Field
        Me.ResultC = New DataDynamics.ActiveReports.Field
        Me.ResultD = New DataDynamics.ActiveReports.Field
        Me.ResultE = New DataDynamics.ActiveReports.Field
        Me.ResultF = New DataDynamics.ActiveReports.Field
        Me.ResultType = New DataDynamics.ActiveReports.Field
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.text_ResultType = New DataDynamics.ActiveReports.TextBox
        Me.text_HeaderResult = New DataDynamics.ActiveReports.TextBox
        Me.text_Depth1 = New DataDynamics.ActiveReports.TextBox
        Me.text_Depth2 = New DataDynamics.ActiveReports.TextBox
        Me.text_Depth3 = New DataDynamics.ActiveReports.TextBox
        Me.text_Depth4 = New DataDynamics.ActiveReports.TextBox
        Me.text_DepthHeader = New DataDynamics.ActiveReports.TextBox
        Me.text_BarcodeHeader = New DataDynamics.ActiveReports.TextBox
        Me.text_Barcode1 = New DataDynamics.ActiveReports.TextBox
        Me.text_Barcode2 = New DataDynamics.ActiveReports.TextBox
        Me.text_Barcode3 = New DataDynamics.ActiveReports.TextBox
        Me.text_Barcode4 = New DataDynamics.ActiveReports.TextBox
        Me.text_ReportRefHeader = New DataDynamics.ActiveReports.TextBox
        Me.text_ReportRef1 = New DataDynamics.ActiveReports.TextBox
        Me.text_ReportRef2 = New DataDynamics.ActiveReports.TextBox
        Me.text_ReportRef3 = New DataDynamics.ActiveReports.TextBox
        Me.text_ReportRef4 = New DataDynamics.ActiveReports.TextBox
        Me.text_Depth5 = New DataDynamics.ActiveReports.TextBox
        Me.text_Depth6 = New DataDynamics.ActiveReports.TextBox
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.line_Footer = New DataDynamics.ActiveReports.Line
        Me.ResultHeader = New DataDynamics.ActiveReports.Field
        CType(Me.text_ResultD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ResultC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ResultB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Analyte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Result, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ResultE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ResultF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ResultType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_HeaderResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Depth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Depth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Depth3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Depth4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_DepthHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_BarcodeHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Barcode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Barcode2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Barcode3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Barcode4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ReportRefHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ReportRef1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ReportRef2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ReportRef3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_ReportRef4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Depth5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Depth6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_ResultD, Me.text_ResultC, Me.text_ResultB, Me.text_Analyte, Me.text_Result, Me.line_Detail, Me.text_ResultE, Me.text_ResultF})
        Me.Detail.Height = 0.15625!
        Me.Detail.Name = "Detail"
        '
        'text_ResultD
        '
        Me.text_ResultD.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ResultD.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultD.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ResultD.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultD.Border.RightColor = System.Drawing.Color.Black
        Me.text_ResultD.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultD.Border.TopColor = System.Drawing.Color.Black
        Me.text_ResultD.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultD.DataField = "ResultD"
        Me.text_ResultD.Height = 0.125!
        Me.text_ResultD.Left = 4.9!
        Me.text_ResultD.Name = "text_ResultD"
        Me.text_ResultD.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; "
        Me.text_ResultD.Text = Nothing
        Me.text_ResultD.Top = 0.02!
        Me.text_ResultD.Width = 0.8!
        '
        'text_ResultC
        '
        Me.text_ResultC.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ResultC.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultC.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ResultC.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultC.Border.RightColor = System.Drawing.Color.Black
        Me.text_ResultC.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultC.Border.TopColor = System.Drawing.Color.Black
        Me.text_ResultC.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultC.DataField = "ResultC"
        Me.text_ResultC.Height = 0.125!
        Me.text_ResultC.Left = 4.05!
        Me.text_ResultC.Name = "text_ResultC"
        Me.text_ResultC.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; "
        Me.text_ResultC.Text = Nothing
        Me.text_ResultC.Top = 0.02!
        Me.text_ResultC.Width = 0.8!
        '
        'text_ResultB
        '
        Me.text_ResultB.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ResultB.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultB.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ResultB.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultB.Border.RightColor = System.Drawing.Color.Black
        Me.text_ResultB.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultB.Border.TopColor = System.Drawing.Color.Black
        Me.text_ResultB.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultB.DataField = "ResultB"
        Me.text_ResultB.Height = 0.125!
        Me.text_ResultB.Left = 3.2!
        Me.text_ResultB.Name = "text_ResultB"
        Me.text_ResultB.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; "
        Me.text_ResultB.Text = Nothing
        Me.text_ResultB.Top = 0.02!
        Me.text_ResultB.Width = 0.8!
        '
        'text_Analyte
        '
        Me.text_Analyte.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Analyte.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Analyte.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Analyte.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Analyte.Border.RightColor = System.Drawing.Color.Black
        Me.text_Analyte.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Analyte.Border.TopColor = System.Drawing.Color.Black
        Me.text_Analyte.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Analyte.DataField = "Analyte"
        Me.text_Analyte.Height = 0.125!
        Me.text_Analyte.Left = 0.0!
        Me.text_Analyte.Name = "text_Analyte"
        Me.text_Analyte.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.text_Analyte.Text = Nothing
        Me.text_Analyte.Top = 0.02!
        Me.text_Analyte.Width = 2.25!
        '
        'text_Result
        '
        Me.text_Result.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Result.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Result.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Result.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Result.Border.RightColor = System.Drawing.Color.Black
        Me.text_Result.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Result.Border.TopColor = System.Drawing.Color.Black
        Me.text_Result.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Result.DataField = "Result"
        Me.text_Result.Height = 0.125!
        Me.text_Result.Left = 2.34!
        Me.text_Result.Name = "text_Result"
        Me.text_Result.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; "
        Me.text_Result.Text = Nothing
        Me.text_Result.Top = 0.02!
        Me.text_Result.Width = 0.8!
        '
        'line_Detail
        '
        Me.line_Detail.Border.BottomColor = System.Drawing.Color.Black
        Me.line_Detail.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Detail.Border.LeftColor = System.Drawing.Color.Black
        Me.line_Detail.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Detail.Border.RightColor = System.Drawing.Color.Black
        Me.line_Detail.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Detail.Border.TopColor = System.Drawing.Color.Black
        Me.line_Detail.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Detail.Height = 0.0!
        Me.line_Detail.Left = 0.0!
        Me.line_Detail.LineWeight = 1.0!
        Me.line_Detail.Name = "line_Detail"
        Me.line_Detail.Top = 0.0!
        Me.line_Detail.Width = 7.5!
        Me.line_Detail.X1 = 0.0!
        Me.line_Detail.X2 = 7.5!
        Me.line_Detail.Y1 = 0.0!
        Me.line_Detail.Y2 = 0.0!
        '
        'text_ResultE
        '
        Me.text_ResultE.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ResultE.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultE.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ResultE.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultE.Border.RightColor = System.Drawing.Color.Black
        Me.text_ResultE.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultE.Border.TopColor = System.Drawing.Color.Black
        Me.text_ResultE.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultE.DataField = "ResultE"
        Me.text_ResultE.Height = 0.125!
        Me.text_ResultE.Left = 5.75!
        Me.text_ResultE.Name = "text_ResultE"
        Me.text_ResultE.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; "
        Me.text_ResultE.Text = Nothing
        Me.text_ResultE.Top = 0.02!
        Me.text_ResultE.Width = 0.8!
        '
        'text_ResultF
        '
        Me.text_ResultF.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ResultF.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultF.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ResultF.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultF.Border.RightColor = System.Drawing.Color.Black
        Me.text_ResultF.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultF.Border.TopColor = System.Drawing.Color.Black
        Me.text_ResultF.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultF.DataField = "ResultF"
        Me.text_ResultF.Height = 0.125!
        Me.text_ResultF.Left = 6.61!
        Me.text_ResultF.Name = "text_ResultF"
        Me.text_ResultF.Style = "ddo-char-set: 0; text-align: center; font-size: 9pt; "
        Me.text_ResultF.Text = Nothing
        Me.text_ResultF.Top = 0.02!
        Me.text_ResultF.Width = 0.8!
        '
        'Analyte
        '
        Me.Analyte.DefaultValue = Nothing
        Me.Analyte.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.Value
        Me.Analyte.Formula = Nothing
        Me.Analyte.Name = "Analyte"
        Me.Analyte.Tag = Nothing
        '
        'Result
        '
        Me.Result.DefaultValue = Nothing
        Me.Result.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.Result.Formula = Nothing
        Me.Result.Name = "Result"
        Me.Result.Tag = Nothing
        '
        'ResultB
        '
        Me.ResultB.DefaultValue = Nothing
        Me.ResultB.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.ResultB.Formula = Nothing
        Me.ResultB.Name = "ResultB"
        Me.ResultB.Tag = Nothing
        '
        'ResultC
        '
        Me.ResultC.DefaultValue = Nothing
        Me.ResultC.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.ResultC.Formula = Nothing
        Me.ResultC.Name = "ResultC"
        Me.ResultC.Tag = Nothing
        '
        'ResultD
        '
        Me.ResultD.DefaultValue = Nothing
        Me.ResultD.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.ResultD.Formula = Nothing
        Me.ResultD.Name = "ResultD"
        Me.ResultD.Tag = Nothing
        '
        'ResultE
        '
        Me.ResultE.DefaultValue = Nothing
        Me.ResultE.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.ResultE.Formula = Nothing
        Me.ResultE.Name = "ResultE"
        Me.ResultE.Tag = Nothing
        '
        'ResultF
        '
        Me.ResultF.DefaultValue = Nothing
        Me.ResultF.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.ResultF.Formula = Nothing
        Me.ResultF.Name = "ResultF"
        Me.ResultF.Tag = Nothing
        '
        'ResultType
        '
        Me.ResultType.DefaultValue = Nothing
        Me.ResultType.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.ResultType.Formula = Nothing
        Me.ResultType.Name = "ResultType"
        Me.ResultType.Tag = Nothing
        '
        'GroupHeader1
        '
        Me.GroupHeader1.CanShrink = True
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_ResultType, Me.text_HeaderResult, Me.text_Depth1, Me.text_Depth2, Me.text_Depth3, Me.text_Depth4, Me.text_DepthHeader, Me.text_BarcodeHeader, Me.text_Barcode1, Me.text_Barcode2, Me.text_Barcode3, Me.text_Barcode4, Me.text_ReportRefHeader, Me.text_ReportRef1, Me.text_ReportRef2, Me.text_ReportRef3, Me.text_ReportRef4, Me.text_Depth5, Me.text_Depth6})
        Me.GroupHeader1.DataField = "ResultType"
        Me.GroupHeader1.Height = 0.40625!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'text_ResultType
        '
        Me.text_ResultType.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ResultType.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultType.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ResultType.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultType.Border.RightColor = System.Drawing.Color.Black
        Me.text_ResultType.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultType.Border.TopColor = System.Drawing.Color.Black
        Me.text_ResultType.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ResultType.DataField = "ResultType"
        Me.text_ResultType.Height = 0.125!
        Me.text_ResultType.Left = 0.0!
        Me.text_ResultType.Name = "text_ResultType"
        Me.text_ResultType.Style = "ddo-char-set: 0; font-weight: bold; font-style: italic; font-size: 9pt; "
        Me.text_ResultType.Text = Nothing
        Me.text_ResultType.Top = 0.0625!
        Me.text_ResultType.Width = 3.875!
        '
        'text_HeaderResult
        '
        Me.text_HeaderResult.Border.BottomColor = System.Drawing.Color.Black
        Me.text_HeaderResult.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_HeaderResult.Border.LeftColor = System.Drawing.Color.Black
        Me.text_HeaderResult.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_HeaderResult.Border.RightColor = System.Drawing.Color.Black
        Me.text_HeaderResult.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_HeaderResult.Border.TopColor = System.Drawing.Color.Black
        Me.text_HeaderResult.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_HeaderResult.DataField = "ResultHeader"
        Me.text_HeaderResult.Height = 0.125!
        Me.text_HeaderResult.Left = 4.1875!
        Me.text_HeaderResult.Name = "text_HeaderResult"
        Me.text_HeaderResult.Style = "ddo-char-set: 0; font-weight: bold; font-style: italic; font-size: 9pt; "
        Me.text_HeaderResult.Text = Nothing
        Me.text_HeaderResult.Top = 0.0625!
        Me.text_HeaderResult.Width = 2.25!
        '
        'text_Depth1
        '
        Me.text_Depth1.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Depth1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth1.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Depth1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth1.Border.RightColor = System.Drawing.Color.Black
        Me.text_Depth1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth1.Border.TopColor = System.Drawing.Color.Black
        Me.text_Depth1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth1.Height = 0.13!
        Me.text_Depth1.Left = 2.34!
        Me.text_Depth1.Name = "text_Depth1"
        Me.text_Depth1.Style = "text-align: center; font-size: 8pt; "
        Me.text_Depth1.Text = Nothing
        Me.text_Depth1.Top = 0.25!
        Me.text_Depth1.Width = 0.8!
        '
        'text_Depth2
        '
        Me.text_Depth2.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Depth2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth2.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Depth2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth2.Border.RightColor = System.Drawing.Color.Black
        Me.text_Depth2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth2.Border.TopColor = System.Drawing.Color.Black
        Me.text_Depth2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth2.Height = 0.125!
        Me.text_Depth2.Left = 3.2!
        Me.text_Depth2.Name = "text_Depth2"
        Me.text_Depth2.Style = "text-align: center; font-size: 8pt; "
        Me.text_Depth2.Text = Nothing
        Me.text_Depth2.Top = 0.25!
        Me.text_Depth2.Width = 0.8!
        '
        'text_Depth3
        '
        Me.text_Depth3.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Depth3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth3.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Depth3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth3.Border.RightColor = System.Drawing.Color.Black
        Me.text_Depth3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth3.Border.TopColor = System.Drawing.Color.Black
        Me.text_Depth3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth3.Height = 0.125!
        Me.text_Depth3.Left = 4.05!
        Me.text_Depth3.Name = "text_Depth3"
        Me.text_Depth3.Style = "text-align: center; font-size: 8pt; "
        Me.text_Depth3.Text = Nothing
        Me.text_Depth3.Top = 0.25!
        Me.text_Depth3.Width = 0.8!
        '
        'text_Depth4
        '
        Me.text_Depth4.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Depth4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth4.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Depth4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth4.Border.RightColor = System.Drawing.Color.Black
        Me.text_Depth4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth4.Border.TopColor = System.Drawing.Color.Black
        Me.text_Depth4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth4.Height = 0.125!
        Me.text_Depth4.Left = 4.9!
        Me.text_Depth4.Name = "text_Depth4"
        Me.text_Depth4.Style = "text-align: center; font-size: 8pt; "
        Me.text_Depth4.Text = Nothing
        Me.text_Depth4.Top = 0.25!
        Me.text_Depth4.Width = 0.8!
        '
        'text_DepthHeader
        '
        Me.text_DepthHeader.Border.BottomColor = System.Drawing.Color.Black
        Me.text_DepthHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_DepthHeader.Border.LeftColor = System.Drawing.Color.Black
        Me.text_DepthHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_DepthHeader.Border.RightColor = System.Drawing.Color.Black
        Me.text_DepthHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_DepthHeader.Border.TopColor = System.Drawing.Color.Black
        Me.text_DepthHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_DepthHeader.Height = 0.125!
        Me.text_DepthHeader.Left = 0.0!
        Me.text_DepthHeader.Name = "text_DepthHeader"
        Me.text_DepthHeader.Style = "text-align: left; font-size: 8pt; "
        Me.text_DepthHeader.Text = Nothing
        Me.text_DepthHeader.Top = 0.25!
        Me.text_DepthHeader.Width = 2.25!
        '
        'text_BarcodeHeader
        '
        Me.text_BarcodeHeader.Border.BottomColor = System.Drawing.Color.Black
        Me.text_BarcodeHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_BarcodeHeader.Border.LeftColor = System.Drawing.Color.Black
        Me.text_BarcodeHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_BarcodeHeader.Border.RightColor = System.Drawing.Color.Black
        Me.text_BarcodeHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_BarcodeHeader.Border.TopColor = System.Drawing.Color.Black
        Me.text_BarcodeHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_BarcodeHeader.Height = 0.125!
        Me.text_BarcodeHeader.Left = 0.0!
        Me.text_BarcodeHeader.Name = "text_BarcodeHeader"
        Me.text_BarcodeHeader.Style = "text-align: center; font-size: 9pt; "
        Me.text_BarcodeHeader.Text = Nothing
        Me.text_BarcodeHeader.Top = 0.4375!
        Me.text_BarcodeHeader.Width = 1.75!
        '
        'text_Barcode1
        '
        Me.text_Barcode1.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Barcode1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode1.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Barcode1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode1.Border.RightColor = System.Drawing.Color.Black
        Me.text_Barcode1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode1.Border.TopColor = System.Drawing.Color.Black
        Me.text_Barcode1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode1.Height = 0.125!
        Me.text_Barcode1.Left = 2.56!
        Me.text_Barcode1.Name = "text_Barcode1"
        Me.text_Barcode1.Style = "text-align: center; font-size: 9pt; "
        Me.text_Barcode1.Text = Nothing
        Me.text_Barcode1.Top = 0.438!
        Me.text_Barcode1.Width = 0.6!
        '
        'text_Barcode2
        '
        Me.text_Barcode2.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Barcode2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode2.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Barcode2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode2.Border.RightColor = System.Drawing.Color.Black
        Me.text_Barcode2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode2.Border.TopColor = System.Drawing.Color.Black
        Me.text_Barcode2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode2.Height = 0.125!
        Me.text_Barcode2.Left = 3.438!
        Me.text_Barcode2.Name = "text_Barcode2"
        Me.text_Barcode2.Style = "text-align: center; font-size: 9pt; "
        Me.text_Barcode2.Text = Nothing
        Me.text_Barcode2.Top = 0.438!
        Me.text_Barcode2.Width = 0.6!
        '
        'text_Barcode3
        '
        Me.text_Barcode3.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Barcode3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode3.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Barcode3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode3.Border.RightColor = System.Drawing.Color.Black
        Me.text_Barcode3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode3.Border.TopColor = System.Drawing.Color.Black
        Me.text_Barcode3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode3.Height = 0.125!
        Me.text_Barcode3.Left = 4.3125!
        Me.text_Barcode3.Name = "text_Barcode3"
        Me.text_Barcode3.Style = "text-align: center; font-size: 9pt; "
        Me.text_Barcode3.Text = Nothing
        Me.text_Barcode3.Top = 0.438!
        Me.text_Barcode3.Width = 0.6!
        '
        'text_Barcode4
        '
        Me.text_Barcode4.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Barcode4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode4.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Barcode4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode4.Border.RightColor = System.Drawing.Color.Black
        Me.text_Barcode4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode4.Border.TopColor = System.Drawing.Color.Black
        Me.text_Barcode4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Barcode4.Height = 0.125!
        Me.text_Barcode4.Left = 5.1875!
        Me.text_Barcode4.Name = "text_Barcode4"
        Me.text_Barcode4.Style = "text-align: center; font-size: 9pt; "
        Me.text_Barcode4.Text = Nothing
        Me.text_Barcode4.Top = 0.438!
        Me.text_Barcode4.Width = 0.6!
        '
        'text_ReportRefHeader
        '
        Me.text_ReportRefHeader.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ReportRefHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRefHeader.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ReportRefHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRefHeader.Border.RightColor = System.Drawing.Color.Black
        Me.text_ReportRefHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRefHeader.Border.TopColor = System.Drawing.Color.Black
        Me.text_ReportRefHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRefHeader.Height = 0.125!
        Me.text_ReportRefHeader.Left = 0.0!
        Me.text_ReportRefHeader.Name = "text_ReportRefHeader"
        Me.text_ReportRefHeader.Style = "text-align: center; font-size: 9pt; "
        Me.text_ReportRefHeader.Text = Nothing
        Me.text_ReportRefHeader.Top = 0.625!
        Me.text_ReportRefHeader.Width = 1.75!
        '
        'text_ReportRef1
        '
        Me.text_ReportRef1.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ReportRef1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef1.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ReportRef1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef1.Border.RightColor = System.Drawing.Color.Black
        Me.text_ReportRef1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef1.Border.TopColor = System.Drawing.Color.Black
        Me.text_ReportRef1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef1.Height = 0.125!
        Me.text_ReportRef1.Left = 2.56!
        Me.text_ReportRef1.Name = "text_ReportRef1"
        Me.text_ReportRef1.Style = "text-align: center; font-size: 9pt; "
        Me.text_ReportRef1.Text = Nothing
        Me.text_ReportRef1.Top = 0.6875!
        Me.text_ReportRef1.Width = 0.6!
        '
        'text_ReportRef2
        '
        Me.text_ReportRef2.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ReportRef2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef2.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ReportRef2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef2.Border.RightColor = System.Drawing.Color.Black
        Me.text_ReportRef2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef2.Border.TopColor = System.Drawing.Color.Black
        Me.text_ReportRef2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef2.Height = 0.125!
        Me.text_ReportRef2.Left = 3.438!
        Me.text_ReportRef2.Name = "text_ReportRef2"
        Me.text_ReportRef2.Style = "text-align: center; font-size: 9pt; "
        Me.text_ReportRef2.Text = Nothing
        Me.text_ReportRef2.Top = 0.6875!
        Me.text_ReportRef2.Width = 0.6!
        '
        'text_ReportRef3
        '
        Me.text_ReportRef3.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ReportRef3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef3.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ReportRef3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef3.Border.RightColor = System.Drawing.Color.Black
        Me.text_ReportRef3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef3.Border.TopColor = System.Drawing.Color.Black
        Me.text_ReportRef3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef3.Height = 0.125!
        Me.text_ReportRef3.Left = 4.313!
        Me.text_ReportRef3.Name = "text_ReportRef3"
        Me.text_ReportRef3.Style = "text-align: center; font-size: 9pt; "
        Me.text_ReportRef3.Text = Nothing
        Me.text_ReportRef3.Top = 0.6875!
        Me.text_ReportRef3.Width = 0.6!
        '
        'text_ReportRef4
        '
        Me.text_ReportRef4.Border.BottomColor = System.Drawing.Color.Black
        Me.text_ReportRef4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef4.Border.LeftColor = System.Drawing.Color.Black
        Me.text_ReportRef4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef4.Border.RightColor = System.Drawing.Color.Black
        Me.text_ReportRef4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef4.Border.TopColor = System.Drawing.Color.Black
        Me.text_ReportRef4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_ReportRef4.Height = 0.125!
        Me.text_ReportRef4.Left = 5.188!
        Me.text_ReportRef4.Name = "text_ReportRef4"
        Me.text_ReportRef4.Style = "text-align: center; font-size: 9pt; "
        Me.text_ReportRef4.Text = Nothing
        Me.text_ReportRef4.Top = 0.6875!
        Me.text_ReportRef4.Width = 0.6!
        '
        'text_Depth5
        '
        Me.text_Depth5.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Depth5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth5.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Depth5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth5.Border.RightColor = System.Drawing.Color.Black
        Me.text_Depth5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth5.Border.TopColor = System.Drawing.Color.Black
        Me.text_Depth5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth5.Height = 0.125!
        Me.text_Depth5.Left = 5.75!
        Me.text_Depth5.Name = "text_Depth5"
        Me.text_Depth5.Style = "text-align: center; font-size: 8pt; "
        Me.text_Depth5.Text = Nothing
        Me.text_Depth5.Top = 0.25!
        Me.text_Depth5.Width = 0.8!
        '
        'text_Depth6
        '
        Me.text_Depth6.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Depth6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth6.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Depth6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth6.Border.RightColor = System.Drawing.Color.Black
        Me.text_Depth6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth6.Border.TopColor = System.Drawing.Color.Black
        Me.text_Depth6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Depth6.Height = 0.125!
        Me.text_Depth6.Left = 6.61!
        Me.text_Depth6.Name = "text_Depth6"
        Me.text_Depth6.Style = "text-align: center; font-size: 8pt; "
        Me.text_Depth6.Text = Nothing
        Me.text_Depth6.Top = 0.25!
        Me.text_Depth6.Width = 0.8!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.line_Footer})
        Me.GroupFooter1.Height = 0.08333334!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'line_Footer
        '
        Me.line_Footer.Border.BottomColor = System.Drawing.Color.Black
        Me.line_Footer.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Footer.Border.LeftColor = System.Drawing.Color.Black
        Me.line_Footer.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Footer.Border.RightColor = System.Drawing.Color.Black
        Me.line_Footer.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Footer.Border.TopColor = System.Drawing.Color.Black
        Me.line_Footer.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.line_Footer.Height = 0.0!
        Me.line_Footer.Left = 0.0!
        Me.line_Footer.LineWeight = 1.0!
        Me.line_Footer.Name = "line_Footer"
        Me.line_Footer.Top = 0.0!
        Me.line_Footer.Width = 7.5!
        Me.line_Footer.X1 = 0.0!
        Me.line_Footer.X2 = 7.5!
        Me.line_Footer.Y1 = 0.0!
        Me.line_Footer.Y2 = 0.0!
        '
        'ResultHeader
        '
        Me.ResultHeader.DefaultValue = Nothing
        Me.ResultHeader.FieldType = DataDynamics.ActiveReports.FieldTypeEnum.None
        Me.ResultHeader.Formula = Nothing
        Me.ResultHeader.Name = "ResultHeader"
        Me.ResultHeader.Tag = Nothing
        '
        'rptSoilAnalysisAnalyteMulti
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.Analyte)
        Me.CalculatedFields.Add(Me.Result)
        Me.CalculatedFields.Add(Me.ResultB)
        Me.CalculatedFields.Add(Me.ResultC)
        Me.CalculatedFields.Add(Me.ResultD)
        Me.CalculatedFields.Add(Me.ResultE)
        Me.CalculatedFields.Add(Me.ResultF)
        Me.CalculatedFields.Add(Me.ResultType)
        Me.CalculatedFields.Add(Me.ResultHeader)
        Me.Name = "rptSoilAnalysisAnalyte"
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 7.5625!
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.text_ResultD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ResultC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ResultB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Analyte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Result, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ResultE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ResultF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ResultType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_HeaderResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Depth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Depth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Depth3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Depth4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_DepthHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_BarcodeHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Barcode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Barcode2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Barcode3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Barcode4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ReportRefHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ReportRef1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ReportRef2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ReportRef3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_ReportRef4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Depth5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Depth6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
