' Supports the report with lookups and display formatting. It finds evaluation-model property
' values by name, reads a crop's protein-to-N conversion from the database, and formats analyte
' values, dates and database descriptions as text. It also places adviser images right to left
' from the page's print width and builds the page label. getPropertyValue and FindProperty share
' the _propertyFind field, which must be set before each List.Find.
Imports SoilMate.Recommendation
Imports SoilMate.Linq
Imports SoilMate.Data
Imports System.Linq
Imports System.Drawing

Partial Public Class rptNPlanNGrain2
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private Function getPropertyValue(ByVal PropertyName As String, ByVal MyList As List(Of EvalModelPropertyPlus), ByVal myItem As String) As String
        Dim result As String = Nothing
        ' List.Find takes a predicate with no extra argument, so the wanted name reaches
        ' FindProperty through this field.
        _propertyFind = PropertyName
        Dim foundProperty As EvalModelPropertyPlus = MyList.Find(AddressOf FindProperty)
        If foundProperty IsNot Nothing Then
            ' "value" and "expected" both read Value; any other item, or a name not found, returns
            ' Nothing.
            Select Case myItem
                Case "value", "expected"
                    result = CStr(foundProperty.Value)
                Case "low"
                    result = CStr(foundProperty.LowVal)
                Case "high"
                    result = CStr(foundProperty.HighVal)
            End Select
        End If
        Return result
    End Function

    Private Function FindProperty(ByVal myProperty As EvalModelPropertyPlus) As Boolean
        If myProperty.Property = _propertyFind Then
            Return True
        Else
            Return False
        End If
    End Function

#Region "Protein to N Conversion"

    Private Function getPtoN(ByVal CropID As Integer, ByVal LocationID As Integer, ByVal EnterpriseID As Integer) As Decimal?
        Dim result As Decimal?
        result = Nothing
        Dim db As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
        Dim foundLocation As SoilMate.Linq.CropLocation
        ' Only the first CropLocation row with this crop is used; when none exists the result
        ' stays Nothing.
        foundLocation = (From x In db.CropLocations Where x.CropID = CropID Select x).FirstOrDefault()
        If foundLocation IsNot Nothing Then result = foundLocation.ProteinToNConversion
        Return result
    End Function

#End Region

    Private Function getAnalyteValue(ByVal EvalModelParameter As SoilMate.Recommendation.EvalModelParameters) As String
        Dim value As Double? = m_localRecommendationEvaluation.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_NPlanNGrain, EvalModelParameter, Nothing)
        If value.HasValue Then
            ' Adds grouping and two decimals, so 1234.5 becomes "1,234.50"; a missing value gives
            ' an empty string.
            Return value.Value.ToString("#,##0.00")
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Same formatting as the other overload, but the value comes from the given associated object
    ''' instead of m_localRecommendationEvaluation.
    ''' </summary>
    Private Function getAnalyteValue(ByVal localRecommendationSoilMateAssociated As SoilMate.Recommendation.localRecommendationSoilMateAssociated, ByVal EvalModelParameter As SoilMate.Recommendation.EvalModelParameters) As String
        Dim value As Double? = localRecommendationSoilMateAssociated.getAnalyteValue(SoilMate.Recommendation.EvalModels.SoilMate_NPlanNGrain, EvalModelParameter)
        If value.HasValue Then
            Dim text As String = If(value.HasValue, CStr(value.GetValueOrDefault()), Nothing)
            If text Is Nothing Then
                text = ""
            End If
            value = CDbl(text)
            Return value.Value.ToString("#,##0.00")
        Else
            Return ""
        End If
    End Function

    Private Function getShortDateText(ByVal value As Object) As String
        If IsDate(value) Then
            ' Writes a two-digit day, abbreviated month and four-digit year; anything IsDate
            ' rejects gives an empty string.
            Return CDate(value).ToString("dd-MMM-yyyy")
        Else
            Return ""
        End If
    End Function

    Private Function getDateText(ByVal value As Object) As String
        If IsDate(value) Then
            Return CDate(value).ToLongDateString()
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' A blank ID gives an empty string without a query. Otherwise the ID is converted to Integer
    ''' and matched against the table's ID column to read the Name column, which defaults to
    ''' Description.
    ''' </summary>
    Private Function getDBText(ByVal Table As String, ByVal ID As Object, Optional ByVal Name As String = "Description") As String
        If SoilMate.Data.DataUtil.isBlank(ID) Then
            Return ""
        Else
            Return CStr(m_dataUtil.GetDBField(Table, m_dataUtil.getIDColumn(Table), Name, CInt(ID)))
        End If
    End Function

    Private Sub rptNPlanN_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        ' Drops the recommendation reference once the report has finished.
        m_localRecommendation = Nothing
    End Sub

    ''' <summary>
    ''' picWidthTotal carries the combined width of the images already placed, so each call places
    ''' its image further left. Returns True only when an image was placed.
    ''' </summary>
    Private Function setAdviserBitmap(ByVal item As Integer, ByVal pic As DataDynamics.ActiveReports.Picture, ByRef picWidthTotal As Single) As Boolean
        Dim picWidth As Single = 0.0F
        Dim bitmap As System.Drawing.Image = getAdviserBitmap(item)
        Try
            If bitmap IsNot Nothing Then
                pic.Image = bitmap
                ' Keeps the aspect ratio at the picture's height, and the 1440 factors cancel. For
                ' a 200x100 image and a height of 0.5, the width is 1.0.
                picWidth = bitmap.Width / 1440.0F * (pic.Height / (bitmap.Height / 1440.0F))
                ' Right-aligns against earlier images: with PrintWidth 7.5, total 1.0 and width
                ' 1.0, Left is 5.5.
                pic.Left = PrintWidth - picWidthTotal - picWidth
                pic.Width = picWidth
                pic.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
                picWidthTotal = picWidthTotal + picWidth
                Return True
            End If
            ' Without an image the control is hidden and shrunk to zero width. Any exception is
            ' swallowed and the method returns False.
            pic.Visible = False
            pic.Width = 0.0F
        Catch ex As Exception
        End Try
        Return False
    End Function

    Private Sub PageHeader_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.BeforePrint
        ' Reads the text already in the page-number and page-count boxes.
        label_Page.Text = "Page " & txtPageNumber.Text & " of " & txtPageCount.Text
    End Sub

    Private Enum GRAIN_CROP_TYPE As Integer

        Canola = 6

    End Enum

End Class
