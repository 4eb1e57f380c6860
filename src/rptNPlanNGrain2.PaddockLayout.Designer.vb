Partial Public Class rptNPlanNGrain2
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private Sub InitializeComponentPart2()
        Me.Label21.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label21.Border.RightColor = System.Drawing.Color.Black
        Me.Label21.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label21.Border.TopColor = System.Drawing.Color.Black
        Me.Label21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label21.Height = 0.3!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 2.364583!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "text-align: center; font-weight: bold; font-size: 8pt; "
        Me.Label21.Text = "Bulk Density (t/m3)"
        Me.Label21.Top = 4.127083!
        Me.Label21.Width = 0.8!
        '
        'Label23
        '
        Me.Label23.Border.BottomColor = System.Drawing.Color.Black
        Me.Label23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.LeftColor = System.Drawing.Color.Black
        Me.Label23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.RightColor = System.Drawing.Color.Black
        Me.Label23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.TopColor = System.Drawing.Color.Black
        Me.Label23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Height = 0.1530512!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 0.03!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label23.Text = "Target Yield (t/ha):"
        Me.Label23.Top = 2.239583!
        Me.Label23.Width = 1.181102!
        '
        'Label24
        '
        Me.Label24.Border.BottomColor = System.Drawing.Color.Black
        Me.Label24.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label24.Border.LeftColor = System.Drawing.Color.Black
        Me.Label24.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label24.Border.RightColor = System.Drawing.Color.Black
        Me.Label24.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label24.Border.TopColor = System.Drawing.Color.Black
        Me.Label24.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label24.Height = 0.1530512!
        Me.Label24.HyperLink = Nothing
        Me.Label24.Left = 0.03!
        Me.Label24.Name = "Label24"
        Me.Label24.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label24.Text = "Target Protein (%):"
        Me.Label24.Top = 2.395833!
        Me.Label24.Width = 1.181102!
        '
        'Label27
        '
        Me.Label27.Border.BottomColor = System.Drawing.Color.Black
        Me.Label27.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label27.Border.LeftColor = System.Drawing.Color.Black
        Me.Label27.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label27.Border.RightColor = System.Drawing.Color.Black
        Me.Label27.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label27.Border.TopColor = System.Drawing.Color.Black
        Me.Label27.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label27.Height = 0.1530512!
        Me.Label27.HyperLink = Nothing
        Me.Label27.Left = 0.03!
        Me.Label27.Name = "Label27"
        Me.Label27.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label27.Text = "Estimated Nitrogen Transfer Efficiency %:"
        Me.Label27.Top = 2.9375!
        Me.Label27.Width = 2.322835!
        '
        'Label43
        '
        Me.Label43.Border.BottomColor = System.Drawing.Color.Black
        Me.Label43.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label43.Border.LeftColor = System.Drawing.Color.Black
        Me.Label43.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label43.Border.RightColor = System.Drawing.Color.Black
        Me.Label43.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label43.Border.TopColor = System.Drawing.Color.Black
        Me.Label43.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label43.Height = 0.1530512!
        Me.Label43.HyperLink = Nothing
        Me.Label43.Left = 0.03!
        Me.Label43.Name = "Label43"
        Me.Label43.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label43.Text = "Grain Removal:"
        Me.Label43.Top = 2.78125!
        Me.Label43.Width = 1.590867!
        '
        'Label44
        '
        Me.Label44.Border.BottomColor = System.Drawing.Color.Black
        Me.Label44.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label44.Border.LeftColor = System.Drawing.Color.Black
        Me.Label44.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label44.Border.RightColor = System.Drawing.Color.Black
        Me.Label44.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label44.Border.TopColor = System.Drawing.Color.Black
        Me.Label44.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label44.Height = 0.1530512!
        Me.Label44.HyperLink = Nothing
        Me.Label44.Left = 0.03!
        Me.Label44.Name = "Label44"
        Me.Label44.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label44.Text = "Estimated Crop N Demand (kg/ha):"
        Me.Label44.Top = 3.09375!
        Me.Label44.Width = 2.0!
        '
        'Label45
        '
        Me.Label45.Border.BottomColor = System.Drawing.Color.Black
        Me.Label45.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label45.Border.LeftColor = System.Drawing.Color.Black
        Me.Label45.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label45.Border.RightColor = System.Drawing.Color.Black
        Me.Label45.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label45.Border.TopColor = System.Drawing.Color.Black
        Me.Label45.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label45.Height = 0.1530512!
        Me.Label45.HyperLink = Nothing
        Me.Label45.Left = 0!
        Me.Label45.Name = "Label45"
        Me.Label45.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label45.Text = "Soil Mineral N:"
        Me.Label45.Top = 5.4375!
        Me.Label45.Width = 1.590867!
        '
        'Label46
        '
        Me.Label46.Border.BottomColor = System.Drawing.Color.Black
        Me.Label46.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label46.Border.LeftColor = System.Drawing.Color.Black
        Me.Label46.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label46.Border.RightColor = System.Drawing.Color.Black
        Me.Label46.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label46.Border.TopColor = System.Drawing.Color.Black
        Me.Label46.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label46.Height = 0.1530512!
        Me.Label46.HyperLink = Nothing
        Me.Label46.Left = 0!
        Me.Label46.Name = "Label46"
        Me.Label46.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label46.Text = "Rotation Credits:"
        Me.Label46.Top = 5.614583!
        Me.Label46.Width = 1.590867!
        '
        'Label47
        '
        Me.Label47.Border.BottomColor = System.Drawing.Color.Black
        Me.Label47.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label47.Border.LeftColor = System.Drawing.Color.Black
        Me.Label47.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label47.Border.RightColor = System.Drawing.Color.Black
        Me.Label47.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label47.Border.TopColor = System.Drawing.Color.Black
        Me.Label47.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label47.Height = 0.1530512!
        Me.Label47.HyperLink = Nothing
        Me.Label47.Left = 0!
        Me.Label47.Name = "Label47"
        Me.Label47.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label47.Text = "Soil Mineralisation Credits:"
        Me.Label47.Top = 5.791667!
        Me.Label47.Width = 1.590867!
        '
        'Label48
        '
        Me.Label48.Border.BottomColor = System.Drawing.Color.Black
        Me.Label48.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label48.Border.LeftColor = System.Drawing.Color.Black
        Me.Label48.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label48.Border.RightColor = System.Drawing.Color.Black
        Me.Label48.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label48.Border.TopColor = System.Drawing.Color.Black
        Me.Label48.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label48.Height = 0.1530512!
        Me.Label48.HyperLink = Nothing
        Me.Label48.Left = 0!
        Me.Label48.Name = "Label48"
        Me.Label48.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label48.Text = "Manure Credits:"
        Me.Label48.Top = 5.96875!
        Me.Label48.Width = 1.590867!
        '
        'Label49
        '
        Me.Label49.Border.BottomColor = System.Drawing.Color.Black
        Me.Label49.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label49.Border.LeftColor = System.Drawing.Color.Black
        Me.Label49.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label49.Border.RightColor = System.Drawing.Color.Black
        Me.Label49.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label49.Border.TopColor = System.Drawing.Color.Black
        Me.Label49.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label49.Height = 0.1875!
        Me.Label49.HyperLink = Nothing
        Me.Label49.Left = 0.03!
        Me.Label49.Name = "Label49"
        Me.Label49.Style = "text-decoration: underline; font-weight: bold; font-size: 9pt; "
        Me.Label49.Text = "Output Summary - DEMAND:"
        Me.Label49.Top = 2.020833!
        Me.Label49.Width = 1.9!
        '
        'Label42
        '
        Me.Label42.Border.BottomColor = System.Drawing.Color.Black
        Me.Label42.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label42.Border.LeftColor = System.Drawing.Color.Black
        Me.Label42.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label42.Border.RightColor = System.Drawing.Color.Black
        Me.Label42.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label42.Border.TopColor = System.Drawing.Color.Black
        Me.Label42.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label42.Height = 0.1530512!
        Me.Label42.HyperLink = Nothing
        Me.Label42.Left = 0!
        Me.Label42.Name = "Label42"
        Me.Label42.Style = "font-weight: bold; font-size: 8pt; "
        Me.Label42.Text = "Estimated Total Available N:"
        Me.Label42.Top = 6.15625!
        Me.Label42.Width = 1.590867!
        '
        'Label50
        '
        Me.Label50.Border.BottomColor = System.Drawing.Color.Black
        Me.Label50.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label50.Border.LeftColor = System.Drawing.Color.Black
        Me.Label50.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label50.Border.RightColor = System.Drawing.Color.Black
        Me.Label50.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label50.Border.TopColor = System.Drawing.Color.Black
        Me.Label50.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label50.Height = 0.1875!
        Me.Label50.HyperLink = Nothing
        Me.Label50.Left = 0!
        Me.Label50.Name = "Label50"
        Me.Label50.Style = "text-decoration: underline; font-weight: bold; font-size: 9pt; "
        Me.Label50.Text = "Recommended Nitrogen Rate:"
        Me.Label50.Top = 6.34375!
        Me.Label50.Width = 1.889763!
        '
        'text_TradingName
        '
        Me.text_TradingName.Border.BottomColor = System.Drawing.Color.Black
        Me.text_TradingName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TradingName.Border.LeftColor = System.Drawing.Color.Black
        Me.text_TradingName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TradingName.Border.RightColor = System.Drawing.Color.Black
        Me.text_TradingName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TradingName.Border.TopColor = System.Drawing.Color.Black
        Me.text_TradingName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TradingName.CanGrow = False
        Me.text_TradingName.Height = 0.1530512!
        Me.text_TradingName.Left = 1.25!
        Me.text_TradingName.Name = "text_TradingName"
        Me.text_TradingName.Style = "font-size: 8pt; "
        Me.text_TradingName.Text = Nothing
        Me.text_TradingName.Top = 0.21875!
        Me.text_TradingName.Width = 2.007874!
        '
        'text_Paddock
        '
        Me.text_Paddock.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Paddock.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Paddock.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Paddock.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Paddock.Border.RightColor = System.Drawing.Color.Black
        Me.text_Paddock.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Paddock.Border.TopColor = System.Drawing.Color.Black
        Me.text_Paddock.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Paddock.CanGrow = False
        Me.text_Paddock.Height = 0.1530512!
        Me.text_Paddock.Left = 1.25!
        Me.text_Paddock.Name = "text_Paddock"
        Me.text_Paddock.Style = "font-size: 8pt; "
        Me.text_Paddock.Text = Nothing
        Me.text_Paddock.Top = 0.375!
        Me.text_Paddock.Width = 2.007874!
        '
        'text_Address
        '
        Me.text_Address.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Address.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Address.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Address.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Address.Border.RightColor = System.Drawing.Color.Black
        Me.text_Address.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Address.Border.TopColor = System.Drawing.Color.Black
        Me.text_Address.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Address.CanGrow = False
        Me.text_Address.Height = 0.1530512!
        Me.text_Address.Left = 0.625!
        Me.text_Address.Name = "text_Address"
        Me.text_Address.Style = "font-size: 8pt; "
        Me.text_Address.Text = Nothing
        Me.text_Address.Top = 0.53125!
        Me.text_Address.Width = 2.637796!
        '
        'text_Phone
        '
        Me.text_Phone.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Phone.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Phone.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Phone.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Phone.Border.RightColor = System.Drawing.Color.Black
        Me.text_Phone.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Phone.Border.TopColor = System.Drawing.Color.Black
        Me.text_Phone.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Phone.CanGrow = False
        Me.text_Phone.Height = 0.1530512!
        Me.text_Phone.Left = 1.25!
        Me.text_Phone.Name = "text_Phone"
        Me.text_Phone.Style = "font-size: 8pt; "
        Me.text_Phone.Text = Nothing
        Me.text_Phone.Top = 0.6875!
        Me.text_Phone.Width = 2.007874!
        '
        'text_InterpretationDate
        '
        Me.text_InterpretationDate.Border.BottomColor = System.Drawing.Color.Black
        Me.text_InterpretationDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_InterpretationDate.Border.LeftColor = System.Drawing.Color.Black
        Me.text_InterpretationDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_InterpretationDate.Border.RightColor = System.Drawing.Color.Black
        Me.text_InterpretationDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_InterpretationDate.Border.TopColor = System.Drawing.Color.Black
        Me.text_InterpretationDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_InterpretationDate.CanGrow = False
        Me.text_InterpretationDate.Height = 0.1530512!
        Me.text_InterpretationDate.Left = 4.5625!
        Me.text_InterpretationDate.Name = "text_InterpretationDate"
        Me.text_InterpretationDate.Style = "font-size: 8pt; "
        Me.text_InterpretationDate.Text = Nothing
        Me.text_InterpretationDate.Top = 0.21875!
        Me.text_InterpretationDate.Width = 2.007874!
        '
        'text_AdviserName
        '
        Me.text_AdviserName.Border.BottomColor = System.Drawing.Color.Black
        Me.text_AdviserName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_AdviserName.Border.LeftColor = System.Drawing.Color.Black
        Me.text_AdviserName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_AdviserName.Border.RightColor = System.Drawing.Color.Black
        Me.text_AdviserName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_AdviserName.Border.TopColor = System.Drawing.Color.Black
        Me.text_AdviserName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_AdviserName.CanGrow = False
        Me.text_AdviserName.Height = 0.1530512!
        Me.text_AdviserName.Left = 4.5625!
        Me.text_AdviserName.Name = "text_AdviserName"
        Me.text_AdviserName.Style = "font-size: 8pt; "
        Me.text_AdviserName.Text = Nothing
        Me.text_AdviserName.Top = 0.375!
        Me.text_AdviserName.Width = 2.007874!
        '
        'text_AdvisierPhone
        '
        Me.text_AdvisierPhone.Border.BottomColor = System.Drawing.Color.Black
        Me.text_AdvisierPhone.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_AdvisierPhone.Border.LeftColor = System.Drawing.Color.Black
        Me.text_AdvisierPhone.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_AdvisierPhone.Border.RightColor = System.Drawing.Color.Black
        Me.text_AdvisierPhone.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_AdvisierPhone.Border.TopColor = System.Drawing.Color.Black
        Me.text_AdvisierPhone.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_AdvisierPhone.CanGrow = False
        Me.text_AdvisierPhone.Height = 0.1530512!
        Me.text_AdvisierPhone.Left = 4.5625!
        Me.text_AdvisierPhone.Name = "text_AdvisierPhone"
        Me.text_AdvisierPhone.Style = "font-size: 8pt; "
        Me.text_AdvisierPhone.Text = Nothing
        Me.text_AdvisierPhone.Top = 0.53125!
        Me.text_AdvisierPhone.Width = 2.007874!
        '
        'text_Location
        '
        Me.text_Location.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Location.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Location.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Location.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Location.Border.RightColor = System.Drawing.Color.Black
        Me.text_Location.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Location.Border.TopColor = System.Drawing.Color.Black
        Me.text_Location.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Location.CanGrow = False
        Me.text_Location.Height = 0.1530512!
        Me.text_Location.Left = 4.5!
        Me.text_Location.Name = "text_Location"
        Me.text_Location.Style = "font-size: 8pt; "
        Me.text_Location.Text = Nothing
        Me.text_Location.Top = 0.9479167!
        Me.text_Location.Width = 2.007874!
        '
        'text_Crop
        '
        Me.text_Crop.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Crop.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Crop.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Crop.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Crop.Border.RightColor = System.Drawing.Color.Black
        Me.text_Crop.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Crop.Border.TopColor = System.Drawing.Color.Black
        Me.text_Crop.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Crop.CanGrow = False
        Me.text_Crop.Height = 0.1530512!
        Me.text_Crop.Left = 4.5!
        Me.text_Crop.Name = "text_Crop"
        Me.text_Crop.Style = "font-size: 8pt; "
        Me.text_Crop.Text = Nothing
        Me.text_Crop.Top = 1.260417!
        Me.text_Crop.Width = 2.007874!
        '
        'text_LocationSoil
        '
        Me.text_LocationSoil.Border.BottomColor = System.Drawing.Color.Black
        Me.text_LocationSoil.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_LocationSoil.Border.LeftColor = System.Drawing.Color.Black
        Me.text_LocationSoil.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_LocationSoil.Border.RightColor = System.Drawing.Color.Black
        Me.text_LocationSoil.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_LocationSoil.Border.TopColor = System.Drawing.Color.Black
        Me.text_LocationSoil.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_LocationSoil.CanGrow = False
        Me.text_LocationSoil.Height = 0.1530512!
        Me.text_LocationSoil.Left = 4.5!
        Me.text_LocationSoil.Name = "text_LocationSoil"
        Me.text_LocationSoil.Style = "font-size: 8pt; "
        Me.text_LocationSoil.Text = Nothing
        Me.text_LocationSoil.Top = 1.416667!
        Me.text_LocationSoil.Width = 2.007874!
        '
        'text_SampleDate
        '
        Me.text_SampleDate.Border.BottomColor = System.Drawing.Color.Black
        Me.text_SampleDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SampleDate.Border.LeftColor = System.Drawing.Color.Black
        Me.text_SampleDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SampleDate.Border.RightColor = System.Drawing.Color.Black
        Me.text_SampleDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SampleDate.Border.TopColor = System.Drawing.Color.Black
        Me.text_SampleDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SampleDate.CanGrow = False
        Me.text_SampleDate.Height = 0.1530512!
        Me.text_SampleDate.Left = 1.375!
        Me.text_SampleDate.Name = "text_SampleDate"
        Me.text_SampleDate.Style = "font-size: 8pt; "
        Me.text_SampleDate.Text = Nothing
        Me.text_SampleDate.Top = 1.114583!
        Me.text_SampleDate.Width = 1.889764!
        '
        'text_PlantingDate
        '
        Me.text_PlantingDate.Border.BottomColor = System.Drawing.Color.Black
        Me.text_PlantingDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_PlantingDate.Border.LeftColor = System.Drawing.Color.Black
        Me.text_PlantingDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_PlantingDate.Border.RightColor = System.Drawing.Color.Black
        Me.text_PlantingDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_PlantingDate.Border.TopColor = System.Drawing.Color.Black
        Me.text_PlantingDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_PlantingDate.CanGrow = False
        Me.text_PlantingDate.Height = 0.1530512!
        Me.text_PlantingDate.Left = 1.375!
        Me.text_PlantingDate.Name = "text_PlantingDate"
        Me.text_PlantingDate.Style = "font-size: 8pt; "
        Me.text_PlantingDate.Text = Nothing
        Me.text_PlantingDate.Top = 1.270833!
        Me.text_PlantingDate.Width = 1.889764!
        '
        'text_HarvestDate
        '
        Me.text_HarvestDate.Border.BottomColor = System.Drawing.Color.Black
        Me.text_HarvestDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_HarvestDate.Border.LeftColor = System.Drawing.Color.Black
        Me.text_HarvestDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_HarvestDate.Border.RightColor = System.Drawing.Color.Black
        Me.text_HarvestDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_HarvestDate.Border.TopColor = System.Drawing.Color.Black
        Me.text_HarvestDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_HarvestDate.CanGrow = False
        Me.text_HarvestDate.Height = 0.1530512!
        Me.text_HarvestDate.Left = 1.375!
        Me.text_HarvestDate.Name = "text_HarvestDate"
        Me.text_HarvestDate.Style = "font-size: 8pt; "
        Me.text_HarvestDate.Text = Nothing
        Me.text_HarvestDate.Top = 1.427083!
        Me.text_HarvestDate.Width = 1.889764!
        '
        'text_TestDate
        '
        Me.text_TestDate.Border.BottomColor = System.Drawing.Color.Black
        Me.text_TestDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TestDate.Border.LeftColor = System.Drawing.Color.Black
        Me.text_TestDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TestDate.Border.RightColor = System.Drawing.Color.Black
        Me.text_TestDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TestDate.Border.TopColor = System.Drawing.Color.Black
        Me.text_TestDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TestDate.CanGrow = False
        Me.text_TestDate.Height = 0.1530512!
        Me.text_TestDate.Left = 1.375!
        Me.text_TestDate.Name = "text_TestDate"
        Me.text_TestDate.Style = "font-size: 8pt; "
        Me.text_TestDate.Text = Nothing
        Me.text_TestDate.Top = 1.583333!
        Me.text_TestDate.Width = 1.889764!
        '
        'text_TargetYield
        '
        Me.text_TargetYield.Border.BottomColor = System.Drawing.Color.Black
        Me.text_TargetYield.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TargetYield.Border.LeftColor = System.Drawing.Color.Black
        Me.text_TargetYield.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TargetYield.Border.RightColor = System.Drawing.Color.Black
        Me.text_TargetYield.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TargetYield.Border.TopColor = System.Drawing.Color.Black
        Me.text_TargetYield.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TargetYield.CanGrow = False
        Me.text_TargetYield.Height = 0.1530512!
        Me.text_TargetYield.Left = 3.5625!
        Me.text_TargetYield.Name = "text_TargetYield"
        Me.text_TargetYield.Style = "text-align: right; font-size: 8pt; "
        Me.text_TargetYield.Text = Nothing
        Me.text_TargetYield.Top = 2.239583!
        Me.text_TargetYield.Width = 0.945!
        '
        'text_TargetProtein
        '
        Me.text_TargetProtein.Border.BottomColor = System.Drawing.Color.Black
        Me.text_TargetProtein.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TargetProtein.Border.LeftColor = System.Drawing.Color.Black
        Me.text_TargetProtein.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TargetProtein.Border.RightColor = System.Drawing.Color.Black
        Me.text_TargetProtein.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TargetProtein.Border.TopColor = System.Drawing.Color.Black
        Me.text_TargetProtein.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TargetProtein.CanGrow = False
        Me.text_TargetProtein.Height = 0.1530512!
        Me.text_TargetProtein.Left = 3.5625!
        Me.text_TargetProtein.Name = "text_TargetProtein"
        Me.text_TargetProtein.Style = "text-align: right; font-size: 8pt; "
        Me.text_TargetProtein.Text = Nothing
        Me.text_TargetProtein.Top = 2.395833!
        Me.text_TargetProtein.Width = 0.945!
        '
        'text_EstimatedNTE
        '
        Me.text_EstimatedNTE.Border.BottomColor = System.Drawing.Color.Black
        Me.text_EstimatedNTE.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_EstimatedNTE.Border.LeftColor = System.Drawing.Color.Black
        Me.text_EstimatedNTE.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_EstimatedNTE.Border.RightColor = System.Drawing.Color.Black
        Me.text_EstimatedNTE.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_EstimatedNTE.Border.TopColor = System.Drawing.Color.Black
        Me.text_EstimatedNTE.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_EstimatedNTE.CanGrow = False
        Me.text_EstimatedNTE.Height = 0.1530512!
        Me.text_EstimatedNTE.Left = 3.5625!
        Me.text_EstimatedNTE.Name = "text_EstimatedNTE"
        Me.text_EstimatedNTE.Style = "text-align: right; font-size: 8pt; "
        Me.text_EstimatedNTE.Text = Nothing
        Me.text_EstimatedNTE.Top = 2.9375!
        Me.text_EstimatedNTE.Width = 0.945!
        '
        'text_GND
        '
        Me.text_GND.Border.BottomColor = System.Drawing.Color.Black
        Me.text_GND.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_GND.Border.LeftColor = System.Drawing.Color.Black
        Me.text_GND.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_GND.Border.RightColor = System.Drawing.Color.Black
        Me.text_GND.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_GND.Border.TopColor = System.Drawing.Color.Black
        Me.text_GND.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_GND.CanGrow = False
        Me.text_GND.Height = 0.1530512!
        Me.text_GND.Left = 3.5625!
        Me.text_GND.Name = "text_GND"
        Me.text_GND.Style = "text-align: right; font-size: 8pt; "
        Me.text_GND.Text = Nothing
        Me.text_GND.Top = 2.78125!
        Me.text_GND.Width = 0.9448826!
        '
        'text_CND
        '
        Me.text_CND.Border.BottomColor = System.Drawing.Color.Black
        Me.text_CND.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CND.Border.LeftColor = System.Drawing.Color.Black
        Me.text_CND.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CND.Border.RightColor = System.Drawing.Color.Black
        Me.text_CND.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CND.Border.TopColor = System.Drawing.Color.Black
        Me.text_CND.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CND.CanGrow = False
        Me.text_CND.Height = 0.1530512!
        Me.text_CND.Left = 3.5625!
        Me.text_CND.Name = "text_CND"
        Me.text_CND.Style = "text-align: right; font-size: 8pt; "
        Me.text_CND.Text = Nothing
        Me.text_CND.Top = 3.09375!
        Me.text_CND.Width = 0.945!
        '
        'text_SMN
        '
        Me.text_SMN.Border.BottomColor = System.Drawing.Color.Black
        Me.text_SMN.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMN.Border.LeftColor = System.Drawing.Color.Black
        Me.text_SMN.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMN.Border.RightColor = System.Drawing.Color.Black
        Me.text_SMN.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMN.Border.TopColor = System.Drawing.Color.Black
        Me.text_SMN.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMN.CanGrow = False
        Me.text_SMN.Height = 0.1530512!
        Me.text_SMN.Left = 3.5625!
        Me.text_SMN.Name = "text_SMN"
        Me.text_SMN.Style = "text-align: right; font-size: 8pt; "
        Me.text_SMN.Text = Nothing
        Me.text_SMN.Top = 5.4375!
        Me.text_SMN.Width = 0.9448826!
        '
        'text_RC
        '
        Me.text_RC.Border.BottomColor = System.Drawing.Color.Black
        Me.text_RC.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_RC.Border.LeftColor = System.Drawing.Color.Black
        Me.text_RC.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_RC.Border.RightColor = System.Drawing.Color.Black
        Me.text_RC.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_RC.Border.TopColor = System.Drawing.Color.Black
        Me.text_RC.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_RC.CanGrow = False
        Me.text_RC.Height = 0.1530512!
        Me.text_RC.Left = 3.5625!
        Me.text_RC.Name = "text_RC"
        Me.text_RC.Style = "text-align: right; font-size: 8pt; "
        Me.text_RC.Text = Nothing
        Me.text_RC.Top = 5.614583!
        Me.text_RC.Width = 0.9448826!
        '
        'text_SMC
        '
        Me.text_SMC.Border.BottomColor = System.Drawing.Color.Black
        Me.text_SMC.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMC.Border.LeftColor = System.Drawing.Color.Black
        Me.text_SMC.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMC.Border.RightColor = System.Drawing.Color.Black
        Me.text_SMC.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMC.Border.TopColor = System.Drawing.Color.Black
        Me.text_SMC.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_SMC.CanGrow = False
        Me.text_SMC.Height = 0.1530512!
        Me.text_SMC.Left = 3.5625!
        Me.text_SMC.Name = "text_SMC"
        Me.text_SMC.Style = "text-align: right; font-size: 8pt; "
        Me.text_SMC.Text = Nothing
        Me.text_SMC.Top = 5.791667!
        Me.text_SMC.Width = 0.9448826!
        '
        'text_MC
        '
        Me.text_MC.Border.BottomColor = System.Drawing.Color.Black
        Me.text_MC.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_MC.Border.LeftColor = System.Drawing.Color.Black
        Me.text_MC.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_MC.Border.RightColor = System.Drawing.Color.Black
        Me.text_MC.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_MC.Border.TopColor = System.Drawing.Color.Black
        Me.text_MC.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_MC.CanGrow = False
        Me.text_MC.Height = 0.1530512!
        Me.text_MC.Left = 3.5625!
        Me.text_MC.Name = "text_MC"
        Me.text_MC.Style = "text-align: right; font-size: 8pt; "
        Me.text_MC.Text = Nothing
        Me.text_MC.Top = 5.96875!
        Me.text_MC.Width = 0.9448826!
        '
        'text_EstTotalN
        '
        Me.text_EstTotalN.Border.BottomColor = System.Drawing.Color.Black
        Me.text_EstTotalN.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_EstTotalN.Border.LeftColor = System.Drawing.Color.Black
        Me.text_EstTotalN.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_EstTotalN.Border.RightColor = System.Drawing.Color.Black
        Me.text_EstTotalN.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_EstTotalN.Border.TopColor = System.Drawing.Color.Black
        Me.text_EstTotalN.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_EstTotalN.CanGrow = False
        Me.text_EstTotalN.Height = 0.1530512!
        Me.text_EstTotalN.Left = 3.5625!
        Me.text_EstTotalN.Name = "text_EstTotalN"
        Me.text_EstTotalN.Style = "text-align: right; font-size: 8pt; "
        Me.text_EstTotalN.Text = Nothing
        Me.text_EstTotalN.Top = 6.15625!
        Me.text_EstTotalN.Width = 0.9448826!
        '
        'text_CNR
        '
        Me.text_CNR.Border.BottomColor = System.Drawing.Color.Black
        Me.text_CNR.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNR.Border.LeftColor = System.Drawing.Color.Black
        Me.text_CNR.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNR.Border.RightColor = System.Drawing.Color.Black
        Me.text_CNR.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNR.Border.TopColor = System.Drawing.Color.Black
        Me.text_CNR.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_CNR.CanGrow = False
        Me.text_CNR.Height = 0.1875!
        Me.text_CNR.Left = 3.5625!
        Me.text_CNR.Name = "text_CNR"
        Me.text_CNR.Style = "text-align: right; font-weight: bold; "
        Me.text_CNR.Text = Nothing
        Me.text_CNR.Top = 6.34375!
        Me.text_CNR.Width = 0.945!
        '
        'text_S1Barcode
        '
        Me.text_S1Barcode.Border.BottomColor = System.Drawing.Color.Black
        Me.text_S1Barcode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1Barcode.Border.LeftColor = System.Drawing.Color.Black
        Me.text_S1Barcode.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1Barcode.Border.RightColor = System.Drawing.Color.Black
        Me.text_S1Barcode.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1Barcode.Border.TopColor = System.Drawing.Color.Black
        Me.text_S1Barcode.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_S1Barcode.CanGrow = False
        Me.text_S1Barcode.Height = 0.1530512!
        Me.text_S1Barcode.Left = 0.03!
    End Sub
End Class
