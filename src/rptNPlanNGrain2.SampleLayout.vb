Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptNPlanNGrain2
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private Sub InitializeComponentPart3()
        '
        'text_S1Barcode
        '
        Me.text_S1Barcode.Name = "text_S1Barcode"
        Me.text_S1Barcode.Style = "font-size: 8pt; "
        Me.text_S1Barcode.Text = Nothing
        Me.text_S1Barcode.Top = 4.458333!
        Me.text_S1Barcode.Width = 0.7874014!
        '
        'text_S2Barcode
        '
        Me.text_S2Barcode.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S2Barcode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2Barcode.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S2Barcode.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2Barcode.Border.RightColor = System.Drawing.Color.Black
        Me.text_S2Barcode.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2Barcode.Border.TopColor = System.Drawing.Color.Black
        Me.text_S2Barcode.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2Barcode.CanGrow = False
        Me.text_S2Barcode.Height = 0.1530512!
        Me.text_S2Barcode.Left = 0.03!
        Me.text_S2Barcode.Name = "text_S2Barcode"
        Me.text_S2Barcode.Style = "font-size: 8pt; "
        Me.text_S2Barcode.Text = Nothing
        Me.text_S2Barcode.Top = 4.635416!
        Me.text_S2Barcode.Width = 0.7874014!
        '
        'text_S1DepthTo
        '
        Me.text_S1DepthTo.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S1DepthTo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1DepthTo.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S1DepthTo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1DepthTo.Border.RightColor = System.Drawing.Color.Black
        Me.text_S1DepthTo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1DepthTo.Border.TopColor = System.Drawing.Color.Black
        Me.text_S1DepthTo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1DepthTo.CanGrow = False
        Me.text_S1DepthTo.Height = 0.153!
        Me.text_S1DepthTo.Left = 1.625!
        Me.text_S1DepthTo.Name = "text_S1DepthTo"
        Me.text_S1DepthTo.Style = "text-align: center; font-size: 8pt; "
        Me.text_S1DepthTo.Text = Nothing
        Me.text_S1DepthTo.Top = 4.458333!
        Me.text_S1DepthTo.Width = 0.69!
        '
        'text_S2DepthTo
        '
        Me.text_S2DepthTo.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S2DepthTo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2DepthTo.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S2DepthTo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2DepthTo.Border.RightColor = System.Drawing.Color.Black
        Me.text_S2DepthTo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2DepthTo.Border.TopColor = System.Drawing.Color.Black
        Me.text_S2DepthTo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2DepthTo.CanGrow = False
        Me.text_S2DepthTo.Height = 0.153!
        Me.text_S2DepthTo.Left = 1.625!
        Me.text_S2DepthTo.Name = "text_S2DepthTo"
        Me.text_S2DepthTo.Style = "text-align: center; font-size: 8pt; "
        Me.text_S2DepthTo.Text = Nothing
        Me.text_S2DepthTo.Top = 4.635416!
        Me.text_S2DepthTo.Width = 0.69!
        '
        'text_S3DepthTo
        '
        Me.text_S3DepthTo.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S3DepthTo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3DepthTo.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S3DepthTo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3DepthTo.Border.RightColor = System.Drawing.Color.Black
        Me.text_S3DepthTo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3DepthTo.Border.TopColor = System.Drawing.Color.Black
        Me.text_S3DepthTo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3DepthTo.CanGrow = False
        Me.text_S3DepthTo.Height = 0.153!
        Me.text_S3DepthTo.Left = 1.625!
        Me.text_S3DepthTo.Name = "text_S3DepthTo"
        Me.text_S3DepthTo.Style = "text-align: center; font-size: 8pt; "
        Me.text_S3DepthTo.Text = Nothing
        Me.text_S3DepthTo.Top = 4.8125!
        Me.text_S3DepthTo.Width = 0.69!
        '
        'text_S1DepthFrom
        '
        Me.text_S1DepthFrom.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S1DepthFrom.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1DepthFrom.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S1DepthFrom.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1DepthFrom.Border.RightColor = System.Drawing.Color.Black
        Me.text_S1DepthFrom.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1DepthFrom.Border.TopColor = System.Drawing.Color.Black
        Me.text_S1DepthFrom.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1DepthFrom.CanGrow = False
        Me.text_S1DepthFrom.Height = 0.153!
        Me.text_S1DepthFrom.Left = 0.875!
        Me.text_S1DepthFrom.Name = "text_S1DepthFrom"
        Me.text_S1DepthFrom.Style = "text-align: center; font-size: 8pt; "
        Me.text_S1DepthFrom.Text = Nothing
        Me.text_S1DepthFrom.Top = 4.458333!
        Me.text_S1DepthFrom.Width = 0.69!
        '
        'text_S2DepthFrom
        '
        Me.text_S2DepthFrom.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S2DepthFrom.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2DepthFrom.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S2DepthFrom.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2DepthFrom.Border.RightColor = System.Drawing.Color.Black
        Me.text_S2DepthFrom.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2DepthFrom.Border.TopColor = System.Drawing.Color.Black
        Me.text_S2DepthFrom.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2DepthFrom.CanGrow = False
        Me.text_S2DepthFrom.Height = 0.153!
        Me.text_S2DepthFrom.Left = 0.875!
        Me.text_S2DepthFrom.Name = "text_S2DepthFrom"
        Me.text_S2DepthFrom.Style = "text-align: center; font-size: 8pt; "
        Me.text_S2DepthFrom.Text = Nothing
        Me.text_S2DepthFrom.Top = 4.635416!
        Me.text_S2DepthFrom.Width = 0.69!
        '
        'text_S3DepthFrom
        '
        Me.text_S3DepthFrom.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S3DepthFrom.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3DepthFrom.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S3DepthFrom.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3DepthFrom.Border.RightColor = System.Drawing.Color.Black
        Me.text_S3DepthFrom.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3DepthFrom.Border.TopColor = System.Drawing.Color.Black
        Me.text_S3DepthFrom.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3DepthFrom.CanGrow = False
        Me.text_S3DepthFrom.Height = 0.153!
        Me.text_S3DepthFrom.Left = 0.875!
        Me.text_S3DepthFrom.Name = "text_S3DepthFrom"
        Me.text_S3DepthFrom.Style = "text-align: center; font-size: 8pt; "
        Me.text_S3DepthFrom.Text = Nothing
        Me.text_S3DepthFrom.Top = 4.8125!
        Me.text_S3DepthFrom.Width = 0.69!
        '
        'text_S4Barcode
        '
        Me.text_S4Barcode.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S4Barcode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4Barcode.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S4Barcode.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4Barcode.Border.RightColor = System.Drawing.Color.Black
        Me.text_S4Barcode.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4Barcode.Border.TopColor = System.Drawing.Color.Black
        Me.text_S4Barcode.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4Barcode.CanGrow = False
        Me.text_S4Barcode.Height = 0.1530511!
        Me.text_S4Barcode.Left = 0.03!
        Me.text_S4Barcode.Name = "text_S4Barcode"
        Me.text_S4Barcode.Style = "font-size: 8pt; "
        Me.text_S4Barcode.Text = Nothing
        Me.text_S4Barcode.Top = 4.989583!
        Me.text_S4Barcode.Width = 0.7874014!
        '
        'text_S4DepthTo
        '
        Me.text_S4DepthTo.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S4DepthTo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4DepthTo.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S4DepthTo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4DepthTo.Border.RightColor = System.Drawing.Color.Black
        Me.text_S4DepthTo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4DepthTo.Border.TopColor = System.Drawing.Color.Black
        Me.text_S4DepthTo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4DepthTo.CanGrow = False
        Me.text_S4DepthTo.Height = 0.153!
        Me.text_S4DepthTo.Left = 1.625!
        Me.text_S4DepthTo.Name = "text_S4DepthTo"
        Me.text_S4DepthTo.Style = "text-align: center; font-size: 8pt; "
        Me.text_S4DepthTo.Text = Nothing
        Me.text_S4DepthTo.Top = 4.989583!
        Me.text_S4DepthTo.Width = 0.69!
        '
        'text_S4DepthFrom
        '
        Me.text_S4DepthFrom.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S4DepthFrom.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4DepthFrom.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S4DepthFrom.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4DepthFrom.Border.RightColor = System.Drawing.Color.Black
        Me.text_S4DepthFrom.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4DepthFrom.Border.TopColor = System.Drawing.Color.Black
        Me.text_S4DepthFrom.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4DepthFrom.CanGrow = False
        Me.text_S4DepthFrom.Height = 0.153!
        Me.text_S4DepthFrom.Left = 0.875!
        Me.text_S4DepthFrom.Name = "text_S4DepthFrom"
        Me.text_S4DepthFrom.Style = "text-align: center; font-size: 8pt; "
        Me.text_S4DepthFrom.Text = Nothing
        Me.text_S4DepthFrom.Top = 4.989583!
        Me.text_S4DepthFrom.Width = 0.69!
        '
        'text_S3Barcode
        '
        Me.text_S3Barcode.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S3Barcode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3Barcode.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S3Barcode.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3Barcode.Border.RightColor = System.Drawing.Color.Black
        Me.text_S3Barcode.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3Barcode.Border.TopColor = System.Drawing.Color.Black
        Me.text_S3Barcode.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3Barcode.CanGrow = False
        Me.text_S3Barcode.Height = 0.1530512!
        Me.text_S3Barcode.Left = 0.03!
        Me.text_S3Barcode.Name = "text_S3Barcode"
        Me.text_S3Barcode.Style = "font-size: 8pt; "
        Me.text_S3Barcode.Text = Nothing
        Me.text_S3Barcode.Top = 4.8125!
        Me.text_S3Barcode.Width = 0.7874014!
        '
        'text_S1BulkDensity
        '
        Me.text_S1BulkDensity.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S1BulkDensity.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1BulkDensity.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S1BulkDensity.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1BulkDensity.Border.RightColor = System.Drawing.Color.Black
        Me.text_S1BulkDensity.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1BulkDensity.Border.TopColor = System.Drawing.Color.Black
        Me.text_S1BulkDensity.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1BulkDensity.CanGrow = False
        Me.text_S1BulkDensity.Height = 0.1530512!
        Me.text_S1BulkDensity.Left = 2.364583!
        Me.text_S1BulkDensity.Name = "text_S1BulkDensity"
        Me.text_S1BulkDensity.Style = "text-align: center; font-size: 8pt; "
        Me.text_S1BulkDensity.Text = Nothing
        Me.text_S1BulkDensity.Top = 4.458333!
        Me.text_S1BulkDensity.Width = 0.8!
        '
        'text_S2BulkDensity
        '
        Me.text_S2BulkDensity.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S2BulkDensity.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2BulkDensity.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S2BulkDensity.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2BulkDensity.Border.RightColor = System.Drawing.Color.Black
        Me.text_S2BulkDensity.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2BulkDensity.Border.TopColor = System.Drawing.Color.Black
        Me.text_S2BulkDensity.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2BulkDensity.CanGrow = False
        Me.text_S2BulkDensity.Height = 0.1530512!
        Me.text_S2BulkDensity.Left = 2.364583!
        Me.text_S2BulkDensity.Name = "text_S2BulkDensity"
        Me.text_S2BulkDensity.Style = "text-align: center; font-size: 8pt; "
        Me.text_S2BulkDensity.Text = Nothing
        Me.text_S2BulkDensity.Top = 4.635416!
        Me.text_S2BulkDensity.Width = 0.8!
        '
        'text_S3BulkDensity
        '
        Me.text_S3BulkDensity.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S3BulkDensity.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3BulkDensity.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S3BulkDensity.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3BulkDensity.Border.RightColor = System.Drawing.Color.Black
        Me.text_S3BulkDensity.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3BulkDensity.Border.TopColor = System.Drawing.Color.Black
        Me.text_S3BulkDensity.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3BulkDensity.CanGrow = False
        Me.text_S3BulkDensity.Height = 0.1530512!
        Me.text_S3BulkDensity.Left = 2.364583!
        Me.text_S3BulkDensity.Name = "text_S3BulkDensity"
        Me.text_S3BulkDensity.Style = "text-align: center; font-size: 8pt; "
        Me.text_S3BulkDensity.Text = Nothing
        Me.text_S3BulkDensity.Top = 4.8125!
        Me.text_S3BulkDensity.Width = 0.8!
        '
        'text_S4BulkDensity
        '
        Me.text_S4BulkDensity.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S4BulkDensity.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4BulkDensity.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S4BulkDensity.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4BulkDensity.Border.RightColor = System.Drawing.Color.Black
        Me.text_S4BulkDensity.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4BulkDensity.Border.TopColor = System.Drawing.Color.Black
        Me.text_S4BulkDensity.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4BulkDensity.CanGrow = False
        Me.text_S4BulkDensity.Height = 0.1530512!
        Me.text_S4BulkDensity.Left = 2.364583!
        Me.text_S4BulkDensity.Name = "text_S4BulkDensity"
        Me.text_S4BulkDensity.Style = "text-align: center; font-size: 8pt; "
        Me.text_S4BulkDensity.Text = Nothing
        Me.text_S4BulkDensity.Top = 4.989583!
        Me.text_S4BulkDensity.Width = 0.8!
        '
        'Label30
        '
        Me.Label30.Border.BottomColor = System.Drawing.Color.Black
        Me.Label30.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label30.Border.LeftColor = System.Drawing.Color.Black
        Me.Label30.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label30.Border.RightColor = System.Drawing.Color.Black
        Me.Label30.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label30.Border.TopColor = System.Drawing.Color.Black
        Me.Label30.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label30.Height = 0.3!
        Me.Label30.HyperLink = Nothing
        Me.Label30.Left = 3.21875!
        Me.Label30.Name = "Label30"
        Me.Label30.Style = "text-align: center; font-weight: bold; font-size: 8pt; "
        Me.Label30.Text = "Nitrate N (mg/kg)"
        Me.Label30.Top = 4.127083!
        Me.Label30.Width = 0.8!
        '
        'text_S1NO3
        '
        Me.text_S1NO3.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S1NO3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1NO3.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S1NO3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1NO3.Border.RightColor = System.Drawing.Color.Black
        Me.text_S1NO3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1NO3.Border.TopColor = System.Drawing.Color.Black
        Me.text_S1NO3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1NO3.CanGrow = False
        Me.text_S1NO3.Height = 0.1530512!
        Me.text_S1NO3.Left = 3.21875!
        Me.text_S1NO3.Name = "text_S1NO3"
        Me.text_S1NO3.Style = "text-align: center; font-size: 8pt; "
        Me.text_S1NO3.Text = Nothing
        Me.text_S1NO3.Top = 4.458333!
        Me.text_S1NO3.Width = 0.8!
        '
        'text_S2NO3
        '
        Me.text_S2NO3.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S2NO3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2NO3.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S2NO3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2NO3.Border.RightColor = System.Drawing.Color.Black
        Me.text_S2NO3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2NO3.Border.TopColor = System.Drawing.Color.Black
        Me.text_S2NO3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2NO3.CanGrow = False
        Me.text_S2NO3.Height = 0.1530512!
        Me.text_S2NO3.Left = 3.21875!
        Me.text_S2NO3.Name = "text_S2NO3"
        Me.text_S2NO3.Style = "text-align: center; font-size: 8pt; "
        Me.text_S2NO3.Text = Nothing
        Me.text_S2NO3.Top = 4.635416!
        Me.text_S2NO3.Width = 0.8!
        '
        'text_S3NO3
        '
        Me.text_S3NO3.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S3NO3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3NO3.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S3NO3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3NO3.Border.RightColor = System.Drawing.Color.Black
        Me.text_S3NO3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3NO3.Border.TopColor = System.Drawing.Color.Black
        Me.text_S3NO3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3NO3.CanGrow = False
        Me.text_S3NO3.Height = 0.1530512!
        Me.text_S3NO3.Left = 3.21875!
        Me.text_S3NO3.Name = "text_S3NO3"
        Me.text_S3NO3.Style = "text-align: center; font-size: 8pt; "
        Me.text_S3NO3.Text = Nothing
        Me.text_S3NO3.Top = 4.8125!
        Me.text_S3NO3.Width = 0.8!
        '
        'text_S4NO3
        '
        Me.text_S4NO3.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S4NO3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4NO3.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S4NO3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4NO3.Border.RightColor = System.Drawing.Color.Black
        Me.text_S4NO3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4NO3.Border.TopColor = System.Drawing.Color.Black
        Me.text_S4NO3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4NO3.CanGrow = False
        Me.text_S4NO3.Height = 0.1530512!
        Me.text_S4NO3.Left = 3.21875!
        Me.text_S4NO3.Name = "text_S4NO3"
        Me.text_S4NO3.Style = "text-align: center; font-size: 8pt; "
        Me.text_S4NO3.Text = Nothing
        Me.text_S4NO3.Top = 4.989583!
        Me.text_S4NO3.Width = 0.8!
        '
        'Label51
        '
        Me.Label51.Border.BottomColor = System.Drawing.Color.Black
        Me.Label51.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label51.Border.LeftColor = System.Drawing.Color.Black
        Me.Label51.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label51.Border.RightColor = System.Drawing.Color.Black
        Me.Label51.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label51.Border.TopColor = System.Drawing.Color.Black
        Me.Label51.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label51.Height = 0.3!
        Me.Label51.HyperLink = Nothing
        Me.Label51.Left = 4.083333!
        Me.Label51.Name = "Label51"
        Me.Label51.Style = "text-align: center; font-weight: bold; font-size: 8pt; "
        Me.Label51.Text = "Ammonium N (mg/kg)"
        Me.Label51.Top = 4.127083!
        Me.Label51.Width = 0.8!
        '
        'text_S1NH4
        '
        Me.text_S1NH4.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S1NH4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1NH4.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S1NH4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1NH4.Border.RightColor = System.Drawing.Color.Black
        Me.text_S1NH4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1NH4.Border.TopColor = System.Drawing.Color.Black
        Me.text_S1NH4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1NH4.CanGrow = False
        Me.text_S1NH4.Height = 0.1530512!
        Me.text_S1NH4.Left = 4.083333!
        Me.text_S1NH4.Name = "text_S1NH4"
        Me.text_S1NH4.Style = "text-align: center; font-size: 8pt; "
        Me.text_S1NH4.Text = Nothing
        Me.text_S1NH4.Top = 4.458333!
        Me.text_S1NH4.Width = 0.8!
        '
        'text_S2NH4
        '
        Me.text_S2NH4.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S2NH4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2NH4.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S2NH4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2NH4.Border.RightColor = System.Drawing.Color.Black
        Me.text_S2NH4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2NH4.Border.TopColor = System.Drawing.Color.Black
        Me.text_S2NH4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S2NH4.CanGrow = False
        Me.text_S2NH4.Height = 0.1530512!
        Me.text_S2NH4.Left = 4.083333!
        Me.text_S2NH4.Name = "text_S2NH4"
        Me.text_S2NH4.Style = "text-align: center; font-size: 8pt; "
        Me.text_S2NH4.Text = Nothing
        Me.text_S2NH4.Top = 4.635416!
        Me.text_S2NH4.Width = 0.8!
        '
        'text_S3NH4
        '
        Me.text_S3NH4.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S3NH4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3NH4.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S3NH4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3NH4.Border.RightColor = System.Drawing.Color.Black
        Me.text_S3NH4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3NH4.Border.TopColor = System.Drawing.Color.Black
        Me.text_S3NH4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S3NH4.CanGrow = False
        Me.text_S3NH4.Height = 0.1530512!
        Me.text_S3NH4.Left = 4.083333!
        Me.text_S3NH4.Name = "text_S3NH4"
        Me.text_S3NH4.Style = "text-align: center; font-size: 8pt; "
        Me.text_S3NH4.Text = Nothing
        Me.text_S3NH4.Top = 4.8125!
        Me.text_S3NH4.Width = 0.8!
        '
        'text_S4NH4
        '
        Me.text_S4NH4.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S4NH4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4NH4.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S4NH4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4NH4.Border.RightColor = System.Drawing.Color.Black
        Me.text_S4NH4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4NH4.Border.TopColor = System.Drawing.Color.Black
        Me.text_S4NH4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S4NH4.CanGrow = False
        Me.text_S4NH4.Height = 0.1530512!
        Me.text_S4NH4.Left = 4.083333!
        Me.text_S4NH4.Name = "text_S4NH4"
        Me.text_S4NH4.Style = "text-align: center; font-size: 8pt; "
        Me.text_S4NH4.Text = Nothing
        Me.text_S4NH4.Top = 4.989583!
        Me.text_S4NH4.Width = 0.8!
        '
        'text_Comments
        '
        Me.text_Comments.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Comments.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Comments.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Comments.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Comments.Border.RightColor = System.Drawing.Color.Black
        Me.text_Comments.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Comments.Border.TopColor = System.Drawing.Color.Black
        Me.text_Comments.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Comments.Height = 0.094!
        Me.text_Comments.Left = 0!
        Me.text_Comments.Name = "text_Comments"
        Me.text_Comments.Style = "font-size: 8pt; "
        Me.text_Comments.Text = Nothing
        Me.text_Comments.Top = 6.885417!
        Me.text_Comments.Width = 7.7!
        '
        'text_GNDLow
        '
        Me.text_GNDLow.Border.BottomColor = System.Drawing.Color.Black
        Me.text_GNDLow.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_GNDLow.Border.LeftColor = System.Drawing.Color.Black
        Me.text_GNDLow.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_GNDLow.Border.RightColor = System.Drawing.Color.Black
        Me.text_GNDLow.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_GNDLow.Border.TopColor = System.Drawing.Color.Black
        Me.text_GNDLow.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_GNDLow.CanGrow = False
        Me.text_GNDLow.Height = 0.1530512!
        Me.text_GNDLow.Left = 2.5!
        Me.text_GNDLow.Name = "text_GNDLow"
        Me.text_GNDLow.Style = "text-align: right; font-size: 8pt; "
        Me.text_GNDLow.Text = Nothing
        Me.text_GNDLow.Top = 2.78125!
        Me.text_GNDLow.Width = 0.9448826!
        '
        'text_CNDLow
        '
        Me.text_CNDLow.Border.BottomColor = System.Drawing.Color.Black
        Me.text_CNDLow.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNDLow.Border.LeftColor = System.Drawing.Color.Black
        Me.text_CNDLow.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNDLow.Border.RightColor = System.Drawing.Color.Black
        Me.text_CNDLow.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNDLow.Border.TopColor = System.Drawing.Color.Black
        Me.text_CNDLow.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNDLow.CanGrow = False
        Me.text_CNDLow.Height = 0.1530512!
        Me.text_CNDLow.Left = 2.5!
        Me.text_CNDLow.Name = "text_CNDLow"
        Me.text_CNDLow.Style = "text-align: right; font-size: 8pt; "
        Me.text_CNDLow.Text = Nothing
        Me.text_CNDLow.Top = 3.09375!
        Me.text_CNDLow.Width = 0.945!
        '
        'text_SMNLow
        '
        Me.text_SMNLow.Border.BottomColor = System.Drawing.Color.Black
        Me.text_SMNLow.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMNLow.Border.LeftColor = System.Drawing.Color.Black
        Me.text_SMNLow.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMNLow.Border.RightColor = System.Drawing.Color.Black
        Me.text_SMNLow.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMNLow.Border.TopColor = System.Drawing.Color.Black
        Me.text_SMNLow.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMNLow.CanGrow = False
        Me.text_SMNLow.Height = 0.1530512!
        Me.text_SMNLow.Left = 2.5!
        Me.text_SMNLow.Name = "text_SMNLow"
        Me.text_SMNLow.Style = "text-align: right; font-size: 8pt; "
        Me.text_SMNLow.Text = Nothing
        Me.text_SMNLow.Top = 5.4375!
        Me.text_SMNLow.Width = 0.9448826!
        '
        'text_RCLow
        '
        Me.text_RCLow.Border.BottomColor = System.Drawing.Color.Black
        Me.text_RCLow.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_RCLow.Border.LeftColor = System.Drawing.Color.Black
        Me.text_RCLow.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_RCLow.Border.RightColor = System.Drawing.Color.Black
        Me.text_RCLow.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_RCLow.Border.TopColor = System.Drawing.Color.Black
        Me.text_RCLow.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_RCLow.CanGrow = False
        Me.text_RCLow.Height = 0.1530512!
        Me.text_RCLow.Left = 2.5!
        Me.text_RCLow.Name = "text_RCLow"
        Me.text_RCLow.Style = "text-align: right; font-size: 8pt; "
        Me.text_RCLow.Text = Nothing
        Me.text_RCLow.Top = 5.614583!
        Me.text_RCLow.Width = 0.9448826!
        '
        'text_SMCLow
        '
        Me.text_SMCLow.Border.BottomColor = System.Drawing.Color.Black
        Me.text_SMCLow.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMCLow.Border.LeftColor = System.Drawing.Color.Black
        Me.text_SMCLow.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMCLow.Border.RightColor = System.Drawing.Color.Black
        Me.text_SMCLow.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMCLow.Border.TopColor = System.Drawing.Color.Black
        Me.text_SMCLow.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMCLow.CanGrow = False
        Me.text_SMCLow.Height = 0.1530512!
        Me.text_SMCLow.Left = 2.5!
        Me.text_SMCLow.Name = "text_SMCLow"
        Me.text_SMCLow.Style = "text-align: right; font-size: 8pt; "
        Me.text_SMCLow.Text = Nothing
        Me.text_SMCLow.Top = 5.791667!
        Me.text_SMCLow.Width = 0.9448826!
        '
        'text_MCLow
        '
        Me.text_MCLow.Border.BottomColor = System.Drawing.Color.Black
        Me.text_MCLow.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_MCLow.Border.LeftColor = System.Drawing.Color.Black
        Me.text_MCLow.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_MCLow.Border.RightColor = System.Drawing.Color.Black
        Me.text_MCLow.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_MCLow.Border.TopColor = System.Drawing.Color.Black
        Me.text_MCLow.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_MCLow.CanGrow = False
        Me.text_MCLow.Height = 0.1530512!
        Me.text_MCLow.Left = 2.5!
        Me.text_MCLow.Name = "text_MCLow"
        Me.text_MCLow.Style = "text-align: right; font-size: 8pt; "
        Me.text_MCLow.Text = Nothing
        Me.text_MCLow.Top = 5.96875!
        Me.text_MCLow.Width = 0.9448826!
        '
        'text_EstTotalNLow
        '
        Me.text_EstTotalNLow.Border.BottomColor = System.Drawing.Color.Black
        Me.text_EstTotalNLow.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_EstTotalNLow.Border.LeftColor = System.Drawing.Color.Black
        Me.text_EstTotalNLow.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_EstTotalNLow.Border.RightColor = System.Drawing.Color.Black
        Me.text_EstTotalNLow.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_EstTotalNLow.Border.TopColor = System.Drawing.Color.Black
        Me.text_EstTotalNLow.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_EstTotalNLow.CanGrow = False
        Me.text_EstTotalNLow.Height = 0.1530512!
        Me.text_EstTotalNLow.Left = 2.5!
        Me.text_EstTotalNLow.Name = "text_EstTotalNLow"
        Me.text_EstTotalNLow.Style = "text-align: right; font-size: 8pt; "
        Me.text_EstTotalNLow.Text = Nothing
        Me.text_EstTotalNLow.Top = 6.15625!
        Me.text_EstTotalNLow.Width = 0.9448826!
        '
        'text_CNRLow
        '
        Me.text_CNRLow.Border.BottomColor = System.Drawing.Color.Black
        Me.text_CNRLow.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNRLow.Border.LeftColor = System.Drawing.Color.Black
        Me.text_CNRLow.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNRLow.Border.RightColor = System.Drawing.Color.Black
        Me.text_CNRLow.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNRLow.Border.TopColor = System.Drawing.Color.Black
        Me.text_CNRLow.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNRLow.CanGrow = False
        Me.text_CNRLow.Height = 0.1875!
        Me.text_CNRLow.Left = 2.5!
        Me.text_CNRLow.Name = "text_CNRLow"
        Me.text_CNRLow.Style = "text-align: right; font-weight: bold; "
        Me.text_CNRLow.Text = Nothing
        Me.text_CNRLow.Top = 6.34375!
        Me.text_CNRLow.Width = 0.945!
        '
        'text_GNDHigh
        '
        Me.text_GNDHigh.Border.BottomColor = System.Drawing.Color.Black
        Me.text_GNDHigh.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_GNDHigh.Border.LeftColor = System.Drawing.Color.Black
        Me.text_GNDHigh.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_GNDHigh.Border.RightColor = System.Drawing.Color.Black
        Me.text_GNDHigh.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_GNDHigh.Border.TopColor = System.Drawing.Color.Black
        Me.text_GNDHigh.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_GNDHigh.CanGrow = False
        Me.text_GNDHigh.Height = 0.1530512!
        Me.text_GNDHigh.Left = 4.625!
        Me.text_GNDHigh.Name = "text_GNDHigh"
        Me.text_GNDHigh.Style = "text-align: right; font-size: 8pt; "
        Me.text_GNDHigh.Text = Nothing
        Me.text_GNDHigh.Top = 2.78125!
        Me.text_GNDHigh.Width = 0.9448826!
        '
        'text_CNDHigh
        '
        Me.text_CNDHigh.Border.BottomColor = System.Drawing.Color.Black
        Me.text_CNDHigh.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNDHigh.Border.LeftColor = System.Drawing.Color.Black
        Me.text_CNDHigh.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNDHigh.Border.RightColor = System.Drawing.Color.Black
        Me.text_CNDHigh.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNDHigh.Border.TopColor = System.Drawing.Color.Black
        Me.text_CNDHigh.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNDHigh.CanGrow = False
        Me.text_CNDHigh.Height = 0.1530512!
        Me.text_CNDHigh.Left = 4.625!
        Me.text_CNDHigh.Name = "text_CNDHigh"
        Me.text_CNDHigh.Style = "text-align: right; font-size: 8pt; "
        Me.text_CNDHigh.Text = Nothing
        Me.text_CNDHigh.Top = 3.09375!
        Me.text_CNDHigh.Width = 0.945!
        '
        'text_SMNHigh
        '
        Me.text_SMNHigh.Border.BottomColor = System.Drawing.Color.Black
        Me.text_SMNHigh.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMNHigh.Border.LeftColor = System.Drawing.Color.Black
        Me.text_SMNHigh.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMNHigh.Border.RightColor = System.Drawing.Color.Black
        Me.text_SMNHigh.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMNHigh.Border.TopColor = System.Drawing.Color.Black
        Me.text_SMNHigh.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMNHigh.CanGrow = False
        Me.text_SMNHigh.Height = 0.1530512!
        Me.text_SMNHigh.Left = 4.625!
        Me.text_SMNHigh.Name = "text_SMNHigh"
        Me.text_SMNHigh.Style = "text-align: right; font-size: 8pt; "
        Me.text_SMNHigh.Text = Nothing
        Me.text_SMNHigh.Top = 5.4375!
        Me.text_SMNHigh.Width = 0.9448826!
        '
        'text_RCHigh
        '
        Me.text_RCHigh.Border.BottomColor = System.Drawing.Color.Black
        Me.text_RCHigh.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_RCHigh.Border.LeftColor = System.Drawing.Color.Black
        Me.text_RCHigh.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_RCHigh.Border.RightColor = System.Drawing.Color.Black
        Me.text_RCHigh.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_RCHigh.Border.TopColor = System.Drawing.Color.Black
        Me.text_RCHigh.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_RCHigh.CanGrow = False
        Me.text_RCHigh.Height = 0.1530512!
        Me.text_RCHigh.Left = 4.625!

    End Sub

End Class
