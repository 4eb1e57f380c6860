' Fills the recommendation form's nutrient, fertilizer and actual-fertilizer grids from
' m_localRecommendation, and copies sugarcane ratoon products between crop cycles. Each evaluation
' in localRecommendationEvaluationCollection maps to grid columns by its position in that
' collection, so column layout depends on the collection's order. The nutrient grid gives each
' evaluation a pair of columns (apply amount and actual amount) and collapses pairs for sub-depth
' lab tests. The fertilizer grids list one blend per row, with non-test-type blends first and
' test-type blends after them. CopyProducts rebuilds the cycle 3–5 blends from cycle 2 and then
' redraws the fertilizer grid.
Imports SoilMate.Data
Imports C1.Win.C1FlexGrid

Partial Public Class frmDetailRecommendation
    Inherits System.Windows.Forms.Form

#Region "Nutrients & Fertilizers"
    ''' <summary>
    ''' Returns True only when the prelogged record for this lab test has a parent ID. If no row
    ''' matches, FirstOrDefault yields an empty Integer?, so the result is False. Any exception
    ''' during the query is swallowed and also gives False.
    ''' </summary>
    Private Function isSubDepth(ByVal LabTestID As Integer?) As Boolean
        isSubDepth = False
        Using myDC As New Linq.SoilMate_LinqDataContext(g_connectionString)
        Try
            ' Only the first matching prelogged row is checked when several share the same
            ' LabTestID.
            Dim parentLabTestPreloggedID As Integer? = (From x In myDC.LabTestPreloggeds
                                                        Where x.LabTestID = LabTestID
                                                        Select parentID = x.ParentLabTestPreloggedID).FirstOrDefault
            If parentLabTestPreloggedID.HasValue Then
                isSubDepth = True
            End If
        Catch ex As Exception

        End Try
        End Using
        Return isSubDepth
    End Function
    Private Sub displayRecommendationNutrient()
        For Each myRecommendationBlend As Recommendation.localRecommendationBlend In m_localRecommendation.localRecommendationBlendCollection
            If myRecommendationBlend.Blend IsNot Nothing Then
                myRecommendationBlend.Blend.dtInitBlend()
            End If
        Next

        Dim hasSubDepth As Boolean = False

        With grdRecommendationNutrient
            Dim curRow As Integer = 0
            ' Grid row 0 is the header, so the first nutrient row is written to grid row 1.
            For Each dr As DataRow In m_localRecommendation.dtNutrients.Rows
                curRow += 1
                ' For example, with 2 report decimal places the format becomes "#,##0.00". The
                ' ShowRALTEVIA licence forces whole numbers.
                Dim reportDecimalPlaces As Integer = dr("ReportDecimalPlaces")
                Dim formatString As String = "#,##0"
                If g_currentUserLicenceDetail.ShowRALTEVIA() Then reportDecimalPlaces = 0
                ' For example, with 2 report decimal places the format is "#,##0.00". The
                ' ShowRALTEVIA licence forces whole numbers.
                If reportDecimalPlaces > 0 Then formatString += "." + StrDup(reportDecimalPlaces, "0")
                Dim nutrientValue As Double = 0
                ' Each evaluation takes a pair of columns starting at 1: fillCol holds the apply
                ' amount and fillCol + 1 holds the actual amount. The second evaluation therefore
                ' uses columns 3 and 4.
                Dim fillCol As Integer = 1
                Dim cropCycleID As Integer = 1
                ' The crop cycle defaults to 1. The selected item's name is used as the ID only
                ' when the sugar group is visible and an item is selected.
                If ebgSugar.Visible And cboiCropCycle.SelectedItem IsNot Nothing Then cropCycleID = cboiCropCycle.SelectedItem.name
                For Each localRecommendationEvaluation As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                    .Item(curRow, fillCol) = localRecommendationEvaluation.getApplyAmount(dr("AnalyteID"), dr("NutrientID"), cropCycleID)
                    ' A DBNull amount is left blank. Any other amount is replaced by its formatted
                    ' text, so the cell ends up holding a string.
                    If .Item(curRow, fillCol) IsNot DBNull.Value Then .Item(curRow, fillCol) = Format(.Item(curRow, fillCol), formatString)
                    nutrientValue = localRecommendationEvaluation.getActualAmount(dr("NutrientID"))
                    ' isSubDepth opens a database query for every evaluation on every nutrient
                    ' row. For a sub-depth evaluation, the apply column is shrunk to 1 pixel wide
                    ' and the actual column is hidden instead of being filled.
                    If isSubDepth(localRecommendationEvaluation.LabTestID) Then
                        grdRecommendationNutrient.Cols(fillCol).Width = 1
                        grdRecommendationNutrient.Cols(fillCol + 1).Visible = False
                        hasSubDepth = True
                    Else
                        ' An actual amount of zero is shown as an empty cell rather than "0".
                        If nutrientValue = 0 Then
                            .Item(curRow, fillCol + 1) = ""
                        Else
                            .Item(curRow, fillCol + 1) = Format(nutrientValue, formatString)
                        End If
                    End If
                    fillCol = fillCol + 2
                Next
            Next
        End With
        ' Only after all rows are filled, and only if some evaluation was sub-depth, are columns 3
        ' onward resized through gridSizeRecommendationNutrient.
        If hasSubDepth Then
            If grdRecommendationNutrient.Cols.Count >= 3 Then
                For fillcol As Integer = 3 To grdRecommendationNutrient.Cols.Count - 1
                    gridSizeRecommendationNutrient(fillcol)
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when the ShowSMEA licence is on and at least one evaluation with a
    ''' non-null Evaluation reports that the model exists. Without that licence the result is always
    ''' False, which sends displayRecommendationFertilizer down its non-sugarcane branch.
    ''' </summary>
    Private Function hasEval(ByVal myEval As Integer) As Boolean
        Dim myDC As New Linq.SoilMate_LinqDataContext(g_connectionString)
        hasEval = False
        If g_currentUserLicenceDetail.ShowSMEA Then
            For Each localEvaluation As Object In m_localRecommendation.localRecommendationEvaluationCollection
                If localEvaluation.Evaluation Is Nothing Then Continue For
                If localEvaluation.Evaluation.EvalModelExists(myEval) Then
                    hasEval = True
                    Exit For
                End If
            Next
        End If

    End Function
    ''' <summary>
    ''' Builds three new blends (crop cycles 3, 4 and 5) from each crop cycle 2 blend, and records
    ''' the positions of existing blends in cycle 3 or higher. After the user confirms, the recorded
    ''' blends are removed, the new ones are appended and the fertilizer grid is redrawn.
    ''' </summary>
    Private Sub CopyProducts()
        Dim myRecommendationLocalRecommendationBlendCollection As New Recommendation.localRecommendationBlendCollection(m_localRecommendation)

        Dim curRow As Integer = 0
        Dim DelIndexES As New List(Of Integer)
        For Each cropCyleProduct As Object In m_localRecommendation.localRecommendationBlendCollection
            If cropCyleProduct.CropCycleID = 2 Then
                ' The range 3 To 5 is inclusive, so each cycle 2 blend produces exactly three
                ' copies.
                For cropcycleID = 3 To 3 + 2
                    Dim newcropCyleProduct As New Recommendation.localRecommendationBlend
                    newcropCyleProduct.CropCycleID = cropcycleID
                    myRecommendationLocalRecommendationBlendCollection.Add(newcropCyleProduct)
                    With newcropCyleProduct
                        .ApplicationCommentID = cropCyleProduct.ApplicationCommentID
                        .TimingCommentID = cropCyleProduct.TimingCommentID
                        ' Concatenating with "" turns a missing FPDBlendID into an empty string. A
                        ' non-empty ID selects the FPD blend, and anything else falls back to the
                        ' other blend ID.
                        If cropCyleProduct.FPDBlendID & "" <> "" Then
                            .BlendSelection = Recommendation.BlendSelections.FPDBlend
                            .FPDBlendID = cropCyleProduct.FPDBlendID
                        Else
                            .BlendSelection = Recommendation.BlendSelections.OtherBlend
                            .OtherBlendID = cropCyleProduct.OtherBlendID
                        End If
                        .FPDApplicationTypeID = cropCyleProduct.FPDApplicationTypeID
                        Dim evalIndex As Integer = 0
                        Dim myDc As New Linq.SoilMate_LinqDataContext(g_connectionString)
                        ' Rates are copied position by position, so rate i of the copy matches
                        ' evaluation i, as on the source blend.
                        For Each localRecommendationEvaluation As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                            Dim evalID As Integer = cropCyleProduct.RecommendationBlendID
                            Dim evalLocal As Object = cropCyleProduct.rate(evalIndex)
                            .Rate(evalIndex) = evalLocal
                            evalIndex = evalIndex + 1
                        Next
                    End With
                Next
            End If

            ' Positions are gathered in ascending order while the collection is walked.
            If cropCyleProduct.CropCycleID >= 3 Then
                DelIndexES.Add(curRow)
            End If
            curRow += 1
        Next
        ' Removal runs from the highest position down, because removing a lower index first would
        ' shift the later ones. For example, positions 4 and 6 are removed as 6 and then 4.
        DelIndexES.Reverse()
        ' No new blends exist when there is no crop cycle 2 blend. In that case the user is told
        ' so and the copy checkbox is cleared. Answering No leaves both the collection and the
        ' checkbox unchanged.
        If myRecommendationLocalRecommendationBlendCollection.Count > 0 Then
            If MsgBox("Copy the products from 1st Ratoon to 2nd,3rd and 4th Ratoons?" & vbCrLf & "Products existing in those Ratoons will be replaced.", vbQuestion + vbYesNo, "Products") = MsgBoxResult.Yes Then
                For Each delIndex As Integer In DelIndexES
                    m_localRecommendation.localRecommendationBlendCollection.RemoveAt(delIndex)
                Next
                For Each addRecommendationBlend As Object In myRecommendationLocalRecommendationBlendCollection
                    m_localRecommendation.localRecommendationBlendCollection.Add(addRecommendationBlend)
                Next
                displayRecommendationFertilizer()
            End If
        Else
            MsgBox("No Products found on 1st Ratoon. Please add at least 1 product to copy.", vbInformation + vbOKOnly, "Recommendation")
            chkiCopyProduct.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' With the sugarcane model present, only blends whose CropCycleID equals the selected cycle
    ''' (default 1) are shown. Otherwise every blend is shown and its CropCycleID is overwritten to
    ''' 1.
    ''' </summary>
    Private Sub displayRecommendationFertilizer()
        Dim myRecommendationLocalRecommendationBlendCollection As New Recommendation.localRecommendationBlendCollection(m_localRecommendation)
        Dim cropCyleID As Integer = 1

        Dim curRow As Integer = 0
        If hasEval(Recommendation.EvalModels.SoilMate_Sugarcane) Then

            If (cboiCropCycle.SelectedItem IsNot Nothing) Then
                cropCyleID = cboiCropCycle.SelectedItem.name
            Else
                cropCyleID = 1
            End If
            For Each recomendationBlend As Object In m_localRecommendation.localRecommendationBlendCollection
                If recomendationBlend.CropCycleID = cropCyleID Then
                    myRecommendationLocalRecommendationBlendCollection.Add(recomendationBlend)
                End If
                curRow = curRow + 1
            Next
            ' One header row plus one row per blend in the filtered set.
            grdRecommendationFertilizer.Rows.Count = 1 + myRecommendationLocalRecommendationBlendCollection.Count
            Dim colIndex As Integer

            For Each localRecommendationEvaluation As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                ' Evaluation headers start at column 3, at 3 plus the evaluation's position in the
                ' collection.
                colIndex = m_localRecommendation.localRecommendationEvaluationCollection.IndexOf(localRecommendationEvaluation) + 3
                grdRecommendationFertilizer.Item(0, colIndex) = localRecommendationEvaluation.ToString
            Next

            'Place product to the document
            Dim myNewRecommendationBlend As New List(Of Recommendation.localRecommendationBlend)
            Dim curRow_temp As Integer = 1
            ' Two passes place non-test-type blends first and test-type blends after them. For
            ' example, blends [A (test), B, C] land as B in row 1, C in row 2 and A in row 3.
            For Each addRecommendationBlend As Recommendation.localRecommendationBlend In myRecommendationLocalRecommendationBlendCollection
                If addRecommendationBlend.IsTestType Then
                    myNewRecommendationBlend.Add(addRecommendationBlend)
                Else
                    displayRecommendationFertilizerDetail(addRecommendationBlend, curRow_temp, False)
                    curRow_temp = curRow_temp + 1
                End If
            Next
            For Each addRecommendationBlend As Recommendation.localRecommendationBlend In myNewRecommendationBlend
                displayRecommendationFertilizerDetail(addRecommendationBlend, curRow_temp, True)
                curRow_temp = curRow_temp + 1
            Next
        Else

            grdRecommendationFertilizer.Rows.Count = 1 + m_localRecommendation.localRecommendationBlendCollection.Count
            'Place column
            Dim colIndex As Integer
            For Each localRecommendationEvaluation As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
                colIndex = m_localRecommendation.localRecommendationEvaluationCollection.IndexOf(localRecommendationEvaluation) + 3
                grdRecommendationFertilizer.Item(0, colIndex) = localRecommendationEvaluation.ToString
            Next

            'Place product to the document
            Dim myNewRecommendationBlend As New List(Of Recommendation.localRecommendationBlend)
            Dim curRow_temp As Integer = 1
            For Each addRecommendationBlend As Recommendation.localRecommendationBlend In m_localRecommendation.localRecommendationBlendCollection
                ' This changes the stored blend itself, not just the display, so later sugarcane
                ' filtering treats it as cycle 1.
                addRecommendationBlend.CropCycleID = 1
                If addRecommendationBlend.IsTestType Then
                    myNewRecommendationBlend.Add(addRecommendationBlend)
                Else
                    displayRecommendationFertilizerDetail(addRecommendationBlend, curRow_temp, False)
                    curRow_temp = curRow_temp + 1
                End If
            Next
            For Each addRecommendationBlend As Recommendation.localRecommendationBlend In myNewRecommendationBlend
                displayRecommendationFertilizerDetail(addRecommendationBlend, curRow_temp, True)
                curRow_temp = curRow_temp + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes one blend into row CurRow and keeps the blend object in the row's UserData. Test-type
    ''' rows get checkbox cells showing Selected per evaluation. Other rows get numeric rates and,
    ''' in the last grid column, a cost text computed from rate times paddock area.
    ''' </summary>
    Private Sub displayRecommendationFertilizerDetail(ByVal localRecommendationBlend As Recommendation.localRecommendationBlend, ByVal CurRow As Integer, ByVal IsTestType As Boolean)
        Dim blend As New Recommendation.Blend(0, Recommendation.BlendSelections.None)
        grdRecommendationFertilizer.Rows(CurRow).UserData = localRecommendationBlend
        grdRecommendationFertilizer.Item(CurRow, m_fertCol_Product) = localRecommendationBlend.Blend.BlendName

        If localRecommendationBlend.ApplicationComment IsNot Nothing Then
            grdRecommendationFertilizer.Item(CurRow, m_fertCol_Application) = localRecommendationBlend.ApplicationComment.applicationCommentName
        Else
            grdRecommendationFertilizer.Item(CurRow, m_fertCol_Application) = ""
        End If
        If localRecommendationBlend.TimingComment IsNot Nothing Then
            grdRecommendationFertilizer.Item(CurRow, m_fertCol_Timing) = localRecommendationBlend.TimingComment.timingCommentName
        Else
            grdRecommendationFertilizer.Item(CurRow, m_fertCol_Timing) = ""
        End If

        Dim applyAmount As Double
        If IsTestType Then
            ' For test-type rows, columns 3 through Count + 3 become Boolean. With 2 evaluations
            ' that is columns 3 to 5.
            Dim myCellRange As CellRange = grdRecommendationFertilizer.GetCellRange(CurRow, 3, CurRow, m_localRecommendation.localRecommendationEvaluationCollection.Count + 3)
            myCellRange.StyleNew.DataType = GetType(Boolean)
            myCellRange.StyleNew.ImageAlign = ImageAlignEnum.CenterCenter
        Else
            ' For rate rows, columns 3 through Count + 2 hold doubles and column Count + 3 is set
            ' to a string.
            Dim myCellRange As CellRange = grdRecommendationFertilizer.GetCellRange(CurRow, 3, CurRow, m_localRecommendation.localRecommendationEvaluationCollection.Count + 2)
            myCellRange.StyleNew.DataType = GetType(Double)
            myCellRange.StyleNew.TextAlign = TextAlignEnum.CenterCenter
            myCellRange = grdRecommendationFertilizer.GetCellRange(CurRow, m_localRecommendation.localRecommendationEvaluationCollection.Count + 3)
            myCellRange.StyleNew.DataType = GetType(String)
            myCellRange.StyleNew.TextAlign = TextAlignEnum.CenterCenter
        End If
        Dim paddockArea As Double = 0
        Dim totalHectareCost As Double = 0

        'Applying the amount for every evaluation
        For applyIndex As Integer = 0 To m_localRecommendation.localRecommendationEvaluationCollection.Count - 1
            If IsTestType Then
                grdRecommendationFertilizer.Item(CurRow, applyIndex + 3) = localRecommendationBlend.Selected(applyIndex)
            Else
                applyAmount = localRecommendationBlend.Rate(applyIndex)
                grdRecommendationFertilizer.Item(CurRow, applyIndex + 3) = applyAmount
                Dim tempPaddocKArea As Double?
                ' A DBNull section area is passed to getPaddockArea as 0.
                If IsDBNull(m_localRecommendation.localRecommendationEvaluationCollection.Item(applyIndex).PaddockSection.Area) Then
                    tempPaddocKArea = 0
                Else
                    tempPaddocKArea = CDbl(m_localRecommendation.localRecommendationEvaluationCollection.Item(applyIndex).PaddockSection.Area)
                End If
                paddockArea = m_localRecommendation.localRecommendationEvaluationCollection.Item(applyIndex).getPaddockArea(m_localRecommendation.localRecommendationEvaluationCollection.Item(applyIndex).PaddockSection.ID, tempPaddocKArea)
                ' The total adds rate × paddock area for each evaluation. For example, rate 100 on
                ' 2.5 ha plus rate 50 on 4 ha gives 450.
                totalHectareCost += applyAmount * DataUtil.convDouble(paddockArea, 0)
            End If
            ' Under the ShowSMEA licence the loop stops after the first evaluation, so only column
            ' 3 is filled and the total covers that evaluation alone.
            If g_currentUserLicenceDetail.ShowSMEA Then Exit For
        Next

        If Not IsTestType Then
            ' The cost text is built by a fresh Blend(0, None) from the accumulated total and the
            ' blend's application type.
            grdRecommendationFertilizer.Item(CurRow, grdRecommendationFertilizer.Cols.Count - 1) = blend.ApplicationApplyRateText(totalHectareCost, localRecommendationBlend.FPDApplicationTypeID)
        End If

    End Sub

    ''' <summary>
    ''' Lays out the actual-fertilizer grid the same way as the recommendation grid, without any
    ''' crop cycle filtering. Evaluation headers start at column 3, and test-type actual blends are
    ''' placed after all other actual blends.
    ''' </summary>
    Private Sub displayActualFertilizer()
        grdActualFertilizer.Rows.Count = 1 + m_localRecommendation.localRecommendationBlendActualCollection.Count
        Dim colIndex As Integer
        'Place column
        For Each localRecommendationEvaluation As Recommendation.localRecommendationEvaluation In m_localRecommendation.localRecommendationEvaluationCollection
            colIndex = m_localRecommendation.localRecommendationEvaluationCollection.IndexOf(localRecommendationEvaluation) + 3
            grdActualFertilizer.Item(0, colIndex) = localRecommendationEvaluation.ToString
        Next


        'Place product to the document
        Dim myNewRecommendationBlendActual As New List(Of Recommendation.localRecommendationBlendActual)
        Dim curRow As Integer = 1
        For Each addRecommendationBlendActual As Recommendation.localRecommendationBlendActual In m_localRecommendation.localRecommendationBlendActualCollection
            If addRecommendationBlendActual.IsTestType Then
                myNewRecommendationBlendActual.Add(addRecommendationBlendActual)
            Else
                displayActualFertilizerDetail(addRecommendationBlendActual, curRow, False)
                curRow = curRow + 1
            End If
        Next
        For Each addRecommendationBlendActual As Recommendation.localRecommendationBlendActual In myNewRecommendationBlendActual
            displayActualFertilizerDetail(addRecommendationBlendActual, curRow, True)
            curRow = curRow + 1
        Next
    End Sub

#End Region

End Class
