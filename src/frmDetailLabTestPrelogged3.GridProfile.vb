' Fills the rows of a prelogged lab test grid from the form's child prelogged records, and
' resolves names to the records those rows refer to. displayGridProfile walks
' m_labTestPreloggedChild in order, one grid row per child, and attaches a LabTestPreloggedChild
' to each row. In edit mode it fills the row from the record, using the paddock section lookups
' for trading name, farm and paddock. Otherwise it blanks the row to defaults. getPaddockSectionID
' goes the other way, turning typed names into a paddock section ID and creating missing season
' year, management zone and paddock section rows on _smDB. The LoadCombo overloads wrap
' m_dataUtil.populateCombo and report failures.
Imports C1.Win.C1FlexGrid
Imports SoilMate.Data
Imports SoilMate.Utility
Imports SoilMate.General

Imports C1.Win.C1List
Imports C1.Win.C1Input
Imports SoilMate.Templates
Imports SoilMate.Grid
Imports SoilMate.ComboBoxes
Imports SoilMate.Mm
Imports SoilMate.LabTest
Imports WebIntegration2

Partial Public Class frmDetailLabTestPrelogged3
    Inherits System.Windows.Forms.Form

    Private Sub displayGridProfile(ByVal grid_mySurface As C1.Win.C1FlexGrid.C1FlexGrid)

        ' Rows are filled from the first non-fixed row down, so the grid needs at least as many
        ' rows after the fixed rows as there are children.
        Dim iRow As Integer = grid_mySurface.Rows.Fixed

        If m_labTestPreloggedChild IsNot Nothing Then

            For Each labPreLog As LabTestPreloggedUtil In m_labTestPreloggedChild

                Dim dr As C1.Win.C1FlexGrid.Row = grid_mySurface.Rows(iRow)

                'Set user data to profile
                Dim myLabTestPreloggedChild As New LabTestPreloggedChild
                With myLabTestPreloggedChild
                    If labPreLog IsNot Nothing Then
                        ' AttachedLabResult and MatchedLabTest both mirror whether the prelogged
                        ' record already has a LabTestID.
                        .AttachedLabResult = labPreLog.LabTestPrelogged.LabTestID.HasValue
                        .LabTestPrelogged = labPreLog.LabTestPrelogged
                        .MatchedLabTest = labPreLog.LabTestPrelogged.LabTestID.HasValue
                        If .MatchedLabTest Then
                            ' Value is read only after the HasValue check above, so an unmatched
                            ' record leaves MatchedLabTestID untouched.
                            .MatchedLabTestID = labPreLog.LabTestPrelogged.LabTestID.Value
                        End If
                    End If
                End With
                ' Every row gets a child object, even a blank row. When labPreLog is Nothing the
                ' object keeps its default values.
                dr.UserData = myLabTestPreloggedChild

                'Edit mode? A Nothing child is reset to blank defaults.
                If m_labTestPreloggedUtil.LabTestPrelogged.EditMode = EditModes.Edit AndAlso labPreLog IsNot Nothing Then

                    dr.Item("id") = labPreLog.LabTestPrelogged.ID

                    ' Each of these three lookups queries the same paddock section again and
                    ' returns an empty string when the ID is not found.
                    dr.Item("tradingname") = getTradingNameFromPaddockSectionID(labPreLog.PaddockSection.ID)
                    dr.Item("farm") = getFarmFromPaddockSectionID(labPreLog.PaddockSection.ID)
                    dr.Item("paddock") = getPaddockFromPaddockSectionID(labPreLog.PaddockSection.ID)

                    'Sample Date
                    dr.Item("sampleDate") = labPreLog.LabTestPrelogged.SampleDate

                    'GPS
                    dr.Item("latitude") = labPreLog.LabTestPrelogged.LatitudeGPS
                    dr.Item("longitude") = labPreLog.LabTestPrelogged.LongitudeGPS

                    ' The season year ID is converted with CInt before it is passed on.
                    displaySeasonYear(dr, CInt(labPreLog.ManagementZone.SeasonYearID))

                    dr.Item("barcode") = labPreLog.LabTestPrelogged.Barcode

                    dr.Item("depthFrom") = labPreLog.LabTestPrelogged.SampleDepthFrom
                    dr.Item("depthTo") = labPreLog.LabTestPrelogged.SampleDepthTo

                    dr.Item("Product") = getProductCode(labPreLog.LabTestPrelogged.TestTypeID)

                    If labPreLog.LabTestPrelogged.EvaluationID.HasValue Then
                        dr.Item("Evaluation") = getEvaluation(labPreLog.LabTestPrelogged.EvaluationID)
                        Dim myTypicalYield As String = (From x In _smDB.Evaluations
                                                    Where x.EvaluationID = labPreLog.LabTestPrelogged.EvaluationID
                                                    Select x.TypicalYield).FirstOrDefault
                    End If
                    'Highlight matched barcode
                    showBarcodeMatchRow(dr)

                Else

                    ' An id of 0 marks the row as not yet tied to a stored prelogged record.
                    dr.Item("id") = 0
                    dr.Item("BarCode") = Nothing
                    ' Only the first data row takes DefaultDepthTo as its starting depth. For
                    ' example, with one fixed row, row 1 gets the default and rows 2 onward get
                    ' Nothing.
                    If iRow = grid_mySurface.Rows.Fixed Then
                        dr.Item("depthFrom") = m_labTestPreloggedUtil.DefaultDepthTo
                    Else
                        dr.Item("depthFrom") = Nothing
                    End If
                    dr.Item("depthTo") = Nothing
                    dr.Item("Evaluation") = ""

                    ' The growing year defaults to the current calendar year from the system
                    ' clock.
                    dr.Item("growingyear") = Year(Now)

                End If

                iRow = iRow + 1

            Next

        Else

            ' With no child list, only the first data row is reset, and only if the grid has a row
            ' after the fixed rows.
            If grid_mySurface.Rows.Count > iRow Then

                Dim dr As C1.Win.C1FlexGrid.Row = grid_mySurface.Rows(iRow)

                dr.Item("BarCode") = Nothing

                If iRow = grid_mySurface.Rows.Fixed Then

                    dr.Item("depthFrom") = m_labTestPreloggedUtil.DefaultDepthTo

                Else

                    dr.Item("depthFrom") = Nothing

                End If

                dr.Item("depthTo") = Nothing
                dr.Item("Evaluation") = ""

                dr.Item("growingyear") = Year(Now)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Walks PaddockSection, ManagementZone, Paddock, Farm and Organisation to reach the
    ''' organisation name. Returns an empty string when no section has the given ID.
    ''' </summary>
    Private Function getTradingNameFromPaddockSectionID(ByVal myPaddockSectionID As Integer) As String
        Dim myTradingName As String = ""
        Dim myPaddockSection As Linq.PaddockSection = (From x In _smDB.PaddockSections
                                      Where x.PaddockSectionID = myPaddockSectionID
                                        Select x).FirstOrDefault

        If myPaddockSection IsNot Nothing Then
            myTradingName = myPaddockSection.ManagementZone.Paddock.Farm.Organisation.OrganisationName
        End If

        Return myTradingName
    End Function

    ''' <summary>
    ''' Uses the same section lookup as the trading name, stopping at the farm.
    ''' </summary>
    Private Function getFarmFromPaddockSectionID(ByVal myPaddockSectionID As Integer) As String
        Dim myName As String = ""
        Dim myPaddockSection As Linq.PaddockSection = (From x In _smDB.PaddockSections
                                      Where x.PaddockSectionID = myPaddockSectionID
                                        Select x).FirstOrDefault

        If myPaddockSection IsNot Nothing Then
            myName = myPaddockSection.ManagementZone.Paddock.Farm.FarmName
        End If

        Return myName
    End Function

    ''' <summary>
    ''' Uses the same section lookup, stopping at the paddock.
    ''' </summary>
    Private Function getPaddockFromPaddockSectionID(ByVal myPaddockSectionID As Integer) As String
        Dim myName As String = ""
        Dim myPaddockSection As Linq.PaddockSection = (From x In _smDB.PaddockSections
                                      Where x.PaddockSectionID = myPaddockSectionID
                                        Select x).FirstOrDefault

        If myPaddockSection IsNot Nothing Then
            myName = myPaddockSection.ManagementZone.Paddock.PaddockName
        End If

        Return myName
    End Function

    ''' <summary>
    ''' Resolves or creates, in order, the season year, the management zone for the paddock in that
    ''' season year, and a paddock section in that zone. Returns the section ID, or Nothing when no
    ''' paddock matches. The season year is still looked up, and created if missing, before the
    ''' paddock check. A non-numeric seasonYear makes CInt throw.
    ''' </summary>
    Private Function getPaddockSectionID(ByVal paddockName As String, ByVal farmName As String, ByVal season As String, ByVal seasonYear As String) As Integer?
        ' Farm and paddock names are compared in lower case, so matching ignores case. When
        ' several paddocks match, the first one returned is used.
        Dim myPaddock As Linq.Paddock = (From x In _smDB.Paddocks
                                         Where x.Farm.FarmName.ToLower = farmName.ToLower _
                                         And x.PaddockName.ToLower = paddockName.ToLower).FirstOrDefault
        Dim myManagementZoneID As Integer = 0
        Dim mySeasonYearID As Integer = 0
        Dim mySeasonID As Integer = 0

        Dim myPaddockSectionID As Integer? = Nothing

        'Determine the season ID based on string
        Select Case season.ToLower

            ' Season text is matched case-insensitively, so "Autumn" and "autumn" both map to
            ' Data.Seasons.Autumn. Any other text leaves mySeasonID at 0.
            Case "summer"
                mySeasonID = Data.Seasons.Summer
            Case "autumn"
                mySeasonID = Data.Seasons.Autumn
            Case "winter"
                mySeasonID = Data.Seasons.Winter
            Case "spring"
                mySeasonID = Data.Seasons.Spring
        End Select

        Dim mySeasonYear As Linq.SeasonYear = (From x In _smDB.SeasonYears
                                               Where x.GrowingYear = CInt(seasonYear) _
                                         And x.SeasonID = mySeasonID).FirstOrDefault

        If mySeasonYear Is Nothing Then ' create it for the first time

            Dim myNewSeasonYear As New Linq.SeasonYear
            With myNewSeasonYear
                .GrowingYear = CInt(seasonYear)
                .SeasonID = mySeasonID
            End With
            _smDB.SeasonYears.InsertOnSubmit(myNewSeasonYear)
            ' SubmitChanges runs at once so that the database-generated SeasonYearID is set on the
            ' new object before the zone query uses it. It also submits any other pending changes
            ' on _smDB.
            _smDB.SubmitChanges()

            mySeasonYearID = myNewSeasonYear.SeasonYearID

        Else

            mySeasonYearID = mySeasonYear.SeasonYearID

        End If

        If myPaddock IsNot Nothing Then

            Dim myManagementZone As Linq.ManagementZone = (From x In _smDB.ManagementZones
                                                           Where x.PaddockID = myPaddock.PaddockID _
                                         And x.SeasonYearID = mySeasonYearID).FirstOrDefault

            If myManagementZone Is Nothing Then ' create it for the first time

                Dim myNewManagementZone As New Linq.ManagementZone
                With myNewManagementZone
                    .PaddockID = myPaddock.PaddockID
                    .SeasonYearID = mySeasonYearID
                    ' Auto-created zones and sections are named after the whole paddock, so a
                    ' paddock named "North" gives "All of North".
                    .ManagementZoneName = "All of " & myPaddock.PaddockName
                    .DateCreated = Now
                    .DateModified = Now
                End With

                _smDB.ManagementZones.InsertOnSubmit(myNewManagementZone)
                ' Submitted at once for the same reason as the season year, so ManagementZoneID is
                ' filled in before the section query.
                _smDB.SubmitChanges()

                myManagementZoneID = myNewManagementZone.ManagementZoneID

            Else

                myManagementZoneID = myManagementZone.ManagementZoneID

            End If

            ' The only filter is the zone, so any existing section in the zone is reused and a new
            ' one is made only when the zone has none.
            Dim myPaddockSection As Linq.PaddockSection = (From x In _smDB.PaddockSections
                                                           Where x.ManagementZoneID = myManagementZoneID).FirstOrDefault


            If myPaddockSection Is Nothing Then ' create it for the first time

                Dim myNewPaddockSection As New Linq.PaddockSection
                With myNewPaddockSection
                    .ManagementZoneID = myManagementZoneID
                    .PaddockSectionName = "All of " & myPaddock.PaddockName
                    .CropID = 1
                    .DateCreated = Now
                    .DateModified = Now
                End With
                _smDB.PaddockSections.InsertOnSubmit(myNewPaddockSection)
                _smDB.SubmitChanges()
                ' The new section's generated ID is read after SubmitChanges and becomes the
                ' return value.
                myPaddockSectionID = myNewPaddockSection.PaddockSectionID
            Else

                myPaddockSectionID = myPaddockSection.PaddockSectionID
            End If

        End If

        Return myPaddockSectionID
    End Function

    ''' <summary>
    ''' This overload passes a criteria string and explicit ID and description column names to
    ''' populateCombo, sorted ascending. On failure it shows the table, combo name and
    ''' m_dataUtil.lastError, then returns without retrying.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal myCriteria As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)

        Dim myReturn As Boolean
        myReturn = m_dataUtil.populateCombo(Table, Combo, myCriteria, ColID, ColDesc, "", Data.SortSequences.Ascending, SelectedID, False, False)

        If Not myReturn Then

            MessageBox.Show("Error: loading combo '" & Combo.Name &
                        "' for Table '" & Table & "'" &
                        vbNewLine & m_dataUtil.lastError, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' This overload fixes the description column as "Description" and sorts ascending. It reports
    ''' failure the same way.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object)

        Dim myReturn As Boolean
        myReturn = m_dataUtil.populateCombo(Combo, Table, "Description", SortSequences.Ascending, SelectedID, True)

        If Not myReturn Then

            MessageBox.Show("Error: loading combo '" & Combo.Name &
                        "' for Table '" & Table & "'" &
                        vbNewLine & m_dataUtil.lastError, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' This overload passes column names without a criteria string, sorted ascending. It reports
    ''' failure with the same message as the other overloads.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)

        Dim myReturn As Boolean
        myReturn = m_dataUtil.populateCombo(Combo, Table, ColID, ColDesc, "", SortSequences.Ascending, SelectedID, True)

        If Not myReturn Then

            MessageBox.Show("Error: loading combo '" & Combo.Name &
                        "' for Table '" & Table & "'" &
                        vbNewLine & m_dataUtil.lastError, modMain.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub

        End If

    End Sub

End Class
