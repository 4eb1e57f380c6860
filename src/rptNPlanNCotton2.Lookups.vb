' Helpers for an ActiveReports report that turn recommendation data, database lookups and dates
' into display text, and that place adviser logos in the page. getPropertyValue stores the wanted
' name in the shared field _propertyFind before List.Find calls FindProperty, so the two must run
' in that order. setAdviserBitmap is meant to be called once per logo with the same ByRef running
' width, so each logo lands left of the one before.
Imports SoilMate.Linq

Partial Public Class rptNPlanNCotton2
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' "12.5" gives "12.5 kg/ha", while "0" or "-3" give "0 kg/ha" and "" gives an empty string;
    ''' CDec throws on text that is not numeric.
    ''' </summary>
    Private Function returnProperRate(ByVal myVal As String) As String
        Dim myRateText As String

        myRateText = "0 kg/ha"
        If myVal <> "" Then
            If CDec(myVal) > 0 Then myRateText = myVal & " kg/ha"
        Else
            myRateText = ""
        End If

        Return myRateText

    End Function

    ''' <summary>
    ''' Same rule as the string overload, with Nothing giving an empty string.
    ''' </summary>
    Private Function returnProperRate(ByVal myVal As Decimal?) As String
        Dim myRateText As String

        myRateText = "0 kg/ha"
        If myVal IsNot Nothing Then
            If myVal > 0 Then myRateText = myVal.ToString & " kg/ha"
        Else
            myRateText = ""
        End If

        Return myRateText

    End Function

    ''' <summary>
    ''' Returns Nothing when no property matches or myItem is not one of the listed keys; "value"
    ''' and "expected" both read Value.
    ''' </summary>
    Private Function getPropertyValue(ByVal PropertyName As String, ByVal MyList As List(Of EvalModelPropertyPlus), ByVal myItem As String) As String
        Dim result As EvalModelPropertyPlus

        _propertyFind = PropertyName
        ' Find returns the first item whose Property equals PropertyName, using the field set just
        ' above.
        result = MyList.Find(AddressOf FindProperty)

        If result IsNot Nothing Then
            Select Case myItem
                Case "value", "expected"
                    Return CStr(result.Value)
                Case "low"
                    Return CStr(result.LowVal)
                Case "high"
                    Return CStr(result.HighVal)
            End Select
        End If

        Return Nothing

    End Function

    Private Function FindProperty(ByVal myProperty As EvalModelPropertyPlus) As Boolean

        If myProperty.Property = _propertyFind Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns the ProteinToNConversion of the first CropLocation with a matching CropID, or
    ''' Nothing if there is none.
    ''' </summary>
    Private Function getPtoN(ByVal CropID As Integer, ByVal LocationID As Integer, ByVal EnterpriseID As Integer) As Decimal?

        Dim mycropLocation As CropLocation

        getPtoN = Nothing

        Using oLinq As New Linq.SoilMate_LinqDataContext(g_connectionString)
            mycropLocation = (From x In oLinq.CropLocations _
                             Where x.CropID = CropID _
                             Select x).FirstOrDefault

            If mycropLocation IsNot Nothing Then getPtoN = mycropLocation.ProteinToNConversion

        End Using

    End Function

    Private Function getAnalyteValue(ByVal EvalModelParameter As Recommendation.EvalModelParameters) As String

        Dim myAnalyteValue As Double?
        Dim myValue As String

        myAnalyteValue = m_localRecommendationEvaluation.getAnalyteValue(Recommendation.EvalModels.SoilMate_NPlanNGrain, EvalModelParameter, Nothing)

        ' The value goes to text and back to Double, so the result is the evaluation value as
        ' text, or "" when it has none.
        myValue = If(myAnalyteValue.HasValue, CStr(myAnalyteValue.Value), "")
        ' The <> test below needs a string, so Nothing becomes "".
        If myValue Is Nothing Then myValue = ""
        If myValue <> "" Then myAnalyteValue = CDbl(myValue)

        If myAnalyteValue IsNot Nothing Then
            Return myAnalyteValue.Value.ToString
        Else
            Return ""
        End If

    End Function

    Private Function getAnalyteValue(ByVal localRecommendationSoilMateAssociated As Recommendation.localRecommendationSoilMateAssociated, ByVal EvalModelParameter As Recommendation.EvalModelParameters) As String

        Dim myAnalyteValue As Double?
        Dim myValue As String

        ' The result is the value as text, or "" when the associated recommendation has no value
        ' for this parameter.
        myAnalyteValue = localRecommendationSoilMateAssociated.getAnalyteValue(Recommendation.EvalModels.SoilMate_NPlanNGrain, EvalModelParameter)

        If myAnalyteValue IsNot Nothing Then

            myValue = CStr(myAnalyteValue)
            If myValue Is Nothing Then myValue = ""
            myAnalyteValue = CDbl(myValue)

            Return myAnalyteValue.Value.ToString
        Else
            Return ""
        End If

    End Function

    Private Function getShortDateText(ByVal value As Object) As String

        If IsDate(value) Then
            ' Gives day, abbreviated month and four-digit year; the month name follows the current
            ' culture. Anything IsDate rejects gives "".
            getShortDateText = CDate(value).ToString("dd-MMM-yyyy")
        Else
            getShortDateText = ""
        End If

    End Function

    Private Function getDateText(ByVal value As Object) As String

        If IsDate(value) Then
            getDateText = CDate(value).ToLongDateString
        Else
            getDateText = ""
        End If

    End Function

    Private Function getDBText(ByVal Table As String, ByVal ID As Object, Optional ByVal Name As String = "Description") As String

        ' A blank ID returns "" without querying the database; otherwise the ID must convert with
        ' CInt.
        If Data.DataUtil.isBlank(ID) Then Return ""

        Return CStr(m_dataUtil.GetDBField(Table, m_dataUtil.getIDColumn(Table), Name, CInt(ID)))

    End Function

    Private Sub rptNPlanN_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        ' Releases the disclaimer subreport and the recommendation once the report has finished.
        Me.srptDisclaimer.Report = Nothing
        m_localRecommendation = Nothing
    End Sub

    Private Function setAdviserBitmap(ByVal item As Integer, ByVal pic As DataDynamics.ActiveReports.Picture, ByRef picWidthTotal As Single) As Boolean

        Dim myPicWidth As Single = 0
        Dim myPicture As System.Drawing.Image
        myPicture = getAdviserBitmap(item)

        Try

            If myPicture IsNot Nothing Then
                pic.Image = myPicture
                ' Keeps the image's aspect ratio at the control's height; a 200x100 image in a 0.5
                ' high control gives (200/1440)*(0.5/(100/1440)) = 1.0 wide.
                myPicWidth = (myPicture.Width / 1440.0F) * (pic.Height / (myPicture.Height / 1440.0F))
                ' Places the logo at the right margin, left of the width already used by earlier
                ' logos.
                pic.Left = Me.PrintWidth - picWidthTotal - myPicWidth
                pic.Width = myPicWidth
                pic.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
                picWidthTotal = picWidthTotal + myPicWidth
                Return True
            Else
                pic.Visible = False
                pic.Width = 0
            End If
        Catch
        End Try

        Return False

    End Function

    Private Sub PageHeader_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.BeforePrint
        ' Builds the header text from the page number and page count boxes before the header
        ' prints.
        Me.label_Page.Text = "Page " & Me.txtPageNumber.Text & " of " & Me.txtPageCount.Text
    End Sub

End Class
