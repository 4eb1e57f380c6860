' Fills three grids on the recommendation detail form from the recommendation held in
' m_localRecommendation. displayEvaluationAnalytes matches every analyte row against every
' evaluation. It writes each evaluation's result and adjusted value into a pair of columns and
' greys cells that have no value. When the requested analyte has no entry or no result, it falls
' back to another analyte of the same analyte group, which it finds by querying a new LINQ data
' context. displayRecommendationSummary writes one column per evaluation and puts area and
' area-times-yield totals in the last column, using getPaddockArea to fill missing section areas
' from the paddock record when ShowSMEA is on.
Imports SoilMate.Linq
Imports System.Data
Imports Microsoft.SqlServer.Management.Smo
Imports SoilMate.Data
Imports SoilMate.ExcelUtility.ExcelUtility
Imports SoilMate.Recommendation
Imports C1.Win.C1FlexGrid
Imports SoilMate.Linq.SoilMate_LinqDataContext
Imports DevComponents.DotNetBar

Partial Public Class frmDetailRecommendation
    Inherits System.Windows.Forms.Form

#Region " Form variables"
#End Region

#Region " Private methods "

    ''' <summary>
    ''' Rows follow the order of dtRecommendationAnalytes, starting at grid row 1, and column pairs
    ''' follow the order of the evaluation collection. Both collections must therefore match the
    ''' layout the grid already has. RowColChange is called once, after every cell is set.
    ''' </summary>
    Private Sub displayEvaluationAnalytes()

        Dim iRowIndex As Integer = 1

        For Each dr As DataRow In Me.m_localRecommendation.dtRecommendationAnalytes.Rows
            Dim analyteID As Long = CLng(dr("AnalyteID"))
            Dim analyteTypeID As AnalyteTypes = CInt(dr("AnalyteTypeID"))
            Dim analyteDecimalPlaces As Integer = CInt(dr("ReportDecimalPlaces"))
            ' Builds the display mask from ReportDecimalPlaces: 2 gives "#,##0.00", while 0 or a
            ' negative value keeps the whole-number mask "#,##0".
            Dim numericFormat As String = "#,##0"
            If analyteDecimalPlaces > 0 Then
                numericFormat = numericFormat & "." & StrDup(analyteDecimalPlaces, "0")
            End If
            ' Counts evaluations within this analyte row and restarts at 0 for each row, so every
            ' row uses the same column positions.
            Dim iCount As Integer = 0

            '-------------------------------------
            'Display the analyte values
            '-------------------------------------
            For Each recEv As SoilMate.Recommendation.localRecommendationEvaluation In Me.m_localRecommendation.localRecommendationEvaluationCollection

                Dim recEvAnalyte As SoilMate.Recommendation.localRecommendationEvaluationAnalyte = recEv.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(analyteID)

                If Not recEvAnalyte Is Nothing Then
                    ' Found but without a result: look for a substitute in the same group. If the
                    ' group has other members and this evaluation holds none of them, recEvAnalyte
                    ' ends as Nothing and both cells are greyed. If the group has no other
                    ' members, the original entry with its DBNull result is kept.
                    If recEvAnalyte.analyteResult Is DBNull.Value Then

                        '---------------------------------------------
                        'Check for the analyte from a analyte subset
                        '---------------------------------------------
                        '
                        Dim oSoilMateLinqDB As New SoilMate_LinqDataContext(g_connectionString)

                        ' FirstOrDefault yields 0 when the analyte is in no group, and the next
                        ' query then lists analytes recorded under group ID 0, excluding this one.
                        Dim analyteGroupID As Integer = (From x As AnalyteGroupAnalyte In oSoilMateLinqDB.AnalyteGroupAnalytes
                                                        Where x.AnalyteID = analyteID).Select(Function(x) x.AnalyteGroupID).FirstOrDefault()

                        Dim analyteSubstList As List(Of Integer) = (From x As AnalyteGroupAnalyte In oSoilMateLinqDB.AnalyteGroupAnalytes
                                                        Where x.AnalyteGroupID = analyteGroupID And x.AnalyteID <> analyteID).Select(Function(x) x.AnalyteID).ToList

                        ' Takes the first group member, in query order, that this evaluation
                        ' holds.
                        For Each l_analyteID As Integer In analyteSubstList
                            recEvAnalyte = recEv.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(l_analyteID)
                            If Not recEvAnalyte Is Nothing Then
                                Exit For
                            End If
                        Next

                    End If
                Else
                    '---------------------------------------------
                    'Check for the analyte from a analyte subset
                    '---------------------------------------------
                    '
                    Dim oSoilMateLinqDB As New SoilMate_LinqDataContext(g_connectionString)

                    ' Analyte absent from this evaluation: the same group fallback runs, and
                    ' recEvAnalyte stays Nothing if no member is found.
                    Dim analyteGroupID As Integer = (From x As AnalyteGroupAnalyte In oSoilMateLinqDB.AnalyteGroupAnalytes
                                                    Where x.AnalyteID = analyteID).Select(Function(x) x.AnalyteGroupID).FirstOrDefault()

                    Dim analyteSubstList As List(Of Integer) = (From x As AnalyteGroupAnalyte In oSoilMateLinqDB.AnalyteGroupAnalytes
                                                    Where x.AnalyteGroupID = analyteGroupID And x.AnalyteID <> analyteID).Select(Function(x) x.AnalyteID).ToList

                    For Each l_analyteID As Integer In analyteSubstList
                        recEvAnalyte = recEv.Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(l_analyteID)
                        If Not recEvAnalyte Is Nothing Then
                            Exit For
                        End If
                    Next
                End If

                '----------------------------------------------------------------------
                'Also calculate the column indexes as we loop through the crop types
                '----------------------------------------------------------------------
                '
                Dim iColIndex As Integer = (iCount * 2) + 1

                '----------------------------------------------------------------------
                'Display the original and adjusted values for the evaluation analyte
                '----------------------------------------------------------------------
                'If the recommendation areas are fully sampled then display normal
                'Otherwise display black cell
                '
                If Not recEvAnalyte Is Nothing Then

                    ' A result whose text equals g_invalidAnalyteValue writes nothing to either
                    ' cell and does not grey them, so the cells keep whatever they held before.
                    If recEvAnalyte.analyteResult.ToString <> g_invalidAnalyteValue.ToString Then

                        Dim analyteResult As Object = Nothing
                        ' Only calculated analytes are formatted with the mask. An empty
                        ' calculated result leaves analyteResult as Nothing, which clears the
                        ' cell. Other analyte types are written as stored.
                        If analyteTypeID = AnalyteTypes.Calculated Then
                            If recEvAnalyte.analyteResult & "" <> "" Then
                                If recEvAnalyte.analyteResult & "" = g_invalidAnalyteValue.ToString Then
                                    analyteResult = recEvAnalyte.analyteResult
                                Else
                                    analyteResult = Format(recEvAnalyte.analyteResult, numericFormat)
                                End If
                            End If
                        Else
                            analyteResult = recEvAnalyte.analyteResult
                        End If

                        ' Each evaluation owns two adjacent columns given by iCount * 2 + 1:
                        ' iCount 0 uses columns 1 and 2, and iCount 1 uses 3 and 4. The result
                        ' goes on the left and the adjusted amount on the right.
                        grdEvaluationAnalyte.Item(iRowIndex, iColIndex) = analyteResult

                        '----------------------------------------------------------------------
                        'Set the adjusted analyte value in the next cell to the right of
                        'its corresponding result value
                        '----------------------------------------------------------------------
                        '
                        If ebgSugar.Visible = True And Not cboiCropCycle.SelectedItem Is Nothing Then

                            ' The selected crop cycle's name is converted to a number to pick one
                            ' of five adjusted amounts. A value outside 1 to 5 writes nothing, and
                            ' a non-numeric name makes CInt throw.
                            Select Case CInt(cboiCropCycle.SelectedItem.name)
                                Case 1
                                    grdEvaluationAnalyte.Item(iRowIndex, iColIndex + 1) = recEvAnalyte.adjustedApplyAmount
                                Case 2
                                    grdEvaluationAnalyte.Item(iRowIndex, iColIndex + 1) = recEvAnalyte.adjustedApplyAmount2
                                Case 3
                                    grdEvaluationAnalyte.Item(iRowIndex, iColIndex + 1) = recEvAnalyte.adjustedApplyAmount3
                                Case 4
                                    grdEvaluationAnalyte.Item(iRowIndex, iColIndex + 1) = recEvAnalyte.adjustedApplyAmount4
                                Case 5
                                    grdEvaluationAnalyte.Item(iRowIndex, iColIndex + 1) = recEvAnalyte.adjustedApplyAmount5
                            End Select
                        Else
                            ' Without a crop cycle, the single adjusted amount is rounded to two
                            ' places, so 12.346 becomes 12.35. A DBNull amount leaves the cell
                            ' untouched.
                            If Not recEvAnalyte.adjustedApplyAmount Is DBNull.Value Then
                                grdEvaluationAnalyte.Item(iRowIndex, iColIndex + 1) = Math.Round(recEvAnalyte.adjustedApplyAmount, 2)
                            End If

                        End If

                        '----------------------------------------------------------------------------
                        'If seed has been removed from seed rate / seed spacing groups then
                        'there is no need to display the seed .  Just set it to null so it gets
                        'removed.
                        '--------------------------------------------------------------------------
                        If analyteID = HideGroup.NitrateN Then
                            ' With one evaluation the adjusted value stays. With two or more, it
                            ' is cleared for this analyte only.
                            If m_localRecommendation.localRecommendationEvaluationCollection.Count > 1 Then
                                grdEvaluationAnalyte.Item(iRowIndex, iColIndex + 1) = Nothing
                            End If

                        End If

                        '-----------------------------------------------------------------------
                        'Display the analyte result and adjusted status's in the adjacent cells
                        'below the analytes values in rows 1 and 2
                        '-----------------------------------------------------------------------
                        displayEvaluationAnalyteStatus(iRowIndex, iColIndex, iColIndex, recEvAnalyte)
                        ' Status is applied to both cells of the pair, and each call passes the
                        ' result column as the reference column.
                        displayEvaluationAnalyteStatus(iRowIndex, iColIndex + 1, iColIndex, recEvAnalyte)

                        Dim oCellRange As CellRange

                        '--------------------------------------------------
                        'If the sub depth has been analysed then don't
                        'display the sub-depth row recommendation  ...
                        'just display the sub depths themselves in the
                        'subdepth grid.
                        '-------------------------------------------------
                        '
                        If isSubDepth(recEv.LabTestID) Then
                            ' For sub-depth evaluations, the detail grid column for this
                            ' evaluation (iCount + 1, one column per evaluation) takes the width
                            ' of the result column so both grids line up, and the adjusted column
                            ' is hidden.
                            Me.grdEvaluationDetail.Cols(iCount + 1).Width = grdEvaluationAnalyte.Cols(iColIndex).Width
                            Me.grdEvaluationAnalyte.Cols(iColIndex + 1).Visible = False
                        End If

                        '--------------------------------------------------
                        'Display the fertiliser/ammend columns with the
                        'same background colour as the label column if
                        'the column is for an amendment otherwise grey
                        'them out
                        '-------------------------------------------------
                        '
                        If analyteTypeID <> AnalyteTypes.Nutrient Then
                            ' Non-nutrient analytes get a grey adjusted cell even when a value was
                            ' written into it above.
                            oCellRange = grdEvaluationAnalyte.GetCellRange(iRowIndex, iColIndex + 1)
                            oCellRange.StyleNew.BackColor = SystemColors.ControlLight
                        End If
                    End If
                Else

                    ' No entry even after the group fallback, so both cells of the pair are
                    ' greyed.
                    For iCol As Integer = 0 To 1
                        Dim oCellRange As C1.Win.C1FlexGrid.CellRange
                        oCellRange = grdEvaluationAnalyte.GetCellRange(iRowIndex, iColIndex + iCol)
                        oCellRange.StyleNew.BackColor = SystemColors.ControlLight

                    Next
                End If

                iCount += 1
            Next

            iRowIndex += 1
        Next

        RowColChange()
    End Sub

    ''' <summary>
    ''' Returns the area to show for a paddock section. With ShowSMEA on, a missing or zero section
    ''' area is replaced by the Area of the paddock reached through the section's management zone,
    ''' or by 0 when no paddock or area is found. A non-zero section area is returned unchanged.
    ''' With ShowSMEA off, the passed area is returned directly. Each lookup creates its own data
    ''' context.
    ''' </summary>
    Private Function getPaddockArea(ByVal PaddockSectionID As Integer, ByVal PaddockSectionArea As Double?) As Double

        Dim lPaddockArea As Double = 0

        If g_currentUserLicenceDetail.ShowSMEA = True Then

            'REMOVE SMEA + CALCULATE OURSELVES
            Dim b_calcArea As Boolean = False
            If PaddockSectionArea Is Nothing Then
                b_calcArea = True
            ElseIf PaddockSectionArea = 0 Then
                b_calcArea = True
            End If

            If b_calcArea Then

                'CALCULATE AREA
                Dim oSoilMateLinqDB As New SoilMate_LinqDataContext(g_connectionString)
                Dim lResult = (From x In oSoilMateLinqDB.PaddockSections
                    Where x.PaddockSectionID = PaddockSectionID
                    Select x.ManagementZone.Paddock).FirstOrDefault
                If Not lResult Is Nothing Then
                    ' Checking HasValue keeps the result at 0 for a paddock with no recorded area.
                    If lResult.Area.HasValue Then
                        lPaddockArea = lResult.Area
                    End If
                Else
                    lPaddockArea = 0
                End If
                oSoilMateLinqDB = Nothing
            Else
                lPaddockArea = PaddockSectionArea
            End If

        Else

            'DO NOT CALCULATE ORIGINAL AREA CALCULATION
            lPaddockArea = PaddockSectionArea

        End If

        Return lPaddockArea

    End Function

    ''' <summary>
    ''' Column i, counted from 1, holds evaluation i in collection order. Rows 0 to 4 hold the name,
    ''' area, target yield, crop text and growing season. The last column is then overwritten with
    ''' the totals, so it has to be reserved for them.
    ''' </summary>
    Private Sub displayRecommendationSummary()

        Dim tmpRALTEVIAPaddockArea As Double = 0.0
        Dim tpmRALTEVIAPaddockAreaXTargetYield As Double = 0.0

        Dim i As Integer = 1

        For Each recEv As SoilMate.Recommendation.localRecommendationEvaluation In Me.m_localRecommendation.localRecommendationEvaluationCollection
            With recEv
                grdRecommendationSummary.Item(0, i) = .ToString()

                'REMOVE SMEA + CALCULATE OURSELVES
                Dim tmpPaddockArea As Double = 0.0  'ORIGINAL CALCULATION HAD "PaddockSection".Area AND NEVER pic.Area
                ' A DBNull section area is passed as 0, so under ShowSMEA the area is looked up
                ' from the paddock.
                If IsDBNull(.PaddockSection.Area) Then
                    tmpPaddockArea = getPaddockArea(.PaddockSection.ID, 0)
                Else
                    ' With a positive section ID and non-empty area text, the area goes through
                    ' getPaddockArea. A zero area here also triggers the paddock lookup under
                    ' ShowSMEA.
                    If (.PaddockSection.ID > 0 And CStr(.PaddockSection.Area) <> "") Then
                        tmpPaddockArea = getPaddockArea(.PaddockSection.ID, CDbl(.PaddockSection.Area))
                    Else
                        ' Otherwise, for example with a section ID of 0, the stored area is used
                        ' as is, with no paddock lookup.
                        tmpPaddockArea = .PaddockSection.Area
                    End If
                End If


                grdRecommendationSummary.Item(1, i) = tmpPaddockArea

                grdRecommendationSummary.Item(2, i) = .Extra.targetYield
                grdRecommendationSummary.Item(3, i) = .Extra.CropText
                grdRecommendationSummary.Item(4, i) = .GrowingSeasonName

                ' The totals below use this converted value, so they match what the grid shows in
                ' row 1.
                Dim l_PaddockArea As Double = DataUtil.convDouble(tmpPaddockArea, 0)
                ' With ShowRALTEVIA the totals add up every evaluation. For example, areas 10 and
                ' 5 with yields 8 and 6 give 15 and 110.
                If g_currentUserLicenceDetail.ShowRALTEVIA Then
                    tmpRALTEVIAPaddockArea += l_PaddockArea
                    tpmRALTEVIAPaddockAreaXTargetYield += l_PaddockArea * .Extra.targetYield
                Else
                    ' Without ShowRALTEVIA only the first evaluation with a non-zero area counts.
                    ' In the same example the totals are 10 and 80.
                    If tmpRALTEVIAPaddockArea = 0 Then
                        tmpRALTEVIAPaddockArea = l_PaddockArea
                        tpmRALTEVIAPaddockAreaXTargetYield = l_PaddockArea * .Extra.targetYield
                    End If
                End If

            End With

            i += 1
        Next

        'OVERRIDE WITH (MAX) CALCULATED RALTEVIA FIELDS
        grdRecommendationSummary.Item(1, grdRecommendationSummary.Cols.Count - 1) = Format(tmpRALTEVIAPaddockArea, "0.0")
        ' Both totals are shown with one decimal place. The second is a plain sum of area times
        ' yield and is not divided by the total area.
        grdRecommendationSummary.Item(2, grdRecommendationSummary.Cols.Count - 1) = Format(tpmRALTEVIAPaddockAreaXTargetYield, "0.0")


    End Sub

#End Region

End Class
