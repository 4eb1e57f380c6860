' Partial form code that fills drop-down lists for a sample grid and loads one prelogged lab test
' record, using the form's shared LINQ context `_smDB`, `m_labTestPreloggedUtil` and `m_dataUtil`.
' Each list helper queries `_smDB` and joins the results into one pipe-separated string, which is
' the item format of a C1FlexGrid column `ComboList`. `displayDetail` copies the record's text
' fields into text boxes, builds the growing season and year lists, and only then calls
' `displayGridProfile`. `CheckPO` ties the laboratory choice to any existing record with the same
' purchase order number. `removeSample` deletes rows by barcode inside a transaction and reports
' failure as text.
Partial Public Class frmDetailLabTestPrelogged3
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    'Default GPS system settings

    Private Sub cboLaboratory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLaboratory.SelectedIndexChanged
        ' Stays empty when the laboratory has no undeleted test types, so the product column then
        ' gets an empty list; codes A and B give "A|B".
        Dim testTypeList As String = ""
        ' A missing or non-numeric selected value leaves the product list as it was, and it also
        ' keeps `CLng` from throwing.
        If sender.selectedvalue IsNot Nothing AndAlso IsNumeric(sender.selectedvalue.ToString) Then
            Dim myLabID = CLng(sender.selectedValue)
            'get the list of test types based on the combobox selected laboratory ID
            Dim testTypes As List(Of String) = (From x In _smDB.TestTypes Where x.LabID = myLabID And x.Deleted = False Order By x.Code Select x.Code).ToList
            For Each testType As String In testTypes
                If testTypeList = "" Then
                    testTypeList = testType
                Else
                    testTypeList = testTypeList + "|" + testType
                End If
            Next
            ' Replaces the whole `product` list, so options from a previously selected laboratory
            ' do not remain.
            gridSamples.Cols("product").ComboList = testTypeList

        End If
    End Sub

    Private Sub btnAddMore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddMore.Click
        ' `Rows.Add` appends at the end, so the last index is the new row.
        gridSamples.Rows.Add()
        Dim myRow As C1.Win.C1FlexGrid.Row = gridSamples.Rows(gridSamples.Rows.Count - 1)
        ' Defaults the new row's growing year to the current calendar year.
        myRow.Item("growingyear") = Year(Now)

    End Sub

    ''' <summary>
    ''' Returns an empty string on success, otherwise the error text from the data layer or the
    ''' exception.
    ''' </summary>
    Private Function removeSample(ByVal mySampleBarcode As String) As String
        Dim myTransactionID As String = Nothing
        Dim mySQLTransaction As SqlClient.SqlTransaction
        mySQLTransaction = Data.DataUtil.OpenTransaction(myTransactionID)
        ' Taken from the transaction up front so the `Finally` block can dispose it.
        Dim mySQLConnection As SqlClient.SqlConnection = If(mySQLTransaction Is Nothing, Nothing, mySQLTransaction.Connection)
        removeSample = ""
        Dim mySQLQuery As String = ""
        ' Doubling single quotes keeps a barcode such as O'Neil inside the literal as 'O''Neil'.
        ' Every row with that barcode is deleted.
        mySQLQuery = "DELETE From LabTestPrelogged" & _
                        " Where Barcode='" & Replace(mySampleBarcode, "'", "''") & "'"

        Try
            ' On a reported failure the error text is kept, and the commit below still runs.
            If Not m_dataUtil.ExecuteNonQuery(mySQLQuery, mySQLTransaction) Then
                removeSample = m_dataUtil.lastError
            End If

            mySQLTransaction.Commit()

        Catch mySQLEx As Exception
            removeSample = mySQLEx.Message
            ' A failing rollback is ignored so the original exception message is what gets
            ' returned.
            Try
                mySQLTransaction.Rollback()
            Catch
            End Try
        Finally
            ' Each object is disposed only when it exists; the transaction goes first, then its
            ' connection.
            If Not mySQLTransaction Is Nothing Then mySQLTransaction.Dispose()
            If Not mySQLConnection Is Nothing Then mySQLConnection.Dispose()
        End Try
    End Function

    Private Sub CheckPO()

        ' Lookup errors are shown to the user in a message box and are not rethrown.
        Try
            'validate the PO Number here
            If Data.DataUtil.isBlank(txtPurchaseOrderNo.Text) Then
                ' With no PO number, the user may pick any laboratory.
                Me.cboLaboratory.Enabled = True
            Else
                Using rSoilMateDbLinqContext = New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
                ' Only an exact text match on the PO number counts; the first such record decides
                ' the laboratory.
                Dim otherLabTestPrelogged = rSoilMateDbLinqContext.LabTestPreloggeds.Where(Function(x) x.PurchaseOrderNo = Me.txtPurchaseOrderNo.Text).FirstOrDefault
                If otherLabTestPrelogged Is Nothing Then
                    Me.cboLaboratory.Enabled = True
                Else
                    ' Forces the laboratory to match the existing PO's lab, then locks it so both
                    ' records stay on one lab.
                    Me.cboLaboratory.SelectedValue = otherLabTestPrelogged.LabID.Value
                    Me.cboLaboratory.Enabled = False
                End If
                End Using
            End If
        Catch ex As Exception
            MsgBox("Failed to validate the PO Number : " + ex.Message, MsgBoxStyle.Critical, "PO Number")
        End Try
    End Sub

    Private Sub displayDetail()

        'display the coordinate system information
        GPSHelper.GetGPSCoordinateSystem(CType(Nothing, SoilMate.Data.Explorer), m_GPSDatumItem, m_GPSGridItem, m_GPSFormatItem)

        Dim myCurrentGrowingSeason As String = Nothing
        Dim myCurrentOrgName As String = Nothing
        Dim myCurrentFarmName As String = Nothing

        ' Reads everything from the record already held by `m_labTestPreloggedUtil`.
        Me.text_Description.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.Description

        ' Appending "" turns a null PO number or crop info into an empty string for the text box.
        Me.txtPurchaseOrderNo.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.PurchaseOrderNo & ""
        Me.txtCropInfo.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.CropInfo & ""

        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' GrowingSeason list
        Dim growingSeasons As List(Of String) = (From x In _smDB.Ref_Seasons Order By x.SeasonID Select x.Description).ToList
        ' Season descriptions are listed in `SeasonID` order, not alphabetically.
        Dim growingSeasonList As String = ""
        For Each growingSeason As String In growingSeasons
            If growingSeasonList = "" Then
                growingSeasonList = growingSeason
            Else
                growingSeasonList = growingSeasonList + "|" + growingSeason
            End If
        Next
        Me.grdSamples.Cols("growingSeason").ComboList = growingSeasonList

        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' GrowingYear list
        Dim growingYearList As String = ""
        ' Counts down from next year to 1970, so the newest year comes first; current year Y gives
        ' Y-1968 entries.
        For i As Integer = Year(Now) + 1 To 1970 Step -1
            If growingYearList = "" Then
                growingYearList = i.ToString
            Else
                growingYearList = growingYearList + "|" + i.ToString
            End If
        Next
        Me.grdSamples.Cols("growingYear").ComboList = growingYearList

        ' Runs last, after both combo lists are in place.
        displayGridProfile(grdSamples)

    End Sub

    ''' <summary>
    ''' Matches farms by organisation name; the overload below matches by organisation ID. Both
    ''' return farm names sorted and pipe-joined, or "" when there are none.
    ''' </summary>
    Public Function getFarmsList(ByVal myOrgName As String) As String
        Dim farmList As List(Of SoilMate.Linq.Farm) = (From x In _smDB.Farms Where x.Organisation.OrganisationName = myOrgName Order By x.FarmName Select x).ToList

        getFarmsList = ""
        For Each farm As SoilMate.Linq.Farm In farmList
            If getFarmsList = "" Then
                getFarmsList = farm.FarmName
            Else
                getFarmsList = getFarmsList + "|" + farm.FarmName
            End If
        Next

    End Function

    Private Function getFarmsList(ByVal myOrgID As Integer) As String
        Dim farmList As List(Of SoilMate.Linq.Farm) = (From x In _smDB.Farms Where x.OrganisationID = myOrgID Order By x.FarmName Select x).ToList

        getFarmsList = ""
        For Each farm As SoilMate.Linq.Farm In farmList
            If getFarmsList = "" Then
                getFarmsList = farm.FarmName
            Else
                getFarmsList = getFarmsList + "|" + farm.FarmName
            End If
        Next

    End Function

    Private Function getPaddocksList(ByVal farmName As String, ByVal orgName As String) As String
        getPaddocksList = ""
        ' Lower-casing both sides makes farm and organisation names match regardless of case.
        Dim paddockList As List(Of SoilMate.Linq.Paddock) = (From x In _smDB.Paddocks Where x.Farm.FarmName.ToLower = farmName.ToLower And x.Farm.Organisation.OrganisationName.ToLower = orgName.ToLower Order By x.PaddockName Select x).ToList

        For Each paddock As SoilMate.Linq.Paddock In paddockList
            If getPaddocksList = "" Then
                getPaddocksList = paddock.PaddockName
            Else
                getPaddocksList = getPaddocksList + "|" + paddock.PaddockName
            End If
        Next
    End Function

    Private Sub setupTradingNames(ByVal myGrid As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim tradingnameList As String = ""
        ' Every organisation is listed, sorted by name.
        Dim myList As List(Of SoilMate.Linq.Organisation) = (From x In _smDB.Organisations Order By x.OrganisationName Select x).ToList

        For Each i As SoilMate.Linq.Organisation In myList
            If tradingnameList = "" Then
                tradingnameList = i.OrganisationName
            Else
                tradingnameList = tradingnameList & "|" & i.OrganisationName
            End If
        Next
        myGrid.Cols("tradingname").ComboList = tradingnameList
    End Sub

    ''' <summary>
    ''' Does nothing when the ID has no `SeasonYear`, so the row keeps its previous season and year.
    ''' </summary>
    Private Sub displaySeasonYear(ByVal myRow As C1.Win.C1FlexGrid.Row, ByVal mySeasonYearID As Integer)
        Dim mySeasonYear As SoilMate.Linq.SeasonYear = (From x In _smDB.SeasonYears Where x.SeasonYearID = mySeasonYearID Select x).FirstOrDefault
        If Not mySeasonYear Is Nothing Then
            myRow.Item("growingSeason") = mySeasonYear.Ref_Season.Description
            myRow.Item("growingYear") = mySeasonYear.GrowingYear
        End If
    End Sub
End Class
