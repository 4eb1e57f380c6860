' Builds the report's free-text comment block in _strComments. It reads analyte values from
' m_localRecommendationEvaluation and rates and deficits already held in class fields
' (m_Generic_K, m_gypsumRate, _limeRate, m_isLime, m_isDolomite, m_Generic_Mg, m_Generic_Na).
' Sections are appended in a fixed order: a phosphate rating, potassium and trace-element notes,
' the PROGRAM section with gypsum, lime, nitrogen, potassium and foliar lines, then salinity and
' sodium warnings. Those fields must be filled before the call, because the thresholds depend on
' them and m_Generic_K is read through .Value.
Imports SoilMate.Linq
Imports SoilMate.Recommendation
Imports SoilMate.SoilTest

Namespace EvaluationModel

Partial Public Class EvaluationModelSMSoilGeneric
    Implements IEvaluationModel

#Region "ANALYTE IDs"

#End Region

    Private Sub BuildComments()
        ' Assigning rather than appending discards text from any earlier call, so calling again
        ' rebuilds the block instead of duplicating it.
        _strComments = "COMMENTS:" + vbNewLine

        _strComments += "Phosphates: "
        Dim P As Double? = m_localRecommendationEvaluation.getAnalyteValue(P_BRAY2, Nothing)

        ' With no phosphate value, no rating word is written, but the recovery sentence below is
        ' still appended after the heading.
        If P.HasValue Then
            ' Cases are tested top to bottom, so each bound is an exclusive upper limit. For
            ' example, 120 fails < 50 and < 75 and matches < 180, giving "Acceptable". A value of
            ' 270 or more falls through to "Excessive".
            Select Case m_localRecommendationEvaluation.getAnalyteValue(P_BRAY2, Nothing)
                Case Is < 50
                    _strComments += "Very Low"
                Case Is < 75
                    _strComments += "Low"
                Case Is < 180
                    _strComments += "Acceptable"
                Case Is < 270
                    _strComments += "High"
                Case Else
                    _strComments += "Excessive"
            End Select
        End If
        ' The recovery value is concatenated exactly as returned, with no number formatting.
        _strComments += "P recovery indicates " & m_localRecommendationEvaluation.getAnalyteValue(P_RECOVERY, Nothing) & " of applied P available. The rest is tied up." + vbNewLine + vbNewLine

        ' An empty m_Generic_K makes the comparison Nothing, which If treats as false. The
        ' suggested potash amount is the deficit times 2.5, so a deficit of 40 gives 100kgs.
        If m_Generic_K >= 40 Then
            _strComments += "Potassium:     The total deficiency is the equivalent of sulphate of potash applied @" & CStr(m_Generic_K * 2.5) & "kgs so an extra application of potassium prior to planting will be beneficial. Do not add to "
            _strComments += "lime/dolomite if these are being applied." + vbNewLine
            _strComments += "Potassium: where K is deficient, apply some Sulphate of Potash down the tube with the base fertiliser at seeding and then "
            _strComments += "broadcast extra Sulphate of Potash following tillering as directed below." + vbNewLine

        End If

        ' Analyte 3 is compared against 7.5, the level the message describes as high pH. The test
        ' is inclusive, so exactly 7.5 adds the note.
        If m_localRecommendationEvaluation.getAnalyteValue(3, Nothing) >= 7.5 Then

            _strComments += "Trace Elements:  Due to the high pH, the soil application of a trace element loose mix may not be effective. Use only "
            _strComments += "compound mixes that contain deficient trace elements. Seed dressing and foliar applications of known deficiencies is essential." + vbNewLine

        End If

        _strComments += "PROGRAM:" + vbNewLine

        _strComments += "Seed dressing:  Research has shown the benefits of using a good seed dressing product.  This will give an initial supply "
        _strComments += "of essential trace elements and assist in early crop establishment." + vbNewLine + vbNewLine


        ' All three nested tests must pass: CA_6070 at most 73, no positive gypsum rate, and
        ' analyte 9 below 16. Only then is the sulphur-raising gypsum line added.
        If m_localRecommendationEvaluation.getAnalyteValue(CA_6070, Nothing) <= 73 Then
            If m_gypsumRate <= 0 Then
                If m_localRecommendationEvaluation.getAnalyteValue(9, Nothing) < 16 Then
                    _strComments += "GYPSUM:  Apply 0.5t per hectare to increase soil sulphur levels." + vbNewLine
                End If
            End If
        End If

        ' The timing line is added only for rates from 0.25 up to but not including 6. A rate of 3
        ' prints it; a rate of 6 does not.
        If m_gypsumRate >= 0.25 Then
            If m_gypsumRate < 6 Then
                _strComments += "Gypsum: Apply prior to the winter rains." + vbNewLine
            End If
        End If

        ' From a rate of 0.2, both headings print when both m_isDolomite and m_isLime are set.
        If _limeRate >= 0.2 Then
            If m_isDolomite = True Then
                _strComments += "DOLOMITE -Total deficiency per hectare   (For application rate see below) " + vbNewLine
            End If
            If m_isLime = True Then
                _strComments += "LIME -Total deficiency per hectare   (For application rate see below)" + vbNewLine
            End If
        End If

        ' Both branches append the same manganese sentence. Because of the ElseIf, it is written
        ' at most once even when both rate tests pass.
        If _limeRate <> Nothing Then
            If m_localRecommendationEvaluation.getAnalyteValue(MANGANESE, Nothing) < 25 Then
                _strComments += "Manganese: Lime/Dolomite/Gypsum will suppress plant Mn, so spray new growth with 1kg/ha of Manganese Sulphate." + vbNewLine
            End If
        ElseIf m_gypsumRate <> Nothing Then
            If m_localRecommendationEvaluation.getAnalyteValue(MANGANESE, Nothing) < 25 Then
                _strComments += "Manganese: Lime/Dolomite/Gypsum will suppress plant Mn, so spray new growth with 1kg/ha of Manganese Sulphate." + vbNewLine
            End If
        End If

        _strComments += "Pre Plant Nitrogen:  Apply per ha and work in at least 14 days before planting, "
        ' Exchange capacity picks the nitrogen amount: below 4 gives 50, below 7 gives 60, below
        ' 60 gives 75. For example, 5.2 gives "60". A value of 60 or more, or a missing value,
        ' writes no number before " kg".
        If m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing) < 4 Then
            _strComments += "50"
        ElseIf m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing) < 7 Then
            _strComments += "60"
        ElseIf m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing) < 60 Then
            _strComments += "75"
        End If

        ' Sodium above 4.5 selects urea. Anything else, including a missing value, falls to
        ' ammonium sulphate.
        If m_localRecommendationEvaluation.getAnalyteValue(NA_0530, Nothing) > 4.5 Then
            _strComments += " kg of UREA." + vbNewLine + vbNewLine
        Else
            _strComments += " kg of Ammonium Sulphate." + vbNewLine + vbNewLine
        End If

        _strComments += "The soil must be moist. This application will stimulate the decomposition of plant material and increase the organic nitrogen"
        _strComments += " levels in the soil. Crops establish quicker increasing yield potential." + vbNewLine + vbNewLine

        _strComments += "Fertiliser: Apply at seeding." + vbNewLine + vbNewLine
        ' .Value throws if m_Generic_K is empty. No deficit adds no follow-up potassium line; a
        ' deficit below 81 gets 75kg/ha and a larger one 100kg/ha.
        If Math.Abs(m_Generic_K.Value) = 0 Then
        Else
            If Math.Abs(m_Generic_K.Value) < 81 Then
                _strComments += "Potassium: Apply a further 75kg/ha of Sulphate of Potash following tillering or mid growth" + vbNewLine
            Else
                _strComments += "Potassium: Apply a further 100kg/ha of Sulphate of Potash following tillering or mid growth" + vbNewLine
            End If
        End If

        _strComments += "Seasonal Nitrogen: Apply as required." + vbNewLine + vbNewLine

        _strComments += "Foliar applications: Apply the following per ha:" + vbNewLine + vbNewLine

        ' The magnesium-excess test has priority. The potassium-excess test is reached only when
        ' MG_1020 is not above 17.
        If m_localRecommendationEvaluation.getAnalyteValue(MG_1020, Nothing) > 17 Then
            _strComments += "Magnesium is in excess and will suppress plant potassium, reducing yield and seed size. This occurs even when potassium is, not only deficient but can also apply when potassium is slightly high to high. Foliar applications of potassium are recommended. See the following recommended foliar program." & vbNewLine
            _strComments += "Potassium Nitrate @ 4kg" + vbNewLine
        ElseIf m_localRecommendationEvaluation.getAnalyteValue(K_25, Nothing) > 8 Then
            _strComments += "Potassium is in excess and will suppress plant magnesium, adversly effecting plant strength and yield. This is even when magnesium is not only deficient but can also apply when magnesium is slightly high. Foliar applications of magnesium are recommended." + vbNewLine
            _strComments += "Magnesium Sulphate @ 3kg" + vbNewLine
        Else
            ' When neither excess applies, m_Generic_Mg and m_Generic_Na are checked
            ' independently. Zero, one or both products can be listed, and the sodium test adds
            ' the potassium nitrate line.
            If m_Generic_Mg > 60 Then
                _strComments += "Magnesium Sulphate @ 3kg" + vbNewLine
            End If
            If m_Generic_Na > 45 Then
                _strComments += "Potassium Nitrate @ 4kg" + vbNewLine
            End If
        End If

        ' Each trace-element line is independent, and a missing analyte skips its line. Boron uses
        ' a strict limit; the other four include their threshold, so copper at exactly 1.5 still
        ' adds copper sulphate.
        If m_localRecommendationEvaluation.getAnalyteValue(46, Nothing) < 0.9 Then _strComments += "Solubor Boron @ 1kg" + vbNewLine
        If m_localRecommendationEvaluation.getAnalyteValue(COPPER, Nothing) <= 1.5 Then _strComments += "Copper Sulphate @ 0.3kg" + vbNewLine
        If m_localRecommendationEvaluation.getAnalyteValue(ZINC, Nothing) <= 5 Then _strComments += "Zinc Sulphate @ 0.75kg" + vbNewLine
        If m_localRecommendationEvaluation.getAnalyteValue(IRON, Nothing) <= 30 Then _strComments += "Iron Sulphate @ 3kg" + vbNewLine
        If m_localRecommendationEvaluation.getAnalyteValue(MANGANESE, Nothing) <= 40 Then _strComments += "Manganese Sulphate @ 0.75kg" + vbNewLine

        _strComments += vbNewLine & "Apply both early and late in the growth period, the second just as flowering starts." + vbNewLine + vbNewLine
        _strComments += "Leaf analysis(*): Take a sample when the crop is established. From this special foliar applications will be formulated." + vbNewLine
        _strComments += "* leaf test kits available from MISARA - refer phone / email above to receive one." + vbNewLine + vbNewLine

        ' Salinity must exceed 600 for the ripping advice to be added.
        If m_localRecommendationEvaluation.getAnalyteValue(SALINITY, Nothing) > 600 Then
            _strComments += "Salts are high. The area should be ripped after the Gypsum/Dolomite/Lime is applied. This will improve drainage "
            _strComments += "and allow the salts to leach out of the root zone." + vbNewLine
        End If

        ' Sodium is compared with 1.2 times potassium. For example, K_25 of 5 sets the limit at 6,
        ' so a sodium value of 6.5 adds the warning.
        If m_localRecommendationEvaluation.getAnalyteValue(NA_0530, Nothing) > m_localRecommendationEvaluation.getAnalyteValue(K_25, Nothing) * 1.2 Then
            _strComments += "Sodium:  When soil sodium is higher than soil potassium, plants take up sodium in the place of potassium. "
            _strComments += "During hot weather plant cells will collapse. The use of Urea will reduce plant sodium absorption." + vbNewLine
        End If

        If m_localRecommendationEvaluation.getAnalyteValue(CA_6070, Nothing) > 75 Then

        End If

    End Sub

End Class
End Namespace
