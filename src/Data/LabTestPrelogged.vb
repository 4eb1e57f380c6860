Imports ReferenceUpdate
Imports SoilMate.Data.DataUtil

Namespace Data
    ''' <summary>
    ''' Explorer node for pre-logged lab test samples. One class serves three list views (Prelogged,
    ''' Matched, Child), and m_listMode decides the menu items, columns, query and child nodes.
    ''' </summary>
    Public Class LabTestPrelogged
        Inherits Explorer

#Region "Constants"
        Public Const LabTestProcessingText As String = "Lab Test Processing"
        Public Const PreloggedText As String = "Sample Logging"
        Public Const NotPreloggedText As String = "Unmatched Lab Tests"
        Public Const MatchedText As String = "Lab Tests Matched"
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Unscoped list for the given mode. Neither m_keyColumn nor m_keyID is set here, so both
        ''' keep whatever Explorer starts them at. getListRows adds no key filter because m_keyCol
        ''' is 0, so Prelogged and Matched show every top-level row and Child filters on the
        ''' inherited m_keyID.
        ''' </summary>
        Public Sub New(ByVal ListMode As ListModes)

            ' Base initialisation runs before any field of this class is touched.
            ' InitialisePopupMenuItems, called last, adds to the inherited menu collection and
            ' removes the inherited Add item, so both must already exist.
            MyBase.New()

            ' An enum variable can hold any Integer, so a value such as 0 or 4 would compile;
            ' IsDefined rejects anything outside 1 to 3 before the mode is stored.
            If Not [Enum].IsDefined(GetType(ListModes), ListMode) Then
                ' A plain Exception with a fixed message, unlike the key-column checks, which
                ' throw InvalidKeyColumnException. A caller that catches by type has to handle
                ' both kinds to cover every constructor failure.
                Throw New Exception("Invalid ListMode")
            End If

            ' 0 is not a KeyCols value, so getListRows adds no paddock, farm or season filter and
            ' the list shows every top-level row for the mode.
            m_keyCol = 0
            ' Must be stored before InitialisePopupMenuItems runs, because that method picks its
            ' items by m_listMode. If the order were reversed, the menu would be built for the
            ' field's default of 0, which matches no Case, so the Matched and Child modes would
            ' keep the Add item and get no actions.
            m_listMode = ListMode

            ' Last step of every constructor, so the menu always reflects the final mode and the
            ' user's access flag as it stood when the node was created.
            InitialisePopupMenuItems()
        End Sub
        ''' <summary>
        ''' Single-key list. KeyColumn also sets m_keyColumn, which defaultListColumns checks to
        ''' drop the organisation, farm and paddock columns once the list is scoped.
        ''' </summary>
        Public Sub New(ByVal ListMode As ListModes, ByVal KeyCol As KeyCols, ByVal KeyID As Long)

            MyBase.New()

            If Not [Enum].IsDefined(GetType(ListModes), ListMode) Then
                Throw New Exception("Invalid ListMode")
            End If

            ' Stored before KeyColumn and the menu build. KeyColumn does not read the mode, but
            ' InitialisePopupMenuItems does.
            m_listMode = ListMode
            ' KeyColumn checks KeyCol and sets m_keyCol, m_keyColumn and m_keyID together. If it
            ' throws, the exception leaves the constructor and no menu is built.
            KeyColumn(KeyCol, KeyID)

            InitialisePopupMenuItems()
        End Sub
        ''' <summary>
        ''' Only the two SeasonYearID_* key columns are accepted here; any other KeyCol throws
        ''' before m_keyCol is set. Unlike KeyColumn, this does not set m_keyColumn or m_keyID; the
        ''' IDs go to their own fields, which only getListRows reads.
        ''' </summary>
        Public Sub New(ByVal ListMode As ListModes, ByVal KeyCol As KeyCols, ByVal KeyID As Long, ByVal KeyID2 As Long)

            MyBase.New()

            If Not [Enum].IsDefined(GetType(ListModes), ListMode) Then
                Throw New Exception("Invalid ListMode")
            End If

            m_listMode = ListMode

            ' Pair keys: KeyID is always the season year, and KeyID2 is the farm or the paddock
            ' depending on KeyCol. The pair goes to fields that only getListRows reads.
            Select Case KeyCol
                Case KeyCols.SeasonYearID_FarmID
                    ' CInt narrows the Long argument; a value outside the Integer range throws
                    ' OverflowException.
                    m_keySeasonYearID = CInt(KeyID)
                    ' Example: New(ListModes.Prelogged, KeyCols.SeasonYearID_FarmID, 5, 12) stores
                    ' season 5 and farm 12, and getListRows then appends " AND FarmID = 12 AND
                    ' SeasonYearID = 5".
                    m_keyFarmID = CInt(KeyID2)
                Case KeyCols.SeasonYearID_PaddockID
                    m_keySeasonYearID = CInt(KeyID)
                    m_keyPaddockID = CInt(KeyID2)
                Case Else
                    Throw New InvalidKeyColumnException(KeyCol)
            End Select
            ' Assigned only after the Select has accepted KeyCol and stored its IDs. A rejected
            ' key column therefore leaves no season key in place for getListRows.
            m_keyCol = KeyCol

            InitialisePopupMenuItems()
        End Sub
#End Region

#Region "Enums"
        ''' <summary>
        ''' Starts at 1, so an unset field's default of 0 is not a mode. getListRows reports 0 as
        ''' "Invalid ListMode (0)", and NodeName answers it with its Case Else text.
        ''' </summary>
        Public Enum ListModes
            Prelogged = 1
            Matched = 2
            Child = 3
        End Enum
        ''' <summary>
        ''' Values 5 and 6 are pair keys, and only the four-argument constructor fills their ID
        ''' fields. KeyColumn also accepts them and stores the member name through ToString, so
        ''' renaming a member changes the text kept in m_keyColumn.
        ''' </summary>
        Public Enum KeyCols
            LabTestID = 1
            LabTestPreloggedID = 2
            PaddockSectionID = 3
            PaddockID = 4
            SeasonYearID_FarmID = 5
            SeasonYearID_PaddockID = 6
        End Enum
#End Region

#Region "Properties"
        'public properties
        Public Sub KeyColumn(ByVal KeyCol As KeyCols, ByVal KeyID As Long)

            ' Same guard as the constructors: a KeyCols value outside 1 to 6 is refused before any
            ' key field changes.
            If Not [Enum].IsDefined(GetType(KeyCols), KeyCol) Then
                Throw New InvalidKeyColumnException(KeyCol)
            End If

            ' KeyColumn is public, so a list can be rescoped after construction. It sets the
            ' single-key fields but never m_keyFarmID, m_keyPaddockID or m_keySeasonYearID. Those
            ' stay as the four-argument constructor left them, or 0.
            m_keyCol = KeyCol
            ' ToString gives the enum member name; for example, KeyCols.PaddockID becomes
            ' "PaddockID". defaultListColumns only tests whether this string is empty.
            m_keyColumn = KeyCol.ToString
            ' Kept as a Long. getListRows joins it straight into the WHERE text, both for the
            ' Child parent filter and for the PaddockID filter.
            m_keyID = KeyID

        End Sub
        ''' <summary>
        ''' Matched and Child lists lose the default Add item. Users with limited access get only
        ''' that reduced default menu and none of the actions below.
        ''' </summary>
        Private Sub InitialisePopupMenuItems()

            ' Runs before the access check, so limited users also lose the Add item in Matched and
            ' Child lists. The Prelogged list keeps the inherited default menu.
            Select Case m_listMode
                Case ListModes.Matched, ListModes.Child
                    RemoveDefaultAddMenuItem()
            End Select


            ' The access flag is read once, when the node is built. A later change to the user's
            ' access does not change the menu of a node that already exists.
            If Not g_currentUserLimitedAccess Then
                Dim executing_assembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

                Select Case m_listMode
                    Case ListModes.Prelogged

                        ' Print SOF/SIF is bound to a handler taking the whole selected ID list;
                        ' every other action here takes a single node ID.
                        m_popupMenuItemCollection.Add(New PopupMenuItem("Print SOF/SIF", AddressOf executePrintSIFSOFMultiple, False, False, False, False, g_iconPrint, True, False, False, True))
                        ' Attach is offered only in the Prelogged list, whose rows have no lab
                        ' test yet. Matched and Child lists get Detach and the lab-result actions
                        ' instead.
                        m_popupMenuItemCollection.Add(New PopupMenuItem("Attach Lab Test", AddressOf executeAttachLabTest, False, False, True, False, g_iconLink, True, False, False, True))
                    Case ListModes.Matched, ListModes.Child
                        ' Preview and Print Lab Results call the same util method and differ only
                        ' in the Boolean they pass; see the two handlers below.
                        m_popupMenuItemCollection.Add(New PopupMenuItem("Preview Lab Results", AddressOf executePreviewLabTest, False, False, True, False, g_iconPreview, True, False, False, True))
                        ' The third argument is False only for the two Print SOF/SIF entries, the
                        ' ones bound to the list handler. The last argument is False here and for
                        ' Edit Lab Test, and True for the other entries in this mode.
                        m_popupMenuItemCollection.Add(New PopupMenuItem("Print Lab Results", AddressOf executePrintLabTest, False, False, True, False, g_iconPrint, True, False, False, False))
                        ' Same caption and handler as in Prelogged mode, so SOF/SIF printing works
                        ' on a multi-selection in every list mode.
                        m_popupMenuItemCollection.Add(New PopupMenuItem("Print SOF/SIF", AddressOf executePrintSIFSOFMultiple, False, False, False, False, g_iconPrint, True, False, False, True))
                        m_popupMenuItemCollection.Add(New PopupMenuItem("Detach Lab Test", AddressOf executeDetachLabTest, False, False, True, False, g_iconLinkbreak, True, False, False, True))
                        m_popupMenuItemCollection.Add(New PopupMenuItem("Edit Lab Test", AddressOf executeEditLabTest, False, False, True, False, g_iconLabTestModify, True, False, False, False))
                        ' The eighth argument is False only for this entry; every other item
                        ' passes True in that position.
                        m_popupMenuItemCollection.Add(New PopupMenuItem("Recommendation from Lab Test...", AddressOf executeLabTestEvaluation, False, False, True, False, g_iconRecommendation, False, False, False, True))
                End Select

            End If
        End Sub

        ''' <summary>
        ''' Hands the whole selection to the util's list overload, with True. The class's own
        ''' printSIFSOF, which groups the selection by purchase order, is not what this menu item
        ''' calls.
        ''' </summary>
        Private Sub executePrintSIFSOFMultiple(ExplorerNode As Explorer, IDCollection As List(Of Integer))
            ' Global. anchors the lookup at the root namespace, so a type named LabTest inside
            ' Data cannot capture the name.
            Global.SoilMate.LabTest.LabTestPreloggedUtil.PrintSIFSOF(IDCollection, True)
        End Sub

        Private Sub executePrintSIFSOF(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Global.SoilMate.LabTest.LabTestPreloggedUtil.PrintSIFSOF(NodeID, True)
        End Sub
        Private Sub executeAttachLabTest(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Global.SoilMate.LabTest.LabTestPreloggedUtil.AttachLabTest(NodeID, Nothing)
        End Sub
        ''' <summary>
        ''' Preview passes True to PrintLabTest and Print passes False; that Boolean is the only
        ''' difference between the two handlers.
        ''' </summary>
        Private Sub executePreviewLabTest(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Global.SoilMate.LabTest.LabTestPreloggedUtil.PrintLabTest(NodeID, True)

        End Sub
        Private Sub executePrintLabTest(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Global.SoilMate.LabTest.LabTestPreloggedUtil.PrintLabTest(NodeID, False)
        End Sub
        Private Sub executeDetachLabTest(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            ' NodeID is the selected node's key, which NodeKeyName makes LabTestPreloggedID. The
            ' util therefore receives a pre-logged sample ID, not a lab test ID.
            Global.SoilMate.LabTest.LabTestPreloggedUtil.DetachLabTest(NodeID)
        End Sub
        Private Sub executeEditLabTest(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
            Global.SoilMate.LabTest.LabTestPreloggedUtil.EditLabTest(NodeID)
        End Sub

        ''' <summary>
        ''' LabTestRecommendation is called on a new instance, whereas the other handlers call
        ''' members through the type name.
        ''' </summary>
        Private Sub executeLabTestEvaluation(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)

            ' The local variable has the same name as its type. The call below binds to this
            ' instance.
            Dim LabTestPreloggedUtil As New Global.SoilMate.LabTest.LabTestPreloggedUtil
            LabTestPreloggedUtil.LabTestRecommendation(NodeID)

        End Sub

#End Region

#Region "data interface"
        ''' <summary>
        ''' 0 in the unscoped constructor, otherwise a KeyCols value. It is private, while the other
        ''' key fields are protected. Only getListRows reads it.
        ''' </summary>
        Private m_keyCol As KeyCols
        ''' <summary>
        ''' Initial sort settings. updateSortColumn ignores new values and getListRows uses a fixed
        ''' ORDER BY, so nothing in this class changes or applies them.
        ''' </summary>
        Protected m_sortColumn As String = "DateModified"
        Protected m_sortSequence As SortSequences = SortSequences.Descending
        ''' <summary>
        ''' Assigned only in the constructors. The menu, NodeName, the columns, the query and the
        ''' child nodes all branch on it.
        ''' </summary>
        Protected m_listMode As ListModes

        'class data
        Protected m_labTestPreloggedID As Integer                           'int
        ''' <summary>
        ''' Nothing for a top-level sample. A Child list of parent P shows the rows whose value
        ''' equals P, ordered by Sequence.
        ''' </summary>
        Protected m_parentLabTestPreloggedID As Nullable(Of Integer)        'int
        ''' <summary>
        ''' Gives the order of rows within a Child list. addDetail resets it to 0, and getDetail
        ''' reads it with a strict cast.
        ''' </summary>
        Protected m_sequence As Integer                                     'int
        Protected m_description As String                                   'nvarchar(100)
        ''' <summary>
        ''' getColumnName returns this column, and it is the first column in every list mode.
        ''' </summary>
        Protected m_barcode As String                                       'nvarchar(20)
        ''' <summary>
        ''' When set, getChildNode adds a LabTest node for it. mergeDetail keeps this and
        ''' m_paddockSectionID mutually exclusive; the property setters do not.
        ''' </summary>
        Protected m_labTestID As Nullable(Of Integer)                       'int
        ''' <summary>
        ''' Cleared by mergeDetail whenever a lab test ID is specified. Otherwise it takes the
        ''' PaddockSectionID argument of the merge.
        ''' </summary>
        Protected m_paddockSectionID As Nullable(Of Integer)                'int
        Protected m_evaluationID As Nullable(Of Integer)                    'int
        Protected m_locationID As Nullable(Of Integer)                      'int
        Protected m_locationSoilID As Nullable(Of Integer)                  'int
        ''' <summary>
        ''' All three dates are Nullable(Of Date) and are sent as SqlDbType.DateTime, or as null
        ''' when Nothing.
        ''' </summary>
        Protected m_sampleDate As Nullable(Of Date)                         'datetime
        Protected m_plantingDate As Nullable(Of Date)                       'datetime
        Protected m_harvestDate As Nullable(Of Date)                       'datetime
        Protected m_sampleDepthFrom As Nullable(Of Decimal)                 'decimal
        Protected m_sampleDepthTo As Nullable(Of Decimal)                   'decimal
        Protected m_bulkDensity As Nullable(Of Decimal)                     'decimal
        Protected m_targetYield As Nullable(Of Decimal)                     'decimal
        Protected m_targetProtein As Nullable(Of Decimal)                   'decimal
        'UM1
        Protected m_pUm1PastPaddockCropID As Nullable(Of Integer)           'int
        'UM2
        Protected m_pUm2PastPaddockCropID As Nullable(Of Integer)           'int
        'UM3
        Protected m_pUm3PastPaddockCropID As Nullable(Of Integer)           'int
        'UM1
        Protected m_pUm1ManureTypeID As Nullable(Of Integer)                'int
        ''' <summary>
        ''' Each of the four manure slots is a type, application and rate triple. They are cleared,
        ''' loaded, merged and sent together, with the rate as Decimal(18,2).
        ''' </summary>
        Protected m_pUm1ManureApplicationID As Nullable(Of Integer)         'int
        Protected m_pUm1ManureRate As Nullable(Of Decimal)                  'decimal
        'UM2
        Protected m_pUm2ManureTypeID As Nullable(Of Integer)                'int
        Protected m_pUm2ManureApplicationID As Nullable(Of Integer)         'int
        Protected m_pUm2ManureRate As Nullable(Of Decimal)                  'decimal
        'UM3
        Protected m_pUm3ManureTypeID As Nullable(Of Integer)                'int
        Protected m_pUm3ManureApplicationID As Nullable(Of Integer)         'int
        Protected m_pUm3ManureRate As Nullable(Of Decimal)                  'decimal
        'UM4
        Protected m_pUm4ManureTypeID As Nullable(Of Integer)                'int
        Protected m_pUm4ManureApplicationID As Nullable(Of Integer)         'int
        Protected m_pUm4ManureRate As Nullable(Of Decimal)                  'decimal
        'client data
        Protected m_uniqueRefLocal As Guid                                  'uniqueidentifier
        ''' <summary>
        ''' Cotton crop type, compaction and preplant N are sent in both save modes, at indices 36
        ''' to 38 for Add and 37 to 39 for Edit.
        ''' </summary>
        Protected m_cottonCropTypeID As Nullable(Of Integer)                'int
        Protected m_cottonCompactionFactorID As Nullable(Of Integer)        'int
        Protected m_cottonNAppliedPreplant As Nullable(Of Integer)          'int

        'table specific
        Protected m_keyFarmID As Integer
        ''' <summary>
        ''' Integer fields, while KeyColumn's m_keyID is a Long. The four-argument constructor
        ''' narrows its Long arguments into these.
        ''' </summary>
        Protected m_keyPaddockID As Integer
        Protected m_keySeasonYearID As Integer
        Protected m_labID As Nullable(Of Integer)
        Protected m_testTypeID As Nullable(Of Integer)
        ''' <summary>
        ''' formDetail passes this value to frmPurchaseOrder. The PO-level checks further down take
        ''' a PO number as an argument and do not read this field.
        ''' </summary>
        Protected m_purchaseOrderNo As String
        ''' <summary>
        ''' The district and yield fields are not cleared by addDetail. They are loaded, merged and
        ''' sent at index 41 in Add and 40 in Edit.
        ''' </summary>
        Protected m_DistrictID As Nullable(Of Integer)
        Protected m_DistrictYieldPotential As Nullable(Of Decimal)
        Protected m_AvgBlockYield As Nullable(Of Decimal)
        Protected m_AdjustedYieldPotential As Nullable(Of Decimal)
        Protected m_NonTestedNitricK As Nullable(Of Decimal)
        'sugar
        Protected m_Sugar_CropClassID As Nullable(Of Integer)                 'int
        ''' <summary>
        ''' The properties drop the Sugar_ prefix; for example, PlantTypeID reads and writes
        ''' m_Sugar_PlantTypeID, while the column and parameter keep the prefix.
        ''' </summary>
        Protected m_Sugar_PlantTypeID As Nullable(Of Integer)                 'int
        Protected m_Sugar_LegumeCropID As Nullable(Of Integer)                 'int
        Protected m_LegumeCropHarvested As Nullable(Of Boolean)                 'bit
        Protected m_Sugar_DryMass_RateID As Nullable(Of Integer)                 'int
        Protected m_Irrigation As Nullable(Of Boolean)                 'bit
        Protected m_IrrigationVolume As Nullable(Of Decimal)                 'decimal
        Protected m_N_Concentration As Nullable(Of Decimal)                 'decimal
        Protected m_N_Estimate As Nullable(Of Decimal)                 'decimal
        Protected m_S_Concentration As Nullable(Of Decimal)                 'decimal
        Protected m_S_Estimate As Nullable(Of Decimal)                 'decimal
        Protected m_K_Concentration As Nullable(Of Decimal)                 'decimal
        Protected m_K_Estimate As Nullable(Of Decimal)                 'decimal
        Protected m_Sugar_MillByProductID As Nullable(Of Integer)                 'int
        Protected m_Sugar_MillByProduct_AppRate As Nullable(Of Decimal)                 'decimal
        ''' <summary>
        ''' Both GPS values are Doubles and are sent as SQL Float, so unlike the Decimal(18,2)
        ''' fields they are not cut to two decimal places.
        ''' </summary>
        Protected m_Longitude As Nullable(Of Double)
        Protected m_Latitude As Nullable(Of Double)

        'add 7.0.16 DT 4285
        Protected m_targetYieldLow As Nullable(Of Decimal)
        ''' <summary>
        ''' Low and high bounds stored beside TargetYield and TargetProtein. No ordering between
        ''' low, target and high is enforced in this class.
        ''' </summary>
        Protected m_targetProteinLow As Nullable(Of Decimal)
        Protected m_targetYieldHigh As Nullable(Of Decimal)
        Protected m_targetProteinHigh As Nullable(Of Decimal)

        'add 7.0.17
        Protected m_harvestIndexAvg As Nullable(Of Decimal)

        'add 7.0.36
        Protected m_overrideTransferEfficiency As Nullable(Of Decimal)
        ''' <summary>
        ''' A three-state flag: Nothing, True or False. It is sent as a Bit parameter, or as null
        ''' when Nothing.
        ''' </summary>
        Protected m_inCropN As Nullable(Of Boolean)

        'add 7.0.38
        Protected m_ZaddocksDays As Nullable(Of Integer)

        'd1007 TFS 25
        Protected m_CropInfo As String
        ''' <summary>
        ''' Starts as an empty list so getDetail can call Clear without a null check. The
        ''' AssociatedPaddocks setter can replace it, including with Nothing.
        ''' </summary>
        Protected m_PaddocksAssociated As New List(Of Integer)

        'add 7.1.14.b1
        Protected m_cottonPreviousCropFactorID As Nullable(Of Integer)    '        cottonPreviousCropFactorID  int  Checked
        ''' <summary>
        ''' The cotton factor fields are loaded in getDetail and sent in both save modes. addDetail
        ''' and mergeDetail leave them as they are, and their setters compare with compareObject.
        ''' </summary>
        Protected m_cottonProductionTypeID As Nullable(Of Integer)    '        cottonProductionTypeID  int  Checked
        Protected m_cottonSoilStructureFactorID As Nullable(Of Integer)    '        cottonSoilStructureFactorID  int  Checked
        Protected m_cottonSoilTypeFactorID As Nullable(Of Integer)    '        cottonSoilTypeFactorID  int  Checked
        ''' <summary>
        ''' Together with the two build-up periods below, these are read with the Decimal or Integer
        ''' converters in getDetail, not the Double converter used for the depths.
        ''' </summary>
        Protected m_cottonGreenManureFactorID As Nullable(Of Integer)
        Protected m_cottonBuildUpPeriod_P As Nullable(Of Decimal)
        Protected m_cottonBuildUpPeriod_K As Nullable(Of Decimal)
        ''' <summary>
        ''' Climate, sodium base saturation and exchangeable H sit at indices 79 to 81 in both save
        ''' modes.
        ''' </summary>
        Protected m_climateID As Nullable(Of Integer)
        Protected m_sodiumBaseSatPct As Nullable(Of Decimal)
        Protected m_exchHPct As Nullable(Of Decimal)

        'add 7.1.14.b7
        Protected m_targetOilLow As Nullable(Of Decimal)
        ''' <summary>
        ''' The three oil targets are the last fields that getDetail reads and the last parameters
        ''' sent, at indices 82 to 84.
        ''' </summary>
        Protected m_targetOil As Nullable(Of Decimal)
        Protected m_targetOilHigh As Nullable(Of Decimal)

        ''' <summary>
        ''' One LINQ data context per instance, opened on g_connectionString when the object is
        ''' built. formDetail, getDetail, printSIFSOF and poLoggedDiffType read through it,
        ''' separately from m_dataUtil and from any SqlTransaction passed to updateDetail or
        ''' deleteDetail.
        ''' </summary>
        Private _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
        ''' <summary>
        ''' Nothing until AddMode is read or set, or formDetail loads the stored PreLogTypeID.
        ''' </summary>
        Dim m_addMode As Nullable(Of Integer) = Nothing
        Protected m_printSIFSOF As PopupMenuItem

        ''' <summary>
        ''' These values are compared with the PreLogTypeID column in formDetail and
        ''' poLoggedDiffType, so the numbers must stay aligned with the stored data.
        ''' </summary>
        Enum PreLogAddMode
            SingleDepthMultiPaddock = 1
            MultiDepthSinglePaddock = 2
            SingleDepthMultiFarm = 3
        End Enum
        ''' <summary>
        ''' Typed as Nullable(Of Integer), not PreLogAddMode, so the setter accepts any Integer.
        ''' formDetail only recognises 1 and 3 and sends every other value to the purchase-order
        ''' form.
        ''' </summary>
        Public Overloads Property AddMode As Nullable(Of Integer)
            Get
                ' Reading the property stores the default MultiDepthSinglePaddock, so a later read
                ' of m_addMode sees 2, not Nothing. formDetail reads the field directly and does
                ' not get this default.
                If Not m_addMode.HasValue Then
                    ' Example: a fresh instance whose AddMode has never been set reads as 2 here.
                    ' If formDetail then finds no stored row, it opens frmPurchaseOrder.
                    m_addMode = PreLogAddMode.MultiDepthSinglePaddock
                End If
                Return m_addMode
            End Get
            Set(value As Nullable(Of Integer))
                ' Setting Nothing restores the unset state, so the next read returns 2 again.
                m_addMode = value
            End Set
        End Property

        ''' <summary>
        ''' 0 until loadDetail assigns nodeID or an Add save reads back the new identity value.
        ''' </summary>
        Public Overrides ReadOnly Property ID As Integer
            Get
                Return m_labTestPreloggedID
            End Get
        End Property
        Public Property ParentLabTestPreloggedID As Nullable(Of Integer)
            Get
                Return m_parentLabTestPreloggedID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                ' Every tracked setter follows this pattern: the helper decides equality, and only
                ' a real change sets m_modified. Setting the same value twice leaves a clean
                ' record clean.
                If Not compareNullableInteger(m_parentLabTestPreloggedID, Value) Then
                    m_parentLabTestPreloggedID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property Sequence As Integer
            Get
                Return m_sequence
            End Get
            Set(ByVal Value As Integer)
                ' A plain Integer comparison. Sequence is not nullable, so 0 is an ordinary value
                ' here.
                If Not (m_sequence = Value) Then
                    m_sequence = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property Description As String
            Get
                Return m_description
            End Get
            Set(ByVal Value As String)
                ' VB string comparison treats Nothing and "" as equal, so changing between them
                ' does not set m_modified. The same holds for Barcode and PurchaseOrderNo.
                If m_description <> Value Then
                    m_description = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property Barcode As String
            Get
                Return m_barcode
            End Get
            Set(ByVal Value As String)
                If m_barcode <> Value Then
                    m_barcode = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property LabTestID As Nullable(Of Integer)
            Get
                Return m_labTestID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                ' Changing the lab test here does not clear PaddockSectionID. Only mergeDetail
                ' enforces one link or the other.
                If Not compareNullableInteger(m_labTestID, Value) Then
                    m_labTestID = Value
                    m_modified = True
                End If
            End Set
        End Property
        ''' <summary>
        ''' isPONumberValid takes the lab as an argument and does not read this property.
        ''' </summary>
        Public Property LabID As Nullable(Of Integer)
            Get
                Return m_labID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_labID, Value) Then
                    m_labID = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property TestTypeID As Nullable(Of Integer)
            Get
                Return m_testTypeID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_testTypeID, Value) Then
                    m_testTypeID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property PurchaseOrderNo As String
            Get
                Return m_purchaseOrderNo
            End Get
            Set(ByVal Value As String)
                If m_purchaseOrderNo <> Value Then
                    m_purchaseOrderNo = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property DistrictID As Nullable(Of Integer)
            Get
                Return m_DistrictID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_DistrictID, Value) Then
                    m_DistrictID = Value
                    m_modified = True
                End If
            End Set
        End Property
        ''' <summary>
        ''' The Decimal setters use compareNullableDecimal, so an unchanged value such as 2.5 set
        ''' again leaves m_modified as it was.
        ''' </summary>
        Public Property AvgBlockYield As Nullable(Of Decimal)
            Get
                Return m_AvgBlockYield
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_AvgBlockYield, Value) Then
                    m_AvgBlockYield = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property DistrictYieldPotential As Nullable(Of Decimal)
            Get
                Return m_DistrictYieldPotential
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_DistrictYieldPotential, Value) Then
                    m_DistrictYieldPotential = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property AdjustedYieldPotential As Nullable(Of Decimal)
            Get
                Return m_AdjustedYieldPotential
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_AdjustedYieldPotential, Value) Then
                    m_AdjustedYieldPotential = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property NonTestedNitricK As Nullable(Of Decimal)
            Get
                Return m_NonTestedNitricK
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_NonTestedNitricK, Value) Then
                    m_NonTestedNitricK = Value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' The public name drops the Sugar_ prefix of the field, column and parameter.
        ''' </summary>
        Public Property CropClassID As Nullable(Of Integer)
            Get
                Return m_Sugar_CropClassID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_Sugar_CropClassID, Value) Then
                    m_Sugar_CropClassID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property PlantTypeID As Nullable(Of Integer)
            Get
                Return m_Sugar_PlantTypeID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_Sugar_PlantTypeID, Value) Then
                    m_Sugar_PlantTypeID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property LegumeCropID As Nullable(Of Integer)
            Get
                Return m_Sugar_LegumeCropID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_Sugar_LegumeCropID, Value) Then
                    m_Sugar_LegumeCropID = Value
                    m_modified = True
                End If
            End Set
        End Property
        ''' <summary>
        ''' The Boolean setters use compareNullableBoolean, so moving from Nothing to False counts
        ''' as a change whenever that helper treats the two as different.
        ''' </summary>
        Public Property LegumeCropHarvested As Nullable(Of Boolean)
            Get
                Return m_LegumeCropHarvested
            End Get
            Set(ByVal Value As Nullable(Of Boolean))
                If Not compareNullableBoolean(m_LegumeCropHarvested, Value) Then
                    m_LegumeCropHarvested = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property DryMassRateID As Nullable(Of Integer)
            Get
                Return m_Sugar_DryMass_RateID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_Sugar_DryMass_RateID, Value) Then
                    m_Sugar_DryMass_RateID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property Irrigation As Nullable(Of Boolean)
            Get
                Return m_Irrigation
            End Get
            Set(ByVal Value As Nullable(Of Boolean))
                If Not compareNullableBoolean(m_Irrigation, Value) Then
                    m_Irrigation = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property IrrigationVolume As Nullable(Of Decimal)
            Get
                Return m_IrrigationVolume
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_IrrigationVolume, Value) Then
                    m_IrrigationVolume = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property N_Concentration As Nullable(Of Decimal)
            Get
                Return m_N_Concentration
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_N_Concentration, Value) Then
                    m_N_Concentration = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property N_Estimate As Nullable(Of Decimal)
            Get
                Return m_N_Estimate
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_N_Estimate, Value) Then
                    m_N_Estimate = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property S_Concentration As Nullable(Of Decimal)
            Get
                Return m_S_Concentration
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_S_Concentration, Value) Then
                    m_S_Concentration = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property S_Estimate As Nullable(Of Decimal)
            Get
                Return m_S_Estimate
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_S_Estimate, Value) Then
                    m_S_Estimate = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property K_Concentration As Nullable(Of Decimal)
            Get
                Return m_K_Concentration
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_K_Concentration, Value) Then
                    m_K_Concentration = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property K_Estimate As Nullable(Of Decimal)
            Get
                Return m_K_Estimate
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_K_Estimate, Value) Then
                    m_K_Estimate = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property MillByProductID As Nullable(Of Integer)
            Get
                Return m_Sugar_MillByProductID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_Sugar_MillByProductID, Value) Then
                    m_Sugar_MillByProductID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property MillByProductAppRate As Nullable(Of Decimal)
            Get
                Return m_Sugar_MillByProduct_AppRate
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_Sugar_MillByProduct_AppRate, Value) Then
                    m_Sugar_MillByProduct_AppRate = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property LatitudeGPS As Nullable(Of Double)
            Get
                Return m_Latitude
            End Get
            Set(ByVal Value As Nullable(Of Double))
                ' Unlike the other setters, the GPS setters do not set m_modified, so a change to
                ' latitude or longitude alone leaves the record unmodified.
                m_Latitude = Value
            End Set
        End Property
        Public Property LongitudeGPS As Nullable(Of Double)
            Get
                Return m_Longitude
            End Get
            Set(ByVal Value As Nullable(Of Double))
                m_Longitude = Value
            End Set
        End Property
        Public Property AssociatedPaddocks As List(Of Integer)
            Get
                Return m_PaddocksAssociated
            End Get
            Set(ByVal Value As List(Of Integer))
                ' Stores the caller's list by reference without setting m_modified; later changes
                ' to that list are seen here.
                m_PaddocksAssociated = Value
            End Set
        End Property
        ''' <summary>
        ''' PaddockSectionID is one of the single-key KeyCols values, but getListRows adds no filter
        ''' for it.
        ''' </summary>
        Public Property PaddockSectionID As Nullable(Of Integer)
            Get
                Return m_paddockSectionID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_paddockSectionID, Value) Then
                    m_paddockSectionID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property EvaluationID As Nullable(Of Integer)
            Get
                Return m_evaluationID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_evaluationID, Value) Then
                    m_evaluationID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property LocationID As Nullable(Of Integer)
            Get
                Return m_locationID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_locationID, Value) Then
                    m_locationID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property LocationSoilID As Nullable(Of Integer)
            Get
                Return m_locationSoilID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_locationSoilID, Value) Then
                    m_locationSoilID = Value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' The date setters compare with compareNullableDate and mark the record modified only when
        ''' that helper reports a difference.
        ''' </summary>
        Public Property SampleDate As Nullable(Of Date)
            Get
                Return m_sampleDate
            End Get
            Set(ByVal Value As Nullable(Of Date))
                If Not compareNullableDate(m_sampleDate, Value) Then
                    m_sampleDate = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property PlantingDate As Nullable(Of Date)
            Get
                Return m_plantingDate
            End Get
            Set(ByVal Value As Nullable(Of Date))
                If Not compareNullableDate(m_plantingDate, Value) Then
                    m_plantingDate = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property HarvestDate As Nullable(Of Date)
            Get
                Return m_harvestDate
            End Get
            Set(ByVal Value As Nullable(Of Date))
                If Not compareNullableDate(m_harvestDate, Value) Then
                    m_harvestDate = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property SampleDepthFrom As Nullable(Of Decimal)
            Get
                Return m_sampleDepthFrom
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_sampleDepthFrom, Value) Then
                    m_sampleDepthFrom = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property SampleDepthTo As Nullable(Of Decimal)
            Get
                Return m_sampleDepthTo
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_sampleDepthTo, Value) Then
                    m_sampleDepthTo = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property BulkDensity As Nullable(Of Decimal)
            Get
                Return m_bulkDensity
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_bulkDensity, Value) Then
                    m_bulkDensity = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property TargetYield As Nullable(Of Decimal)
            Get
                Return m_targetYield
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_targetYield, Value) Then
                    m_targetYield = Value
                    m_modified = True
                End If
            End Set
        End Property

        'add 7.0.16 DT 4285
        Public Property TargetProtein As Nullable(Of Decimal)
            Get
                Return m_targetProtein
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_targetProtein, Value) Then
                    m_targetProtein = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property TargetYieldLow As Nullable(Of Decimal)
            Get
                Return m_targetYieldLow
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_targetYieldLow, Value) Then
                    m_targetYieldLow = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property TargetProteinLow As Nullable(Of Decimal)
            Get
                Return m_targetProteinLow
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_targetProteinLow, Value) Then
                    m_targetProteinLow = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property TargetYieldHigh As Nullable(Of Decimal)
            Get
                Return m_targetYieldHigh
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_targetYieldHigh, Value) Then
                    m_targetYieldHigh = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property TargetProteinHigh As Nullable(Of Decimal)
            Get
                Return m_targetProteinHigh
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_targetProteinHigh, Value) Then
                    m_targetProteinHigh = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property TargetOilLow As Nullable(Of Decimal)
            Get
                Return m_targetOilLow
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_targetOilLow, Value) Then
                    m_targetOilLow = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property TargetOil As Nullable(Of Decimal)
            Get
                Return m_targetOil
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_targetOil, Value) Then
                    m_targetOil = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property TargetOilHigh As Nullable(Of Decimal)
            Get
                Return m_targetOilHigh
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_targetOilHigh, Value) Then
                    m_targetOilHigh = Value
                    m_modified = True
                End If
            End Set
        End Property


        'add 7.0.17
        Public Property HarvestIndexAvg As Nullable(Of Decimal)
            Get
                Return m_harvestIndexAvg
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_harvestIndexAvg, Value) Then
                    m_harvestIndexAvg = Value
                    m_modified = True
                End If
            End Set
        End Property

        'add 7.0.36
        Public Property OverrideNTransferEfficiency As Nullable(Of Decimal)
            Get
                Return m_overrideTransferEfficiency
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_overrideTransferEfficiency, Value) Then
                    m_overrideTransferEfficiency = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property InCropN As Nullable(Of Boolean)
            Get
                Return m_inCropN
            End Get
            Set(ByVal Value As Nullable(Of Boolean))
                If Not compareNullableBoolean(m_inCropN, Value) Then
                    m_inCropN = Value
                    m_modified = True
                End If
            End Set
        End Property

        'add 7.0.38
        Public Property ZaddocksDays As Nullable(Of Integer)
            Get
                Return m_ZaddocksDays
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_ZaddocksDays, Value) Then
                    m_ZaddocksDays = Value
                    m_modified = True
                End If
            End Set
        End Property

        'd1007 TFS 25
        Public Property CropInfo As String
            Get
                Return m_CropInfo
            End Get
            Set(ByVal value As String)
                ' Uses compareObject rather than the <> test used for Description, Barcode and
                ' PurchaseOrderNo; the cotton, climate and percentage properties below do the
                ' same.
                If Not compareObject(m_CropInfo, value) Then
                    m_CropInfo = value
                    m_modified = True
                End If
            End Set
        End Property


        ''' <summary>
        ''' The property names keep underscores that match the column and parameter names, unlike
        ''' the older cotton properties above.
        ''' </summary>
        Public Property Cotton_PreviousCrop_FactorID As Nullable(Of Integer)
            Get
                Return m_cottonPreviousCropFactorID
            End Get
            Set(ByVal value As Nullable(Of Integer))
                If Not compareObject(m_cottonPreviousCropFactorID, value) Then
                    m_cottonPreviousCropFactorID = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property Cotton_ProductionTypeID As Nullable(Of Integer)
            Get
                Return m_cottonProductionTypeID
            End Get
            Set(ByVal value As Nullable(Of Integer))
                If Not compareObject(m_cottonProductionTypeID, value) Then
                    m_cottonProductionTypeID = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property Cotton_SoilStructure_FactorID As Nullable(Of Integer)
            Get
                Return m_cottonSoilStructureFactorID
            End Get
            Set(ByVal value As Nullable(Of Integer))
                If Not compareObject(m_cottonSoilStructureFactorID, value) Then
                    m_cottonSoilStructureFactorID = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property Cotton_SoilType_FactorID As Nullable(Of Integer)
            Get
                Return m_cottonSoilTypeFactorID
            End Get
            Set(ByVal value As Nullable(Of Integer))
                If Not compareObject(m_cottonSoilTypeFactorID, value) Then
                    m_cottonSoilTypeFactorID = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property Cotton_GreenManure_FactorID As Nullable(Of Integer)
            Get
                Return m_cottonGreenManureFactorID
            End Get
            Set(ByVal value As Nullable(Of Integer))
                If Not compareObject(m_cottonGreenManureFactorID, value) Then
                    m_cottonGreenManureFactorID = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property Cotton_BuildUp_Period_P As Nullable(Of Decimal)
            Get
                Return m_cottonBuildUpPeriod_P
            End Get
            Set(ByVal value As Nullable(Of Decimal))
                If Not compareObject(m_cottonBuildUpPeriod_P, value) Then
                    m_cottonBuildUpPeriod_P = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property Cotton_BuildUp_Period_K As Nullable(Of Decimal)
            Get
                Return m_cottonBuildUpPeriod_K
            End Get
            Set(ByVal value As Nullable(Of Decimal))
                If Not compareObject(m_cottonBuildUpPeriod_K, value) Then
                    m_cottonBuildUpPeriod_K = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ClimateID As Nullable(Of Integer)
            Get
                Return m_climateID
            End Get
            Set(ByVal value As Nullable(Of Integer))
                If Not compareObject(m_climateID, value) Then
                    m_climateID = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property SodiumBaseSatPct As Nullable(Of Decimal)
            Get
                Return m_sodiumBaseSatPct
            End Get
            Set(ByVal value As Nullable(Of Decimal))
                If Not compareObject(m_sodiumBaseSatPct, value) Then
                    m_sodiumBaseSatPct = value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property ExchHPct As Nullable(Of Decimal)
            Get
                Return m_exchHPct
            End Get
            Set(ByVal value As Nullable(Of Decimal))
                If Not compareObject(m_exchHPct, value) Then
                    m_exchHPct = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property PUm1PastPaddockCropID As Nullable(Of Integer)
            Get
                Return m_pUm1PastPaddockCropID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_pUm1PastPaddockCropID, Value) Then
                    m_pUm1PastPaddockCropID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property PUm2PastPaddockCropID As Nullable(Of Integer)
            Get
                Return m_pUm2PastPaddockCropID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_pUm2PastPaddockCropID, Value) Then
                    m_pUm2PastPaddockCropID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property PUm3PastPaddockCropID As Nullable(Of Integer)
            Get
                Return m_pUm3PastPaddockCropID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_pUm3PastPaddockCropID, Value) Then
                    m_pUm3PastPaddockCropID = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property PUm1ManureTypeID As Nullable(Of Integer)
            Get
                Return m_pUm1ManureTypeID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_pUm1ManureTypeID, Value) Then
                    m_pUm1ManureTypeID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property PUm1ManureApplicationID As Nullable(Of Integer)
            Get
                Return m_pUm1ManureApplicationID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_pUm1ManureApplicationID, Value) Then
                    m_pUm1ManureApplicationID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property PUm1ManureRate As Nullable(Of Decimal)
            Get
                Return m_pUm1ManureRate
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_pUm1ManureRate, Value) Then
                    m_pUm1ManureRate = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property PUm2ManureTypeID As Nullable(Of Integer)
            Get
                Return m_pUm2ManureTypeID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_pUm2ManureTypeID, Value) Then
                    m_pUm2ManureTypeID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property PUm2ManureApplicationID As Nullable(Of Integer)
            Get
                Return m_pUm2ManureApplicationID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_pUm2ManureApplicationID, Value) Then
                    m_pUm2ManureApplicationID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property PUm2ManureRate As Nullable(Of Decimal)
            Get
                Return m_pUm2ManureRate
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_pUm2ManureRate, Value) Then
                    m_pUm2ManureRate = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property PUm3ManureTypeID As Nullable(Of Integer)
            Get
                Return m_pUm3ManureTypeID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_pUm3ManureTypeID, Value) Then
                    m_pUm3ManureTypeID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property PUm3ManureApplicationID As Nullable(Of Integer)
            Get
                Return m_pUm3ManureApplicationID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_pUm3ManureApplicationID, Value) Then
                    m_pUm3ManureApplicationID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property PUm3ManureRate As Nullable(Of Decimal)
            Get
                Return m_pUm3ManureRate
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_pUm3ManureRate, Value) Then
                    m_pUm3ManureRate = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property PUm4ManureTypeID As Nullable(Of Integer)
            Get
                Return m_pUm4ManureTypeID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_pUm4ManureTypeID, Value) Then
                    m_pUm4ManureTypeID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property PUm4ManureApplicationID As Nullable(Of Integer)
            Get
                Return m_pUm4ManureApplicationID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_pUm4ManureApplicationID, Value) Then
                    m_pUm4ManureApplicationID = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property PUm4ManureRate As Nullable(Of Decimal)
            Get
                Return m_pUm4ManureRate
            End Get
            Set(ByVal Value As Nullable(Of Decimal))
                If Not compareNullableDecimal(m_pUm4ManureRate, Value) Then
                    m_pUm4ManureRate = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property UniqueRefLocal As Guid
            Get
                Return m_uniqueRefLocal
            End Get
            Set(ByVal Value As Guid)
                ' Guid is a value type, so the comparison never sees a null. After addDetail the
                ' field holds Guid.Empty.
                If Not compareObject(m_uniqueRefLocal, Value) Then
                    m_uniqueRefLocal = Value
                    m_modified = True
                End If
            End Set
        End Property
        Public Property CottonCropTypeID As Nullable(Of Integer)
            Get
                Return m_cottonCropTypeID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_cottonCropTypeID, Value) Then
                    m_cottonCropTypeID = Value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property CottonCompactionFactorID As Nullable(Of Integer)
            Get
                Return m_cottonCompactionFactorID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_cottonCompactionFactorID, Value) Then
                    m_cottonCompactionFactorID = Value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' Stored as an Integer amount. It is read with convToNullableInteger and sent as
        ''' SqlDbType.Int.
        ''' </summary>
        Public Property CottonNAppliedPreplant As Nullable(Of Integer)
            Get
                Return m_cottonNAppliedPreplant
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                If Not compareNullableInteger(m_cottonNAppliedPreplant, Value) Then
                    m_cottonNAppliedPreplant = Value
                    m_modified = True
                End If
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Returns Nothing when loading fails, with m_lastError set. Otherwise the form type
        ''' follows the stored PreLogTypeID: 1 and 3 get their own detail forms, while 2, an unknown
        ''' value or a null type opens frmPurchaseOrder on the sample's order (blank in Add mode, so
        ''' a new order).
        ''' </summary>
        Public Overrides Function formDetail(editMode As EditModes, nodeID As Long) As Form
            ' loadDetail fills this instance's fields and sets m_editMode. If it fails,
            ' m_lastError already holds the reason and the outer Else returns Nothing.
            If loadDetail(editMode, nodeID) Then
                ' A new util is created for each call. The forms for modes 1 and 3 receive it; the
                ' purchase-order form does not.
                Dim labTestPreloggedUtil As New Global.SoilMate.LabTest.LabTestPreloggedUtil
                ' Loads the record a second time through the util, passing this instance. On
                ' failure the util's LastError is copied so the caller sees why.
                If Not labTestPreloggedUtil.LoadLabTestPrelogged(editMode, m_labTestPreloggedID, Me, True, False) Then
                    m_lastError = labTestPreloggedUtil.LastError
                    Return Nothing
                End If
                ' In Add mode there is no row for the ID, so myPre is Nothing and whatever AddMode
                ' the caller set decides the form.
                Dim myPre = (From x In _smDB.LabTestPreloggeds Where x.LabTestPreloggedID = Me.m_labTestPreloggedID Select x).FirstOrDefault
                ' In Edit mode a missing row would already have failed in getDetail, so myPre is
                ' Nothing here in practice only for Add.
                If Not myPre Is Nothing Then
                    ' A null PreLogTypeID makes m_addMode Nothing, and the Select below then falls
                    ' through to Case Else.
                    m_addMode = myPre.PreLogTypeID
                End If
                ' Example: a stored PreLogTypeID of 3 opens frmDetailLabTestPrelogged3, while 2 or
                ' NULL opens frmPurchaseOrder.
                Select Case m_addMode
                    Case PreLogAddMode.SingleDepthMultiPaddock
                        Return New frmDetailLabTestPrelogged1(labTestPreloggedUtil)
                    Case PreLogAddMode.SingleDepthMultiFarm
                        Return New frmDetailLabTestPrelogged3(labTestPreloggedUtil)
                    Case Else
                        ' This form receives only the PO number, not this instance or the util, so
                        ' it works from the PO rather than from this sample's fields.
                        Return New frmPurchaseOrder(m_purchaseOrderNo)
                End Select

            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' The Long nodeID is narrowed into the Integer ID field. Any mode other than Add or Edit
        ''' fails with an error message rather than throwing.
        ''' </summary>
        Public Overrides Function loadDetail(editMode As EditModes, nodeID As Long) As Boolean

            ' m_editMode is stored even for an invalid mode. A later updateDetail then refuses
            ' with its own "Invalid update mode" message.
            m_editMode = editMode
            ' Assigned before addDetail or getDetail runs, because getDetail queries by this
            ' field. In Add mode it stays as passed until a save replaces it.
            m_labTestPreloggedID = nodeID
            Select Case m_editMode

                Case EditModes.Add
                    ' addDetail never touches the database, so an Add load always succeeds.
                    Return addDetail()
                Case EditModes.Edit
                    Return getDetail()
                Case Else
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Clears the fields below for a new record and leaves m_modified False, so only later
        ''' property sets mark it changed. Fields not listed here (district, sugar, GPS, harvest
        ''' index, N transfer, ZaddocksDays, CropInfo, cotton factor, climate and associated
        ''' paddocks) keep their current values. On a fresh instance those are Nothing or empty.
        ''' </summary>
        Private Function addDetail() As Boolean

            ' The parent is cleared, so a new record starts as a top-level sample unless a caller
            ' sets ParentLabTestPreloggedID.
            m_parentLabTestPreloggedID = Nothing
            m_sequence = 0
            m_description = ""
            m_barcode = ""
            m_labTestID = Nothing
            m_paddockSectionID = Nothing
            m_evaluationID = Nothing
            m_locationID = Nothing
            m_locationSoilID = Nothing
            ' The three dates reset to Nothing, which updateDetail sends as a null value.
            m_sampleDate = Nothing
            m_plantingDate = Nothing
            m_harvestDate = Nothing
            m_sampleDepthFrom = Nothing
            m_sampleDepthTo = Nothing
            m_bulkDensity = Nothing
            m_targetYield = Nothing
            m_targetProtein = Nothing

            'added
            m_targetYieldLow = Nothing
            m_targetProteinLow = Nothing
            m_targetYieldHigh = Nothing
            m_targetProteinHigh = Nothing
            'UM1
            m_pUm1PastPaddockCropID = Nothing
            'UM2
            m_pUm2PastPaddockCropID = Nothing
            'UM3
            m_pUm3PastPaddockCropID = Nothing
            'UM1
            m_pUm1ManureTypeID = Nothing
            m_pUm1ManureApplicationID = Nothing
            m_pUm1ManureRate = Nothing
            'UM2
            m_pUm2ManureTypeID = Nothing
            m_pUm2ManureApplicationID = Nothing
            m_pUm2ManureRate = Nothing
            'UM3
            m_pUm3ManureTypeID = Nothing
            m_pUm3ManureApplicationID = Nothing
            m_pUm3ManureRate = Nothing
            'UM4
            m_pUm4ManureTypeID = Nothing
            m_pUm4ManureApplicationID = Nothing
            m_pUm4ManureRate = Nothing

            ' Guid is a value type, so Nothing here is Guid.Empty rather than a null reference.
            m_uniqueRefLocal = Nothing

            ' The audit fields are cleared as well; getDetail fills them from the row on an Edit
            ' load.
            m_dateCreated = Nothing
            m_dateModified = Nothing
            ' With no row version, only the Add branch of updateDetail suits this instance,
            ' because the Edit branch sends m_updateVer as @UpdateVer.
            m_updateVer = Nothing

            ' The cotton crop type, compaction and preplant fields are cleared here, unlike the
            ' newer cotton factor fields, which addDetail leaves as they are.
            m_cottonCropTypeID = Nothing
            m_cottonCompactionFactorID = Nothing
            m_cottonNAppliedPreplant = Nothing

            'table specific
            m_labID = Nothing
            m_testTypeID = Nothing
            ' Purchase order starts as "" rather than Nothing, matching what getDetail does for a
            ' null column.
            m_purchaseOrderNo = ""

            'add 7.1.14.b7
            m_targetOilLow = Nothing
            m_targetOil = Nothing
            m_targetOilHigh = Nothing

            'reset modified flag
            m_modified = False

            ' Always True; loadDetail passes the result straight back to its caller.
            Return True

        End Function
        ''' <summary>
        ''' Needs exactly one row. Zero rows (ID not found) and more than one row both fail with the
        ''' count in m_lastError.
        ''' </summary>
        Private Function getDetail() As Boolean

            ' A Nothing table means the read failed, and the data util's error is copied. An empty
            ' table goes on to the row-count check instead.
            Dim myTable As DataTable = m_dataUtil.getData("LabTestPrelogged", "LabTestPreloggedID", m_labTestPreloggedID)
            If myTable Is Nothing Then
                m_lastError = m_dataUtil.lastError
                getDetail = False
            Else

                'should only be one record returned
                If myTable.Rows.Count <> 1 Then
                    ' Example: an ID with no row gives "Unexpected number of records returned 0",
                    ' and a duplicated ID gives the count found.
                    m_lastError = "Unexpected number of records returned " & myTable.Rows.Count
                    getDetail = False
                Else

                    'get first row
                    Dim myRow As DataRow = myTable.Rows(0)

                    Try
                        ' Fields are assigned one by one. If a later column fails, the Catch
                        ' leaves the fields read so far replaced and the rest holding their old
                        ' values, with m_modified unchanged.
                        m_parentLabTestPreloggedID = convToNullableInteger(myRow("ParentLabTestPreloggedID"))
                        ' These CType casts throw InvalidCastException on DBNull, so a null
                        ' Sequence, Description or Barcode fails the whole load through the Catch
                        ' below. A column missing from the table fails the same way.
                        m_sequence = CType(myRow("Sequence"), Integer)
                        m_description = CType(myRow("Description"), String)
                        m_barcode = CType(myRow("Barcode"), String)
                        m_labTestID = convToNullableInteger(myRow("LabTestID"))
                        m_paddockSectionID = convToNullableInteger(myRow("PaddockSectionID"))
                        m_evaluationID = convToNullableInteger(myRow("EvaluationID"))
                        m_locationID = convToNullableInteger(myRow("LocationID"))
                        m_locationSoilID = convToNullableInteger(myRow("LocationSoilID"))
                        m_sampleDate = convToNullableDate(myRow("SampleDate"))
                        m_plantingDate = convToNullableDate(myRow("PlantingDate"))
                        m_harvestDate = convToNullableDate(myRow("HarvestDate"))
                        m_sampleDepthFrom = convToNullableDouble(myRow("SampleDepthFrom"))
                        m_sampleDepthTo = convToNullableDouble(myRow("SampleDepthTo"))
                        m_bulkDensity = convToNullableDouble(myRow("BulkDensity"))
                        m_targetYield = convToNullableDouble(myRow("TargetYield"))
                        m_targetProtein = convToNullableDouble(myRow("TargetProtein"))

                        'added
                        m_targetYieldLow = convToNullableDouble(myRow("TargetYieldLow"))
                        m_targetProteinLow = convToNullableDouble(myRow("TargetProteinLow"))
                        m_targetYieldHigh = convToNullableDouble(myRow("TargetYieldHigh"))
                        m_targetProteinHigh = convToNullableDouble(myRow("TargetProteinHigh"))

                        'add 7.0.17
                        m_harvestIndexAvg = convToNullableDouble(myRow("HarvestIndexAvg"))

                        'add 7.0.36
                        m_overrideTransferEfficiency = convToNullableDouble(myRow("OverrideNTransferEfficiency"))

                        m_inCropN = convToNullableBoolean(myRow("InCropN"))
                        m_ZaddocksDays = convToNullableInteger(myRow("ZaddocksDays"))
                        ' The second argument, "", is what convString returns for CropInfo when
                        ' the column gives no text.
                        m_CropInfo = convString(myRow("CropInfo"), "")

                        m_cottonPreviousCropFactorID = convToNullableInteger(myRow("Cotton_PreviousCrop_FactorID"))
                        m_cottonProductionTypeID = convToNullableInteger(myRow("Cotton_ProductionTypeID"))
                        m_cottonSoilStructureFactorID = convToNullableInteger(myRow("Cotton_SoilStructure_FactorID"))
                        m_cottonSoilTypeFactorID = convToNullableInteger(myRow("Cotton_SoilType_FactorID"))
                        m_cottonGreenManureFactorID = convToNullableInteger(myRow("Cotton_GreenManure_FactorID"))
                        ' The build-up periods use the Decimal converter, unlike the depth, target
                        ' and percentage columns, which go through the Double one.
                        m_cottonBuildUpPeriod_P = convToNullableDecimal(myRow("Cotton_BuildUp_Period_P"))
                        m_cottonBuildUpPeriod_K = convToNullableDecimal(myRow("Cotton_BuildUp_Period_K"))
                        m_climateID = convToNullableInteger(myRow("ClimateID"))

                        m_sodiumBaseSatPct = convToNullableDouble(myRow("SodiumBaseSatPct"))
                        m_exchHPct = convToNullableDouble(myRow("ExchHPct"))

                        'UM1
                        m_pUm1PastPaddockCropID = convToNullableInteger(myRow("PUm1PastPaddockCropID"))
                        'UM2
                        m_pUm2PastPaddockCropID = convToNullableInteger(myRow("PUm2PastPaddockCropID"))
                        'UM3
                        m_pUm3PastPaddockCropID = convToNullableInteger(myRow("PUm3PastPaddockCropID"))
                        'UM1
                        m_pUm1ManureTypeID = convToNullableInteger(myRow("PUm1ManureTypeID"))
                        m_pUm1ManureApplicationID = convToNullableInteger(myRow("PUm1ManureApplicationID"))
                        m_pUm1ManureRate = convToNullableDouble(myRow("PUm1ManureRate"))
                        'UM2
                        m_pUm2ManureTypeID = convToNullableInteger(myRow("PUm2ManureTypeID"))
                        m_pUm2ManureApplicationID = convToNullableInteger(myRow("PUm2ManureApplicationID"))
                        m_pUm2ManureRate = convToNullableDouble(myRow("PUm2ManureRate"))
                        'UM3
                        m_pUm3ManureTypeID = convToNullableInteger(myRow("PUm3ManureTypeID"))
                        m_pUm3ManureApplicationID = convToNullableInteger(myRow("PUm3ManureApplicationID"))
                        m_pUm3ManureRate = convToNullableDouble(myRow("PUm3ManureRate"))
                        'UM4
                        m_pUm4ManureTypeID = convToNullableInteger(myRow("PUm4ManureTypeID"))
                        m_pUm4ManureApplicationID = convToNullableInteger(myRow("PUm4ManureApplicationID"))
                        m_pUm4ManureRate = convToNullableDouble(myRow("PUm4ManureRate"))

                        ' Read without null conversion; DBNull here also ends in the Catch below.
                        m_uniqueRefLocal = myRow("UniqueRefLocal")

                        ' Assigned directly from the row into the base-class audit fields.
                        ' DateModified later feeds the list order, but updateDetail sends its own
                        ' time instead.
                        m_dateCreated = myRow("DateCreated")
                        m_dateModified = myRow("DateModified")
                        ' The row version is kept so that an Edit save can send it back as
                        ' @UpdateVer.
                        m_updateVer = myRow("UpdateVer")

                        m_cottonCropTypeID = convToNullableInteger(myRow("CottonCropTypeID"))
                        m_cottonCompactionFactorID = convToNullableInteger(myRow("CottonCompactionFactorID"))
                        m_cottonNAppliedPreplant = convToNullableInteger(myRow("CottonNAppliedPreplant"))

                        'table specific
                        m_labID = convToNullableInteger(myRow("LabID"))
                        m_testTypeID = convToNullableInteger(myRow("TestTypeID"))
                        ' A null purchase order becomes "", so code comparing PurchaseOrderNo sees
                        ' an empty string rather than Nothing after a load.
                        If myRow("PurchaseOrderNo") IsNot DBNull.Value Then
                            m_purchaseOrderNo = CType(myRow("PurchaseOrderNo"), String)
                        Else
                            m_purchaseOrderNo = ""
                        End If
                        ' The district, yield and sugar fields below are read after the PO, so a
                        ' failure here leaves the PO already replaced.
                        m_DistrictID = convToNullableInteger(myRow("DistrictID"))
                        m_DistrictYieldPotential = convToNullableDecimal(myRow("DistrictYieldPotential"))
                        m_AvgBlockYield = convToNullableDecimal(myRow("AvgBlockYield"))
                        m_AdjustedYieldPotential = convToNullableDecimal(myRow("AdjustedYieldPotential"))

                        'sugar
                        m_Sugar_CropClassID = convToNullableInteger(myRow("Sugar_CropClassID"))
                        m_Sugar_PlantTypeID = convToNullableInteger(myRow("Sugar_PlantTypeID"))
                        m_Sugar_LegumeCropID = convToNullableInteger(myRow("Sugar_LegumeCropID"))
                        m_LegumeCropHarvested = convToNullableBoolean(myRow("LegumeCropHarvested"))
                        m_Sugar_DryMass_RateID = convToNullableInteger(myRow("Sugar_DryMass_RateID"))
                        m_Irrigation = convToNullableBoolean(myRow("Irrigation"))
                        m_IrrigationVolume = convToNullableDecimal(myRow("IrrigationVolume"))
                        m_N_Concentration = convToNullableDecimal(myRow("N_Concentration"))
                        m_S_Concentration = convToNullableDecimal(myRow("S_Concentration"))
                        m_K_Concentration = convToNullableDecimal(myRow("K_Concentration"))
                        m_N_Estimate = convToNullableDecimal(myRow("N_Estimate"))
                        m_S_Estimate = convToNullableDecimal(myRow("S_Estimate"))
                        m_K_Estimate = convToNullableDecimal(myRow("K_Estimate"))
                        m_Sugar_MillByProductID = convToNullableInteger(myRow("Sugar_MillByProductID"))
                        m_Sugar_MillByProduct_AppRate = convToNullableDecimal(myRow("Sugar_MillByProduct_AppRate"))
                        m_NonTestedNitricK = convToNullableDecimal(myRow("NonTestedNitricK"))

                        ' The columns carry a GPS suffix that the fields do not.
                        m_Longitude = convToNullableDouble(myRow("LongitudeGPS"))
                        m_Latitude = convToNullableDouble(myRow("LatitudeGPS"))

                        ' Cleared first so a reload does not append duplicates. The paddock IDs
                        ' come through the LINQ context, not m_dataUtil, so they can differ from
                        ' the row above if the data changes between the two reads.
                        m_PaddocksAssociated.Clear()
                        ' ToList runs the query at once, before the loop copies the IDs into the
                        ' existing list object. Anyone holding that list sees the new contents.
                        Dim ListOfPaddockIDs = (From x In _smDB.LabTestPreloggedPaddocks Where x.LabTestPreloggedID = Me.m_labTestPreloggedID Select x.PaddockID).ToList
                        For Each Paddock In ListOfPaddockIDs
                            m_PaddocksAssociated.Add(Paddock)
                        Next

                        'add 7.1.14.b7
                        m_targetOilLow = convToNullableDouble(myRow("TargetOilLow"))
                        ' TargetOil and TargetOilHigh come after the paddock refresh. A failure
                        ' here reports the load as failed even though the associated paddocks were
                        ' already reloaded.
                        m_targetOil = convToNullableDouble(myRow("TargetOil"))
                        m_targetOilHigh = convToNullableDouble(myRow("TargetOilHigh"))

                        'reset modified flag
                        m_modified = False

                        ' VB lets the function name act as the result variable. The final Return
                        ' reads whichever value the branches assigned.
                        getDetail = True
                    Catch ex As Exception
                        ' Any exception is reported with this prefix, including a DBNull cast
                        ' error, so the message does not always mean a missing column.
                        m_lastError = "Invalid column - " & ex.Message
                        getDetail = False
                    End Try
                End If
            End If


            Return getDetail
        End Function
        ''' <summary>
        ''' Callers must run loadDetail or mergeDetail first, so that m_editMode and, in Edit mode,
        ''' the row version are set. Add returns the new ID in m_labTestPreloggedID.
        ''' </summary>
        Public Overrides Function updateDetail(Optional transaction As SqlClient.SqlTransaction = Nothing) As Boolean

            Dim mySP As String = ""
            Dim myLog As String = ""

            Select Case m_editMode

                Case EditModes.Add
                    mySP = "sp_LabTestPrelogged_Add"
                Case EditModes.Edit
                    mySP = "sp_LabTestPrelogged_Update"
                Case Else
                    m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                    Return False
            End Select

            ' myLog is built but not written anywhere in this method.
            myLog = myLog & mySP & " "
            ' Checked after the mode is known but before any parameter is built.
            If Not validateDetail() Then
                Return False
            End If

            ' VB array bounds are inclusive: 85 slots, 0 to 84. Each branch below fills its own
            ' indices, and a repeated index would overwrite the earlier parameter.
            Dim myParams(84) As SqlClient.SqlParameter
            ' Assigned in both valid modes. The first Select has already returned False for any
            ' other mode.
            Dim idParam As SqlClient.SqlParameter = Nothing

            Select Case m_editMode

                Case EditModes.Add
                    ' In Add mode the ID is an output parameter, read back after the procedure
                    ' succeeds. In Edit mode the current ID is sent as input.
                    idParam = AddNewSQLParameter("@LabTestPreloggedID", SqlDbType.Int, ParameterDirection.Output)
                Case EditModes.Edit
                    idParam = AddNewSQLParameter("@LabTestPreloggedID", m_labTestPreloggedID, SqlDbType.Int)
            End Select


            ' Index 0 holds the ID in both modes, as output for Add and as input for Edit.
            myParams(0) = idParam

            ' 0 is sent as NULL like Nothing. The Prelogged and Matched lists select only rows
            ' where ParentLabTestPreloggedID is NULL, so a stored 0 would drop the row from both
            ' lists.
            If m_parentLabTestPreloggedID Is Nothing OrElse m_parentLabTestPreloggedID = 0 Then
                'add 7.0.14 fix null vs 0  
                myParams(1) = AddNewSQLParameter("@ParentLabTestPreloggedID", DBNull.Value, SqlDbType.Int)
            Else
                myParams(1) = AddNewSQLParameter("@ParentLabTestPreloggedID", NullableIntToNull(m_parentLabTestPreloggedID), SqlDbType.Int)
            End If

            ' Sequence is sent as it is, with no null conversion, because the field is a plain
            ' Integer.
            myParams(2) = AddNewSQLParameter("@Sequence", m_sequence, SqlDbType.Int)
            ' Parameter sizes cap the text sent: Description 100, Barcode 20, PurchaseOrderNo 20,
            ' CropInfo 500. ADO.NET sends at most that many characters.
            myParams(3) = AddNewSQLParameter("@Description", m_description, SqlDbType.VarChar, 100)
            myParams(4) = AddNewSQLParameter("@Barcode", m_barcode, SqlDbType.VarChar, 20)
            myParams(5) = AddNewSQLParameter("@LabTestID", NullableIntToNull(m_labTestID), SqlDbType.Int)
            myParams(6) = AddNewSQLParameter("@LabID", NullableIntToNull(m_labID), SqlDbType.Int)
            myParams(7) = AddNewSQLParameter("@TestTypeID", NullableIntToNull(m_testTypeID), SqlDbType.Int)
            myParams(8) = AddNewSQLParameter("@PurchaseOrderNo", m_purchaseOrderNo, SqlDbType.VarChar, 20)
            myParams(9) = AddNewSQLParameter("@PaddockSectionID", NullableIntToNull(m_paddockSectionID), SqlDbType.Int)
            myParams(10) = AddNewSQLParameter("@EvaluationID", NullableIntToNull(m_evaluationID), SqlDbType.Int)
            myParams(11) = AddNewSQLParameter("@LocationID", NullableIntToNull(m_locationID), SqlDbType.Int)
            myParams(12) = AddNewSQLParameter("@LocationSoilID", NullableIntToNull(m_locationSoilID), SqlDbType.Int)
            myParams(13) = AddNewSQLParameter("@SampleDate", NullableDateToNull(m_sampleDate), SqlDbType.DateTime)
            myParams(14) = AddNewSQLParameter("@PlantingDate", NullableDateToNull(m_plantingDate), SqlDbType.DateTime)
            myParams(15) = AddNewSQLParameter("@HarvestDate", NullableDateToNull(m_harvestDate), SqlDbType.DateTime)
            ' Decimals go as Decimal(18,2), so only two decimal places reach the database; a depth
            ' such as 10.125 cannot be kept exactly.
            myParams(16) = AddNewSQLParameter("@SampleDepthFrom", NullableDecimalToNull(m_sampleDepthFrom), SqlDbType.Decimal, 18, 2)
            myParams(17) = AddNewSQLParameter("@SampleDepthTo", NullableDecimalToNull(m_sampleDepthTo), SqlDbType.Decimal, 18, 2)
            myParams(18) = AddNewSQLParameter("@BulkDensity", NullableDecimalToNull(m_bulkDensity), SqlDbType.Decimal, 18, 2)
            myParams(19) = AddNewSQLParameter("@TargetYield", NullableDecimalToNull(m_targetYield), SqlDbType.Decimal, 18, 2)
            myParams(20) = AddNewSQLParameter("@TargetProtein", NullableDecimalToNull(m_targetProtein), SqlDbType.Decimal, 18, 2)
            myParams(21) = AddNewSQLParameter("@PUm1PastPaddockCropID", NullableIntToNull(m_pUm1PastPaddockCropID), SqlDbType.Int)
            ' Indices 21 to 35 hold the three past crops and the four manure triples, in the same
            ' order in both modes.
            myParams(22) = AddNewSQLParameter("@PUm2PastPaddockCropID", NullableIntToNull(m_pUm2PastPaddockCropID), SqlDbType.Int)
            myParams(23) = AddNewSQLParameter("@PUm3PastPaddockCropID", NullableIntToNull(m_pUm3PastPaddockCropID), SqlDbType.Int)
            myParams(24) = AddNewSQLParameter("@PUm1ManureTypeID", NullableIntToNull(m_pUm1ManureTypeID), SqlDbType.Int)
            myParams(25) = AddNewSQLParameter("@PUm1ManureApplicationID", NullableIntToNull(m_pUm1ManureApplicationID), SqlDbType.Int)
            myParams(26) = AddNewSQLParameter("@PUm1ManureRate", NullableDecimalToNull(m_pUm1ManureRate), SqlDbType.Decimal, 18, 2)
            myParams(27) = AddNewSQLParameter("@PUm2ManureTypeID", NullableIntToNull(m_pUm2ManureTypeID), SqlDbType.Int)
            myParams(28) = AddNewSQLParameter("@PUm2ManureApplicationID", NullableIntToNull(m_pUm2ManureApplicationID), SqlDbType.Int)
            myParams(29) = AddNewSQLParameter("@PUm2ManureRate", NullableDecimalToNull(m_pUm2ManureRate), SqlDbType.Decimal, 18, 2)
            myParams(30) = AddNewSQLParameter("@PUm3ManureTypeID", NullableIntToNull(m_pUm3ManureTypeID), SqlDbType.Int)
            myParams(31) = AddNewSQLParameter("@PUm3ManureApplicationID", NullableIntToNull(m_pUm3ManureApplicationID), SqlDbType.Int)
            myParams(32) = AddNewSQLParameter("@PUm3ManureRate", NullableDecimalToNull(m_pUm3ManureRate), SqlDbType.Decimal, 18, 2)
            myParams(33) = AddNewSQLParameter("@PUm4ManureTypeID", NullableIntToNull(m_pUm4ManureTypeID), SqlDbType.Int)
            myParams(34) = AddNewSQLParameter("@PUm4ManureApplicationID", NullableIntToNull(m_pUm4ManureApplicationID), SqlDbType.Int)
            myParams(35) = AddNewSQLParameter("@PUm4ManureRate", NullableDecimalToNull(m_pUm4ManureRate), SqlDbType.Decimal, 18, 2)

            ' The two branches put the same fields at different indices. Add has no @UpdateVer and
            ' sends @UniqueRefLocal; Edit sends @UpdateVer and never @UniqueRefLocal, so the
            ' stored reference is fixed at creation.
            Select Case m_editMode

                Case EditModes.Add
                    ' From index 36 on, the modes differ by one slot. Add puts the cotton trio at
                    ' 36 to 38, and Edit puts it at 37 to 39 after @UpdateVer.
                    myParams(36) = AddNewSQLParameter("@CottonCropTypeID", NullableIntToNull(m_cottonCropTypeID), SqlDbType.Int)
                    myParams(37) = AddNewSQLParameter("@CottonCompactionFactorID", NullableIntToNull(m_cottonCompactionFactorID), SqlDbType.Int)
                    myParams(38) = AddNewSQLParameter("@CottonNAppliedPreplant", NullableIntToNull(m_cottonNAppliedPreplant), SqlDbType.Int)
                    myParams(39) = AddNewSQLParameter("@UniqueRefLocal", guidToNull(m_uniqueRefLocal), SqlDbType.UniqueIdentifier)
                    ' The saved DateModified is always the current UTC time; m_dateModified,
                    ' including a value set by mergeDetail or UpdateDateModified, is not sent.
                    myParams(40) = AddNewSQLParameter("@DateModified", Date.UtcNow, SqlDbType.DateTime)

                    ' Example: @DistrictID is myParams(41) in Add and myParams(40) in Edit. A new
                    ' parameter must be added to both branches without reusing an index.
                    myParams(41) = AddNewSQLParameter("@DistrictID", NullableIntToNull(m_DistrictID), SqlDbType.Int)
                    myParams(42) = AddNewSQLParameter("@DistrictYieldPotential", NullableDecimalToNull(m_DistrictYieldPotential), SqlDbType.Decimal, 18, 2)
                    myParams(43) = AddNewSQLParameter("@AvgBlockYield", NullableDecimalToNull(m_AvgBlockYield), SqlDbType.Decimal, 18, 2)
                    myParams(44) = AddNewSQLParameter("@AdjustedYieldPotential", NullableDecimalToNull(m_AdjustedYieldPotential), SqlDbType.Decimal, 18, 2)
                    myParams(45) = AddNewSQLParameter("@NonTestedNitricK", NullableDecimalToNull(m_NonTestedNitricK), SqlDbType.Decimal, 18, 2)

                    'sugar
                    myParams(46) = AddNewSQLParameter("@Sugar_CropClassID", NullableIntToNull(m_Sugar_CropClassID), SqlDbType.Int)
                    myParams(47) = AddNewSQLParameter("@Sugar_PlantTypeID", NullableIntToNull(m_Sugar_PlantTypeID), SqlDbType.Int)
                    myParams(48) = AddNewSQLParameter("@Sugar_LegumeCropID", NullableIntToNull(m_Sugar_LegumeCropID), SqlDbType.Int)
                    myParams(49) = AddNewSQLParameter("@LegumeCropHarvested", NullableBoolToNull(m_LegumeCropHarvested), SqlDbType.Bit)
                    myParams(50) = AddNewSQLParameter("@Sugar_DryMass_RateID", NullableIntToNull(m_Sugar_DryMass_RateID), SqlDbType.Int)
                    myParams(51) = AddNewSQLParameter("@Irrigation", NullableBoolToNull(m_Irrigation), SqlDbType.Bit)
                    myParams(52) = AddNewSQLParameter("@IrrigationVolume", NullableDecimalToNull(m_IrrigationVolume), SqlDbType.Decimal, 18, 2)
                    myParams(53) = AddNewSQLParameter("@N_Concentration", NullableDecimalToNull(m_N_Concentration), SqlDbType.Decimal, 18, 2)
                    myParams(54) = AddNewSQLParameter("@N_Estimate", NullableDecimalToNull(m_N_Estimate), SqlDbType.Decimal, 18, 2)
                    myParams(55) = AddNewSQLParameter("@S_Concentration", NullableDecimalToNull(m_S_Concentration), SqlDbType.Decimal, 18, 2)
                    myParams(56) = AddNewSQLParameter("@S_Estimate", NullableDecimalToNull(m_S_Estimate), SqlDbType.Decimal, 18, 2)
                    myParams(57) = AddNewSQLParameter("@K_Concentration", NullableDecimalToNull(m_K_Concentration), SqlDbType.Decimal, 18, 2)
                    myParams(58) = AddNewSQLParameter("@K_Estimate", NullableDecimalToNull(m_K_Estimate), SqlDbType.Decimal, 18, 2)
                    myParams(59) = AddNewSQLParameter("@Sugar_MillByProductID", NullableIntToNull(m_Sugar_MillByProductID), SqlDbType.Int)
                    myParams(60) = AddNewSQLParameter("@Sugar_MillByProduct_AppRate", NullableDecimalToNull(m_Sugar_MillByProduct_AppRate), SqlDbType.Decimal, 18, 2)

                    ' Latitude and longitude are at 61 and 62 in Add, and at 60 and 61 in Edit,
                    ' where @DateModified comes after them at 62.
                    myParams(61) = AddNewSQLParameter("@LatitudeGPS", NullableDoubleToNull(m_Latitude), SqlDbType.Float)
                    myParams(62) = AddNewSQLParameter("@LongitudeGPS", NullableDoubleToNull(m_Longitude), SqlDbType.Float)

                    'add 7.0.16 DT 4285
                    myParams(63) = AddNewSQLParameter("@TargetYieldLow", NullableDecimalToNull(m_targetYieldLow), SqlDbType.Decimal, 18, 2)
                    myParams(64) = AddNewSQLParameter("@TargetYieldHigh", NullableDecimalToNull(m_targetYieldHigh), SqlDbType.Decimal, 18, 2)
                    myParams(65) = AddNewSQLParameter("@TargetProteinLow", NullableDecimalToNull(m_targetProteinLow), SqlDbType.Decimal, 18, 2)
                    myParams(66) = AddNewSQLParameter("@TargetProteinHigh", NullableDecimalToNull(m_targetProteinHigh), SqlDbType.Decimal, 18, 2)

                    'add 7.0.17
                    myParams(67) = AddNewSQLParameter("@HarvestIndexAvg", NullableDecimalToNull(m_harvestIndexAvg), SqlDbType.Decimal, 18, 2)

                    'add 7.0.36
                    myParams(68) = AddNewSQLParameter("@OverrideNTransferEfficiency", NullableDecimalToNull(m_overrideTransferEfficiency), SqlDbType.Decimal, 18, 2)
                    myParams(69) = AddNewSQLParameter("@InCropN", NullableBoolToNull(m_inCropN), SqlDbType.Bit)

                    'add 7.0.38
                    myParams(70) = AddNewSQLParameter("@ZaddocksDays", NullableIntToNull(m_ZaddocksDays), SqlDbType.Int)

                    'add 7.1.14.b1
                    myParams(71) = AddNewSQLParameter("@CropInfo", stringToNull(m_CropInfo), SqlDbType.VarChar, 500)
                    'add 7.3.28TFS3843
                    myParams(72) = AddNewSQLParameter("@Cotton_PreviousCrop_FactorID", NullableIntToNull(m_cottonPreviousCropFactorID), SqlDbType.Int)
                    ' From 63 to 84 both branches use the same indices, so across the two modes
                    ' every slot from 0 to 84 is filled.
                    myParams(73) = AddNewSQLParameter("@Cotton_ProductionTypeID", NullableIntToNull(m_cottonProductionTypeID), SqlDbType.Int)
                    myParams(74) = AddNewSQLParameter("@Cotton_SoilStructure_FactorID", NullableIntToNull(m_cottonSoilStructureFactorID), SqlDbType.Int)
                    myParams(75) = AddNewSQLParameter("@Cotton_SoilType_FactorID", NullableIntToNull(m_cottonSoilTypeFactorID), SqlDbType.Int)
                    myParams(76) = AddNewSQLParameter("@Cotton_GreenManure_FactorID", NullableIntToNull(m_cottonGreenManureFactorID), SqlDbType.Int)
                    myParams(77) = AddNewSQLParameter("@Cotton_BuildUp_Period_P", NullableDecimalToNull(m_cottonBuildUpPeriod_P), SqlDbType.Decimal, 18, 2)
                    myParams(78) = AddNewSQLParameter("@Cotton_BuildUp_Period_K", NullableDecimalToNull(m_cottonBuildUpPeriod_K), SqlDbType.Decimal, 18, 2)
                    myParams(79) = AddNewSQLParameter("@ClimateID", NullableIntToNull(m_climateID), SqlDbType.Int)
                    myParams(80) = AddNewSQLParameter("@SodiumBaseSatPct", NullableDecimalToNull(m_sodiumBaseSatPct), SqlDbType.Decimal, 18, 2)
                    myParams(81) = AddNewSQLParameter("@ExchHPct", NullableDecimalToNull(m_exchHPct), SqlDbType.Decimal, 18, 2)


                    'add 7.1.14.b7
                    myParams(82) = AddNewSQLParameter("@TargetOilLow", NullableDecimalToNull(m_targetOilLow), SqlDbType.Decimal, 18, 2)
                    ' The oil targets are the last of the 85 parameters; a new parameter needs the
                    ' array bound raised first.
                    myParams(83) = AddNewSQLParameter("@TargetOil", NullableDecimalToNull(m_targetOil), SqlDbType.Decimal, 18, 2)
                    myParams(84) = AddNewSQLParameter("@TargetOilHigh", NullableDecimalToNull(m_targetOilHigh), SqlDbType.Decimal, 18, 2)

                Case EditModes.Edit

                    ' Row version from getDetail; Edit depends on getDetail having run on this
                    ' instance first.
                    myParams(36) = AddNewSQLParameter("@UpdateVer", m_updateVer, SqlDbType.Timestamp)
                    ' The cotton trio is shifted one slot later than in Add because @UpdateVer
                    ' takes index 36.
                    myParams(37) = AddNewSQLParameter("@CottonCropTypeID", NullableIntToNull(m_cottonCropTypeID), SqlDbType.Int)
                    myParams(38) = AddNewSQLParameter("@CottonCompactionFactorID", NullableIntToNull(m_cottonCompactionFactorID), SqlDbType.Int)
                    myParams(39) = AddNewSQLParameter("@CottonNAppliedPreplant", NullableIntToNull(m_cottonNAppliedPreplant), SqlDbType.Int)

                    myParams(40) = AddNewSQLParameter("@DistrictID", NullableIntToNull(m_DistrictID), SqlDbType.Int)
                    myParams(41) = AddNewSQLParameter("@DistrictYieldPotential", NullableDecimalToNull(m_DistrictYieldPotential), SqlDbType.Decimal, 18, 2)
                    myParams(42) = AddNewSQLParameter("@AvgBlockYield", NullableDecimalToNull(m_AvgBlockYield), SqlDbType.Decimal, 18, 2)
                    myParams(43) = AddNewSQLParameter("@AdjustedYieldPotential", NullableDecimalToNull(m_AdjustedYieldPotential), SqlDbType.Decimal, 18, 2)
                    myParams(44) = AddNewSQLParameter("@NonTestedNitricK", NullableDecimalToNull(m_NonTestedNitricK), SqlDbType.Decimal, 18, 2)

                    'sugar
                    myParams(45) = AddNewSQLParameter("@Sugar_CropClassID", NullableIntToNull(m_Sugar_CropClassID), SqlDbType.Int)
                    myParams(46) = AddNewSQLParameter("@Sugar_PlantTypeID", NullableIntToNull(m_Sugar_PlantTypeID), SqlDbType.Int)
                    myParams(47) = AddNewSQLParameter("@Sugar_LegumeCropID", NullableIntToNull(m_Sugar_LegumeCropID), SqlDbType.Int)
                    myParams(48) = AddNewSQLParameter("@LegumeCropHarvested", NullableBoolToNull(m_LegumeCropHarvested), SqlDbType.Bit)
                    myParams(49) = AddNewSQLParameter("@Sugar_DryMass_RateID", NullableIntToNull(m_Sugar_DryMass_RateID), SqlDbType.Int)
                    myParams(50) = AddNewSQLParameter("@Irrigation", NullableBoolToNull(m_Irrigation), SqlDbType.Bit)
                    myParams(51) = AddNewSQLParameter("@IrrigationVolume", NullableDecimalToNull(m_IrrigationVolume), SqlDbType.Decimal, 18, 2)
                    myParams(52) = AddNewSQLParameter("@N_Concentration", NullableDecimalToNull(m_N_Concentration), SqlDbType.Decimal, 18, 2)
                    myParams(53) = AddNewSQLParameter("@N_Estimate", NullableDecimalToNull(m_N_Estimate), SqlDbType.Decimal, 18, 2)
                    myParams(54) = AddNewSQLParameter("@S_Concentration", NullableDecimalToNull(m_S_Concentration), SqlDbType.Decimal, 18, 2)
                    myParams(55) = AddNewSQLParameter("@S_Estimate", NullableDecimalToNull(m_S_Estimate), SqlDbType.Decimal, 18, 2)
                    myParams(56) = AddNewSQLParameter("@K_Concentration", NullableDecimalToNull(m_K_Concentration), SqlDbType.Decimal, 18, 2)
                    myParams(57) = AddNewSQLParameter("@K_Estimate", NullableDecimalToNull(m_K_Estimate), SqlDbType.Decimal, 18, 2)
                    myParams(58) = AddNewSQLParameter("@Sugar_MillByProductID", NullableIntToNull(m_Sugar_MillByProductID), SqlDbType.Int)
                    myParams(59) = AddNewSQLParameter("@Sugar_MillByProduct_AppRate", NullableDecimalToNull(m_Sugar_MillByProduct_AppRate), SqlDbType.Decimal, 18, 2)

                    myParams(60) = AddNewSQLParameter("@LatitudeGPS", NullableDoubleToNull(m_Latitude), SqlDbType.Float)
                    myParams(61) = AddNewSQLParameter("@LongitudeGPS", NullableDoubleToNull(m_Longitude), SqlDbType.Float)

                    ' Edit sends the same UTC timestamp rule as Add, here at index 62.
                    myParams(62) = AddNewSQLParameter("@DateModified", Date.UtcNow, SqlDbType.DateTime)

                    'add 7.0.16 DT 4285
                    myParams(63) = AddNewSQLParameter("@TargetYieldLow", NullableDecimalToNull(m_targetYieldLow), SqlDbType.Decimal, 18, 2)
                    myParams(64) = AddNewSQLParameter("@TargetYieldHigh", NullableDecimalToNull(m_targetYieldHigh), SqlDbType.Decimal, 18, 2)
                    myParams(65) = AddNewSQLParameter("@TargetProteinLow", NullableDecimalToNull(m_targetProteinLow), SqlDbType.Decimal, 18, 2)
                    myParams(66) = AddNewSQLParameter("@TargetProteinHigh", NullableDecimalToNull(m_targetProteinHigh), SqlDbType.Decimal, 18, 2)

                    'add 7.0.17
                    myParams(67) = AddNewSQLParameter("@HarvestIndexAvg", NullableDecimalToNull(m_harvestIndexAvg), SqlDbType.Decimal, 18, 2)

                    'add 7.0.36
                    myParams(68) = AddNewSQLParameter("@OverrideNTransferEfficiency", NullableDecimalToNull(m_overrideTransferEfficiency), SqlDbType.Decimal, 18, 2)
                    myParams(69) = AddNewSQLParameter("@InCropN", NullableBoolToNull(m_inCropN), SqlDbType.Bit)

                    'add 7.0.38
                    myParams(70) = AddNewSQLParameter("@ZaddocksDays", NullableIntToNull(m_ZaddocksDays), SqlDbType.Int)

                    'add 7.1.14.b1
                    myParams(71) = AddNewSQLParameter("@CropInfo", stringToNull(m_CropInfo), SqlDbType.VarChar, 500)
                    'add 7.3.28TFS3843
                    myParams(72) = AddNewSQLParameter("@Cotton_PreviousCrop_FactorID", NullableIntToNull(m_cottonPreviousCropFactorID), SqlDbType.Int)
                    myParams(73) = AddNewSQLParameter("@Cotton_ProductionTypeID", NullableIntToNull(m_cottonProductionTypeID), SqlDbType.Int)
                    myParams(74) = AddNewSQLParameter("@Cotton_SoilStructure_FactorID", NullableIntToNull(m_cottonSoilStructureFactorID), SqlDbType.Int)
                    myParams(75) = AddNewSQLParameter("@Cotton_SoilType_FactorID", NullableIntToNull(m_cottonSoilTypeFactorID), SqlDbType.Int)
                    myParams(76) = AddNewSQLParameter("@Cotton_GreenManure_FactorID", NullableIntToNull(m_cottonGreenManureFactorID), SqlDbType.Int)
                    myParams(77) = AddNewSQLParameter("@Cotton_BuildUp_Period_P", NullableDecimalToNull(m_cottonBuildUpPeriod_P), SqlDbType.Decimal, 18, 2)
                    myParams(78) = AddNewSQLParameter("@Cotton_BuildUp_Period_K", NullableDecimalToNull(m_cottonBuildUpPeriod_K), SqlDbType.Decimal, 18, 2)
                    myParams(79) = AddNewSQLParameter("@ClimateID", NullableIntToNull(m_climateID), SqlDbType.Int)
                    myParams(80) = AddNewSQLParameter("@SodiumBaseSatPct", NullableDecimalToNull(m_sodiumBaseSatPct), SqlDbType.Decimal, 18, 2)
                    myParams(81) = AddNewSQLParameter("@ExchHPct", NullableDecimalToNull(m_exchHPct), SqlDbType.Decimal, 18, 2)

                    'add 7.1.14.b7
                    myParams(82) = AddNewSQLParameter("@TargetOilLow", NullableDecimalToNull(m_targetOilLow), SqlDbType.Decimal, 18, 2)
                    myParams(83) = AddNewSQLParameter("@TargetOil", NullableDecimalToNull(m_targetOil), SqlDbType.Decimal, 18, 2)
                    myParams(84) = AddNewSQLParameter("@TargetOilHigh", NullableDecimalToNull(m_targetOilHigh), SqlDbType.Decimal, 18, 2)

            End Select


            Try

                ' All 85 parameters go to the procedure named by mySP, together with the caller's
                ' transaction, if any.
                If m_dataUtil.executeSP(mySP, myParams, transaction) Then
                    Select Case m_editMode

                        Case EditModes.Add
                            ' CInt on a NULL output value throws. The Catch then returns False
                            ' even though the procedure has already run.
                            m_labTestPreloggedID = CInt(idParam.Value)
                    End Select
                    ' Edit returns True with the ID unchanged. Add has replaced it with the new
                    ' identity value by this point.
                    Return True
                Else
                    ' A False from executeSP leaves its error in the data util, and it is copied
                    ' here for the caller.
                    m_lastError = m_dataUtil.lastError
                    Return False
                End If

            Catch ex As Exception
                ' Catches exceptions from executeSP as well as from reading the output ID.
                m_lastError = ex.Message
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Returns True for every record, so updateDetail never stops at validation.
        ''' </summary>
        Private Function validateDetail() As Boolean
            Return True
        End Function
        ''' <summary>
        ''' Prints once per distinct purchase order among the selected IDs. For each PO it prints
        ''' the first row the database returns with that PO, which need not be one of the selected
        ''' IDs. Example: IDs 5 and 6 on PO "A" and ID 9 on PO "B" give two prints. Always returns
        ''' True.
        ''' </summary>
        Public Function printSIFSOF(IDCollection As List(Of Integer), Optional transaction As SqlClient.SqlTransaction = Nothing) As Boolean
            ' idList holds the same list reference. The Contains in the query below becomes an SQL
            ' IN list built from its values.
            Dim idList = IDCollection
            ' Distinct is applied to the PO numbers of the selected rows, so each purchase order
            ' is handled once however many of its rows were selected.
            Dim SQESelect = (From x In _smDB.LabTestPreloggeds Where idList.Contains(x.LabTestPreloggedID) Select x.PurchaseOrderNo).Distinct.ToList
            Dim firstIDs As List(Of Integer) = New List(Of Integer)

            For Each PONo In SQESelect
                ' Returns 0 when no row matches, and that 0 is still added to the print list.
                Dim firstID = (From x In _smDB.LabTestPreloggeds Where x.PurchaseOrderNo = PONo Select x.LabTestPreloggedID).FirstOrDefault
                Try
                    firstIDs.Add(firstID)
                Catch ex As Exception

                End Try

            Next


            ' Each ID goes to the util's single-ID overload, so there is one print for each
            ' distinct purchase order.
            For Each ID As Integer In firstIDs
                Global.SoilMate.LabTest.LabTestPreloggedUtil.PrintSIFSOF(ID, True)
            Next

            Return True

        End Function
        ''' <summary>
        ''' All IDs are validated before anything is deleted, so a refusal or a "No" on any one
        ''' cancels the whole batch.
        ''' </summary>
        Public Overrides Function deleteDetail(IDCollection As List(Of Integer), Optional transaction As SqlClient.SqlTransaction = Nothing) As Boolean

            ' Every ID is checked before anything is deleted, and each check may show its own
            ' prompt.
            For Each id As Integer In IDCollection
                If Not validateDeleteDetail(id) Then
                    Return False
                End If
            Next

            ' Child IDs are gathered before the delete procedure runs: the confirmation text says
            ' associated rows go with their parent, and afterwards a query by parent ID would find
            ' nothing. An exception here ends the gathering silently and the deletes still run.
            Dim PreLogsDeleted As New List(Of Integer)
            Try
                For Each id As Integer In IDCollection
                    ' The same lookup that validateDeleteDetail ran for its prompt, run again to
                    ' collect the children's IDs.
                    Dim myTable As DataTable = m_dataUtil.getData("LabTestPrelogged", "ParentLabTestPreloggedID", id)
                    If myTable.Rows.Count > 0 Then
                        For Each row As DataRow In myTable.Rows
                            ' The lower-case name still finds the column, because DataRow lookup
                            ' by name falls back to a case-insensitive match.
                            PreLogsDeleted.Add(row("labtestpreloggedid"))
                        Next
                    End If
                Next
            Catch ex As Exception

            End Try

            For Each id As Integer In IDCollection

                ' ID 0 is skipped.
                If id <> 0 Then

                    Dim myParams(1) As SqlClient.SqlParameter

                    myParams(0) = New SqlClient.SqlParameter("@LabTestPreloggedID", id)
                    ' @ForceDelete is always False from this method.
                    myParams(1) = New SqlClient.SqlParameter("@ForceDelete", False)

                    ' Stops at the first failed delete; rows already deleted in this loop stay
                    ' deleted unless the caller's transaction is rolled back.
                    If Not m_dataUtil.executeSP("sp_LabTestPrelogged_Delete", myParams, transaction) Then
                        m_lastError = m_dataUtil.lastError
                        Return False
                    End If
                End If
            Next

            Try
                For Each ID As Integer In PreLogsDeleted
                    ' Appends the child IDs to the caller's own list, so after the call
                    ' IDCollection also holds the deleted children.
                    IDCollection.Add(ID)
                Next
                ' Parents and children go to sendDeletionToCornerPost together. Any exception from
                ' this step is swallowed, and the method still returns True.
                sendDeletionToCornerPost("LabTestPrelogged", IDCollection)
            Catch ex As Exception

            End Try


            ' Returns True even when collecting child IDs or sending the deletion notice failed,
            ' because both steps swallow their exceptions.
            Return True

        End Function
        ''' <summary>
        ''' Resets m_lastError so the caller can tell a refusal or cancel from an earlier error. Any
        ''' row in vw_LabTest_Prelogged_Recommendation blocks the delete outright.
        ''' </summary>
        Private Function validateDeleteDetail(ID As Integer) As Boolean


            m_lastError = ""

            'test for recommendations
            Dim myTable As DataTable = m_dataUtil.getData("vw_LabTest_Prelogged_Recommendation", "LabTestPreloggedID", ID)
            ' The recommendation check comes first, so a sample with recommendations is refused
            ' without any prompt about its associated rows.
            If myTable Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            Else
                If myTable.Rows.Count > 0 Then
                    m_lastError = "Unable to delete Pre-logged Lab Test/s because one or more Recommendations exist for this Lab Test Pre-logged."
                    Return False
                End If
            End If

            'test for associated
            myTable = m_dataUtil.getData("LabTestPrelogged", "ParentLabTestPreloggedID", ID)
            ' A read failure on either check refuses the delete with the data util's error, so an
            ' unreadable ID blocks the whole batch.
            If myTable Is Nothing Then
                m_lastError = m_dataUtil.lastError
                Return False
            Else
                If myTable.Rows.Count > 0 Then
                    Dim question As String = "Associated Pre-logged Lab Test details exist for this Pre-logged Lab Test/s, these details will be deleted." & vbNewLine
                    question &= "Select ""No"" to cancel the delete." & vbNewLine
                    question &= "Select ""Yes"" to continue and delete All Pre-logged Lab Test details."
                    ' Asked once for each selected ID that has associated rows, so a multi-select
                    ' can raise several prompts; the first "No" cancels the whole delete.
                    If MessageBox.Show(question, ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        ' The cancel text is set so the caller can show why nothing was deleted.
                        m_lastError = "Operation canceled by User."
                        Return False
                    End If
                End If
            End If

            Return True

        End Function

#Region "instantiating from explorer"
        ''' <summary>
        ''' Case Else is reached only for an m_listMode outside 1 to 3, which the constructors
        ''' reject.
        ''' </summary>
        Public Overrides ReadOnly Property NodeName() As String
            Get
                Select Case m_listMode
                    Case ListModes.Prelogged
                        Return "Logged Sample"
                    Case ListModes.Matched
                        Return "Matched Lab Test"
                    Case ListModes.Child
                        Return "Associated Sample"
                    Case Else
                        Return "Sample Order"
                End Select

            End Get
        End Property
        ''' <summary>
        ''' getColumnID also returns this name, so the list's ID column and the node key share one
        ''' name.
        ''' </summary>
        Public Overrides ReadOnly Property NodeKeyName() As String
            Get
                Return "LabTestPreloggedID"
            End Get
        End Property
        ''' <summary>
        ''' Loads the record into a fresh Prelogged instance and ignores the load result. If the
        ''' load fails, LabTestID stays Nothing and no LabTest or Recommendations node is added.
        ''' </summary>
        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
            ' A new instance, not Me, so this node's own fields stay as they were. It is built in
            ' Prelogged mode whatever this list's mode is, which only affects its menu and not the
            ' load.
            Dim myPrelogged As New LabTestPrelogged(ListModes.Prelogged)
            ' The load result is ignored. On failure LabTestID keeps the Nothing it started with,
            ' and no lab test nodes follow.
            myPrelogged.loadDetail(EditModes.Edit, nodeID)

            'return a folder explorer node
            Dim myFolder As New Folder("Folder", nodeID)

            'add the child nodes

            'lab test (if exists)
            If Not isBlank(myPrelogged.LabTestID) Then
                ' Value is read only after the isBlank check above has passed.
                myFolder.addNode("LabTest", New LabTest(LabTest.ResultSources.RALTEVIA, LabTest.KeyCols.LabTestID, myPrelogged.LabTestID.Value))
                ' The branch is chosen by this list's mode, not by the mode of the loaded
                ' instance.
                Select Case m_listMode
                    Case ListModes.Matched, ListModes.Child
                        ' Recommendations are offered only under Matched and Child lists, and only
                        ' when a lab test is linked.
                        myFolder.addNode("Recommendations", New Recommendation(Recommendation.KeyCols.LabTestID, myPrelogged.LabTestID.Value))
                End Select

            End If

            'pre-logged (if in parent view)
            If Not m_listMode = ListModes.Child Then
                ' The Associated node passes this ID as m_keyID, which the Child query uses as the
                ' parent filter. Child nodes get no Associated node of their own, so nesting stops
                ' at one level.
                myFolder.addNode("Associated", New LabTestPrelogged(ListModes.Child, KeyCols.LabTestPreloggedID, nodeID))
            End If

            ' The folder gets up to three children, LabTest, Recommendations and Associated,
            ' depending on the mode and whether a lab test is linked.
            Return myFolder

        End Function
        ''' <summary>
        ''' Returns NodeKeyName, LabTestPreloggedID, the key column of every list mode.
        ''' </summary>
        Public Overrides Function getColumnID() As String
            Return NodeKeyName
        End Function

        ''' <summary>
        ''' Barcode is also the first column that defaultListColumns adds.
        ''' </summary>
        Public Overrides Function getColumnName() As String
            Return "Barcode"
        End Function

#End Region

#Region "Standard Functions"
#Region "List Functions"

        ''' <summary>
        ''' Built fresh on each call. Two Add forms are used: name, width and filter type; or name,
        ''' caption, width, an optional alignment, and filter type.
        ''' </summary>
        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection

            Dim myCollection As New ExplorerListColumnCollection
            With myCollection
                .Add("Barcode", 80, FilterColumnTypes.Text)
                .Add("Associated", 80, FilterColumnTypes.Text)
                ' The PO column is always shown, which lets users see which samples share an order
                ' before printing SOF/SIF.
                .Add("PurchaseOrderNo", 80, FilterColumnTypes.Text)

                Select Case m_listMode
                    Case ListModes.Matched, ListModes.Child
                        ' Only Matched and Child lists get the count, the same modes that offer
                        ' Preview and Recommendation menu items.
                        .Add("RecommendationCount", "Recommendations", 40, HorizontalAlignment.Right, FilterColumnTypes.Number)

                End Select

                ' Organisation, farm and paddock columns appear only when no key column has been
                ' set, i.e. when the list is not already scoped.
                If m_keyColumn = "" Then
                    ' These three location columns sit between the PO and Description columns
                    ' whenever they are shown.
                    .Add("OrganisationName", "Trading Name", 120, FilterColumnTypes.Text)
                    .Add("FarmName", "Farm", 120, FilterColumnTypes.Text)
                    .Add("PaddockName", "Paddock", 120, FilterColumnTypes.Text)
                End If
                ' Description is the widest column at 200, and the numeric columns after it are 50
                ' each.
                .Add("Description", 200, FilterColumnTypes.Text)
                .Add("SampleDepthFrom", 50, FilterColumnTypes.Number)
                .Add("SampleDepthTo", 50, FilterColumnTypes.Number)
                .Add("BulkDensity", 50, FilterColumnTypes.Number)
                .Add("TargetYield", 50, FilterColumnTypes.Number)
                .Add("TargetProtein", 50, FilterColumnTypes.Number)
                ' Dates are filterable as DateTime. DateModified is also the sort key of the
                ' top-level modes.
                .Add("DateCreated", 75, FilterColumnTypes.DateTime)
                .Add("DateModified", 75, FilterColumnTypes.DateTime)
            End With

            Return myCollection

        End Function
        Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection

            'return the default users setting
            Return defaultListColumns()

        End Function
        ''' <summary>
        ''' Column layout is not persisted, so getListRowsColumns always returns the defaults.
        ''' </summary>
        Public Overrides Sub updateListColumns(columns As ExplorerListColumnCollection)
            'no table layout so do not store any list columns
        End Sub

        ''' <summary>
        ''' Top-level modes list only rows with no parent, newest first. Child mode lists the rows
        ''' of parent m_keyID in Sequence order. The sort fields of this class are not applied, so
        ''' the order is fixed per mode. Returns Nothing on failure with m_lastError set.
        ''' </summary>
        Public Overrides Function getListRows(Optional ExplorerFilter As ExplorerFilter = Nothing) As DataTable
            ' There are no initial values: every Case either assigns all three parts or returns.
            Dim mySel As String
            Dim myWhere As String
            Dim myOrder As String


            'get the data
            Select Case m_listMode
                Case ListModes.Prelogged
                    ' Prelogged and Matched differ only in the view they read. Both show rows
                    ' without a parent, newest first.
                    mySel = "SELECT * FROM vw_LabTestPrelogged_List_Prelogged"
                    myWhere = " WHERE ParentLabTestPreloggedID is NULL"
                    myOrder = " ORDER BY DateModified DESC"

                Case ListModes.Matched
                    mySel = "SELECT * FROM vw_LabTestPrelogged_List_Matched"
                    myWhere = " WHERE ParentLabTestPreloggedID is NULL"
                    myOrder = " ORDER BY DateModified DESC"

                Case ListModes.Child
                    ' Child mode reads the general list view, and its only filter is the parent
                    ' ID.
                    mySel = "SELECT * FROM vw_LabTestPrelogged_List"
                    ' Every value joined into the SQL in this method is an Integer or Long field.
                    myWhere = " WHERE ParentLabTestPreloggedID = " & m_keyID
                    myOrder = " ORDER BY Sequence"

                Case Else
                    ' CInt shows the number, so a bad mode reads, for example, "Invalid ListMode
                    ' (0)".
                    m_lastError = "Invalid ListMode (" & CInt(m_listMode) & ")"
                    Return Nothing
            End Select

            ' Key filters apply only outside Child mode. LabTestID, LabTestPreloggedID and
            ' PaddockSectionID key columns add no filter here.
            If m_listMode <> ListModes.Child Then
                'append user selection
                Select Case m_keyCol
                    Case KeyCols.PaddockID
                        ' Example: KeyColumn(PaddockID, 42) in Prelogged mode gives "... WHERE
                        ' ParentLabTestPreloggedID is NULL AND PaddockID = 42 ORDER BY
                        ' DateModified DESC".
                        myWhere &= " AND PaddockID = " & m_keyID
                    Case KeyCols.SeasonYearID_FarmID
                        ' A farm or season ID of 0 means no filter on that column.
                        If m_keyFarmID <> 0 Then
                            ' Example: farm 0 with season 5 appends only " AND SeasonYearID = 5".
                            myWhere &= " AND FarmID = " & m_keyFarmID
                        End If
                        If m_keySeasonYearID <> 0 Then
                            myWhere &= " AND SeasonYearID = " & m_keySeasonYearID
                        End If
                    Case KeyCols.SeasonYearID_PaddockID
                        ' Unlike the farm and season filters, PaddockID is added even when it is
                        ' 0.
                        myWhere &= " AND PaddockID = " & m_keyPaddockID
                        ' Example: paddock 8 with season 0 appends only " AND PaddockID = 8".
                        If m_keySeasonYearID <> 0 Then
                            myWhere &= " AND SeasonYearID = " & m_keySeasonYearID
                        End If

                End Select
            End If



            ' The three parts are joined as they are, so each must begin with its own leading
            ' space.
            Dim myTable As DataTable = m_dataUtil.getData(mySel & myWhere & myOrder)

            If myTable Is Nothing Then
                ' The caller receives Nothing with the data util's error copied here.
                m_lastError = m_dataUtil.lastError
            End If

            ' A successful read is returned as the data util produced it, with its columns named
            ' by the view.
            Return myTable
        End Function
        ''' <summary>
        ''' Sort order is not stored; the ORDER BY in getListRows is fixed.
        ''' </summary>
        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
            ' nested folders of the same type have their sort order stored as a class property
        End Sub
#End Region
#End Region

#Region "Labtest Prelogged Functions"
        ''' <summary>
        ''' Edit mode loads the current row first, then overwrites every field assigned below.
        ''' Fields not assigned here keep the loaded values (or the instance's values in Add mode).
        ''' Saves through updateDetail with no transaction.
        ''' </summary>
        Public Function mergeDetail(editMode As EditModes, nodeID As Long, LabTestPrelogged As MergeDocumentLabTestPrelogged, ParentLabTestPreloggedID As Long, PaddockSectionID As Long, LabTestID As Long) As Boolean

            ' Mode and ID are set first, because getDetail queries by m_labTestPreloggedID and
            ' updateDetail picks its procedure by m_editMode.
            m_editMode = editMode
            ' In Add mode this ID is replaced by the new identity value once updateDetail
            ' succeeds.
            m_labTestPreloggedID = nodeID

            'if edit mode = edit then get existing data first
            If m_editMode = EditModes.Edit Then
                If Not getDetail() Then
                    Return False
                End If
            End If

            ' The parent value comes from the argument, while whether it is present comes from the
            ' document's Specified flag.
            m_parentLabTestPreloggedID = MergeNullableInteger(ParentLabTestPreloggedID, LabTestPrelogged.ParentLabTestPreloggedIDSpecified)
            ' Sequence, Description and Barcode are copied as they are; the document has no
            ' Specified flags for them.
            m_sequence = LabTestPrelogged.Sequence
            m_description = LabTestPrelogged.Description
            m_barcode = LabTestPrelogged.Barcode
            ' A merged record links either a lab test or a paddock section, never both: the one
            ' not chosen is cleared.
            If LabTestPrelogged.LabTestIDSpecified Then
                ' The Long argument goes into a Nullable(Of Integer) field.
                m_labTestID = LabTestID
                m_paddockSectionID = Nothing
            Else
                m_labTestID = Nothing
                m_paddockSectionID = PaddockSectionID
            End If
            ' Each MergeNullable helper receives the document value and its Specified flag; what
            ' an unspecified value becomes is decided inside the helper.
            m_evaluationID = MergeNullableInteger(LabTestPrelogged.EvaluationID, LabTestPrelogged.EvaluationIDSpecified)
            m_locationID = MergeNullableInteger(LabTestPrelogged.LocationID, LabTestPrelogged.LocationIDSpecified)
            m_locationSoilID = MergeNullableInteger(LabTestPrelogged.LocationSoilID, LabTestPrelogged.LocationSoilIDSpecified)
            m_sampleDate = MergeNullableDate(LabTestPrelogged.SampleDate, LabTestPrelogged.SampleDateSpecified)
            m_plantingDate = MergeNullableDate(LabTestPrelogged.PlantingDate, LabTestPrelogged.PlantingDateSpecified)
            m_harvestDate = MergeNullableDate(LabTestPrelogged.HarvestDate, LabTestPrelogged.HarvestDateSpecified)
            m_sampleDepthFrom = MergeNullableDouble(LabTestPrelogged.SampleDepthFrom, LabTestPrelogged.SampleDepthFromSpecified)
            m_sampleDepthTo = MergeNullableDouble(LabTestPrelogged.SampleDepthTo, LabTestPrelogged.SampleDepthToSpecified)
            m_bulkDensity = MergeNullableDouble(LabTestPrelogged.BulkDensity, LabTestPrelogged.BulkDensitySpecified)
            m_targetYield = MergeNullableDouble(LabTestPrelogged.TargetYield, LabTestPrelogged.TargetYieldSpecified)

            'add 7.0.16 DT 4285
            m_targetProtein = MergeNullableDouble(LabTestPrelogged.TargetProtein, LabTestPrelogged.TargetProteinSpecified)

            m_pUm1PastPaddockCropID = MergeNullableInteger(LabTestPrelogged.PUm1PastPaddockCropID, LabTestPrelogged.PUm1PastPaddockCropIDSpecified)
            m_pUm2PastPaddockCropID = MergeNullableInteger(LabTestPrelogged.PUm2PastPaddockCropID, LabTestPrelogged.PUm2PastPaddockCropIDSpecified)
            m_pUm3PastPaddockCropID = MergeNullableInteger(LabTestPrelogged.PUm3PastPaddockCropID, LabTestPrelogged.PUm3PastPaddockCropIDSpecified)

            m_pUm1ManureTypeID = MergeNullableInteger(LabTestPrelogged.PUm1ManureTypeID, LabTestPrelogged.PUm1ManureTypeIDSpecified)
            m_pUm1ManureApplicationID = MergeNullableInteger(LabTestPrelogged.PUm1ManureApplicationID, LabTestPrelogged.PUm1ManureApplicationIDSpecified)
            m_pUm1ManureRate = MergeNullableDouble(LabTestPrelogged.PUm1ManureRate, LabTestPrelogged.PUm1ManureRateSpecified)

            m_pUm2ManureTypeID = MergeNullableInteger(LabTestPrelogged.PUm2ManureTypeID, LabTestPrelogged.PUm2ManureTypeIDSpecified)
            m_pUm2ManureApplicationID = MergeNullableInteger(LabTestPrelogged.PUm2ManureApplicationID, LabTestPrelogged.PUm2ManureApplicationIDSpecified)
            m_pUm2ManureRate = MergeNullableDouble(LabTestPrelogged.PUm2ManureRate, LabTestPrelogged.PUm2ManureRateSpecified)

            m_pUm3ManureTypeID = MergeNullableInteger(LabTestPrelogged.PUm3ManureTypeID, LabTestPrelogged.PUm3ManureTypeIDSpecified)
            m_pUm3ManureApplicationID = MergeNullableInteger(LabTestPrelogged.PUm3ManureApplicationID, LabTestPrelogged.PUm3ManureApplicationIDSpecified)
            m_pUm3ManureRate = MergeNullableDouble(LabTestPrelogged.PUm3ManureRate, LabTestPrelogged.PUm3ManureRateSpecified)

            m_pUm4ManureTypeID = MergeNullableInteger(LabTestPrelogged.PUm4ManureTypeID, LabTestPrelogged.PUm4ManureTypeIDSpecified)
            m_pUm4ManureApplicationID = MergeNullableInteger(LabTestPrelogged.PUm4ManureApplicationID, LabTestPrelogged.PUm4ManureApplicationIDSpecified)
            m_pUm4ManureRate = MergeNullableDouble(LabTestPrelogged.PUm4ManureRate, LabTestPrelogged.PUm4ManureRateSpecified)

            ' New Guid throws on a missing or malformed string, which ends the merge before
            ' anything is saved.
            m_uniqueRefLocal = New Guid(LabTestPrelogged.UniqueRefLocal)
            ' The merge calls after this line run only if the Guid above parsed, so a bad
            ' reference leaves the record unsaved.
            m_cottonCropTypeID = MergeNullableInteger(LabTestPrelogged.CottonCropTypeID, LabTestPrelogged.CottonCropTypeIDSpecified)
            m_cottonCompactionFactorID = MergeNullableInteger(LabTestPrelogged.CottonCompactionFactorID, LabTestPrelogged.CottonCompactionFactorIDSpecified)
            m_cottonNAppliedPreplant = MergeNullableInteger(LabTestPrelogged.CottonNAppliedPreplant, LabTestPrelogged.CottonNAppliedPreplantSpecified)
            m_labID = MergeNullableInteger(LabTestPrelogged.LabID, LabTestPrelogged.LabIDSpecified)
            m_testTypeID = MergeNullableInteger(LabTestPrelogged.TestTypeID, LabTestPrelogged.TestTypeIDSpecified)
            ' The PO is copied without a Specified check, so a PO absent from the document
            ' replaces the loaded one with whatever the document holds.
            m_purchaseOrderNo = LabTestPrelogged.PurchaseOrderNo
            ' Set here but not sent on save; updateDetail always sends the current UTC time.
            m_dateModified = LabTestPrelogged.DateModified

            'add 7.1.14.b1
            m_DistrictID = MergeNullableInteger(LabTestPrelogged.DistrictID, LabTestPrelogged.DistrictIDSpecified)
            ' The oil targets, yield and protein bounds, harvest index, N transfer, InCropN,
            ' ZaddocksDays, CropInfo, cotton factors, climate, percentages, GPS and associated
            ' paddocks are not merged. They keep loaded values in Edit and current ones in Add.
            m_DistrictYieldPotential = MergeNullableDecimal(LabTestPrelogged.DistrictYieldPotential, LabTestPrelogged.DistrictYieldPotentialSpecified)
            m_AvgBlockYield = MergeNullableDecimal(LabTestPrelogged.AvgBlockYield, LabTestPrelogged.AvgBlockYieldSpecified)
            m_AdjustedYieldPotential = MergeNullableDecimal(LabTestPrelogged.AdjustedYieldPotential, LabTestPrelogged.AdjustedYieldPotentialSpecified)

            m_Sugar_CropClassID = MergeNullableInteger(LabTestPrelogged.Sugar_CropClassID, LabTestPrelogged.Sugar_CropClassIDSpecified)
            m_Sugar_PlantTypeID = MergeNullableInteger(LabTestPrelogged.Sugar_PlantTypeID, LabTestPrelogged.Sugar_PlantTypeIDSpecified)
            m_Sugar_LegumeCropID = MergeNullableInteger(LabTestPrelogged.Sugar_LegumeCropID, LabTestPrelogged.Sugar_LegumeCropIDSpecified)
            m_LegumeCropHarvested = MergeNullableBoolean(LabTestPrelogged.LegumeCropHarvested, LabTestPrelogged.LegumeCropHarvestedSpecified)
            m_Sugar_DryMass_RateID = MergeNullableInteger(LabTestPrelogged.Sugar_DryMass_RateID, LabTestPrelogged.Sugar_DryMass_RateIDSpecified)
            m_Irrigation = MergeNullableBoolean(LabTestPrelogged.Irrigation, LabTestPrelogged.IrrigationSpecified)
            m_IrrigationVolume = MergeNullableDecimal(LabTestPrelogged.IrrigationVolume, LabTestPrelogged.IrrigationVolumeSpecified)
            m_N_Concentration = MergeNullableDecimal(LabTestPrelogged.N_Concentration, LabTestPrelogged.N_ConcentrationSpecified)
            m_S_Concentration = MergeNullableDecimal(LabTestPrelogged.S_Concentration, LabTestPrelogged.S_ConcentrationSpecified)
            m_K_Concentration = MergeNullableDecimal(LabTestPrelogged.K_Concentration, LabTestPrelogged.K_ConcentrationSpecified)
            m_N_Estimate = MergeNullableDecimal(LabTestPrelogged.N_Estimate, LabTestPrelogged.N_EstimateSpecified)
            m_S_Estimate = MergeNullableDecimal(LabTestPrelogged.S_Estimate, LabTestPrelogged.S_EstimateSpecified)
            m_K_Estimate = MergeNullableDecimal(LabTestPrelogged.K_Estimate, LabTestPrelogged.K_EstimateSpecified)
            m_Sugar_MillByProductID = MergeNullableInteger(LabTestPrelogged.Sugar_MillByProductID, LabTestPrelogged.Sugar_MillByProductIDSpecified)
            m_Sugar_MillByProduct_AppRate = MergeNullableDecimal(LabTestPrelogged.Sugar_MillByProduct_AppRate, LabTestPrelogged.Sugar_MillByProduct_AppRateSpecified)

            m_NonTestedNitricK = MergeNullableDecimal(LabTestPrelogged.NonTestedNitricK, LabTestPrelogged.NonTestedNitricKSpecified)

            'call the detail update routine
            Return updateDetail()

        End Function
        ''' <summary>
        ''' Only stores the value. It does not mark the record modified and does not save.
        ''' </summary>
        Public Sub UpdateDateModified(Value As Date)
            m_dateModified = Value
        End Sub
        ''' <summary>
        ''' Finds pre-logged rows by LabTestID, showing which samples a lab test is linked to. An
        ''' empty table means none.
        ''' </summary>
        Public Function getLabTest(LabTestID As Long) As DataTable
            'look for associated labtest

            Dim myTable As DataTable = m_dataUtil.getData("LabTestPrelogged", "LabTestID", LabTestID)

            ' m_lastError is overwritten with the data util's value even when the read succeeds.
            m_lastError = m_dataUtil.lastError

            Return myTable

        End Function

        ''' <summary>
        ''' Reads RecommendationEvaluation rows by LabTestID. The error text is copied whether or
        ''' not the read failed.
        ''' </summary>
        Public Function getRecommendation(LabTestID As Long) As DataTable
            'look for associated recommendation

            Dim myTable As DataTable = m_dataUtil.getData("RecommendationEvaluation", "LabTestID", LabTestID)

            m_lastError = m_dataUtil.lastError

            Return myTable

        End Function

        ''' <summary>
        ''' A PO number is tied to one lab. The answer is False when an existing row with this PO
        ''' has a test type whose lab equals the row's own LabID and that lab differs from myLabID.
        ''' Example: PO "A" on a row with LabID 3 and a lab-3 test type is refused for lab 4 and
        ''' accepted for lab 3. With myLabID Nothing the answer is always True.
        ''' </summary>
        Public Function isPONumberValid(PONo As String, myLabID As Integer?) As Boolean
            ' Starts True, so a PO with no typed rows, or rows whose test type has no lab, is
            ' accepted.
            Dim answer As Boolean = True
            ' A local context shadows the class field, so this check opens its own connection and
            ' does not see unsaved changes on this instance.
            Dim _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
            ' Only rows with a test type are considered. LINQ to SQL turns the VB And here into an
            ' SQL AND.
            Dim listTestTypes = (From x In _smDB.LabTestPreloggeds Where x.PurchaseOrderNo = PONo And x.TestTypeID.HasValue
                                 Select x.TestTypeID, x.LabTestPreloggedID, x.LabID).ToList

            ' Declared outside the loop and overwritten on each pass with the lab of the current
            ' row's test type.
            Dim _nullLabID As Integer?
            If Not listTestTypes Is Nothing Then
                For Each lt In listTestTypes
                    ' One extra query per matching row. A test type with no lab yields Nothing,
                    ' and comparing Nothing in the If below is not True, so that row is ignored.
                    _nullLabID = (From x In _smDB.TestTypes Where x.TestTypeID = lt.TestTypeID Select x.Ref_Lab.LabID).FirstOrDefault
                    If _nullLabID = lt.LabID Then
                        If myLabID IsNot Nothing AndAlso myLabID <> _nullLabID Then
                            answer = False
                            Exit For
                        End If
                    End If
                Next
            End If
            _smDB = Nothing
            Return answer
        End Function
        ''' <summary>
        ''' Reads the whole stream as text from position 0 and restores the old position. The reader
        ''' is not disposed, because disposing it would also close the stream.
        ''' </summary>
        Private Function ReadAll(ByVal memStream As IO.MemoryStream) As String
            ' ReadAll is used once for each of the three XML payloads in the web PO routine.
            Dim MyStreamReader As IO.StreamReader

            Dim CurrentPosition As Long
            ' Saved first so the stream position is the same after the call as before it.
            CurrentPosition = memStream.Position
            ' Set the position to 0 before reading reading 
            memStream.Position = 0
            ' The reader decodes UTF-8 unless a byte-order mark at the start says otherwise.
            MyStreamReader = New IO.StreamReader(memStream)

            Dim returnValue As String

            ' Reads from position 0 to the end, so the whole XML document is returned however far
            ' the writer had moved the position.
            returnValue = MyStreamReader.ReadToEnd

            ' The position is restored after reading, so the stream is left where the caller had
            ' it.
            memStream.Position = CurrentPosition

            Return returnValue

        End Function
        ''' <summary>
        ''' Sends the purchase order for this row to the web service in three steps: header, test
        ''' counts, then pre-recommendation data. A header ID of 0 stops after the first step.
        ''' Errors in the first step end the method with m_lastError set; errors in the later
        ''' steps set m_lastError and the method carries on. Service return values are not checked.
        ''' </summary>
        Public Sub CreateSoilMateWebPO(LabTestPreloggedID As Long)

            ' Each step builds its own SQL text and adapter on g_connectionString, and Fill opens
            ' and closes its own connection each time.
            Dim mySQL As String = ""

            ' Adviser email and enterprise ID are selected as constant columns so they travel in
            ' the same header XML as the PO number.
            mySQL = "SELECT PurchaseOrderNo, @AdviserEmail AdviserEmail, @EnterpriseID EnterpriseID From LabTestPrelogged " _
                & " Where LabTestPreloggedID = @LabTestPreloggedID"

            ' Holds the header table; step two reads the PO number back from its first row.
            Dim ds As New DataSet
            Dim da As New SqlClient.SqlDataAdapter(mySQL, g_connectionString)
            ' If() sends an empty string when the adviser has no email, so the parameter is never
            ' Nothing.
            da.SelectCommand.Parameters.AddWithValue("@AdviserEmail", If(g_currentUserLicenceDetail.licenceAdviser.email, ""))
            da.SelectCommand.Parameters.AddWithValue("@EnterpriseID", g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID)
            ' All values are passed as parameters; none is joined into the SQL text.
            da.SelectCommand.Parameters.AddWithValue("@LabTestPreloggedID", LabTestPreloggedID)
            ' The first stream holds the header XML and is replaced before each later step.
            Dim xmlMemStream As New IO.MemoryStream
            Dim xmlString As String = ""

            Try

                ' The table names POHeader, PODetail and PreRec become the element names in the
                ' XML sent to the service, so renaming them changes what the service receives.
                da.Fill(ds, "POHeader")

                ' With no row for the ID, the header XML holds no POHeader element. If the service
                ' still returns a nonzero ID, Rows(0) below throws and the outer Catch sets the
                ' first message.
                ds.WriteXml(xmlMemStream)
                xmlString = Me.ReadAll(xmlMemStream)

                Dim webService As New SoilMate.SoilMateService.SoilMateService
                Dim HeaderID As Long = 0
                ' A nonzero HeaderID is the only result checked, and it links the detail lines
                ' sent next.
                HeaderID = webService.SavePOHeader(xmlString)

                ' A HeaderID of 0 skips both later steps and leaves m_lastError as it was.
                If HeaderID <> 0 Then

                    ' Counts rows per test type across every row with the same PO, not just this
                    ' record. Example: three rows of type 7 and two of type 9 give two detail
                    ' lines, with quantities 3 and 2.
                    mySQL = "Select a.TestTypeID,TT.Code NMSTestCode, count(*) TestQuantity " _
                        & " From LabTestPrelogged a left join TestType TT  on a.TestTypeID=TT.TestTypeID" _
                        & " Where a.PurchaseOrderNo = @PurchaseOrderNo Group By a.TestTypeID,tt.code"

                    'Insert lab test information items into PODetail.
                    Dim ds2 As New DataSet
                    ' A separate DataSet for the pre-recommendation rows, so its XML contains only
                    ' the PreRec table.
                    Dim ds3 As New DataSet
                    ' A new adapter replaces the header one, with its own SQL and connection.
                    da = New SqlClient.SqlDataAdapter(mySQL, g_connectionString)
                    ' The PO number comes from the header row read in step one rather than from a
                    ' second query.
                    da.SelectCommand.Parameters.AddWithValue("@PurchaseOrderNo", ds.Tables(0).Rows(0).Item("PurchaseOrderNo").ToString())
                    ' The left join keeps rows whose test type has no match, giving a NULL code
                    ' for that group.
                    da.Fill(ds2, "PODetail")
                    ' A fresh stream for each step, so the header XML is not mixed into the detail
                    ' payload.
                    xmlMemStream = New IO.MemoryStream
                    ds2.WriteXml(xmlMemStream)
                    Dim RetBool As Boolean = False

                    Try
                        ' Reading the XML sits inside this inner Try, so a failure here sets the
                        ' detail message and does not stop step three.
                        xmlString = ReadAll(xmlMemStream)
                        ' The header ID ties these detail lines to the header saved in step one.
                        RetBool = webService.SavePODetail(xmlString, HeaderID)

                    Catch ex As Exception
                        m_lastError = " Could not create online PO for lab test matching (" + ex.Message + ")"

                    End Try

                    xmlMemStream = Nothing
                    xmlMemStream = New IO.MemoryStream

                    ' The pre-recommendation step runs even when saving the detail failed.
                    Try
                        'POWebID,LabTestID,PreLogDepthID,RecDetailID,RowIndex,ColumnIndex,ElementCode,ElementValue,PreLogID,TestDate,TestMonth,TestYear,CorrectDate
                        mySQL = "EXEC SP_PO_FOR_PRE_RECOMMENDATION2 @PurchaseOrderNo, @AdviserEmail"

                        da = New SqlClient.SqlDataAdapter(mySQL, g_connectionString)
                        ' The same PO number and adviser email used in the earlier steps are
                        ' passed to the stored procedure.
                        da.SelectCommand.Parameters.AddWithValue("@PurchaseOrderNo", ds.Tables(0).Rows(0).Item("PurchaseOrderNo").ToString())
                        da.SelectCommand.Parameters.AddWithValue("@AdviserEmail", If(g_currentUserLicenceDetail.licenceAdviser.email, ""))
                        ' The procedure's first result set becomes the PreRec table, and its
                        ' columns become the XML child elements.
                        da.Fill(ds3, "PreRec")

                        ds3.WriteXml(xmlMemStream)
                        xmlString = ReadAll(xmlMemStream)

                        ' Called even when SavePODetail failed, because the two later steps have
                        ' separate Try blocks.
                        RetBool = webService.SavePreRecommendation(xmlString)

                    Catch ex As Exception
                        m_lastError = " Could not create pre-recommendation logging online. (" + ex.Message + ")"
                    End Try
                End If

            Catch ex As Exception
                ' A failure in the header step, or in building the detail query, ends the method
                ' with this message.
                m_lastError = " Could not create online PO for lab test matching (" + ex.Message + ")"
                Exit Sub

            Finally
            End Try

        End Sub

        ''' <summary>
        ''' With a type given: True when any row with this PO has a different PreLogTypeID or none.
        ''' Example: PO "A" with only type-1 rows gives False for type 1 and True for type 2. With
        ''' no type given: True when the PO is used by any SingleDepthMultiPaddock or
        ''' SingleDepthMultiFarm row.
        ''' </summary>
        Public Function poLoggedDiffType(PONo As String, myType As Integer?) As Boolean
            ' Starts False and changes only when a query returns rows, so an unused PO gives False
            ' in both branches.
            Dim returnValue As Boolean = False
            ' A type given checks for a mix of types on the PO; no type given checks only for the
            ' two single-depth types.
            If myType.HasValue Then
                ' The Is Nothing test is needed because SQL "<>" is never true against NULL, so
                ' rows with no type would otherwise be missed.
                Dim listTestTypes = (From x In _smDB.LabTestPreloggeds
                                    Where x.PurchaseOrderNo = PONo And
                                    (x.PreLogTypeID <> myType Or x.PreLogTypeID Is Nothing)
                                    Select x).ToList
                ' Any count above zero gives True. Example: one untyped row on PO "A" makes type 1
                ' return True.
                If listTestTypes IsNot Nothing Then
                    If listTestTypes.Count > 0 Then
                        returnValue = True
                    Else
                        returnValue = False
                    End If
                End If
            Else
                ' Rows with a NULL type never satisfy these = tests, so they do not count in this
                ' branch.
                Dim listTestTypes = (From x In _smDB.LabTestPreloggeds
                                    Where x.PurchaseOrderNo = PONo And
                                    (x.PreLogTypeID = PreLogAddMode.SingleDepthMultiPaddock Or x.PreLogTypeID = PreLogAddMode.SingleDepthMultiFarm)
                                    Select x).ToList
                If listTestTypes IsNot Nothing Then
                    If listTestTypes.Count > 0 Then
                        returnValue = True
                    Else
                        returnValue = False
                    End If
                End If
            End If
            ' The answer depends only on stored rows; unsaved values on this instance are not
            ' considered.
            Return returnValue
        End Function
#End Region


    End Class
End Namespace
