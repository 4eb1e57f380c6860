' Lays out a landscape sugarcane title page and fills it from the current recommendation when the
' report starts. Layout runs first: it sizes the brand picture, right-anchors the web text and
' reserves width for the adviser bitmaps, and if the title no longer fits, it pushes the header
' content down. It then loads a chain of records: the first evaluation's management zone gives a
' paddock, the paddock gives a farm, and the farm gives an organisation, each loaded by the
' previous record's ID. From these, the lab test and the sugar lookup tables it fills the header
' fields. Last, for some licences it hides the branding and may retitle the report.
Imports SoilMate.Linq
Imports SoilMate.Data
Imports SoilMate.Data.DataUtil



Partial Public Class rptSugar_Title
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private Sub rptSugar_Title_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        'Landscape mode
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        SetPrinterMargins(Me, -1)

        Dim picBitMap As Bitmap = GetReportImage(Nothing, False)
        ' With no image the brand picture is simply made visible with whatever it already holds;
        ' otherwise the bitmap is shown.
        If picBitMap Is Nothing Then
            picture_Brand.Visible = True
        Else
            picture_Brand.Image = picBitMap
            ' The bitmap is scaled by the smaller of the height and width ratios, which keeps its
            ' aspect ratio, and only the width is changed; e.g. a 1 x 2 box and a 100 x 100 bitmap
            ' give min(0.01, 0.02) = 0.01, so the width becomes 1.
            picture_Brand.Width = picBitMap.Width * Math.Min((picture_Brand.Height / picBitMap.Height), (picture_Brand.Width / picBitMap.Width))
        End If


        'stretch width to page width
        lineHoriz.Width = Me.PrintWidth
        'set right anchored fields
        text_NMSwww.Left = Me.PrintWidth - text_NMSwww.Width
        ' The support text stretches from its own left edge up to the now right-anchored web text.
        text_QUASARENSupport.Width = text_NMSwww.Left - text_QUASARENSupport.Left

        Dim imgWidth As Single = 0 ' margins;
        Dim imgGap As Single = 1

        ' A gap is added after each adviser bitmap that setAdviserBitmap reports as set, so the
        ' running width leaves room between the images.
        If setAdviserBitmap(1, imgDealerBitmap1, imgWidth) Then
            imgWidth = imgWidth + imgGap
        End If
        If setAdviserBitmap(2, imgDealerBitmap2, imgWidth) Then
            imgWidth = imgWidth + imgGap
        End If
        ' When the third bitmap is not set, the gap already added after an earlier bitmap is taken
        ' back, so no gap trails the last image.
        If Not setAdviserBitmap(3, imgDealerBitmap3, imgWidth) Then
            If imgWidth > 0 Then imgWidth = imgWidth - imgGap
        End If
        imgWidth = imgWidth + 0.0347222224F

        ' The title block starts just right of the brand picture, whose width was scaled above, so
        ' that scaling must run first.
        label_ReportTitle.Left = (picture_Brand.Left + picture_Brand.Width) + 0.0347222224F
        label_Location.Left = label_ReportTitle.Left
        label_Page.Left = label_ReportTitle.Left


        ' If the space left between the title and the adviser images is narrower than the title,
        ' the header grows by one and the title, location, page label and lines move down by one;
        ' e.g. PrintWidth 10, title left 2, imgWidth 3 leaves 5, so a title 6 wide triggers the
        ' shift.
        If PrintWidth - label_ReportTitle.Left - imgWidth < label_ReportTitle.Width Then
            With PageHeader
                .Height = .Height + 1
            End With
            With Line2
                .Y2 = .Y2 + 1
            End With
            With lineHoriz
                .Y1 = .Y1 + 1
                .Y2 = .Y2 + 1
            End With


            With label_ReportTitle
                .Top = .Top + 1
            End With
            With label_Location
                .Top = .Top + 1
            End With
            With label_Page
                .Top = .Top + 1
            End With
        End If


        srptDisclaimer.Width = Me.PrintWidth
        ' The disclaimer subreport is built with the print width so it spans the page like the
        ' header line.
        srptDisclaimer.Report = New rptDisclaimer(Me.PrintWidth)


        Dim RecommendationDate As Date = CDate(m_localRecommendation.Recommendation.DateCreated)

        Dim adviserInfo As New SoilMate.Data.Adviser

        adviserInfo.loadDetail(EditModes.Edit, g_currentUserAdviserID)
        ' Only the first evaluation's paddock section is used, so the collection must hold at
        ' least one evaluation.
        Dim paddockSectionInfo = m_localRecommendation.localRecommendationEvaluationCollection(0).PaddockSection

        Dim mz As New SoilMate.Data.ManagementZone
        mz.loadDetail(EditModes.Edit, paddockSectionInfo.ManagementZoneID)

        Dim pk As New SoilMate.Data.Paddock
        pk.loadDetail(EditModes.Edit, mz.PaddockID)


        Dim farmInfo As New SoilMate.Data.Farm
        farmInfo.loadDetail(EditModes.Edit, pk.FarmID)

        Dim org As New SoilMate.Data.Organisation
        org.loadDetail(EditModes.Edit, farmInfo.OrganisationID)

        Dim tStBarCode As New SoilMate.Data.LabTest(SoilMate.Data.LabTest.ResultSources.SoilMate)
        ' The lab test is loaded with the SoilMate result source using the recommendation's
        ' LabTestID; its TestTypeID later drives the product code and laboratory lookup.
        tStBarCode.loadDetail(EditModes.Edit, m_localRecommendation.localRecommendationSoilMate.LabTestID)


        'Paddock   
        text_TradingName.Text = org.OrganisationName
        text_Farm.Text = farmInfo.FarmName
        text_Paddock.Text = pk.PaddockName

        'GPS info
        Dim gpsFields As Dictionary(Of String, String) = getGpsCoordinates(m_localRecommendation.localRecommendationEvaluationCollection(0))

        ' Indexing the dictionary throws if the key is missing, so getGpsCoordinates must always
        ' return "GPS Format", and "GPS Datum" whenever "GPS Grid" is absent.
        text_GpsFormat.Text = gpsFields("GPS Format")

        ' The "{1}" placeholder in the label becomes Grid or Datum. The coordinates text is set
        ' only when every coordinate part for that system is present; otherwise it keeps its
        ' design-time text.
        If gpsFields.ContainsKey("GPS Grid") Then
            label_GpsGridDatum.Text = label_GpsGridDatum.Text.Replace("{1}", "Grid")
            text_GpsGridDatum.Text = gpsFields("GPS Grid")
            If gpsFields.ContainsKey("GPS Northing") And gpsFields.ContainsKey("GPS Easting") And gpsFields.ContainsKey("GPS Zone") Then
                text_GpsCoordinates.Text = "Northing " & gpsFields("GPS Northing") & ", Easting " & gpsFields("GPS Easting") & ", Zone " & gpsFields("GPS Zone")
            End If
        Else
            label_GpsGridDatum.Text = label_GpsGridDatum.Text.Replace("{1}", "Datum")
            text_GpsGridDatum.Text = gpsFields("GPS Datum")
            If gpsFields.ContainsKey("GPS Latitude") And gpsFields.ContainsKey("GPS Longitude") Then
                text_GpsCoordinates.Text = "Latitude " & gpsFields("GPS Latitude") & ", Longitude " & gpsFields("GPS Longitude")
            End If
        End If

        Dim areaTot As Decimal = 0
        ' Further paddocks linked to this SoilMate recommendation are appended to the main paddock
        ' name and their areas are summed; e.g. "North" plus East (5) and West (null) gives
        ' "North, East, West" and a total of 5.
        For Each paddockRecord In (From x As RecommendationSoilMatePaddock In _smDB.RecommendationSoilMatePaddocks Where x.RecommendationSoilMateID = m_localRecommendation.localRecommendationSoilMate.RecommendationSoilMateID Select New With {.PaddockID = x.PaddockID, .PaddockName = x.Paddock.PaddockName, .Area = x.Paddock.Area}).ToList
            If text_Paddock.Text <> "" Then
                text_Paddock.Text = text_Paddock.Text & ", " & paddockRecord.PaddockName
            Else
                text_Paddock.Text = text_Paddock.Text & paddockRecord.PaddockName
            End If
            areaTot += convDecimal(paddockRecord.Area, 0)
        Next


        text_Description.Text = m_localRecommendation.Recommendation.RecommendationName

        ' The shown area is the main paddock's area plus the linked total; when the main area is
        ' DBNull, nothing is shown, not even the linked areas.
        If Not IsDBNull(pk.Area) Then
            text_Area.Text = convDecimal(pk.Area, 0) + areaTot
        End If
        text_Address.Text = farmInfo.Contact.Address
        text_Phone.Text = farmInfo.Contact.PhoneWork
        ' The long date string follows the current culture, while the analysis and sampling dates
        ' below use the fixed dd-MMM-yyyy pattern.
        text_InterpretationDate.Text = RecommendationDate.ToLongDateString
        text_AdviserName.Text = g_currentUserAdviserName
        text_AdvisierPhone.Text = adviserInfo.Contact.PhoneWork

        Dim testTypeInfo As TestType = (From x As TestType In _smDB.TestTypes Where x.TestTypeID = tStBarCode.TestTypeID Select x).FirstOrDefault
        ' If no test type matches, the product code and laboratory keep their design-time text.
        If testTypeInfo IsNot Nothing Then
            text_ProductCode.Text = testTypeInfo.Code
            text_Laboratory.Text = testTypeInfo.Ref_Lab.LabName
        End If

        text_Barcode.Text = tStBarCode.Barcode
        text_AnalysisDate.Text = Format(tStBarCode.AnalysisDate, "dd-MMM-yyyy")
        text_SamplingDate.Text = Format(tStBarCode.SampleDate, "dd-MMM-yyyy")
        text_ReportNo.Text = tStBarCode.ReportRef


        'depth        
        If m_localRecommendation.localRecommendationSoilMate.SampleDepthFrom.ToString = "" Then
            text_Depth.Text = "0 to " & m_localRecommendation.localRecommendationSoilMate.SampleDepthTo.ToString
        Else
            text_Depth.Text = m_localRecommendation.localRecommendationSoilMate.SampleDepthFrom.ToString & " to " & m_localRecommendation.localRecommendationSoilMate.SampleDepthTo.ToString
        End If

        ' Each lookup below uses FirstOrDefault, so an unmatched ID leaves that field's
        ' design-time text in place.
        Dim districtInfo As Ref_SugarDistrict = (From x As Ref_SugarDistrict In _smDB.Ref_SugarDistricts Where x.SugarDistrictID = m_localRecommendation.localRecommendationSoilMate.Sugar_DistrictID Select x).FirstOrDefault
        If districtInfo IsNot Nothing Then
            text_District.Text = districtInfo.DistrictName
        End If

        Dim cropClassInfo As Ref_Sugar_CropClass = (From x As Ref_Sugar_CropClass In _smDB.Ref_Sugar_CropClasses Where x.Sugar_CropClassID = m_localRecommendation.localRecommendationSoilMate.Sugar_CropClassID Select x).FirstOrDefault
        If cropClassInfo IsNot Nothing Then
            text_CropClass.Text = cropClassInfo.Description
        End If
        ' Reading .Value throws when the default yield potential has no value, so it must be set
        ' for this report.
        text_DistrictYieldPotential.Text = m_localRecommendation.localRecommendationSoilMate.Sugar_DefaultYieldPotential.Value


        If m_localRecommendation.localRecommendationSoilMate.Sugar_AverageBlockYield.HasValue Then
            ' A nonzero number converts to True here, so a block yield of 0 leaves the field blank
            ' just like a missing one.
            If m_localRecommendation.localRecommendationSoilMate.Sugar_AverageBlockYield Then
                text_AverageBlockYield.Text = m_localRecommendation.localRecommendationSoilMate.Sugar_AverageBlockYield.Value
            End If

        End If

        Dim plantTypeInfo As Ref_Sugar_PlantType = (From x As Ref_Sugar_PlantType In _smDB.Ref_Sugar_PlantTypes Where x.Sugar_PlantTypeID = m_localRecommendation.localRecommendationSoilMate.Sugar_PlantTypeID Select x).FirstOrDefault
        If plantTypeInfo IsNot Nothing Then
            text_Fallow.Text = plantTypeInfo.Description
        End If

        Dim LegumeCropInfo As Ref_Sugar_LegumeCrop = (From x As Ref_Sugar_LegumeCrop In _smDB.Ref_Sugar_LegumeCrops Where x.Sugar_LegumeCropID = m_localRecommendation.localRecommendationSoilMate.Sugar_LegumeCropID Select x).FirstOrDefault
        If LegumeCropInfo IsNot Nothing Then
            text_Legume.Text = LegumeCropInfo.Description
        End If


        text_Harvested.Text = m_localRecommendation.localRecommendationSoilMate.Sugar_Harvested.ToString
        Dim DryMass_RateInfo As Ref_Sugar_DryMass_Rate = (From x As Ref_Sugar_DryMass_Rate In _smDB.Ref_Sugar_DryMass_Rates Where x.Sugar_DryMass_RateID = m_localRecommendation.localRecommendationSoilMate.Sugar_DryMass_RateID Select x).FirstOrDefault
        If DryMass_RateInfo IsNot Nothing Then
            text_DryMatterRating.Text = DryMass_RateInfo.Description
        End If

        ' The irrigation and nutrient concentration fields are passed through convNullToNothing
        ' before they are shown.
        text_IrrigationVolume.Text = convNullToNothing(m_localRecommendation.localRecommendationSoilMate.Sugar_IrrigationVolume)
        text_NConcentration.Text = convNullToNothing(m_localRecommendation.localRecommendationSoilMate.Sugar_NConcentration)
        text_KConcentration.Text = convNullToNothing(m_localRecommendation.localRecommendationSoilMate.Sugar_KConcentration)
        text_SConcentration.Text = convNullToNothing(m_localRecommendation.localRecommendationSoilMate.Sugar_SConcentration)

        Dim MillByProductInfo As Ref_Sugar_MillByProduct = (From x As Ref_Sugar_MillByProduct In _smDB.Ref_Sugar_MillByProducts Where x.Sugar_MillByProductID = m_localRecommendation.localRecommendationSoilMate.Sugar_MillByProductID Select x).FirstOrDefault
        If MillByProductInfo IsNot Nothing Then
            text_MillByProduct.Text = MillByProductInfo.Description
        End If

        ' Mill by-product rate is deleted in database but this field should be remainded in report. 
        ' so please do not remove follwing code
        ' Check SRD 2.0 Rev A (20110117) section: Fields deleted from previous versions

        Select Case convDecimal(m_localRecommendation.localRecommendationSoilMate.Sugar_MillByProductRate, 0)
            ' Only rates of exactly 100, 200 or 300 map to a band label; any other value,
            ' including a null turned into 0, leaves the field untouched.
            Case 100 : text_MillAppRate.Text = "< 100"
            Case 200 : text_MillAppRate.Text = "100 - 200"
            Case 300 : text_MillAppRate.Text = "200-300"
        End Select

        ' Enterprise IDs 11, 13 and 14, as well as LabMate or LabMatePlus licences, hide the
        ' QUASAREN picture, the support and web text, and the brand picture.
        If g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 11 Or g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 13 Or g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14 Or g_currentUserLicenceDetail.ShowLabMatePlus() Or g_currentUserLicenceDetail.ShowLabMate() Then
            picture_QUASAREN.Visible = False
            text_QUASARENSupport.Visible = False
            text_NMSwww.Visible = False
            ' LabMate is checked before LabMatePlus; for the listed enterprise IDs without either
            ' licence, the title is left unchanged.
            If g_currentUserLicenceDetail.ShowLabMate() Then label_ReportTitle.Text = "LabMate Sugarcane Report" Else If g_currentUserLicenceDetail.ShowLabMatePlus() Then label_ReportTitle.Text = "LabMatePlus Sugarcane Report"
            picture_Brand.Visible = False
        End If

    End Sub

End Class
