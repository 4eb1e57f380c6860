' Fills the second worksheet of _oWorkbook with a soil audit report, working down the sheet with a
' single running row counter. The top of the sheet holds a title and a header block, and the
' client name comes from a database lookup. Below that, each analyte of
' m_localRecommendationEvaluation gets a row through WriteCommentRow, with comment text from
' m_evaluationModelSMGeneric. MergeComment joins comment cells over rows that later rows fill with
' empty comments. One data context serves both the client lookup and the boron threshold lookup,
' and both evaluation objects must be populated before the method runs.
Imports SoilMate.ExcelAddIn
Imports excel = Microsoft.Office.Interop.Excel
Imports SoilMate.Recommendation
Imports EvaluationModelSM
Imports SoilMate.Recommendation.SM
Imports SoilMate.Data

Partial Public Class xlsReport_Generic_MISARA

    ''' <summary>
    ''' Each section's position depends on how many optional rows above it were written. Adding or
    ''' removing a row therefore shifts everything below it, including every range passed to
    ''' MergeComment.
    ''' </summary>
    Private Sub BuildReportSheet()
        ' Excel interop collections are 1-based, so index 2 is the second sheet. Every
        ' WriteCommentRow call below casts the same sheet again instead of using this With target,
        ' so a change of sheet must be made in each call.
        With CType(_oWorkbook.Sheets(2), Excel.Worksheet)

            ' The base font is applied to A1:Z1000 before any content is written, so the bold,
            ' italic and size settings set later on headings are not overwritten by it.
            .Range("a1", "z1000").Font.Name = "MS Sans Serif"
            .Range("a1", "z1000").Font.Size = 8.5
            ' Column 5 sits under the COMMENTS heading written further down and receives the
            ' merged comment blocks.
            .Columns(1).columnwidth = 7.43
            .Columns(2).columnwidth = 24
            .Columns(3).columnwidth = 7
            .Columns(4).columnwidth = 5.71
            .Columns(5).columnwidth = 24.71
            .Columns(6).columnwidth = 13.43

            ' Row 1 is the title and the header block fills rows 3 to 10 (Agent 3, Client 4,
            ' Hectares 5, Date Sampled 6, Date Reported 7, Sample 8, Crop 9, Lab No 10), so the
            ' first analyte row lands on row 11.
            Dim rowNum As Integer = 1

            .Cells(rowNum, 1).Value = "NORTHFIELD TESTING SERVICES SOIL AUDIT"
            ' The title is merged across columns A to F, the six columns sized above.
            With .Range(.Cells(rowNum, 1), .Cells(rowNum, 6))
                .Mergecells = True
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .Font.Bold = True
                .Font.Italic = True
                .Font.Size = PCOLWELL_ANALYTEID
            End With

            rowNum += 2
            .Cells(rowNum, 3).Value = "Agent:"
            .Cells(rowNum, 5).Value = g_currentUserAdviserName
            rowNum += 1
            .Cells(rowNum, 3).Value = "Client:"
            ' This data context stays open until the End Using near the end of the method, because
            ' the boron lookup further down also queries it.
            Using c As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

            ' FirstOrDefault returns Nothing when no lab test matches the evaluation's lab test
            ' ID, and the client cell is then left blank.
            Dim labTest As SoilMate.Linq.LabTest = (From x In c.LabTests
                                     Where x.LabTestID = m_localRecommendationEvaluation.LabTest.ID
            Select x).FirstOrDefault
            If labTest IsNot Nothing Then

                ' The farm is found through the sampled section's management zone and paddock. The
                ' client text puts the farm name in parentheses straight after the surname with no
                ' space, so first name "First", surname "Last" and farm "Farm" give "First
                ' Last(Farm)".
                Dim s As Linq.Farm = (From x In c.PaddockSections Where x.PaddockSectionID = labTest.PaddockSection.PaddockSectionID
                            Select x.ManagementZone.Paddock.Farm).FirstOrDefault

                If s IsNot Nothing Then
                    .Cells(rowNum, 5).Value = s.Contact.FirstName & " " & s.Contact.Surname & "(" & s.FarmName & ")"
                End If

            End If


            rowNum += 1
            .Cells(rowNum, 3).Value = "Hectares:"
            rowNum += 1
            .Cells(rowNum, 3).Value = "Date Sampled:"
            rowNum += 1
            .Cells(rowNum, 3).Value = "Date Reported:"
            ' The "MMM" part uses the current culture's abbreviated month name. The date recorded
            ' is the moment the report is generated.
            .Cells(rowNum, 5).value = Format(Now, "dd-MMM-yyyy")
            rowNum += 1
            .Cells(rowNum, 3).Value = "Sample:"
            .Cells(rowNum, 5).value = m_localRecommendationEvaluation.LabTest.Barcode
            rowNum += 1
            .Cells(rowNum, 1).Value = "Crop:"
            .Cells(rowNum, 2).Value = m_localRecommendationEvaluation.Evaluation.CropText
            ' These headings set the meaning of columns 4 and 5 for every analyte row below.
            .Cells(rowNum, 4).Value = "PPM"
            .Cells(rowNum, 5).Value = "COMMENTS"
            rowNum += 1

            .Cells(rowNum, 1).Value = "Lab No:"
            .Cells(rowNum, 2).Value = ""

            'Total Exchange Capacity
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Total Exchange Capacity", rowNum, _
                            m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing).Value, "", _
                            m_evaluationModelSMGeneric.Comment_TEC, "Ideal 12-25")
            ' The TEC comment is merged with the row below it, which is why pH goes two rows down
            ' and that merged row stays free.
            MergeComment(.Range(.Cells(rowNum, 5), .Cells(rowNum + 1, 5)))
            'pH 
            rowNum += 2
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "pH (In Water)", rowNum, _
                            m_localRecommendationEvaluation.getAnalyteValue(PH_WATER, Nothing).Value, "", _
                            m_evaluationModelSMGeneric.Comment_pH, "Ideal 6.5")

            'Colloidal Organic Matter
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "ORGANIC MATTER %", rowNum, _
                            m_localRecommendationEvaluation.getAnalyteValue(COLLOIDAL_ORGANIC_MATTER, Nothing).Value, "", _
                            m_evaluationModelSMGeneric.Comment_OM, "Ideal 4 - 6")
            ' As with TEC, the organic matter comment takes the next row too, so nitrogen lands at
            ' row 16 after the += 2.
            MergeComment(.Range(.Cells(rowNum, 5), .Cells(rowNum + 1, 5)))
            rowNum += 2
            'Nitrogen
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "NITROGEN  kg/ha", rowNum, _
                           m_localRecommendationEvaluation.getAnalyteValue(NITROGEN, Nothing).Value, "", _
                           m_evaluationModelSMGeneric.Comment_N, "")
            'Sulphates
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "SULPHATES", rowNum, _
                           m_localRecommendationEvaluation.getAnalyteValue(SULPHATES, Nothing).Value, "", _
                           m_evaluationModelSMGeneric.Comment_S, "Ideal  15 - 20")
            ' The sulphate comment spans this row and the two below it, which matches the += 3
            ' that follows.
            MergeComment(.Range(.Cells(rowNum, 5), .Cells(rowNum + 2, 5)))

            'Olsen P
            rowNum += 3
            ' The Olsen P row is written only when the value compares unequal to zero, and it then
            ' moves the phosphorus rows down by one. Sulphates sit on row 17 and rowNum becomes
            ' 20. With Olsen P, it goes on 21, desired P on 22 and Bray2 on 23; without it,
            ' desired P goes on 21 and Bray2 on 22.
            If m_localRecommendationEvaluation.getAnalyteValue(POLSEN, Nothing) <> 0 Then
                rowNum += 1
                WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Olsen P recorded when pH >7.5", rowNum, _
                                m_localRecommendationEvaluation.getAnalyteValue(POLSEN, Nothing).Value, "", _
                                m_evaluationModelSMGeneric.Comment_POlsen, "")
            End If

            rowNum += 1
            ' When the model has no desired Bray2 value, the row counter still advances, leaving
            ' this row empty. Here the comment argument is the literal "P-RECOVERY" and the ideal
            ' argument is the recovery value followed by "%", so a value of 35 shows as "35%".
            If m_evaluationModelSMGeneric.DesiredPBray2.HasValue = True Then
                WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "PHOSPHORUS:  Desired value", rowNum, _
                                     m_evaluationModelSMGeneric.DesiredPBray2.Value, "", "P-RECOVERY", _
                                     m_localRecommendationEvaluation.getAnalyteValue(P_RECOVERY, Nothing).Value & "%")
            End If
            rowNum += 1

            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Bray2             Value Found", rowNum, _
            m_localRecommendationEvaluation.getAnalyteValue(P_BRAY2, Nothing).Value, "", _
            m_evaluationModelSMGeneric.Comment_P, "")

            ' The Bray2 comment is merged across E:F and into the next row, which is the P deficit
            ' row when Generic_P has a value.
            MergeComment(.Range(.Cells(rowNum, 5), .Cells(rowNum + 1, 6)))

            ' The P deficit row appears only when Generic_P has a value. It passes empty comment
            ' and ideal text because its comment area belongs to the merge above.
            If m_evaluationModelSMGeneric.Generic_P.HasValue = True Then
                rowNum += 1
                WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "kg/ha           Deficit units of P", rowNum, _
                                m_evaluationModelSMGeneric.Generic_P.Value, "", "", "")
            End If

            'Calcium
            rowNum += 1
            ' Calcium, magnesium and potassium each use three rows: the desired value with the
            ' comment, the value found, and the deficit units from the model. Generic_Ca,
            ' Generic_Mg and Generic_K are read through .Value here with no HasValue check, unlike
            ' Generic_P.
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "CALCIUM:          Desired value", rowNum, _
                             m_localRecommendationEvaluation.getAnalyteValue(CA_DESIRED, Nothing).Value, "", _
                             m_evaluationModelSMGeneric.Comment_Ca, "")

            ' The merge covers the desired and value-found rows in E:F, leaving the deficit row's
            ' comment cell outside it.
            MergeComment(.Range(.Cells(rowNum, 5), .Cells(rowNum + 1, 6)))
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "kg/ha            Value Found", rowNum, _
                              m_localRecommendationEvaluation.getAnalyteValue(CA_FOUND, Nothing).Value, "", "", "")
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "                          Deficit units of Calcium", rowNum, _
                             m_evaluationModelSMGeneric.Generic_Ca.Value, "", "", "")

            'Magnesium
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "MAGNESIUM:     Desired value", rowNum, _
                             m_localRecommendationEvaluation.getAnalyteValue(MG_DESIRED, Nothing).Value, "", _
                             m_evaluationModelSMGeneric.Comment_Mg, "")
            MergeComment(.Range(.Cells(rowNum, 5), .Cells(rowNum + 1, 6)))

            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "kg/ha            Value Found", rowNum, _
                              m_localRecommendationEvaluation.getAnalyteValue(MG_FOUND, Nothing).Value, "", "", "")
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "                          Deficit units of Magnesium", rowNum, _
                             m_evaluationModelSMGeneric.Generic_Mg.Value, "", "", "")

            'Potassium
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "POTASSIUM:     Desired value", rowNum, _
                             m_localRecommendationEvaluation.getAnalyteValue(K_DESIRED, Nothing).Value, "", _
                             m_evaluationModelSMGeneric.Comment_K, "")
            ' The potassium comment spans four rows: desired, found, deficit, and the blank row
            ' left by the += 2 before sodium.
            MergeComment(.Range(.Cells(rowNum, 5), .Cells(rowNum + 3, 6)))

            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "kg/ha            Value Found", rowNum, _
                             m_localRecommendationEvaluation.getAnalyteValue(K_FOUND, Nothing).Value, "", "", "")

            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "                          Deficit units of Potassium", rowNum, _
                             m_evaluationModelSMGeneric.Generic_K.Value, "", "", "")

            'SODIUM 
            rowNum += 2
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "SODIUM  kg/ha", rowNum, _
                              m_localRecommendationEvaluation.getAnalyteValue(SODIUM, Nothing).Value, "", _
                              m_evaluationModelSMGeneric.Comment_Na, "")

            'BASE SATURATION PERCENTAGES
            rowNum += 1
            ' The section heading is merged across A:F and centred, like the title but without
            ' italics.
            .Cells(rowNum, 1) = "BASE SATURATION PERCENTAGES"
            With .Range(.Cells(rowNum, 1), .Cells(rowNum, 6))
                .Mergecells = True
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .Font.Bold = True
            End With
            rowNum += 1
            .Cells(rowNum, 1) = "DESIRED PERCENTAGE FOR THIS TEC SOIL"

            Dim otherBaseDesired As Double = 0
            ' Other bases are 100 minus the five base saturation values shown below for Ca, Mg, K,
            ' Na and exchangeable H. For example, 65 + 15 + 4 + 1 + 10 = 95 gives 5. The sum is
            ' built from what getAnalyteValue returns, and .Value is taken only on the final
            ' result. The figure is computed here because its row sits between sodium and H.
            otherBaseDesired = (100 - _
            (m_localRecommendationEvaluation.getAnalyteValue(CA_6070, Nothing) +
             m_localRecommendationEvaluation.getAnalyteValue(MG_1020, Nothing) +
             m_localRecommendationEvaluation.getAnalyteValue(K_25, Nothing) +
             m_localRecommendationEvaluation.getAnalyteValue(NA_0530, Nothing) +
             m_localRecommendationEvaluation.getAnalyteValue(EXCH_H, Nothing)
            )).Value

            'Desired Calcium 60-70
            rowNum += 1
            ' Math.Round with no mode rounds halves to the even neighbour, so a desired 62.5 shows
            ' as "Calcium 62%" and 63.5 as "Calcium 64%". The value column holds the CA_6070
            ' analyte.
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Calcium " & Math.Round(m_BaseSat_Ca_D) & "%", rowNum, _
                           m_localRecommendationEvaluation.getAnalyteValue(CA_6070, Nothing).Value, "", _
                           m_evaluationModelSMGeneric.Comment_BS_Ca, "")
            'Desired Magnesium 10-25
            rowNum += 1
            ' The magnesium and potassium labels take their desired percentages from the model,
            ' while the calcium and H labels use the fields m_BaseSat_Ca_D and m_BaseSat_H_D.
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Magnesium " & Math.Round(m_evaluationModelSMGeneric.Desired_Mg_BaseSat.Value) & "%", rowNum, _
                              m_localRecommendationEvaluation.getAnalyteValue(MG_1020, Nothing).Value, "", _
                              m_evaluationModelSMGeneric.Comment_BS_Mg, "")
            'Desired Potassium 2-5
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Potassium " & Math.Round(m_evaluationModelSMGeneric.Desired_K_BaseSat.Value) & "%", rowNum, _
                            m_localRecommendationEvaluation.getAnalyteValue(K_25, Nothing).Value, "", _
                            m_evaluationModelSMGeneric.Comment_BS_K, "")

            'Sodium 0.5-3
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Sodium (0.5 to 3%)", rowNum, _
                            m_localRecommendationEvaluation.getAnalyteValue(NA_0530, Nothing).Value, "", _
                            m_evaluationModelSMGeneric.Comment_BS_Na, "")

            'Other Bases (Variable)
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Other Bases (Variable)", rowNum, _
                            otherBaseDesired, "", _
                            m_evaluationModelSMGeneric.Comment_BS_Oth, "")
            'Desired Exchangeable H
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Exchangeable H " & Math.Round(m_BaseSat_H_D) & "%", rowNum, _
                          m_localRecommendationEvaluation.getAnalyteValue(EXCH_H, Nothing).Value, "", _
                          m_evaluationModelSMGeneric.Comment_BS_H, "")
            ' The H comment is merged with the following row. The unconditional increment after it
            ' reserves that row, so aluminium, when present, starts two rows below H.
            MergeComment(.Range(.Cells(rowNum, 5), .Cells(rowNum + 1, 6)))

            rowNum += 1
            ' The aluminium, cobalt, chloride and molybdenum rows are each written only when their
            ' value compares unequal to zero. Each advances rowNum only when written, so omitted
            ' ones leave no gap.
            If m_localRecommendationEvaluation.getAnalyteValue(ALUMINIUM, Nothing) <> 0 Then
                rowNum += 1
                WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Aluminium ", rowNum, _
                           m_localRecommendationEvaluation.getAnalyteValue(ALUMINIUM, Nothing).Value, "", _
                           m_evaluationModelSMGeneric.Comment_Al, "Desired <2.0")

            End If

            If (m_localRecommendationEvaluation.getAnalyteValue(COBALT, Nothing) <> 0) Then
                rowNum += 1
                WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Cobalt ", rowNum, _
                                  m_localRecommendationEvaluation.getAnalyteValue(COBALT, Nothing).Value, "", _
                                  m_evaluationModelSMGeneric.Comment_Co, " Ideal     > 1.5")
            End If

            rowNum += 1
            ' Salinity is always written, right after whichever of aluminium or cobalt appeared,
            ' or straight after the reserved row below H when neither did.
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Salinity Ec 1:5 ds/m ", rowNum, _
                            m_localRecommendationEvaluation.getAnalyteValue(SALINITY, Nothing).Value, "", _
                            m_evaluationModelSMGeneric.Comment_EC, "Desired < 0.15")
            If (m_localRecommendationEvaluation.getAnalyteValue(CHLORIDES, Nothing) <> 0) Then
                rowNum += 1
                WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Chlorides ", rowNum, _
                              m_localRecommendationEvaluation.getAnalyteValue(CHLORIDES, Nothing).Value, "", _
                              m_evaluationModelSMGeneric.Comment_Chl, "Desired < 250")
            End If

            rowNum += 1
            Dim boronDesired As String = ""
            Dim B As SoilMate.Linq.Ref_Generic_Lookup
            ' This looks up the generic reference row for the evaluation's crop and the boron
            ' analyte. The rounded desired value is stored in a String through implicit
            ' conversion, so 1.5 becomes ">2" and 0.5 becomes ">0". With no matching row, the
            ' ideal text is just the ">" sign.
            B = (From x In c.Ref_Generic_Lookups Where x.CropID = m_localRecommendationEvaluation.Evaluation.CropID And x.AnalyteID = BORON Select x).FirstOrDefault
            If B IsNot Nothing Then
                boronDesired = Math.Round(Convert.ToDouble(B.Desired.Value))
            End If
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Boron ", rowNum, _
                            m_localRecommendationEvaluation.getAnalyteValue(BORON, Nothing).Value, "", _
                            m_evaluationModelSMGeneric.Comment_B, ">" & boronDesired)

            rowNum += 1
            ' Iron, manganese, copper and zinc always get a row each, with fixed ideal-range text.
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Iron ", rowNum, _
                            m_localRecommendationEvaluation.getAnalyteValue(IRON, Nothing).Value, "", _
                            m_evaluationModelSMGeneric.Comment_Fe, " Ideal  100 - 400")
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Manganese ", rowNum, _
                           m_localRecommendationEvaluation.getAnalyteValue(MANGANESE, Nothing).Value, "", _
                           m_evaluationModelSMGeneric.Comment_Mn, "  Ideal  80 - 140")
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Copper ", rowNum, _
                           m_localRecommendationEvaluation.getAnalyteValue(COPPER, Nothing).Value, "", _
                           m_evaluationModelSMGeneric.Comment_Cu, "Ideal > 2.0")
            rowNum += 1
            WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Zinc ", rowNum, _
                           m_localRecommendationEvaluation.getAnalyteValue(ZINC, Nothing).Value, "", _
                           m_evaluationModelSMGeneric.Comment_Zn, "Ideal > 8")
            ' Molybdenum is the last possible row, and rowNum is not used after it.
            If (m_localRecommendationEvaluation.getAnalyteValue(MOLYBDENUM, Nothing) <> 0) Then
                rowNum += 1
                WriteCommentRow(CType(_oWorkbook.Sheets(2), Excel.Worksheet), "Molybdenum ", rowNum, _
                                 m_localRecommendationEvaluation.getAnalyteValue(MOLYBDENUM, Nothing).Value, "", _
                                 m_evaluationModelSMGeneric.Comment_Mo, " Ideal 0.8 - 1.2")
            End If

            End Using

        End With
    End Sub

End Class
