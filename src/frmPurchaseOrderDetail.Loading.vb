' Loading logic for the purchase-order item detail form: the constructor takes the item and its
' purchase order, and loadPOItem then fills the text boxes and chooses which crop tabs to show
' from the item's test type and evaluation models. Each model branch calls its own loader; the WA
' broadacre grain path is shown here. That path builds the crop-type combo before restoring a
' saved crop type or one derived from the evaluation. When the item holds no saved value, fields
' fall back to the last values kept with GetSetting under the application title and this form's
' name.
Imports System.Data.SqlClient

Imports SoilMate.Data
Imports SoilMate.Linq
Imports WABroadacre.Linq
Imports SoilMate.LabTest
Imports SoilMate.Recommendation
Imports C1.Win.C1FlexGrid


Partial Public Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both data contexts share the one connection string; _smDB supplies test types and _waDB the
    ''' WA crop reference list.
    ''' </summary>
    Private _smDB As New SoilMate_LinqDataContext(g_connectionString)
    Private _waDB As New WABroadacre_linqDataContext(g_connectionString)


    ''' <summary>
    ''' Declared with upper bound 9, so it holds ten slots, indices 0 to 9.
    ''' </summary>
    Private m_labTestPreloggedChild(9) As SoilMate.LabTest.LabTestPreloggedChild

    Private m_dataUtil As New SoilMate.Data.DataUtil()

    Private m_GPSCoords As Boolean = False

    Private m_PurchaseOrderNo As String = ""
    Private m_editMode As Integer = 0
    Private m_itemCtr As Integer = 0
    Private m_labID As Integer = 0

    Public Property LabID() As Integer
        Get
            Return m_labID
        End Get
        Set(ByVal value As Integer)
            m_labID = value
        End Set
    End Property

    Private Property EditMode() As Integer
        Get
            Return m_editMode
        End Get
        Set(ByVal value As Integer)
            m_editMode = value
        End Set
    End Property

    Public Property PurchaseOrderNo() As String
        Get
            Return m_PurchaseOrderNo
        End Get
        Set(ByVal value As String)
            m_PurchaseOrderNo = value
        End Set
    End Property


    Public Property POItem() As Data.PurchaseOrder.PurchaseOrderItem
        Get
            Return m_POItem
        End Get
        Set(ByVal value As Data.PurchaseOrder.PurchaseOrderItem)
            m_POItem = value
        End Set
    End Property


    ''' <summary>
    ''' The item and order are stored before InitializeComponent, and LabID is copied from pPO, so
    ''' pPO must not be Nothing.
    ''' </summary>
    Public Sub New(ByVal pOrderItem As Data.PurchaseOrder.PurchaseOrderItem, ByVal pPO As SoilMate.Data.PurchaseOrder)

        ' This call is required by the Windows Form Designer.
        Me.m_POItem = pOrderItem
        Me.m_PO = pPO
        Me.m_labID = m_PO.LabID

        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconLabTestGroup
    End Sub

    Public Property PaddockID() As Long?
        Get
            Return m_PaddockID
        End Get
        Set(ByVal value As Long?)
            m_PaddockID = value
        End Set
    End Property



    Private Sub loadPOItem()
        ' Items without a bar code are left untouched, so every control keeps its designer
        ' default.
        If m_POItem.BarCode IsNot Nothing Then

            displayGPS(m_POItem)

            With m_POItem
                txtDescription.Text = .Description
                txtCropInfo.Text = .CropInfo

                If .BulkDensity.HasValue Then
                    txtBulkDensity.Text = .BulkDensity.Value
                Else
                    ' With no bulk density on the item, the last value stored under the
                    ' BulkDensity setting is shown, or an empty box if none was stored.
                    txtBulkDensity.Text = GetSetting(ApplicationTitle(), Me.Name, "BulkDensity", "")
                End If



                If .LatitudeGPS.HasValue Then
                    text_LatitudeGPS.Text = .LatitudeGPS.Value
                End If

                If .LongitudeGPS.HasValue Then
                    text_LongitudeGPS.Text = .LongitudeGPS.Value
                End If

                Try

                    ' All six crop tabs start hidden, and only a matching evaluation model below
                    ' makes one visible again.
                    stSuperTab.Tabs("stGrain").Visible = False
                    stSuperTab.Tabs("stPaddockHistory").Visible = False
                    stSuperTab.Tabs("stCotton").Visible = False
                    stSuperTab.Tabs("stSugarcane").Visible = False
                    stSuperTab.Tabs("stWAGrain").Visible = False
                    stSuperTab.Tabs("stWAPasture").Visible = False

                    ' FirstOrDefault gives Nothing when no test type matches, and reading
                    ' SampleTypeID then throws into the Catch below.
                    Dim tt = (From x In _smDB.TestTypes
                             Where x.TestTypeID = m_POItem.TestTypeID
                             Select x).FirstOrDefault()

                    If tt.SampleTypeID <> SAMPLE_TYPE.SOIL Then 'NON-SOIL
                        grpSoilDepth.Enabled = False
                        txtSoilBuildUpDepth.Enabled = False
                    End If

                    If m_POItem.EvaluationID.HasValue Then

                        Dim eval As New SoilMate.Recommendation.Evaluation(m_POItem.EvaluationID.Value)

                        ' Only soil samples, SAMPLE_TYPE.SOIL, get crop tabs. Other sample types
                        ' keep every crop tab hidden.
                        If tt.SampleTypeID = SAMPLE_TYPE.SOIL Then
                            ' DepthFrom is read only when it has a value. Grain tabs appear for
                            ' a top layer starting at depth 0, or for any depth when the WA grain
                            ' model is also present.
                            If eval.EvalModelExists(EvalModels.SoilMate_NPlanNGrain) AndAlso ((m_POItem.DepthFrom.HasValue AndAlso m_POItem.DepthFrom.Value = 0) Or eval.EvalModelExists(EvalModels.SoilMate_WABAcreGrain)) Then
                                ' The model checks run in the order grain, cotton, sugarcane, WA
                                ' grain, WA pasture, and each match overwrites m_evalModelID and
                                ' grpSoilDepth.Enabled, so the last matching model wins. For
                                ' example, with both NPlanNGrain at depth 0 and WABAcreGrain, the
                                ' grain and WA grain tabs both show, and m_evalModelID ends as
                                ' WABAcreGrain with soil depth enabled.
                                m_evalModelID = EvalModels.SoilMate_NPlanNGrain
                                stSuperTab.Tabs("stGrain").Visible = True
                                stSuperTab.Tabs("stPaddockHistory").Visible = True
                                stSuperTab.Tabs("stCotton").Visible = False
                                stSuperTab.Tabs("stSugarcane").Visible = False
                                loadGrainData(eval.CropID)
                                displayPastPaddockDetails()
                                grpSoilDepth.Enabled = True
                            End If

                            If eval.EvalModelExists(EvalModels.SoilMate_NPlanNCotton) Then
                                m_evalModelID = EvalModels.SoilMate_NPlanNCotton
                                ' A cotton model hides the grain tab even if the grain branch just
                                ' showed it.
                                stSuperTab.Tabs("stGrain").Visible = False
                                stSuperTab.Tabs("stPaddockHistory").Visible = True
                                stSuperTab.Tabs("stCotton").Visible = True
                                stSuperTab.Tabs("stSugarcane").Visible = False
                                group_PastPaddockCrop.Visible = False
                                loadCottonData()
                                grpSoilDepth.Enabled = True
                            End If

                            If eval.EvalModelExists(EvalModels.SoilMate_Sugarcane) Then 'sugarcane
                                m_evalModelID = EvalModels.SoilMate_Sugarcane
                                stSuperTab.Tabs("stGrain").Visible = False
                                stSuperTab.Tabs("stPaddockHistory").Visible = False
                                stSuperTab.Tabs("stCotton").Visible = False
                                stSuperTab.Tabs("stSugarcane").Visible = True
                                loadSugarcaneData()
                                grpSoilDepth.Enabled = False
                            End If

                            If eval.EvalModelExists(EvalModels.SoilMate_WABAcreGrain) Then 'WA BAcre
                                m_evalModelID = EvalModels.SoilMate_WABAcreGrain
                                stSuperTab.Tabs("stWAGrain").Visible = True
                                stSuperTab.Tabs("stWAPasture").Visible = False
                                loadWABAcreGrain()
                                grpSoilDepth.Enabled = True
                            End If

                            If eval.EvalModelExists(EvalModels.SoilMate_WABAcrePasture) Then 'WA BAcre
                                m_evalModelID = EvalModels.SoilMate_WABAcrePasture
                                stSuperTab.Tabs("stWAGrain").Visible = False
                                stSuperTab.Tabs("stWAPasture").Visible = True
                                loadWABAcrePasture()
                                grpSoilDepth.Enabled = False
                            End If
                        End If

                    Else
                        ' The WA tabs need no hiding here, because they were already hidden at the
                        ' top of the Try.
                        stSuperTab.Tabs("stGrain").Visible = False
                        stSuperTab.Tabs("stPaddockHistory").Visible = False
                        stSuperTab.Tabs("stCotton").Visible = False
                        stSuperTab.Tabs("stSugarcane").Visible = False
                        grpSoilDepth.Enabled = False
                    End If

                    ' This check runs last, so for any sample type a positive DepthFrom re-enables
                    ' the depth group. A DepthFrom of Nothing makes the comparison Nothing, which
                    ' If treats as False.
                    If (m_POItem.DepthFrom > 0) Then
                        grpSoilDepth.Enabled = True
                    End If

                Catch ex As Exception
                    MsgBox("Warning : Could not load PO item details: " & ex.Message, MsgBoxStyle.Information, "PO Item Detail")
                    ' Only the four non-WA tabs are hidden after a failure; the WA tabs keep
                    ' whatever visibility they had when the exception was thrown.
                    stSuperTab.Tabs("stGrain").Visible = False
                    stSuperTab.Tabs("stPaddockHistory").Visible = False
                    stSuperTab.Tabs("stCotton").Visible = False
                    stSuperTab.Tabs("stSugarcane").Visible = False

                End Try
            End With


        End If

    End Sub

    ''' <summary>
    ''' The crop type is asked of a WA grain evaluation model built with argument 0. When one is
    ''' found, the combo is set to it and locked, and loadlastWAPKS relies on that lock to leave the
    ''' choice alone.
    ''' </summary>
    Public Sub setCropTypeFromET()
        If m_POItem.EvaluationID.HasValue = True Then
            Dim iCropTypeID As Integer? = Nothing

            Dim bac As New SoilMate.EvaluationModel.EvaluationModelWABAcreGrain(0)

            iCropTypeID = bac.getCropTypeFromET(m_POItem.EvaluationID.Value)

            bac = Nothing

            If iCropTypeID.HasValue Then

                cboCropType.SelectedValue = iCropTypeID

                cboCropType.Enabled = False

            End If

        End If
    End Sub

    Private Sub loadWABAcreGrain()

        ' The combo must be bound before any SelectedValue is assigned below, otherwise the value
        ' cannot match a row.
        loadWACropTypes()

        If m_POItem.WABAcreGrain IsNot Nothing Then


            ' CropType converts to Boolean here, so a zero crop type, the combo's placeholder ID,
            ' counts as unset and the evaluation is asked instead.
            If m_POItem.WABAcreGrain.CropType Then
                cboCropType.SelectedValue = m_POItem.WABAcreGrain.CropType
            Else
                setCropTypeFromET()
            End If


            ' A saved non-zero crop type locks the combo as well.
            If m_POItem.WABAcreGrain.CropType Then cboCropType.Enabled = False

            ' Target yields from GrainData take precedence, and each is copied only when it has a
            ' value. The WABAcreGrain yields are used only when the item has no GrainData.
            If m_POItem.GrainData IsNot Nothing Then

                If m_POItem.GrainData.TargetYieldLow.HasValue Then
                    txtTargetYieldLow.Text = m_POItem.GrainData.TargetYieldLow
                End If

                If m_POItem.GrainData.TargetYield.HasValue Then
                    txtTargetYield.Text = m_POItem.GrainData.TargetYield
                End If


                If m_POItem.GrainData.TargetYieldHigh.HasValue Then
                    txtTargetYieldHigh.Text = m_POItem.GrainData.TargetYieldHigh
                End If


            Else
                txtTargetYieldLow.Text = m_POItem.WABAcreGrain.TargetYieldLow
                txtTargetYield.Text = m_POItem.WABAcreGrain.TargetYield
                txtTargetYieldHigh.Text = m_POItem.WABAcreGrain.TargetYieldHigh
            End If

            txtInterestPeriod.Text = m_POItem.WABAcreGrain.InterestPeriod
            txtInterestRate.Text = m_POItem.WABAcreGrain.InterestRate
            txtExpectedKPrice.Text = m_POItem.WABAcreGrain.ExpectedKPrice
            txtExpectedPPrice.Text = m_POItem.WABAcreGrain.ExpectedPPrice
            txtFutureK.Text = m_POItem.WABAcreGrain.ResidualValueK
            txtFutureP.Text = m_POItem.WABAcreGrain.ResidualValueP
            txtExpectedGrainPrice.Text = m_POItem.WABAcreGrain.ExpectedGrainPrice


        Else

            ' The order matters. The crop type from the evaluation is set first, then
            ' loadlastWAPKS restores the last saved WACropType only while the combo is still
            ' editable, i.e. when the evaluation yielded no crop type.
            setCropTypeFromET()

            'look for last WA PKS entry into the box
            loadlastWAPKS()

            'look for last entry into the grain detail box
            loadLastGrainData()


        End If

    End Sub

    ''' <summary>
    ''' Each saved entry is applied only when its setting is non-empty. The empty Catch means that
    ''' if any step throws, for instance CInt on a non-numeric WACropType, the remaining entries are
    ''' silently not restored.
    ''' </summary>
    Private Sub loadlastWAPKS()
        Try


            If cboCropType.Enabled AndAlso GetSetting(ApplicationTitle(), Me.Name, "WACropType", "") <> "" Then cboCropType.SelectedValue = CInt(GetSetting(ApplicationTitle(), Me.Name, "WACropType", ""))

            ' The grain price is kept per evaluation: for evaluation 42 the key is WAGrainPrice42.
            If GetSetting(ApplicationTitle(), Me.Name, "WAGrainPrice" & m_POItem.EvaluationID, "") <> "" Then txtExpectedGrainPrice.Text = GetSetting(ApplicationTitle(), Me.Name, "WAGrainPrice" & m_POItem.EvaluationID, "")

            If GetSetting(ApplicationTitle(), Me.Name, "WATargetYieldLow", "") <> "" Then txtTargetYieldLow.Text = GetSetting(ApplicationTitle(), Me.Name, "WATargetYieldLow", "")
            If GetSetting(ApplicationTitle(), Me.Name, "WATargetYield", "") <> "" Then txtTargetYield.Text = GetSetting(ApplicationTitle(), Me.Name, "WATargetYield", "")
            If GetSetting(ApplicationTitle(), Me.Name, "WATargetYieldHigh", "") <> "" Then txtTargetYieldHigh.Text = GetSetting(ApplicationTitle(), Me.Name, "WATargetYieldHigh", "")


            If GetSetting(ApplicationTitle(), Me.Name, "WATargetYieldHigh", "") <> "" Then txtTargetYieldHigh.Text = GetSetting(ApplicationTitle(), Me.Name, "WATargetYieldHigh", "")
            If GetSetting(ApplicationTitle(), Me.Name, "WAInterestRate", "") <> "" Then txtInterestRate.Text = GetSetting(ApplicationTitle(), Me.Name, "WAInterestRate", "")

            If GetSetting(ApplicationTitle(), Me.Name, "WAInterestPeriod", "") <> "" Then txtInterestPeriod.Text = GetSetting(ApplicationTitle(), Me.Name, "WAInterestPeriod", "")
            If GetSetting(ApplicationTitle(), Me.Name, "WAExpectedPPrice", "") <> "" Then txtExpectedPPrice.Text = GetSetting(ApplicationTitle(), Me.Name, "WAExpectedPPrice", "")
            If GetSetting(ApplicationTitle(), Me.Name, "WAExpectedKPrice", "") <> "" Then txtExpectedKPrice.Text = GetSetting(ApplicationTitle(), Me.Name, "WAExpectedKPrice", "")
            ' With no saved value, the residual P and K boxes fall back to 50 and 100, but only if
            ' they are still empty.
            If GetSetting(ApplicationTitle(), Me.Name, "WAFutureP", "") <> "" Then txtFutureP.Text = GetSetting(ApplicationTitle(), Me.Name, "WAFutureP", "") Else If txtFutureP.Text = "" Then txtFutureP.Text = "50"
            If GetSetting(ApplicationTitle(), Me.Name, "WAFutureK", "") <> "" Then txtFutureK.Text = GetSetting(ApplicationTitle(), Me.Name, "WAFutureK", "") Else If txtFutureK.Text = "" Then txtFutureK.Text = "100"

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds an ID/Description table for the crop-type combo. The combo's value is
    ''' RALTEVIABacreCropID, so saved CropType values are compared against that ID rather than
    ''' CropID.
    ''' </summary>
    Private Sub loadWACropTypes()
        Dim dr As DataRow
        Dim cropTypes As New System.Data.DataTable

        ' The filter uses CropID, but the combo's value is RALTEVIABacreCropID. Saved CropType values
        ' must therefore be RALTEVIABacreCropID values.
        Dim vetList = New List(Of Integer) From {2, 3, 4, 5, 6, 14, 15, 16}
        Dim cropTypesList = (From x In _waDB.Ref_RALTEVIABacreCrops
                            Where vetList.Contains(x.CropID)
                            Order By x.Description
                            Select x.RALTEVIABacreCropID, x.Description).ToList()




        cropTypes.Columns.Add("ID", GetType(System.Int32))
        cropTypes.Columns.Add("Description", GetType(System.String))

        For Each cropType In cropTypesList
            dr = cropTypes.NewRow
            dr("ID") = cropType.RALTEVIABacreCropID
            dr("Description") = cropType.Description
            cropTypes.Rows.Add(dr)
            ' AcceptChanges marks each added row unchanged, so the bound table reports no pending
            ' edits.
            cropTypes.AcceptChanges()
        Next

        ' The placeholder is inserted at index 0 after the sorted rows were added, so it stays
        ' first. Its ID of 0 is the value that loadWABAcreGrain treats as no crop type.
        dr = cropTypes.NewRow
        dr("ID") = 0
        dr("Description") = "[Select Crop Type]"
        cropTypes.Rows.InsertAt(dr, 0)
        cropTypes.AcceptChanges()

        cboCropType.DataSource = cropTypes
        cboCropType.DisplayMember = "Description"
        cboCropType.ValueMember = "ID"
    End Sub

End Class
