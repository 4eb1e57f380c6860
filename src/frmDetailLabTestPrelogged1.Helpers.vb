' Helpers for the prelogged lab test form. They build a pipe-delimited list of active test codes
' for the chosen laboratory, fill combo boxes through m_dataUtil, and swap a combo for a read-only
' text box. They also run grain or cotton validations for grid rows and find or create the season
' year, management zone and paddock section rows for a paddock. All data access goes through the
' shared _smDB context. Some lookups insert and submit missing rows straight away, so calling them
' changes the database. Failures in the combo and product helpers are shown in a message box,
' while errors in getPaddockSectionID and prelogExists propagate to the caller.
Imports SoilMate.ExceptionHandler
Imports SoilMate.HelperFunctions
Imports SoilMate.Recommendation
Imports SoilMate.ValidationHelper
Imports SoilMate.Linq

Partial Public Class frmDetailLabTestPrelogged1
    Inherits System.Windows.Forms.Form

#Region "Member Variables..."

#End Region

#Region "Property Code..."


#End Region

#Region "Methods"


#Region "Helper Functions..."

#Region "Populate Combos"

    ''' <summary>
    ''' Joins the lab's active test codes, sorted by Code, with "|" and puts defaultValue in front.
    ''' For example, default "All" with codes A and B gives "All|A|B", "All" with no codes gives
    ''' "All|", and an empty default with no codes gives "".
    ''' </summary>
    Private Function listAssociatedProducts(ByVal defaultValue As String) As String

        Dim products As String = ""

        ' SelectedValue can be DBNull or Nothing before the combo is bound; in either case the
        ' query is skipped and only the default part is returned.
        If cboLaboratory.SelectedValue IsNot DBNull.Value And cboLaboratory.SelectedValue IsNot Nothing Then

            Try

                ' CInt on the selected value runs inside the Try, so a non-numeric value ends up
                ' in the Catch below.
                Dim testTypes = (From x In _smDB.TestTypes
                 Where x.LabID = CInt(cboLaboratory.SelectedValue) And x.Active = True
                 Order By x.Code
                 Select x.TestTypeID, x.Code
                 ).ToList()

                If testTypes.Count > 0 Then

                    'Run through each product and add to string
                    For Each t In testTypes

                        ' Null codes are skipped. The first kept code starts the string without a
                        ' leading separator. An empty-string code leaves products empty, so the
                        ' next code is treated as the first.
                        If products = "" Then
                            If t.Code IsNot Nothing Then products = t.Code.ToString
                        ElseIf t.Code IsNot Nothing Then
                            products = String.Concat(products, "|", t.Code.ToString)
                        End If

                    Next

                End If

            Catch ex As Exception
                ' After a failure the method still returns whatever was built so far, with the
                ' default prefixed.
                MessageBox.Show("Error: loading test codes for the selected laboratory" & vbNewLine & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

        End If

        If defaultValue <> "" Then

            If products <> "" Then

                products = String.Concat(defaultValue, "|", products)

            Else

                ' With a default but no codes, a trailing "|" is still added.
                products = String.Concat(defaultValue, "|")

            End If

        End If

        Return products

    End Function

    ''' <summary>
    ''' Each LoadCombo overload calls m_dataUtil.populateCombo with an ascending sort and, when it
    ''' returns False, reports lastError with the combo and table names. This overload also passes a
    ''' criteria string and False for the last two flags, where the other overloads pass True.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal myCriteria As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)

        If Not m_dataUtil.populateCombo(Table, Combo, myCriteria, ColID, ColDesc, "", Data.SortSequences.Ascending, SelectedID, False, False) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object)
        ' Passes the fixed column name "Description" instead of caller-supplied ID and description
        ' columns.
        If Not m_dataUtil.populateCombo(Combo, Table, "Description", Data.SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal ColID As String, ByVal ColDesc As String)
        If Not m_dataUtil.populateCombo(Combo, Table, ColID, ColDesc, "", Data.SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Passes whereColumn and whereID so populateCombo can restrict rows to those matching that
    ''' value.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal whereColumn As String, ByVal whereID As Long, ByVal ColID As String, ByVal ColDesc As String)
        If Not m_dataUtil.populateCombo(Combo, Table, whereColumn, whereID, ColID, ColDesc, "", Data.SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Puts a read-only TextBox with the combo's size, location and tab index into the combo's
    ''' parent. The combo is only hidden, so its selection can still be read. The combo must already
    ''' have a parent.
    ''' </summary>
    Private Function MakeTextBoxFromComboBox(ByVal combo As ComboBox, ByVal value As String) As TextBox

        ' First the TextBox
        Dim textL As New TextBox
        textL.Size = combo.Size
        textL.Location = combo.Location
        textL.ReadOnly = True ' Don't want them updating this value
        textL.Text = value
        textL.TabIndex = combo.TabIndex
        combo.Parent.Controls.Add(textL)
        ' Now get rid of the ComboBox
        combo.Visible = False
        ' We don't get rid of combo completely since we may need the values later.

        Return textL

    End Function

    ''' <summary>
    ''' Goes through every non-fixed grid row that has a Barcode and builds an Evaluation from the
    ''' row's Evaluation cell. It runs the grain validators if the NGrain model exists, otherwise
    ''' the cotton validators if NCotton exists. Using And rather than AndAlso means every validator
    ''' runs even after one fails. The result is True only if all pass, and True for an empty grid.
    ''' </summary>
    Private Function checkEvaluations(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal ValidateFail As Boolean) As Boolean

        Dim blContinue As Boolean = True
        Dim eval As Recommendation.Evaluation = Nothing
        Dim i As Integer = 0
        Dim evalID As Integer?

        'Check validation for NPlan And Ncotton Eval Types
        For i = myGrid.Rows.Fixed To myGrid.Rows.Count - 1

            With myGrid.Rows(i)

                If .Item("Barcode") <> "" Then

                    eval = Nothing
                    If .Item("Evaluation") <> "" Then

                        ' getEvalIDFromRow turns the cell text into the ID used to build the
                        ' Evaluation.
                        evalID = getEvalIDFromRow(.Item("Evaluation"))
                        eval = New Recommendation.Evaluation(CInt(evalID))

                    End If

                    If eval IsNot Nothing Then

                        If eval.EvalModelExists(EvalModels.SoilMate_NPlanNGrain) Then
                            blContinue = blContinue And validateGrainSampleDepthFrom()
                            blContinue = blContinue And validateGrainSampleDepthTo()
                            blContinue = blContinue And validateGrainBulkDensity()
                            blContinue = blContinue And validateGrainTargetYield()
                            blContinue = blContinue And validateGrainTargetProtein()
                        ElseIf eval.EvalModelExists(EvalModels.SoilMate_NPlanNCotton) Then
                            blContinue = blContinue And validateCottonSampleDepthFrom()
                            blContinue = blContinue And validateCottonSampleDepthTo()
                            blContinue = blContinue And validateCottonBulkDensity()
                            blContinue = blContinue And validateCottonTargetYield()
                            blContinue = blContinue And validateCottonNAppliedPreplant()
                        End If

                    End If

                End If

            End With
        Next

        Return blContinue

    End Function

    ''' <summary>
    ''' Maps the season name case-insensitively; an unrecognised name leaves seasonID at 0. The
    ''' method then finds or creates the SeasonYear and, if the paddock exists, a management zone
    ''' and paddock section both named "All of &lt;paddock&gt;". For example, "Winter", "2020" and
    ''' paddock "North" with no existing rows creates all three and returns the new section ID.
    ''' </summary>
    Private Function getPaddockSectionID(ByVal paddockName As String, ByVal farmID As Integer, ByVal season As String, ByVal seasonYear As String) As Integer?

        Dim paddockSectionID As Integer? = Nothing
        Dim seasonID As Integer = 0
        Dim seasonYearID As Integer = 0
        Dim managementZoneID As Integer = 0

        Select Case season.ToLower
            Case "summer"
                seasonID = Data.Seasons.Summer
            Case "autumn"
                seasonID = Data.Seasons.Autumn
            Case "winter"
                seasonID = Data.Seasons.Winter
            Case "spring"
                seasonID = Data.Seasons.Spring
        End Select

        Dim paddock = (From x In _smDB.Paddocks
                                     Where x.FarmID = farmID And x.PaddockName = paddockName
                                     Select x).FirstOrDefault()

        Dim seasonYears = (From x In _smDB.SeasonYears
                                        Where x.GrowingYear = seasonYear And x.SeasonID = seasonID
                                        Select x).FirstOrDefault()

        ' The season year is created even when the paddock lookup below finds nothing, in which
        ' case the method returns Nothing.
        If seasonYears Is Nothing Then

            Dim sy As New SeasonYear

            With sy

                ' CInt throws if seasonYear is not numeric.
                .GrowingYear = CInt(seasonYear)
                .SeasonID = seasonID

            End With

            _smDB.SeasonYears.InsertOnSubmit(sy)
            ' Submitting right away fills in the generated SeasonYearID that is read next. The
            ' zone and section inserts below follow the same pattern.
            _smDB.SubmitChanges()

            seasonYearID = sy.SeasonYearID

        Else

            seasonYearID = seasonYears.SeasonYearID

        End If

        If Not paddock Is Nothing Then

            ' A zone is reused only when it matches both this paddock and this season year.
            Dim mngZone = (From x In _smDB.ManagementZones
                                         Where x.PaddockID = paddock.PaddockID And x.SeasonYearID = seasonYearID
                                         Select x).FirstOrDefault()

            If mngZone Is Nothing Then

                Dim mz As New ManagementZone

                With mz

                    .PaddockID = paddock.PaddockID
                    .SeasonYearID = seasonYearID
                    .ManagementZoneName = String.Concat("All of ", paddock.PaddockName)
                    .DateCreated = Now()
                    .DateModified = Now()

                End With

                _smDB.ManagementZones.InsertOnSubmit(mz)
                _smDB.SubmitChanges()

                managementZoneID = mz.ManagementZoneID

            Else

                managementZoneID = mngZone.ManagementZoneID

            End If

            ' If a zone has several sections, the first one returned is used.
            Dim paddockSection = (From x In _smDB.PaddockSections
                                Where x.ManagementZoneID = managementZoneID
                                Select x).FirstOrDefault()

            If paddockSection Is Nothing Then

                Dim ps As New PaddockSection

                With ps

                    .ManagementZoneID = managementZoneID
                    .PaddockSectionName = String.Concat("All of ", paddock.PaddockName)
                    .CropID = 1
                    .DateCreated = Now()
                    .DateModified = Now()

                End With

                _smDB.PaddockSections.InsertOnSubmit(ps)
                _smDB.SubmitChanges()

                paddockSectionID = ps.PaddockSectionID

            Else

                paddockSectionID = paddockSection.PaddockSectionID

            End If


        End If

        Return paddockSectionID


    End Function

    ''' <summary>
    ''' Returns True when any prelogged lab test row has exactly this barcode.
    ''' </summary>
    Private Function prelogExists(ByVal myBarcode As String) As Boolean

        Dim eval = (From x In _smDB.LabTestPreloggeds
                Where x.Barcode = myBarcode
                ).FirstOrDefault()

        Dim doesPrelogExist As Boolean = True

        If eval Is Nothing Then

            doesPrelogExist = False

        End If

        Return doesPrelogExist

    End Function

#End Region

#End Region

#End Region
End Class
