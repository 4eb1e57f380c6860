Imports SoilMate.Data

Partial Public Class frmDetailLabTestPrelogged1
    Inherits System.Windows.Forms.Form

    ' FORM DESCRIPTION
    ' This form allows the user to add or modify information corresponding to a sample  
    ' that has been pre-logged in the field. This pre-logged sample is termed a LabTestPrelogged
    ' in the database

#Region "Member Variables"

    ' CORE INFRASTRUCTURE

    ' CLASSES SPECIFIC TO THIS FORM

    ' GENERIC CLASSES

#End Region

#Region "Retrieving Object - used for error checking"

    ' OVERVIEW:
    ' This routine populates the property 'm_organisation', 'm_farm' and 'm_paddock' which 
    ' are used by this form to initialise controls on loading.
    '
    ' RULES:
    ' - If a grower has been passed in, grab the grower's organisation's detail
    ' - If a client farm has been passed in 
    '   - Grab the farm's detail
    '   - Grab the farm's client detail
    '   - Grab the farm's client's organisation's detail
    ' - If a client farm paddock has been passed in
    '   - Grab the paddock detail
    '   - Grab the paddock's client farm's detail
    '   - Grab the paddock's client farm's client detail
    '   - Grab the paddock's client farm's client's organisation's detail
    Private Sub populateFarmPaddock(ByVal explorer As Data.Explorer, ByVal ID As Long)

        ' If the explorer is Nothing, define Organisation, Farm and Paddock as nothing
        If explorer Is Nothing Then
            ' The fill-in steps below still run, so a database with a single organisation fills it
            ' in even without an explorer.
            m_paddock = Nothing
            m_farm = Nothing
            m_organisation = Nothing

            ' If the explorer is an Organisation
        ElseIf TypeOf explorer Is Data.Organisation Then
            ' Set the paddock and farm objects to Nothing
            m_paddock = Nothing
            m_farm = Nothing

            ' Create a new organisation and populate
            m_organisation = New Data.Organisation
            ' ID is read according to the explorer's type: here an organisation ID, below a farm
            ' or paddock ID.
            m_organisation.loadDetail(EditModes.Edit, ID)

            ' If the explorer is a farm
        ElseIf TypeOf explorer Is Data.Farm Then
            ' Set the paddock object to Nothing
            m_paddock = Nothing

            ' Create a new farm object and populate
            m_farm = New Data.Farm
            m_farm.loadDetail(EditModes.Edit, ID)

            ' Create a new organisation object and populate
            m_organisation = New Data.Organisation
            m_organisation.loadDetail(EditModes.Edit, m_farm.OrganisationID)

            ' If the explorer is a paddock
        ElseIf TypeOf explorer Is Data.Paddock Then

            ' Create a new paddock object and populate
            m_paddock = New Data.Paddock
            m_paddock.loadDetail(EditModes.Edit, ID)

            ' Create a new farm object and populate
            m_farm = New Data.Farm
            ' The paddock must be loaded first because its FarmID selects the farm. The farm's
            ' OrganisationID then selects the organisation.
            m_farm.loadDetail(EditModes.Edit, m_paddock.FarmID)

            ' Create a new organisation object and populate
            m_organisation = New Data.Organisation
            m_organisation.loadDetail(EditModes.Edit, m_farm.OrganisationID)
        Else
            ' Any other explorer type is treated the same as Nothing.
            m_paddock = Nothing
            m_farm = Nothing
            m_organisation = Nothing
        End If

        ' If the organisation, farm or paddock objects have not been initialised, work up 
        ' the hierarchy until we find something that is currently in the database that we
        ' can initialise it from, or leave them as nothing if we can't find any

        ' If we haven't been passed anything, initialised 'm_organisation'
        If (m_organisation Is Nothing) Then
            ' An organisation is picked only when the table holds exactly one. With zero or
            ' several rows, m_organisation stays Nothing, and the farm and paddock steps below are
            ' skipped.
            Dim dt As DataTable = m_dataUtil.getData("Organisation", "")

            ' If there is a single organisation, initialise 'm_organisation'
            If dt.Rows.Count = 1 Then
                m_organisation = New Data.Organisation
                m_organisation.loadDetail(EditModes.Edit, CLng(dt.Rows(0)("OrganisationID")))
            End If
        End If

        ' If there is only one farm for this organisation, or if we were passed the organisation
        ' then set the farm object
        If ((Not m_organisation Is Nothing) And (m_farm Is Nothing)) Then
            ' These steps must stay in this order. The farm query needs m_organisation.ID and the
            ' paddock query needs m_farm.ID, so an organisation picked above can in turn pick its
            ' only farm. Example: an Organisation explorer whose organisation has one farm with
            ' one paddock ends with all three set.
            Dim dt As DataTable = m_dataUtil.getData("Farm", "OrganisationID", m_organisation.ID)

            ' If there is a single farm, set the m_farm object
            If dt.Rows.Count = 1 Then
                m_farm = New Data.Farm
                m_farm.loadDetail(EditModes.Edit, CLng(dt.Rows(0)("FarmID")))
            End If
        End If

        ' If there is only one paddock for this farm, or if we were passed the farm
        ' then set the paddock object
        If ((Not m_farm Is Nothing) And (m_paddock Is Nothing)) Then
            ' A farm with exactly one paddock gets it. With several paddocks or none, m_paddock
            ' stays Nothing.
            Dim dt As DataTable = m_dataUtil.getData("Paddock", "FarmID", m_farm.ID)

            ' If there is a single paddock, set the m_paddock object
            If dt.Rows.Count = 1 Then
                m_paddock = New Data.Paddock
                m_paddock.loadDetail(EditModes.Edit, CLng(dt.Rows(0)("PaddockID")))
            End If
        End If

        ' Redraw the form with the detail
        displayDetailFarmPaddock()

    End Sub

#End Region

#Region "Barcode Display"

    ' OVERVIEW:
    ' These routines drive the display of barcode matching information
    Private Sub showBarcodeMatch()
        If m_labTestPreloggedUtil.AttachedLabResult = True Then
            label_BarcodeMatch.Text = "Attached"
        Else
        End If
    End Sub

    ''' <summary>
    ''' Rows with no LabTestPreloggedChild in UserData are skipped. Otherwise the property read
    ''' below would be made on Nothing.
    ''' </summary>
    Private Sub showBarcodeMatchRow(ByVal Row As C1.Win.C1FlexGrid.Row)
        If Row.UserData Is Nothing Then
            Exit Sub
        End If
        Dim labTestPreloggedChild As LabTest.LabTestPreloggedChild
        labTestPreloggedChild = CType(Row.UserData, LabTest.LabTestPreloggedChild)

        If labTestPreloggedChild.AttachedLabResult = True Then
        Else
        End If
    End Sub

    Private Function getBarcodeMatch(ByVal Barcode As String) As String

        Dim LabTestID As Long
        Dim dateCreated As String = Nothing

        ' A blank barcode returns "" without querying for a match.
        If DataUtil.isBlank(Barcode) = True Then
            Return ""
        End If

        ' LabTestID and dateCreated only receive output from the call; their values are not read
        ' here.
        If m_labTestPreloggedUtil.matchBarcodeLabTest(Barcode, LabTestID, dateCreated) = True Then
            Return "Barcode match exists"
        Else
            Return ""
        End If

    End Function

#End Region

#Region "Validation Routines"

    ' OVERVIEW:
    ' These routines validate the form before saving.

    Private Overloads Function validateDescription() As Boolean

        ' GET USER ENTERED CONTENTS
        Dim Description As String = text_Description.Text

        ' CHECK THAT CONTENTS ARE VALID AND RETURN IF NOT OK
        If DataUtil.validateString(Description, False) = False Then
            text_Description.SelectAll()
            error_Detail.SetError(text_Description, "A Description must be entered" & vbCrLf & m_dataUtil.lastError)
            Return False
        End If

        ' UPDATE ANY GLOBAL VARIABLES
        error_Detail.SetError(text_Description, "")
        Return True

    End Function

    ''' <summary>
    ''' Returns False and stops at the first barcode repeated within the grid. For example, barcodes
    ''' A, B, A fail on the first row, because the third row matches it. A database conflict only
    ''' sets a warning and never changes the result. Each later warning replaces the grid's earlier
    ''' error text.
    ''' </summary>
    Private Function validateDuplicateBarcodes() As Boolean

        ' OVERVIEW
        ' This routine checks for duplicate barcodes on the form. It does this by matching all
        ' barcodes on the screen to each other. It also warns of a barcode that already exists
        ' in the database for a different PO or product

        ' Declare function level variables
        Dim myReturnValue As Boolean = True
        Dim myBarcode As String = ""

        ' Iterate through the barcodes that were entered in the input grid
        For Each objRow1 As C1.Win.C1FlexGrid.Row In grdSamples.Rows

            ' If this row is not one of the column header rows
            If objRow1.Index >= grdSamples.Rows.Fixed Then

                ' Set myBarcode so it can be used in the LINQ expression
                myBarcode = CStr(objRow1("barcode"))

                ' First make sure that the current barcode does not appear in other rows in 
                ' the grid. Once this has been established, check in the database
                For Each objRow2 As C1.Win.C1FlexGrid.Row In grdSamples.Rows
                    If objRow2.Index >= grdSamples.Rows.Fixed Then
                        If (objRow2("barcode") = myBarcode) And (objRow2.Index <> objRow1.Index) Then
                            myReturnValue = False
                            error_Detail.SetError(grdSamples, "Duplicate barcode detected: " & myBarcode & "." & vbCrLf & m_dataUtil.lastError)
                            Exit For
                        End If
                    End If
                Next
                If myReturnValue = False Then
                    Exit For
                End If

                ' Set myProductID so it can be used in the LINQ expression
                Dim myProductID As Integer = 0
                myProductID = getProductID(CStr(objRow1("product")))

                ' Now check the database
                Dim labTestPrelogged = (From x In _smDB.LabTestPreloggeds _
                                        Where _
                                            (x.Barcode = myBarcode) _
                                            And ((x.TestTypeID <> myProductID) Or (x.PurchaseOrderNo <> txtPurchaseOrderNo.Text)) _
                                            And (x.LabTestID.HasValue) _
                                        Select x).FirstOrDefault

                ' The query matches only records already linked to a lab test whose product or PO
                ' differs from this row's. A record with the same barcode, product and PO is not
                ' reported.
                If (labTestPrelogged IsNot Nothing) Then
                    error_Detail.SetError(grdSamples, "WARNING: Barcode exists for a different PO or product - " & myBarcode & "." & vbCrLf & m_dataUtil.lastError)
                End If

            End If

        Next

        ' Return value
        Return myReturnValue
    End Function

    ' OVERVIEW
    ' This function performs basic validation (using validateSampleXXX)on the main parameters that must
    ' be entered to identify the sample.  These include:
    '   a) Sample Date
    '   b) Growing Season
    '   c) Growing Season Year
    '   d) Barcode
    '   e) Product
    ' Paddock is handled separately

    Private Function validateSampleCells() As Boolean

        ' Each validateSampleCell call below overwrites the grid's error text. Returning on the
        ' first failure leaves that column's message showing, so the order of these calls decides
        ' which message the user sees.
        Dim myReturnValue As Boolean = True
        Dim myProductCode As String = ""

        ' Validate based on the column name of the sample that is being validated
        If validateSampleCell("paddock") = False Then Return False
        If validateSampleCell("sampleDate") = False Then Return False
        If validateSampleCell("growingSeason") = False Then Return False
        If validateSampleCell("growingYear", True) = False Then Return False
        If validateSampleCell("barcode") = False Then Return False
        If validateSampleCell("product") = False Then Return False

        ' Iterate though all products that have been entered to determine if they are soil tests
        ' which are the only products that require a depth parameter. The LINQ to retrieve the 
        ' test type works as follows:
        '   a) Populate the 'myProductCode' variable with the product code
        '   b) Grab the test type object based on the code from the product cell

        For Each objRow As C1.Win.C1FlexGrid.Row In grdSamples.Rows
            ' Same single-fixed-row rule as validateSampleCell: only the row at Fixed - 1 is
            ' skipped.
            If objRow.Index <> grdSamples.Rows.Fixed - 1 Then

                ' Load the product code into the 'myProductCode' variable 
                ' where it can be seen by the LINQ variable below
                myProductCode = CStr(objRow("product"))

                Dim oTestType = (From x In _smDB.TestTypes _
                                    Where x.Code = myProductCode _
                                    Select x).FirstOrDefault

                ' If a Test Type has been selected, check the sample type
                If oTestType IsNot Nothing Then

                    ' If the sample type is a 'Soil Sample', process kick in the depth
                    ' error checking 
                    If oTestType.Ref_SampleType.SampleTypeID = 1 Then
                        If Not IsNumeric(objRow("depthFrom")) Then error_Detail.SetError(grdSamples, "A numeric sample depth (from) must be entered." & vbCrLf & m_dataUtil.lastError) : Return False
                        If Not IsNumeric(objRow("depthTo")) Then error_Detail.SetError(grdSamples, "A numeric sample depth (to) must be entered." & vbCrLf & m_dataUtil.lastError) : Return False
                    End If

                End If

            End If
        Next

        Return True

    End Function

    ' OVERVIEW
    ' This function takes as an input a string that represents a column name (as per
    ' the definitions below).  It then attempts to locate the appropriate cell defined 
    ' in grdSamples. If found it checks/validates, according to the numericCheck Boolean flag 
    ' whether or not the cell has been filled out and not left empty.

    Private Function validateSampleCell(ByVal myColumnName As String, Optional ByVal numericCheck As Boolean = False) As Boolean

        Dim myReturnValue As Boolean = True
        Dim myValue As String = ""
        Dim myErrMessage As String = ""

        ' Only the row at Fixed - 1 is skipped, so this assumes a single fixed header row; any
        ' other fixed rows would be read as data. A cell that is Nothing converts to Nothing,
        ' which VB's = treats as equal to "", so it fails the empty check.
        For Each objRow As C1.Win.C1FlexGrid.Row In grdSamples.Rows

            ' Skip the column header row
            If objRow.Index <> grdSamples.Rows.Fixed - 1 Then

                ' Attempt to grab the value that is being validated via C1FlexGrid property
                myValue = CStr(objRow(myColumnName))

                ' Check to see if no data has been entered
                If myValue = "" Then
                    myReturnValue = False
                    Exit For
                End If
                ' IsNumeric accepts text such as "15" or "2.5" and rejects "15cm".
                If numericCheck = True Then
                    If IsNumeric(myValue) = False Then
                        myReturnValue = False
                        Exit For
                    End If
                End If
            End If

        Next

        ' Generate error message based on what is being validated
        If myReturnValue = False Then
            ' Names are compared in lower case, so "sampleDate" and "growingYear" match these
            ' cases. A column with no matching case still fails, but the message carries only
            ' lastError.
            Select Case myColumnName.ToLower
                Case Is = "paddock"
                    myErrMessage = "A Paddock must be entered."
                Case Is = "sampledate"
                    myErrMessage = "A valid Sample Date must be entered."
                Case Is = "latitude"
                    myErrMessage = "A latitude data must be entered."
                Case Is = "longitude"
                    myErrMessage = "A longitude data must be entered."
                Case Is = "barcode"
                    myErrMessage = "A barcode must be entered."
                    showBarcodeMatch()
                Case Is = "depthfrom"
                    myErrMessage = "A numeric sample depth (from) must be entered."
                Case Is = "depthto"
                    myErrMessage = "A numeric sample depth (to) must be entered."
                Case Is = "product"
                    myErrMessage = "A product/test must be entered."
                Case Is = "growingseason"
                    myErrMessage = "A growing season must be entered."
                Case Is = "growingyear"
                    myErrMessage = "A growing season year must be entered."
            End Select
        End If

        ' Display error message is necessary and return parameters
        If myReturnValue = False Then
            error_Detail.SetError(grdSamples, myErrMessage & vbCrLf & m_dataUtil.lastError)
        Else
            error_Detail.SetError(grdSamples, "")
        End If

        ' The caller gets False for the first row that is empty or non-numeric. The grid's error
        ' text is cleared when every data row passes.
        Return myReturnValue

    End Function

    ''' <summary>
    ''' Checks run in this order: not blank, strip invalid characters, at most 20 characters, not
    ''' pre-logged by another method, and not used by another laboratory. The length is measured
    ''' after stripping, and the stripped text is written back to the textbox. The later checks and
    ''' the caller therefore see the stripped value.
    ''' </summary>
    Private Function validatePurchaseOrder() As Boolean

        ' OVERVIEW
        ' This routine is used to validate the Purchase Order number

        ' CHECK AND VALIDATE INPUT

        ' Check anything has been entered
        If DataUtil.validateString(txtPurchaseOrderNo.Text, False) = False Then
            txtPurchaseOrderNo.SelectAll()
            error_Detail.SetError(txtPurchaseOrderNo, "A Purchase Order number must be entered." & vbCrLf & m_dataUtil.lastError)
            Return False
        End If

        ' Strip invalid characters from the Purchase Order number
        txtPurchaseOrderNo.Text = DataUtil.stripInvalidCharacters(txtPurchaseOrderNo.Text)

        ' Ensure the Purchase Order number is 20 characters or less
        If txtPurchaseOrderNo.Text.Length > 20 Then
            txtPurchaseOrderNo.SelectAll()
            error_Detail.SetError(txtPurchaseOrderNo, "A Purchase Order number be 20 or less characters only." & vbCrLf & m_dataUtil.lastError)
            Return False
        End If

        ' Check that a PO number is not being pre-logged using a different method
        If m_labTestPreloggedUtil.LabTestPrelogged.poLoggedDiffType(txtPurchaseOrderNo.Text, 1) = True Then
            txtPurchaseOrderNo.SelectAll()
            error_Detail.SetError(txtPurchaseOrderNo, "PO number " & txtPurchaseOrderNo.Text & " is pre-logged using a different method, please check or use another PO number." & vbCrLf & m_dataUtil.lastError)
            Return False
        End If

        ' Check that the PO number is not used by another laboratory
        If m_labTestPreloggedUtil.LabTestPrelogged.isPONumberValid(txtPurchaseOrderNo.Text, cboLaboratory.SelectedValue) = False Then

            ' Add an error message to the error provider detailing why the validation has
            ' has failed, together with the lastError property of the dataUtil class
            txtPurchaseOrderNo.SelectAll()
            error_Detail.SetError(txtPurchaseOrderNo, "An order with this PO exists for another lab, please check." & vbCrLf & m_dataUtil.lastError)
            Return False

        End If

        ' Make sure that no error arrow is displayed in the error provider
        error_Detail.SetError(txtPurchaseOrderNo, "")

        ' Arriving here means that the validation has succeeded
        Return True

    End Function

    Private Function validateLaboratory() As Boolean

        ' OVERVIEW
        ' This routine is validates the laboratory

        ' CHECK AND VALIDATE INPUT
        ' Make sure that if this is a result that has not been 'attached' to a lab result
        ' that a laboratory has been selected
        If m_labTestPreloggedUtil.AttachedLabResult = False Then
            ' An attached record passes without a laboratory. Otherwise the error needs both the
            ' combo check to fail and SelectedIndex at 0 or below. Index 0 is therefore rejected
            ' the same as no selection (-1).
            If DataUtil.validateCombo(cboLaboratory, False) = False Then
                If cboLaboratory.SelectedIndex <= 0 Then
                    error_Detail.SetError(cboLaboratory, "A Laboratory must be selected.")
                    Return False
                End If
            End If
        End If

        ' Remove any error messages
        error_Detail.SetError(cboLaboratory, "")

        ' Arriving here means that the validation has succeeded
        Return True

    End Function

    Private Function validateGrowingSeasonYear() As Boolean

        ' OVERVIEW
        ' This routine is validates the Growing Seasonyear

        Return True

    End Function

    Private Function validateGrowingSeasonSeason() As Boolean

        ' OVERVIEW
        ' This routine is validates the Growing Seasonseason

        Return True

    End Function

    Private Function validateSampleDepthFrom() As Boolean

        ' OVERVIEW
        ' This routine is validates the Sample DepthFrom

        Return True

    End Function

    Private Function validateSampleDepthTo() As Boolean

        ' OVERVIEW
        ' This routine is validates the Sample DepthTo

        Return True

    End Function

    Private Function validateGrainSampleDepthFrom() As Boolean

        ' OVERVIEW
        ' This routine is validates the Grain Sample DepthFrom

        Return True

    End Function

    Private Function validateGrainSampleDepthTo() As Boolean

        ' OVERVIEW
        ' This routine is validates the Grain Sample DepthTo

        Return True
    End Function

    Private Function validateGrainBulkDensity() As Boolean

        ' OVERVIEW
        ' This routine is validates the Grain Bulk Density

        Return True

    End Function

    Private Function validateGrainTargetYield() As Boolean

        ' OVERVIEW
        ' This routine is validates the grain target yield

        Return True

    End Function

    Private Function validateGrainTargetProtein() As Boolean

        ' OVERVIEW
        ' This routine is validates the grain target protein

        Return True

    End Function

    Private Function validateCottonSampleDepthFrom() As Boolean

        ' OVERVIEW
        ' This routine is validates the Cotton Sample DepthFrom

        Return True
    End Function

    Private Function validateCottonSampleDepthTo() As Boolean

        ' OVERVIEW
        ' This routine is validates the Cotton Sample DepthTo

        Return True

    End Function

    Private Function validateCottonBulkDensity() As Boolean

        ' OVERVIEW
        ' This routine is validates the cotton bulk density

        Return True
    End Function

    Private Function validateCottonTargetYield() As Boolean

        ' OVERVIEW
        ' This routine is validates the cotton target yield

        Return True

    End Function

    Private Function validateCottonNAppliedPreplant() As Boolean

        ' OVERVIEW
        ' This routine is validates the cotton N applied

        Return True

    End Function

    ''' <summary>
    ''' myObj is late bound. It must expose Text and SelectAll, as a TextBox does, or these calls
    ''' fail at run time.
    ''' </summary>
    Private Function validateGPSCoordinate(ByVal myObj As Object) As Boolean

        ' OVERVIEW
        ' This routine is validates the GPS Coordinate

        ' Make sure that a valid decimal has been entered
        If m_dataUtil.validateDecimal(myObj.Text, True, True, True) = False Then
            myObj.SelectAll()
            error_Detail.SetError(myObj, "A valid coordinate must be entered.")
            Return False
        End If

        ' Reinitialise error icons
        error_Detail.SetError(myObj, "")
        Return True

    End Function

    Private Function validateBarcodes(ByVal grid_AssociatedProfile As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        ' OVERVIEW
        ' This routine validates the barcodes loaded by PopulateGridBarcode into the grid_AssociatedProfile

        ' DECLARE GLOBAL VARIABLES
        Dim ErrorMessage As String = Nothing
        Dim ErrorSeparator As String = Nothing
        ' Keys are the barcode strings under the default comparer, so matching is case-sensitive:
        ' "ab" and "AB" are not duplicates. Each value is the index of the first row holding that
        ' barcode.
        Dim hashBarcode As New Hashtable

        ' CHECK FOR DUPLICATE BARCODES, NOTIFY OF AN ERROR IF FOUND
        For Rowcount As Integer = grid_AssociatedProfile.Rows.Fixed To grid_AssociatedProfile.Rows.Count - 1

            ' Retrieve Lab Test Prelogged Row
            Dim grdRow As C1.Win.C1FlexGrid.Row = grid_AssociatedProfile.Rows(Rowcount)

            ' Blank barcodes are skipped, so several empty rows never count as duplicates.
            Dim BarCode As String = CStr(grdRow("BarCode"))

            ' Check that the barcode is not blank
            If Not DataUtil.isBlank(BarCode) Then

                ' Check that the barcode is not a duplicate
                If hashBarcode.ContainsKey(BarCode) Then
                    ' Only later occurrences are marked Duplicate; the first keeps its status.
                    ' Example: X, Y, X marks only the third row and gives "Barcode 'X' is
                    ' duplicated.". ErrorSeparator starts as Nothing, so the first message has no
                    ' leading line break.
                    ErrorMessage = ErrorMessage + ErrorSeparator + "Barcode '" + BarCode + "' is duplicated."
                    ErrorSeparator = vbCrLf
                    grdRow("Status") = "Duplicate"
                Else
                    hashBarcode.Add(BarCode, Rowcount)

                    ' Set barcode row within grid_AssociatedProfile
                    showBarcodeMatchRow(grdRow)
                End If
            End If

        Next

        ' DISPLAY WARNING IF REQUIRED
        If Not ErrorMessage Is Nothing Then
            ' Any duplicate fails the whole grid with all messages joined. With no duplicates, the
            ' grid's error text is cleared.
            error_Detail.SetError(grid_AssociatedProfile, ErrorMessage)
            Return False
        Else
            error_Detail.SetError(grid_AssociatedProfile, "")
            Return True
        End If

    End Function

    Private Sub drawGridCombo()

    End Sub

#End Region

End Class
