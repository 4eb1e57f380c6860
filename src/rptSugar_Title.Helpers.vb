' Supplies event handlers and helpers for a title report: it clears the disclaimer subreport and
' stored recommendation when the report ends, builds the page label before each page header
' prints, places adviser pictures, and gathers a lab test's GPS fields. Calls to setAdviserBitmap
' that share one picWidthTotal variable stack pictures leftward from the right edge of the print
' area.
Imports C1.C1Excel
Imports DevComponents.DotNetBar
Imports System.Windows.Forms
Imports SoilMate.CBLL
Imports SoilMate.Data
Imports SoilMate.CDAL
Imports SoilMate.Recommendation

Partial Public Class rptSugar_Title
    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region " Component Designer generated code "
#End Region

    Private Sub rptSugar_Title_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        ' Drops the subreport and recommendation references once report generation has finished.
        srptDisclaimer.Report = Nothing

        m_localRecommendation = Nothing
    End Sub

    Private Function setAdviserBitmap(ByVal item As Integer, ByVal pic As DataDynamics.ActiveReports.Picture, ByRef picWidthTotal As Single) As Boolean
        Dim picWidth As Single = 0F
        Dim aBitmap As Image = modMain.getAdviserBitmap(item)
        Try
            If (Not (aBitmap Is Nothing)) Then
                pic.Image = aBitmap
                ' Scales the bitmap width to the picture's fixed height, keeping its aspect ratio;
                ' the 1440 divisors cancel. Example: a 2880x1440 bitmap in a 0.5-high picture
                ' gives 2 * 0.5 = 1.0 wide.
                picWidth = aBitmap.Width / 1440.0F * (pic.Height / (aBitmap.Height / 1440.0F))

                ' Places the picture left of everything already placed: a print width of 7 with 1
                ' already used and a new width of 1 gives Left 5.
                pic.Left = (MyBase.PrintWidth - picWidthTotal) - picWidth
                pic.Width = picWidth
                pic.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
                picWidthTotal = (picWidthTotal + picWidth)
                Return True
            Else
                pic.Visible = False
                pic.Width = 0F
            End If
        Catch
        End Try
        ' Reached when there is no bitmap or when placement throws, since the exception is
        ' swallowed.
        setAdviserBitmap = False
    End Function

    Private Sub PageHeader_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.BeforePrint
        label_Page.Text = ("Page " _
                    + (txtPageNumber.Text + (" of " + txtPageCount.Text)))
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format


    End Sub


    Private Function getGpsCoordinates(ByVal localRecommendationEvaluation As localRecommendationEvaluation) As Generic.Dictionary(Of String, String)
        Dim result As Generic.Dictionary(Of String, String) = New Generic.Dictionary(Of String, String)()

        If (Not (localRecommendationEvaluation.LabTest Is Nothing)) Then

            Dim GPSDatum As GPSDatumItem = Nothing
            Dim gridItem As GPSGridItem = Nothing
            Dim gpsFormat As GPSFormatItem = Nothing

            ' Fills the datum, grid and format items through ByRef arguments.
            GPSHelper.GetGPSCoordinateSystem(localRecommendationEvaluation.LabTest, GPSDatum, gridItem, gpsFormat)


            result.Add("GPS Format", gpsFormat.GPSFormat.ToString)

            Select Case gpsFormat.GPSFormat
                Case GPSHelper.GPSFormats.EastingNorthing
                    result.Add("GPS Grid", gridItem.ToString)
                Case Else
                    result.Add("GPS Datum", GPSDatum.ToString)
            End Select

            Dim Northing As String = ""
            Dim Easting As String = ""
            Dim Zone As String = ""
            ' Coordinates are added only when both latitude and longitude are not DBNull.
            ' Otherwise the result holds just the format and the grid or datum entry, and it is
            ' empty when there is no lab test.
            If ((Not (localRecommendationEvaluation.LabTest.LatitudeGPS Is DBNull.Value)) And (Not (localRecommendationEvaluation.LabTest.LongitudeGPS Is DBNull.Value))) Then
                Dim datumCode As Integer = GPSDatum.Datum
                Dim GPSCode As Integer = gridItem.Grid
                GPSHelper.getGPSValues(localRecommendationEvaluation.LabTest.LatitudeGPS, localRecommendationEvaluation.LabTest.LongitudeGPS, datumCode, GPSCode, gpsFormat.GPSFormat, Northing, Easting, Zone)
                Select Case gpsFormat.GPSFormat
                    Case GPSHelper.GPSFormats.EastingNorthing

                        result.Add("GPS Northing", Northing)
                        result.Add("GPS Easting", Easting)
                        result.Add("GPS Zone", Zone)
                    Case Else

                        ' For formats other than easting/northing, the Northing and Easting
                        ' outputs hold latitude and longitude.
                        result.Add("GPS Latitude", Northing.ToString)
                        result.Add("GPS Longitude", Easting)
                End Select

            End If
        End If


        Return result
    End Function
End Class
