' Lets the user work out a nutrient balance for a commodity: the nutrients removed by the
' commodity and, optionally, its straw, set against the nutrients supplied by a list of fertilizer
' blends. Load copies any existing blends aside and then starts a blank balance; Closing puts
' those blends back. displayLink fills the controls from a NutrientBalance, and setupReportItems
' reads them back to build ReportRowCollection. displayNutrientBalance, the print preview and
' printing all draw from that collection. Balances are saved to and opened from XML files. While
' m_loading is set, recalculation is skipped so that control events raised during filling do not
' recompute.
Imports C1.Win.C1FlexGrid
Imports System.Xml.Serialization
Imports System.IO


Public Class frmDetailRecommendationNutrientBalanceLink

    ''' <summary>
    ''' Holds the NutrientBalance being edited, the recommendation whose blend collection backs the
    ''' fertilizer grid, the nutrient translation list and the report rows built by
    ''' setupReportItems.
    ''' </summary>
    Private m_nutrientBalanceLink As New SoilMate.Link.NutrientBalanceLink

    ''' <summary>
    ''' True while displayLink copies values into the controls; displayNutrientBalance and
    ''' setupReportItems return early while it is set.
    ''' </summary>
    Private m_loading As Boolean
    Private m_dataUtil As New SoilMate.Data.DataUtil

    ''' <summary>
    ''' Recommendation passed in by the caller; it may be Nothing, in which case the link object's
    ''' own recommendation is used instead.
    ''' </summary>
    Private m_localRecommendation As SoilMate.Recommendation.localRecommendation = Nothing
    ''' <summary>
    ''' Copy of the blends that were on the recommendation when the form opened, so the Closing
    ''' handler can put them back after the form has replaced them.
    ''' </summary>
    Private m_tmpLocalRecommendationBlendCollection As SoilMate.Recommendation.localRecommendationBlendCollection = Nothing
    ''' <summary>
    ''' Created lazily from the first bold row's cell font and reused for every later bold row;
    ''' released in the Disposed handler.
    ''' </summary>
    Private m_boldFont As Font = Nothing

    Public Sub New(ByVal localRecommendation As SoilMate.Recommendation.localRecommendation)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconRecommendation
        m_localRecommendation = localRecommendation

    End Sub

    Private Sub frmDetailRecommendationNutrientBalanceLink_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Fills the commodity list from the active rows of the Link_NutrientBalance table, with
        ' Link_NutrientBalanceID as the value and Species as the text, in ascending order.
        If Not m_dataUtil.populateCombo(cboCommodity, "Link_NutrientBalance", "Active", 1, "Link_NutrientBalanceID", "Species", "", Data.SortSequences.Ascending, Nothing, False) Then
            MsgBox("Unable to load Commodoities" & vbCrLf & "Error: " & m_dataUtil.lastError)
        End If

        ' With no recommendation passed in, the link's own evaluation is added to its own
        ' recommendation, so the evaluation chain exists either way before CreatePaddockSection is
        ' called.
        If m_localRecommendation Is Nothing Then

            m_nutrientBalanceLink.localRecommendation.localRecommendationEvaluationCollection.Add(m_nutrientBalanceLink.localRecommendationEvaluation)

        Else

            m_nutrientBalanceLink.localRecommendation = m_localRecommendation

        End If

        m_nutrientBalanceLink.localRecommendationEvaluation.CreatePaddockSection("A")

        If g_currentUserLicenceDetail.ShowSMEA Then

            If m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection IsNot Nothing Then

                ' The copy must be taken here, before newLink runs, because displayLink clears the
                ' blend collection and rebuilds it from the new, empty balance.
                m_tmpLocalRecommendationBlendCollection = New SoilMate.Recommendation.localRecommendationBlendCollection(m_localRecommendation)

                '   copy existing into tmp so if user cancels we can put it back
                If m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Count > 0 Then
                    For Each tmpLinkrecommendationBlend As Object In m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection
                        m_tmpLocalRecommendationBlendCollection.Add(tmpLinkrecommendationBlend)
                    Next
                End If

            End If

        End If

        newLink()

    End Sub

    ''' <summary>
    ''' Runs on every close, OK or otherwise: the blend collection is emptied and refilled from the
    ''' copy taken in Load, then the link is detached from the recommendation.
    ''' </summary>
    Private Sub frmDetailRecommendationNutrientBalanceLink_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        If g_currentUserLicenceDetail.ShowSMEA Then

            ' maybe cancel was selected so return them to how we found it.

            If m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection IsNot Nothing Then
                m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Clear()
            End If

            If m_tmpLocalRecommendationBlendCollection IsNot Nothing Then
                For Each tmpLinkrecommendationBlend As Object In m_tmpLocalRecommendationBlendCollection
                    m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Add(tmpLinkrecommendationBlend)
                Next
            End If

        End If

        ' After this, setupReportItems returns False at once because localRecommendation is
        ' Nothing.
        m_nutrientBalanceLink.localRecommendation = Nothing

    End Sub

    ''' <summary>
    ''' Replaces the balance with a fresh NutrientBalance, then redisplays it, which also empties
    ''' the fertilizer list.
    ''' </summary>
    Private Sub newLink()

        m_nutrientBalanceLink.NutrientBalance = New SoilMate.Link.NutrientBalance
        displayLink()

    End Sub

    ''' <summary>
    ''' Copies the current NutrientBalance into the controls and rebuilds the recommendation's blend
    ''' collection from the saved fertilizer entries, then refreshes both grids.
    ''' </summary>
    Private Sub displayLink()

        Dim localRecommendationBlend As SoilMate.Recommendation.localRecommendationBlend

        ' Setting the checkbox below raises CheckedChanged; this flag makes that handler's
        ' recalculation exit early until every field is filled.
        m_loading = True

        ' A CommodityID of 0 means no commodity has been chosen yet, so the first list entry is
        ' selected if the list has any entries.
        If m_nutrientBalanceLink.NutrientBalance.CommodityID = 0 Then
            If cboCommodity.Items.Count > 0 Then cboCommodity.SelectedIndex = 0
        Else
            cboCommodity.SelectedValue = m_nutrientBalanceLink.NutrientBalance.CommodityID
        End If

        txtCommodityQuantityRemoved.Text = m_nutrientBalanceLink.NutrientBalance.CommodityQuantityRemoved
        chkStrawRemoved.Checked = m_nutrientBalanceLink.NutrientBalance.StrawRemoved
        txtStrawQuantityRemoved.Text = m_nutrientBalanceLink.NutrientBalance.StrawQuantityRemoved

        ' Blends always come from the balance: a balance with a Nothing fertilizer collection,
        ' such as the one from newLink, leaves the fertilizer list empty.
        m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Clear()
        If m_nutrientBalanceLink.NutrientBalance.NutrientBalanceFertlizerCollection IsNot Nothing Then

            For Each nutrientBalanceFertlizer As SoilMate.Link.NutrientBalanceFertlizer In m_nutrientBalanceLink.NutrientBalance.NutrientBalanceFertlizerCollection

                localRecommendationBlend = New SoilMate.Recommendation.localRecommendationBlend
                m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Add(localRecommendationBlend)
                localRecommendationBlend.BlendSelection = nutrientBalanceFertlizer.BlendSelection

                ' Only the ID that matches the blend selection is copied across, which mirrors how
                ' saveLink writes the entries.
                Select Case localRecommendationBlend.BlendSelection

                    Case Recommendation.BlendSelections.FPDBlend
                        localRecommendationBlend.FPDBlendID = nutrientBalanceFertlizer.FPDBlendID

                    Case Recommendation.BlendSelections.OtherBlend
                        localRecommendationBlend.OtherBlendID = nutrientBalanceFertlizer.OtherBlendID

                End Select

                localRecommendationBlend.FPDApplicationTypeID = nutrientBalanceFertlizer.FPDApplicationTypeID
                localRecommendationBlend.RateLink = nutrientBalanceFertlizer.RateLink

            Next

        End If

        ' The flag is cleared before the recalculation, because displayNutrientBalance exits while
        ' it is set.
        m_loading = False

        displayFertilizer()

        ' With no valid commodity selected there is nothing to balance, so the result grid is cut
        ' back to its header rows.
        If Data.DataUtil.validateCombo(cboCommodity, False) Then
            displayNutrientBalance()
        Else
            grdNutrientBalance.Rows.Count = grdNutrientBalance.Rows.Fixed
        End If

    End Sub

    ''' <summary>
    ''' Grid row 0 is the header, so blend n of the collection appears on grid row n + 1; the
    ''' delete, move and edit handlers rely on this offset.
    ''' </summary>
    Private Sub displayFertilizer()

        Dim row As Integer = 1

        ' Sizing the grid to Count + 1 also drops rows left over from a longer list.
        grdFertilizer.Rows.Count = m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Count + 1

        For Each linkrecommendationBlend As SoilMate.Recommendation.localRecommendationBlend In m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection
            grdFertilizer.Item(row, 0) = linkrecommendationBlend.Blend.BlendName
            grdFertilizer.Item(row, 1) = linkrecommendationBlend.RateLink
            grdFertilizer.Item(row, 2) = linkrecommendationBlend.Blend.GetApplicationTypeUnitPerArea(linkrecommendationBlend.FPDApplicationTypeID)
            row += 1
        Next

    End Sub

    ''' <summary>
    ''' Validates the inputs, writes them back into NutrientBalance and rebuilds ReportRowCollection
    ''' as commodity, optional straw, fertilizer and balance sections. It returns False, leaving the
    ''' collection empty, when there is no recommendation, while loading, or when validation fails.
    ''' </summary>
    Private Function setupReportItems() As Boolean

        Dim commodityItemDetails As System.Data.DataRow
        Dim StrawItemDetails As System.Data.DataRow
        Dim commodityQuantityRemoved As Long
        Dim strawQuantityRemoved As Long
        Dim nutrientBalanceRow As SoilMate.Link.NutrientBalanceRow
        Dim nutrientTranslate As SoilMate.Link.NutrientTranslate
        Dim value As Double
        Dim blendValue As Double
        Dim localRecommendationBlend As SoilMate.Recommendation.localRecommendationBlend

        ' The collection is reset before any early return, so callers never see rows left from an
        ' earlier run.
        m_nutrientBalanceLink.ReportRowCollection = New ArrayList

        If m_nutrientBalanceLink.localRecommendation Is Nothing Then Return False
        If m_loading Then Return False

        '   validate all data
        If Not validateDetails(m_nutrientBalanceLink.dtLink_NutrientBalance, m_nutrientBalanceLink.dtLink_NutrientBalanceStraw, m_nutrientBalanceLink.StrawAvailable) Then
            Return False
        End If

        commodityItemDetails = m_nutrientBalanceLink.dtLink_NutrientBalance.Rows(0)
        StrawItemDetails = Nothing
        commodityQuantityRemoved = Data.DataUtil.convLong(txtCommodityQuantityRemoved.Text, 0)
        strawQuantityRemoved = 0

        ' Straw only counts when the commodity has straw rows and the box is ticked; otherwise
        ' StrawItemDetails stays Nothing and the straw section is skipped.
        If m_nutrientBalanceLink.StrawAvailable And chkStrawRemoved.Checked Then
            strawQuantityRemoved = Data.DataUtil.convLong(txtStrawQuantityRemoved.Text, 0)
            StrawItemDetails = m_nutrientBalanceLink.dtLink_NutrientBalanceStraw.Rows(0)
        End If

        m_nutrientBalanceLink.NutrientBalance.CommodityID = cboCommodity.SelectedValue
        m_nutrientBalanceLink.NutrientBalance.Commodity = cboCommodity.Text
        m_nutrientBalanceLink.NutrientBalance.CommodityQuantityRemoved = commodityQuantityRemoved
        m_nutrientBalanceLink.NutrientBalance.StrawRemoved = chkStrawRemoved.Checked
        m_nutrientBalanceLink.NutrientBalance.StrawQuantityRemoved = strawQuantityRemoved

        '   setup the commodity section
        nutrientBalanceRow = New SoilMate.Link.NutrientBalanceRow(m_nutrientBalanceLink.NutrientBalance.Commodity & " (" & m_nutrientBalanceLink.NutrientBalance.CommodityQuantityRemoved & ")", gbxCommodity.BackColor, False)
        m_nutrientBalanceLink.ReportRowCollection.Add(nutrientBalanceRow)

        ' Each translation entry names a column of the commodity row and a divisor. This loop also
        ' resets both running totals, so each call starts from zero.
        For Each nutrientTranslate In m_nutrientBalanceLink.NutrientTranslateCollection

            ' For example, 5 removed, a column value of 20 and a Factor of 10 give 5 * 20 / 10 =
            ' 10; an empty column converts to 0.
            value = commodityQuantityRemoved * Data.DataUtil.convDouble(commodityItemDetails(nutrientTranslate.BalanceNutrient), 0) / nutrientTranslate.Factor
            nutrientTranslate.NutrientBalanceTotal = value
            nutrientTranslate.FertlizerTotal = 0

            nutrientBalanceRow.ItemCollection.Add(New SoilMate.Link.NutrientBalanceRowItem(nutrientTranslate.BalanceNutrient, FormatValue(value, nutrientTranslate.DecimalPlaces)))

        Next

        '   setup the straw section

        If Not (StrawItemDetails Is Nothing) Then
            m_nutrientBalanceLink.ReportRowCollection.Add(New SoilMate.Link.NutrientBalanceRow("", Nothing, False))

            nutrientBalanceRow = New SoilMate.Link.NutrientBalanceRow("Straw (" & strawQuantityRemoved & ")", gbxStraw.BackColor, False)
            m_nutrientBalanceLink.ReportRowCollection.Add(nutrientBalanceRow)

            For Each nutrientTranslate In m_nutrientBalanceLink.NutrientTranslateCollection

                ' Straw values are treated as percentages: 3 removed with a column value of 50
                ' gives 3 * 50 / 100 = 1.5, which is added to that nutrient's removal total.
                value = strawQuantityRemoved * Data.DataUtil.convDouble(StrawItemDetails(nutrientTranslate.BalanceNutrient), 0) / 100
                nutrientTranslate.NutrientBalanceTotal += value

                nutrientBalanceRow.ItemCollection.Add(New SoilMate.Link.NutrientBalanceRowItem(nutrientTranslate.BalanceNutrient, FormatValue(value, 2)))

            Next

        End If

        '   setup the fertilizer section

        If m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Count > 0 Then
            m_nutrientBalanceLink.ReportRowCollection.Add(New SoilMate.Link.NutrientBalanceRow("", Nothing, False))
            m_nutrientBalanceLink.ReportRowCollection.Add(New SoilMate.Link.NutrientBalanceRow("Fertilizers:", gbxFertilizer.BackColor, True))

            For Each localRecommendationBlend In m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection

                nutrientBalanceRow = New SoilMate.Link.NutrientBalanceRow(localRecommendationBlend.Blend.BlendName & " (" & localRecommendationBlend.Blend.ApplicationApplyRatePerAreaText(localRecommendationBlend.RateLink, localRecommendationBlend.FPDApplicationTypeID) & ")", gbxFertilizer.BackColor, False)
                m_nutrientBalanceLink.ReportRowCollection.Add(nutrientBalanceRow)

                For Each nutrientTranslate In m_nutrientBalanceLink.NutrientTranslateCollection

                    ' Entries with NutrientID 0 get no fertilizer cell, and their fertilizer total
                    ' stays 0.
                    If nutrientTranslate.NutrientID <> 0 Then

                        blendValue = 0
                        ' Every analysis row matching the nutrient adds to the value: a rate of
                        ' 200 with a NutrientPercent of 10 adds 200 * 10 / 100 = 20.
                        For Each dtRow As System.Data.DataRow In localRecommendationBlend.Blend.dtBlendAnalysisNutrient.Rows

                            If dtRow("NutrientID") = nutrientTranslate.NutrientID Then
                                blendValue += localRecommendationBlend.RateLink * dtRow("NutrientPercent") / 100
                            End If

                        Next

                        nutrientTranslate.FertlizerTotal += blendValue
                        nutrientBalanceRow.ItemCollection.Add(New SoilMate.Link.NutrientBalanceRowItem(nutrientTranslate.BalanceNutrient, FormatValue(blendValue, 2)))

                    End If

                Next

            Next

            ' Untitled bold row that carries the summed fertilizer supply for each nutrient across
            ' all blends.
            nutrientBalanceRow = New SoilMate.Link.NutrientBalanceRow("", gbxFertilizer.BackColor, True)
            m_nutrientBalanceLink.ReportRowCollection.Add(nutrientBalanceRow)

            For Each nutrientTranslate In m_nutrientBalanceLink.NutrientTranslateCollection

                nutrientBalanceRow.ItemCollection.Add(New SoilMate.Link.NutrientBalanceRowItem(nutrientTranslate.BalanceNutrient, FormatValue(nutrientTranslate.FertlizerTotal, 2)))

            Next

        End If

        '   setup balance section
        m_nutrientBalanceLink.ReportRowCollection.Add(New SoilMate.Link.NutrientBalanceRow("", Nothing, False))

        nutrientBalanceRow = New SoilMate.Link.NutrientBalanceRow("Balance:", Color.Wheat, True)
        m_nutrientBalanceLink.ReportRowCollection.Add(nutrientBalanceRow)

        For Each nutrientTranslate In m_nutrientBalanceLink.NutrientTranslateCollection

            ' Supply minus removal: 20 supplied against 11.5 removed gives 8.5, while 5 supplied
            ' against 11.5 removed gives -6.5, which is shown in red.
            value = nutrientTranslate.FertlizerTotal - nutrientTranslate.NutrientBalanceTotal

            Dim bcr As New SoilMate.Link.NutrientBalanceRowItem(nutrientTranslate.BalanceNutrient, FormatValue(value, 2))
            nutrientBalanceRow.ItemCollection.Add(bcr)

            If value < 0 Then bcr.Color = Color.Red

        Next

        Return True

    End Function

    ''' <summary>
    ''' Redraws the result grid from ReportRowCollection: one grid row per report row, with each
    ''' item placed in the column whose key matches its nutrient name.
    ''' </summary>
    Private Sub displayNutrientBalance()

        Dim row As Integer
        Dim index As Integer

        If m_loading Then Exit Sub

        If Not setupReportItems() Then Exit Sub

        grdNutrientBalance.SuspendLayout()
        ' Drops every data row, so each redraw starts again from the headers.
        grdNutrientBalance.Rows.Count = grdNutrientBalance.Rows.Fixed

        For Each nutrientBalanceRow As SoilMate.Link.NutrientBalanceRow In m_nutrientBalanceLink.ReportRowCollection

            row = getNutrientBalanceRow(nutrientBalanceRow.Text, nutrientBalanceRow.Color, nutrientBalanceRow.Bold)

            For Each nutrientBalanceRowItem As SoilMate.Link.NutrientBalanceRowItem In nutrientBalanceRow.ItemCollection

                ' The item's Field is used as a column key, so the grid must have a column named
                ' for each translated nutrient.
                index = grdNutrientBalance.Cols(nutrientBalanceRowItem.Field).SafeIndex

                grdNutrientBalance.Item(row, index) = nutrientBalanceRowItem.Value

                grdNutrientBalance.GetCellRange(row, index).StyleNew.ForeColor = nutrientBalanceRowItem.Color

            Next

        Next

        grdNutrientBalance.ResumeLayout(True)

    End Sub

    Private Function getNutrientBalanceRow() As Integer
        Return getNutrientBalanceRow("", Color.White, False)
    End Function

    ''' <summary>
    ''' Appends one row to the result grid, puts Title in column 0, sets the back colour on every
    ''' cell and makes the cells bold when asked, then returns the new row's index.
    ''' </summary>
    Private Function getNutrientBalanceRow(ByVal Title As String, ByVal rowColor As Color, ByVal Bold As Boolean) As Integer

        Dim row As Integer = grdNutrientBalance.Rows.Count
        grdNutrientBalance.Rows.Count = row + 1
        grdNutrientBalance.Item(row, 0) = Title

        Dim cr As CellRange

        For col As Integer = 0 To grdNutrientBalance.Cols.Count - 1
            cr = grdNutrientBalance.GetCellRange(row, col)
            cr.StyleNew.BackColor = rowColor
            If Bold Then
                ' Built once from the first bold cell's font; later bold rows share it.
                If m_boldFont Is Nothing Then m_boldFont = New Font(cr.StyleNew.Font, FontStyle.Bold)
                cr.StyleNew.Font = m_boldFont
            End If
        Next

        Return row

    End Function

    ''' <summary>
    ''' Releases the shared bold font built in getNutrientBalanceRow.
    ''' </summary>
    Private Sub frmDetailRecommendationNutrientBalanceLink_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If m_boldFont IsNot Nothing Then
            m_boldFont.Dispose()
            m_boldFont = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string when the value rounds to zero at the given precision. For example,
    ''' 0.004 at 2 places gives "", and 3.456 gives "3.46".
    ''' </summary>
    Private Function FormatValue(ByVal Value As Double, ByVal DecimalPlaces As Integer) As String

        If Math.Round(Value, DecimalPlaces) = 0 Then Return ""

        Return Format(Value, "0." & StrDup(DecimalPlaces, "0"))

    End Function

    ''' <summary>
    ''' Checks the commodity and the quantities, setting error-provider messages on the controls. It
    ''' fetches the commodity and straw tables for the selected commodity into the ByRef arguments
    ''' and reports, through strawAvailable, whether straw rows exist.
    ''' </summary>
    Private Function validateDetails(ByRef dtLink_NutrientBalance As System.Data.DataTable, ByRef dtLink_NutrientBalanceStraw As System.Data.DataTable, ByRef strawAvailable As Boolean) As Boolean

        Dim validateError As Boolean
        Dim CommodityValid As Boolean
        Dim CommodityID As Long

        '  Validate commodity
        CommodityValid = validateCommodity()
        validateError = False
        validateError = validateError Or Not CommodityValid

        '  setup commodityID
        CommodityID = -1
        ' Retrieve defails from table
        If CommodityValid Then CommodityID = cboCommodity.SelectedValue
        ' When the commodity is invalid, the lookup uses ID -1.
        dtLink_NutrientBalance = m_dataUtil.getData("Link_NutrientBalance", "Link_NutrientBalanceID", CommodityID)
        If dtLink_NutrientBalance Is Nothing Then
            MsgBox("Error loading from table Link_NutrientBalance" & vbCrLf & m_dataUtil.lastError, MsgBoxStyle.Critical)
            validateError = True
        End If

        ' get of straw exists.
        strawAvailable = False
        dtLink_NutrientBalanceStraw = m_dataUtil.getData("Link_NutrientBalanceStraw", "Link_NutrientBalanceID", CommodityID)
        If dtLink_NutrientBalanceStraw Is Nothing Then
            MsgBox("Error loading from table Link_NutrientBalanceStraw" & vbCrLf & m_dataUtil.lastError, MsgBoxStyle.Critical)
            validateError = True
        Else
            ' The straw controls are enabled only when the commodity has at least one straw row.
            strawAvailable = dtLink_NutrientBalanceStraw.Rows.Count > 0
        End If

        chkStrawRemoved.Enabled = strawAvailable
        txtStrawQuantityRemoved.Enabled = strawAvailable

        ' Or evaluates both sides, so each validator runs and sets its own error message even
        ' after an earlier failure.
        validateError = validateError Or Not validateCommodityQuantityRemoved()

        If strawAvailable And chkStrawRemoved.Checked Then
            validateError = validateError Or Not validateStrawQuantityRemoved()
        End If

        If validateError Then
            MsgBox("Validation errors", MsgBoxStyle.Exclamation)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Asks for an XML file and deserializes it into the balance, returning True only when a
    ''' balance was loaded; the caller then runs displayLink.
    ''' </summary>
    Private Function openLink() As Boolean

        Dim ofd As New OpenFileDialog
        Dim dr As DialogResult
        Dim FilePath As String

        With ofd

            .Multiselect = False
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "Nutrient Balance Format|*.xml"
            .FilterIndex = 1
            ' The starting folder is the last one saved to, stored by saveLink, or My Documents
            ' when none is stored.
            .InitialDirectory = GetSetting(ApplicationTitle, "Link", "NutrientBalance", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .RestoreDirectory = True
            .ShowReadOnly = False
            .ShowHelp = False
            .Title = "Nutrient Balance file selection"

            dr = .ShowDialog()
            FilePath = .FileName

            .Dispose()

        End With

        ofd = Nothing

        If dr <> Windows.Forms.DialogResult.OK Then
            Return False
        End If

        Dim fs As Stream = Nothing
        Try

            ' The Finally block closes the stream whether deserialization succeeds or throws.
            fs = New FileStream(FilePath, FileMode.Open, FileAccess.Read)
            Dim ser As New XmlSerializer(GetType(SoilMate.Link.NutrientBalance))
            Dim serNutrientBalance As SoilMate.Link.NutrientBalance = CType(ser.Deserialize(fs), SoilMate.Link.NutrientBalance)
            m_nutrientBalanceLink.NutrientBalance = serNutrientBalance

            Return True

        Catch ex As Exception

            MsgBox("Error opening Nutrient Balance file " & FilePath & vbCrLf & "Error: " & ex.Message)
            Return False

        Finally

            If fs IsNot Nothing Then fs.Close()

        End Try

    End Function

    ''' <summary>
    ''' Validates the inputs, copies the controls and blends into NutrientBalance, asks for a file
    ''' and serializes the balance as XML, returning True only when the file was written.
    ''' </summary>
    Private Function saveLink() As Boolean

        '   validate all data
        Dim dtLink_NutrientBalance As System.Data.DataTable = Nothing
        Dim dtLink_NutrientBalanceStraw As System.Data.DataTable = Nothing
        Dim strawAvailable As Boolean = False

        ' The tables fetched here go into locals and are not used further; the call is made for
        ' its validation result.
        If Not validateDetails(dtLink_NutrientBalance, dtLink_NutrientBalanceStraw, strawAvailable) Then Return False

        m_nutrientBalanceLink.NutrientBalance.CommodityID = cboCommodity.SelectedValue
        m_nutrientBalanceLink.NutrientBalance.Commodity = cboCommodity.Text
        m_nutrientBalanceLink.NutrientBalance.CommodityQuantityRemoved = Data.DataUtil.convLong(txtCommodityQuantityRemoved.Text, 0)
        m_nutrientBalanceLink.NutrientBalance.StrawRemoved = chkStrawRemoved.Checked
        m_nutrientBalanceLink.NutrientBalance.StrawQuantityRemoved = Data.DataUtil.convLong(txtStrawQuantityRemoved.Text, 0)

        If m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Count = 0 Then
            m_nutrientBalanceLink.NutrientBalance.NutrientBalanceFertlizerCollection = Nothing
        Else

            ' VB arrays are declared by upper bound, so Count - 1 gives exactly Count slots.
            m_nutrientBalanceLink.NutrientBalance.NutrientBalanceFertlizerCollection = New SoilMate.Link.NutrientBalanceFertlizer(m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Count - 1) {}

            Dim index As Integer = 0
            Dim nutrientBalanceFertlizer As SoilMate.Link.NutrientBalanceFertlizer

            For Each localRecommendationBlend As SoilMate.Recommendation.localRecommendationBlend In m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection

                nutrientBalanceFertlizer = New SoilMate.Link.NutrientBalanceFertlizer
                nutrientBalanceFertlizer.BlendSelection = localRecommendationBlend.BlendSelection

                ' Only the ID that matches the selection is stored, so displayLink can rebuild the
                ' blend the same way.
                Select Case localRecommendationBlend.BlendSelection

                    Case Recommendation.BlendSelections.FPDBlend
                        nutrientBalanceFertlizer.FPDBlendID = localRecommendationBlend.FPDBlendID

                    Case Recommendation.BlendSelections.OtherBlend
                        nutrientBalanceFertlizer.OtherBlendID = localRecommendationBlend.OtherBlendID

                End Select

                nutrientBalanceFertlizer.FPDApplicationTypeID = localRecommendationBlend.FPDApplicationTypeID
                nutrientBalanceFertlizer.RateLink = localRecommendationBlend.RateLink

                m_nutrientBalanceLink.NutrientBalance.NutrientBalanceFertlizerCollection(index) = nutrientBalanceFertlizer
                index += 1

            Next
        End If

        Dim sfd As New SaveFileDialog
        Dim dr As DialogResult
        Dim filePath As String

        With sfd

            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "Nutrient Balance Format|*.xml"
            .FilterIndex = 1
            .InitialDirectory = GetSetting(ApplicationTitle, "Link", "NutrientBalance", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "Nutrient Balance file selection"

            dr = .ShowDialog()
            filePath = .FileName

            .Dispose()

        End With

        sfd = Nothing

        If dr <> Windows.Forms.DialogResult.OK Then
            Return False
        End If

        ' Remembers the chosen folder for the next open or save.
        SaveSetting(ApplicationTitle, "Link", "NutrientBalance", Path.GetDirectoryName(filePath))

        Dim fs As FileStream = Nothing
        Try

            ' Create overwrites an existing file; the dialog has already asked the user to confirm
            ' the overwrite.
            fs = New FileStream(filePath, FileMode.Create)
            Dim ser As New XmlSerializer(GetType(SoilMate.Link.NutrientBalance))

            ser.Serialize(fs, m_nutrientBalanceLink.NutrientBalance)
            Return True

        Catch ex As Exception

            MsgBox("Error saving Nutrient Balance to file " & filePath & vbCrLf & "Error: " & ex.Message)
            Return False

        Finally

            If Not (fs Is Nothing) Then fs.Close()

        End Try

    End Function

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        ' No is the default button, so pressing Enter does not clear the values.
        If MsgBox("Are you sure you wish to clear the values?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) <> MsgBoxResult.Yes Then Exit Sub
        newLink()

    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        If openLink() Then displayLink()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        saveLink()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Setting DialogResult closes the modal form, and the Closing handler then restores the
        ' original blends.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        If saveLink() Then Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnRecalcModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecalcModel.Click
        displayNutrientBalance()
    End Sub

    Private Sub btnFertilizerAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFertilizerAdd.Click

        Dim dr As DialogResult

        ' The fertilizer list dialog is given the recommendation, and its blend collection is the
        ' one shown in the grid.
        Dim lcwBlends As New frmListFertilizer(selectModes.Fertilizer, Me.m_nutrientBalanceLink.localRecommendation, Nothing, False, True)

        Try
            lcwBlends.ShowDialog()
        Catch ex As Exception
            MsgBox("Error selecting Fertlizer - " & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation)
        End Try

        dr = lcwBlends.DialogResult

        lcwBlends.Dispose()
        lcwBlends = Nothing

        If dr = Windows.Forms.DialogResult.OK Then
            displayFertilizer()
            displayNutrientBalance()
        End If


    End Sub

    Private Sub btnFertilizerWizard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFertilizerWizard.Click

        Dim dr As DialogResult

        Dim frmWizardFertilizerSelection As New frmWizardFertilizerSelection(selectModes.Fertilizer, Me.m_nutrientBalanceLink.localRecommendation, False)
        With frmWizardFertilizerSelection

            .ShowDialog()
            dr = .DialogResult

            .Dispose()

        End With

        If dr = Windows.Forms.DialogResult.OK Then
            displayFertilizer()
            displayNutrientBalance()
        End If

    End Sub

    Private Sub btnFertilizerLastUsed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFertilizerLastUsed.Click

        Dim dr As DialogResult

        Dim frmListFertilizer As New frmListFertilizerLastUsed(selectModes.Fertilizer, Me.m_nutrientBalanceLink.localRecommendation)
        With frmListFertilizer

            .ShowDialog()
            dr = .DialogResult

            .Dispose()

        End With

        ' The grids are refreshed whatever the dialog result was.
        displayFertilizer()
        displayNutrientBalance()

    End Sub

    Private Sub btnFertilizerDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFertilizerDelete.Click

        ' The grid row is converted to a collection index; the header row gives -1 and is
        ' rejected.
        Dim blendIndex As Integer = grdFertilizer.Row - 1

        If blendIndex < 0 Or blendIndex >= m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Count Then
            Exit Sub
        End If

        If MsgBox("Are you sure you wish to delete selected the Fertilizer?" & vbCrLf & "Product: " & m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection(blendIndex).Blend.BlendName, MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.RemoveAt(blendIndex)
            displayFertilizer()
            displayNutrientBalance()
        End If

    End Sub

    Private Sub btnMoveFertlizerUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveFertlizerUp.Click

        ' The row above must be a data row. For example, from grid row 3, swapFertlizerRow(2)
        ' exchanges blends 2 and 1, and the selection moves to row 2.
        If grdFertilizer.Row > 1 Then
            swapFertlizerRow(grdFertilizer.Row - 1)
            grdFertilizer.Row -= 1
            displayFertilizer()
            displayNutrientBalance()
        End If

    End Sub

    Private Sub btnMoveFertlizerDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveFertlizerDown.Click

        ' The row below must exist. With 3 blends, grid row 2 shows blend 1, and
        ' swapFertlizerRow(2) exchanges blends 2 and 1.
        If grdFertilizer.Row > 0 And grdFertilizer.Row < m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Count Then
            swapFertlizerRow(grdFertilizer.Row)
            grdFertilizer.Row += 1
            displayFertilizer()
            displayNutrientBalance()
        End If

    End Sub

    ''' <summary>
    ''' Exchanges blend row with blend row - 1 in the collection; row must be at least 1 and less
    ''' than Count.
    ''' </summary>
    Private Sub swapFertlizerRow(ByVal row As Integer)

        Dim localRecommendationBlend As SoilMate.Recommendation.localRecommendationBlend
        localRecommendationBlend = m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Item(row)
        m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Item(row) = m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Item(row - 1)
        m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection.Item(row - 1) = localRecommendationBlend

    End Sub


    Private Sub grdFertilizer_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdFertilizer.CellButtonClick
        Dim col As Integer = e.Col
        Dim localRecommendationBlend As SoilMate.Recommendation.localRecommendationBlend
        Select Case col

            Case 0
                ' The button in column 0 opens the fertilizer dialog on the blend shown in that
                ' grid row.
                localRecommendationBlend = m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection(e.Row - 1)
                With New frmListFertilizer(localRecommendationBlend, False, True)
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        displayFertilizer()
                        displayNutrientBalance()
                    End If
                    .Dispose()
                End With
        End Select

    End Sub

    ''' <summary>
    ''' Text that does not parse as a Double cancels the edit, so the value is never stored;
    ''' otherwise the new rate is written to the blend before AfterEdit recalculates.
    ''' </summary>
    Private Sub grdFertilizer_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdFertilizer.ValidateEdit

        Dim r As String
        Dim newRate As Double
        Dim localRecommendationBlend As SoilMate.Recommendation.localRecommendationBlend

        r = grdFertilizer.Editor.Text

        Try
            newRate = Double.Parse(r)
        Catch ex As Exception
            e.Cancel = True
            Exit Sub
        End Try

        ' Grid row minus one gives the blend's index in the collection.
        localRecommendationBlend = m_nutrientBalanceLink.localRecommendation.localRecommendationBlendCollection(e.Row - 1)
        '  update the rate
        localRecommendationBlend.RateLink = newRate

    End Sub

    Private Sub grdFertilizer_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdFertilizer.AfterEdit
        ' By now ValidateEdit has updated the blend's rate, so the balance reflects the edited
        ' value.
        displayNutrientBalance()
    End Sub


    Private Sub cboCommodity_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCommodity.SelectionChangeCommitted

        If validateCommodity() Then displayNutrientBalance()

    End Sub

    Private Sub cboCommodity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCommodity.LostFocus

        If validateCommodity() Then displayNutrientBalance()

    End Sub

    ''' <summary>
    ''' Recalculates only when the quantity passes validation; the Validating event itself is never
    ''' cancelled.
    ''' </summary>
    Private Sub txtCommodityQuantityRemoved_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCommodityQuantityRemoved.Validating

        If validateCommodityQuantityRemoved() Then displayNutrientBalance()

    End Sub

    Private Sub chkStrawRemoved_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStrawRemoved.CheckedChanged

        displayNutrientBalance()

    End Sub

    Private Sub txtStrawQuantityRemoved_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStrawQuantityRemoved.Validating

        If validateStrawQuantityRemoved() Then displayNutrientBalance()

    End Sub

    ''' <summary>
    ''' On failure the error provider shows a message on the combo; on success the message is
    ''' cleared.
    ''' </summary>
    Private Function validateCommodity() As Boolean

        If Not Data.DataUtil.validateCombo(cboCommodity, False) Then
            erpDetail.SetError(cboCommodity, "Commodity must be selected" & vbCrLf & m_dataUtil.lastError)
            Return False
        Else
            erpDetail.SetError(cboCommodity, "")
            Return True
        End If

    End Function

    Private Function validateCommodityQuantityRemoved() As Boolean

        ' The text is checked with validateLong; any failure message from it is shown on the text
        ' box.
        If Not m_dataUtil.validateLong(txtCommodityQuantityRemoved.Text, True, True) Then
            erpDetail.SetError(txtCommodityQuantityRemoved, "Invalid Commodity Quantity Removed" & vbCrLf & m_dataUtil.lastError)
            Return False
        Else
            erpDetail.SetError(txtCommodityQuantityRemoved, "")
            Return True
        End If

    End Function

    Private Function validateStrawQuantityRemoved() As Boolean

        If Not m_dataUtil.validateLong(txtStrawQuantityRemoved.Text, True, True) Then
            erpDetail.SetError(txtStrawQuantityRemoved, "Invalid Straw Quantity Removed" & vbCrLf & m_dataUtil.lastError)
            Return False
        Else
            erpDetail.SetError(txtStrawQuantityRemoved, "")
            Return True
        End If

    End Function

    ''' <summary>
    ''' setupReportItems refreshes ReportRowCollection from the current inputs, and the report is
    ''' built from the link object that holds it.
    ''' </summary>
    Private Sub button_Preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Preview.Click

        '   validate all data
        If Not setupReportItems() Then Exit Sub

        Dim report As rptNutrientBalanceLink

        Try
            Me.Cursor = Cursors.WaitCursor
            report = New rptNutrientBalanceLink(m_nutrientBalanceLink)
            printPreview(report, True, True, True)
        Catch ex As Exception
            MsgBox("Error in launchReport: " & ex.Message, MsgBoxStyle.OkOnly, _
                   "Project Error")
        Finally
            Me.Cursor = Cursors.Default
            report = Nothing
        End Try

    End Sub

    Private Sub button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Print.Click

        '   validate all data
        If Not setupReportItems() Then Exit Sub

        Dim report As rptNutrientBalanceLink

        Try
            Me.Cursor = Cursors.WaitCursor
            ' The report is generated first, then its document is sent to the printer.
            report = New rptNutrientBalanceLink(m_nutrientBalanceLink)
            '  run the report
            report.Run(False)

            '  output to printer
            report.Document.Print(True, False)
        Catch ex As Exception
            MsgBox("Error printing report: " & ex.Message)
        Finally
            report = Nothing
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
