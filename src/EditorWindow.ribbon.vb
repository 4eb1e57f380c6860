' Holds the ribbon form's command handlers for help, import/export, maintenance dialogs, the live
' reference-data update and the explorer tree. Dialog commands follow one pattern: show the form
' modally, dispose it, then call refreshExplorers so the explorer views show any changes.
' doLiveUpdate takes its table names from populateRefTableList and imports each table, in list
' order, from a zip it downloads. The tree handlers share module fields across events: MouseDown
' records the dragged node and a drag box, MouseMove starts the drag, DragOver picks and
' highlights the drop node, and DragDrop acts on both nodes. MouseUp and the end of a drag reset
' that state.
Option Explicit On

Imports SoilMate.Data

Partial Public Class form_MainRibbon
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Declarations"

    ''' <summary>
    ''' GetHicon creates an unmanaged icon handle that the Icon class does not free, so loadSplash
    ''' releases it through this user32 call.
    ''' </summary>
    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

#End Region

#Region "File Menu"

    ''' <summary>
    ''' Opens a help document with StartDocument. It shows one warning both when no copy is found
    ''' and when opening the found copy fails.
    ''' </summary>
    Private Sub loadHelpFile(ByVal helpFile As String)

        Dim findPath As String = findHelpFile(helpFile)

        If findPath <> "" Then
            Try
                StartDocument(findPath)
            Catch e As Exception
                ' Clearing the path sends a failed open to the same warning as a file that was
                ' never found.
                findPath = ""
            End Try
        End If

        If findPath = "" Then MsgBox("Unable to locate the help file '" & helpFile & "' on a CD-ROM or network drive." & vbNewLine & "Please insert SoilMate CD into drive and retry.", MsgBoxStyle.Exclamation)

    End Sub

    ''' <summary>
    ''' Looks for the help file beside the application first, then in the root of each network or
    ''' CD-ROM drive. It returns the full path of the first copy found, or an empty string when
    ''' there is none.
    ''' </summary>
    Private Function findHelpFile(ByVal helpFile As String) As String

        Dim info As IO.FileInfo

        Try
            ' ApplicationPath() is joined directly to the file name, so any separator must already
            ' be part of it.
            info = New IO.FileInfo(ApplicationPath() & helpFile)

            If info.Exists Then
                Return info.FullName
            End If
        Catch
            ' Failed to open local help file - view on CD instead
        End Try

        Try
            ' In Win32_LogicalDisk, DriveType 4 is a network drive and 5 is a compact disc.
            ' DeviceID is a drive letter such as "D:", which is why a backslash is added before
            ' the file name.
            Dim searchQuery As New System.Management.SelectQuery("SELECT DeviceID, DriveType FROM win32_logicaldisk")
            Using search As New System.Management.ManagementObjectSearcher(searchQuery)
            Using drives As System.Management.ManagementObjectCollection = search.Get()
            Dim info2 As System.Management.ManagementObject

            ' Drives are checked in the order WMI returns them, and the first drive holding the
            ' file wins. If the query fails, no drive is searched and an empty string is returned.
            For Each info2 In drives
                Select Case System.Convert.ToInt32(info2.Properties("DriveType").Value)

                    Case 4, 5

                        info = New IO.FileInfo(CStr(info2.Properties("DeviceID").Value & "\" & helpFile))

                        If info.Exists Then
                            Return info.FullName
                        End If

                End Select
            Next
            End Using
            End Using
        Catch
            ' Failed to open help file by searching for disk
        End Try

        Return ""

    End Function

    ''' <summary>
    ''' Public entry point that lets other forms ask for the explorer views to be redrawn.
    ''' </summary>
    Public Sub refreshExplorers()
        refreshCurrentViews()
    End Sub

    ''' <summary>
    ''' Runs the options dialog modally, then calls updateMenu so the ribbon reflects any settings
    ''' changed in it.
    ''' </summary>
    Private Sub showOptions(ByVal Options As frmOptions.Options)
        Dim form As New frmOptions(Options)
        form.ShowDialog()
        form.Dispose()
        form = Nothing

        updateMenu()
    End Sub

#Region "Import/Export"

    ''' <summary>
    ''' The dialog is shown only when LoadExportImport returns True. The form is disposed and the
    ''' explorers refreshed in either case.
    ''' </summary>
    Private Sub AdviserCommentExportImport(ByVal ExportImportType As frmAdviserCommentExportImport.ExportImportTypes)
        Dim form As New frmAdviserCommentExportImport(ExportImportType)

        If form.LoadExportImport Then
            form.ShowDialog()
        End If

        form.Dispose()

        refreshExplorers()

    End Sub

    ''' <summary>
    ''' Follows the same load-then-show pattern as AdviserCommentExportImport, for blend data.
    ''' </summary>
    Private Sub OtherBlendExportImport(ByVal ExportImportType As frmOtherBlendExportImport.ExportImportTypes)
        Dim form As New frmOtherBlendExportImport(ExportImportType)

        If form.LoadExportImport Then
            form.ShowDialog()
        End If

        form.Dispose()

        refreshExplorers()

    End Sub

    ''' <summary>
    ''' Follows the same load-then-show pattern for evaluation model parameters.
    ''' </summary>
    Private Sub EvalModelParameterExportImport(ByVal ExportImportType As frmEvaluationModelParameterExportImport.ExportImportTypes)
        Dim form As New frmEvaluationModelParameterExportImport(ExportImportType)

        If form.LoadExportImport Then
            form.ShowDialog()
        End If

        form.Dispose()

        refreshExplorers()
    End Sub

    ''' <summary>
    ''' Here the load method is loadImport, and the dialog opens only when it returns True. The
    ''' explorers are refreshed afterwards in every case.
    ''' </summary>
    Private Sub TradingnameImport()

        Dim form As New frmTradingNameImport

        If form.loadImport Then
            form.ShowDialog()
        End If

        form.Dispose()

        refreshExplorers()
    End Sub


#End Region

    ''' <summary>
    ''' Product edits can change what the explorers list, so they are refreshed after the dialog
    ''' closes.
    ''' </summary>
    Private Sub MaintainFertiliserProducts()
        Dim newForm As New frmProductMaintenance
        newForm.ShowDialog()
        newForm.Dispose()
        refreshExplorers()
    End Sub

    Private Sub MaintainFertiliserSuppliers()
        Dim newForm As New frmProductSupplier
        newForm.ShowDialog()
        newForm.Dispose()
        refreshExplorers()
    End Sub

#End Region

#Region "View Menu"

    Private Sub WriteLog(ByVal Text As String)
    End Sub

    ''' <summary>
    ''' The checkbox is read after ShowDialog returns and before Dispose, so the ribbon toggle stays
    ''' in step with the user's choice to always show the main menu.
    ''' </summary>
    Private Sub showMainMenu()
        Dim form As New form_MainMenu
        form.ShowDialog()
        rbcViewMainMenu.Checked = form.ckbAlwaysShow.Checked
        form.Dispose()
    End Sub

#End Region

#Region "Help Manu"

    ''' <summary>
    ''' Brands the ribbon from splash.bmp in the startup folder. The image sets the application menu
    ''' images, the About button image and the form icon, and the licence flags set the product name
    ''' in captions.
    ''' </summary>
    Private Sub loadSplash()
        Dim currentFileName As String = Application.StartupPath & "\splash.bmp"
        ' The splash is used only when the file exists and g_lastLoginLabMate is True. A False or
        ' missing value leaves m_bmpSplash Nothing, and every branding step below is skipped.
        Dim loadSplash As Boolean? = If(IO.File.Exists(currentFileName), g_lastLoginLabMate, False)
        If loadSplash Then
            m_bmpSplash = Drawing.Image.FromFile(currentFileName)
        Else
            m_bmpSplash = Nothing
        End If

        If m_bmpSplash IsNot Nothing Then
            ' The splash is scaled into a 25x15 bitmap, and that one bitmap is used for both the
            ' large and small application menu images.
            Dim bmpTemp As New Bitmap(25, 15)
            Dim g As Graphics = Graphics.FromImage(bmpTemp)
            g.DrawImage(m_bmpSplash, 0, 0, 25, 15)
            g.Dispose()

            With ramMain
                .LargeImage = bmpTemp
                .SmallImage = bmpTemp
            End With

            Dim ProductName As String = ""
            ' ShowLabMatePlus is tested before ShowLabMate, so when both are set the first name
            ' wins. When neither is set, the third name is used.
            If g_currentUserLicenceDetail.ShowLabMatePlus Then
                ProductName = "LabMatePlus"
            ElseIf g_currentUserLicenceDetail.ShowLabMate Then
                ProductName = "LabMate"
            Else
                ProductName = "SoilMate"
            End If

            With rbbHelpUpdate
                .Text = "&" & ProductName & " Update"
                .ToolTip = "Open " & ProductName & " Update webpage in the browser"
            End With
            With rbbHelpAbout
                ' A separate 16x16 copy is drawn for the About button's small image, so it does
                ' not share the menu bitmap.
                bmpTemp = New Bitmap(16, 16)
                g = Graphics.FromImage(bmpTemp)
                g.DrawImage(m_bmpSplash, 0, 0, 16, 16)
                g.Dispose()
                .SmallImage = bmpTemp
                .Text = "About " & ProductName
                .ToolTip = "About " & ProductName
            End With

            ' When branded, the information library button and its separator are hidden.
            rbbHelpInformationLibrary.Visible = False
            rbsHelpInformationLibrary.Visible = False

            ' SET ICON
            bmpTemp = New Bitmap(32, 32)
            g = Graphics.FromImage(bmpTemp)
            g.DrawImage(m_bmpSplash, 0, 0, 32, 32)
            g.Dispose()
            ' Icon.FromHandle does not own the handle, so the icon is cloned before DestroyIcon
            ' frees it. The form then keeps a copy that stays valid after the handle is gone.
            Dim hIcon As IntPtr = bmpTemp.GetHicon
            Using tempIcon As Drawing.Icon = Drawing.Icon.FromHandle(hIcon)
                Icon = CType(tempIcon.Clone(), Drawing.Icon)
            End Using
            DestroyIcon(hIcon)
        End If
    End Sub

    ''' <summary>
    ''' Appends the names of every table that doLiveUpdate imports. It does not clear the list or
    ''' check for duplicates. doLiveUpdate imports tables in exactly this order, and each name N
    ''' maps to zip entries "V3_N_Schema.xml" and "V3_N_Data.xml".
    ''' </summary>
    Private Sub populateRefTableList(ByVal _refTableCollection As List(Of String))

        'RALTEVIA Data Type
        _refTableCollection.Add("Ref_ApplicationComment")
        ' Ref_ApplicationComment, added just above, is therefore the first table imported.
        _refTableCollection.Add("Ref_TimingComment")
        _refTableCollection.Add("Ref_AnalyteType")
        _refTableCollection.Add("Ref_Nutrient")
        _refTableCollection.Add("Ref_Analyte")
        _refTableCollection.Add("Ref_AnalyteRating")
        _refTableCollection.Add("Ref_AnalyteStatus")
        _refTableCollection.Add("Ref_CropType")
        _refTableCollection.Add("Ref_Component")
        _refTableCollection.Add("Ref_Crop")
        _refTableCollection.Add("Ref_EvalModel")
        _refTableCollection.Add("Ref_EvalModelIOMode")
        _refTableCollection.Add("Ref_EvalModelParameter")
        _refTableCollection.Add("Ref_EvalModelAnalyte")
        _refTableCollection.Add("Ref_GrowthStage")
        _refTableCollection.Add("Ref_Lab")
        _refTableCollection.Add("Ref_RecommendationStatus")
        _refTableCollection.Add("Ref_Region")
        _refTableCollection.Add("Ref_SampleType")
        _refTableCollection.Add("Ref_Season")
        _refTableCollection.Add("Ref_SoilType")
        _refTableCollection.Add("Ref_TestTypeType")
        _refTableCollection.Add("Ref_GraphType")
        _refTableCollection.Add("Ref_GraphRange")
        _refTableCollection.Add("Ref_RALTEVIABacreCrop")
        _refTableCollection.Add("Ref_RALTEVIABacreHortiType")
        _refTableCollection.Add("Ref_RALTEVIABacrePlantPart")
        _refTableCollection.Add("Ref_RALTEVIAHortiCrop")
        _refTableCollection.Add("Ref_RALTEVIAHortiPlantPart")
        _refTableCollection.Add("Ref_RALTEVIAPlantGrowthComparative")
        _refTableCollection.Add("Ref_RALTEVIAPlantGrowthStage")
        _refTableCollection.Add("Ref_RALTEVIAPlantSoilType")
        _refTableCollection.Add("Ref_RALTEVIASampleType")
        _refTableCollection.Add("Ref_RALTEVIASoilGrazing")
        _refTableCollection.Add("Ref_RALTEVIASoilLupinHI")
        _refTableCollection.Add("Ref_RALTEVIASoilTexture")
        _refTableCollection.Add("Ref_RALTEVIATestType")
        _refTableCollection.Add("Ref_RALTEVIAZone")
        _refTableCollection.Add("Ref_AnalyteGroup")
        _refTableCollection.Add("AnalyteGroupAnalyte")
        _refTableCollection.Add("Ref_ManureType")
        _refTableCollection.Add("Ref_ManureApplication")
        _refTableCollection.Add("Ref_PastPaddockCrop")
        _refTableCollection.Add("Ref_TemperatureMineralisation")
        _refTableCollection.Add("Location")
        _refTableCollection.Add("LocationClimate")
        _refTableCollection.Add("LocationSoil")
        _refTableCollection.Add("LocationPastPaddockCrop")
        _refTableCollection.Add("CropLocation")
        _refTableCollection.Add("CropLocationNEfficency")
        _refTableCollection.Add("Ref_SoilColour")
        _refTableCollection.Add("Ref_SoilTexture")
        _refTableCollection.Add("AnalyteSoilColourImport")
        _refTableCollection.Add("AnalyteSoilTextureImport")
        _refTableCollection.Add("Ref_CottonCompactionFactor")
        _refTableCollection.Add("Ref_CottonCropType")
        _refTableCollection.Add("Ref_LabCalc")
        _refTableCollection.Add("Ref_LabCalcAnalyte")
        _refTableCollection.Add("RALTEVIA_GrainGrade")
        _refTableCollection.Add("RALTEVIA_GrainGradeIncrement")
        _refTableCollection.Add("NAS_Analyte")
        _refTableCollection.Add("NAS_TestType")
        _refTableCollection.Add("Enterprise")
        _refTableCollection.Add("EnterpriseRegion")
        _refTableCollection.Add("EnterpriseAnalyte")


        'FPD Data Type
        _refTableCollection.Add("FPD_DisplayType")
        ' FPD_DisplayType, added just above, starts this block, and the block ends with
        ' AnalyteLabImport.
        _refTableCollection.Add("FPD_Status")
        _refTableCollection.Add("FPD_ApplicationType")
        _refTableCollection.Add("FPD_Blend")
        _refTableCollection.Add("FPD_BlendApplicationType")
        _refTableCollection.Add("FPD_Ingredient")
        _refTableCollection.Add("FPD_BlendIngredient")
        _refTableCollection.Add("FPD_BlendRegion")
        _refTableCollection.Add("FPD_CompatibilityState")
        _refTableCollection.Add("FPD_Component")
        _refTableCollection.Add("FPD_ComponentAccuracy")
        _refTableCollection.Add("FPD_ComponentRounding")
        _refTableCollection.Add("FPD_Source")
        _refTableCollection.Add("FPD_ComponentSource")
        _refTableCollection.Add("FPD_IngredientApplicationType")
        _refTableCollection.Add("FPD_IngredientCompatibility")
        _refTableCollection.Add("FPD_IngredientComponent")
        _refTableCollection.Add("FPD_WorkSite")
        _refTableCollection.Add("FPD_WorkSiteIngredient")
        _refTableCollection.Add("AnalyteLabImport")

        'Broadacre DataType
        _refTableCollection.Add("Evaluation")
        ' Evaluation, added just above, is imported before its child tables in the list order
        ' below.
        _refTableCollection.Add("EvaluationAnalyteEvalModel")
        _refTableCollection.Add("EvaluationAnalyteNonTested")
        _refTableCollection.Add("EvaluationAnalyteRange")
        _refTableCollection.Add("EvaluationEnterprise")
        _refTableCollection.Add("EvaluationEvalModel")
        _refTableCollection.Add("EvaluationRegion")
        _refTableCollection.Add("TestType")
        _refTableCollection.Add("TestTypeEnterprise")

        'logic link table
        _refTableCollection.Add("Link_NutrientBalance")
        ' Link_NutrientBalance, added just above, comes before this table.
        _refTableCollection.Add("Link_NutrientBalanceStraw")

        'Sugar Reference table
        _refTableCollection.Add("Ref_Sugar_AdjustedNRate")
        ' Ref_Sugar_AdjustedNRate, added just above, starts the last block, so the sugar tables
        ' are imported last.
        _refTableCollection.Add("Ref_Sugar_CropClass")
        _refTableCollection.Add("Ref_Sugar_DryMass_Rate")
        _refTableCollection.Add("Ref_Sugar_LegumeCrop")
        _refTableCollection.Add("Ref_Sugar_LegumeCrop_Credit")
        _refTableCollection.Add("Ref_Sugar_MillByProduct")
        _refTableCollection.Add("Ref_Sugar_MillByProduct_Credit")
        _refTableCollection.Add("Ref_Sugar_NMineralisationIndex")
        _refTableCollection.Add("Ref_Sugar_Phosphorus_AppRate")
        _refTableCollection.Add("Ref_Sugar_PlantType")
        _refTableCollection.Add("Ref_Sugar_Potassium_AppRate")
        _refTableCollection.Add("Ref_Sugar_Sulphur_AppRate")
        _refTableCollection.Add("Ref_SugarDistrict")

    End Sub

    ''' <summary>
    ''' Deleted rows are processed before the new tables are downloaded and imported. The
    ''' reference-data date is then stamped even when some tables failed, and the user sees a
    ''' summary message.
    ''' </summary>
    Private Sub doLiveUpdate()
        Try
            Dim util As New WebUpdate.WebUpdateUtil
            Dim currentData As Byte()
            Dim tableList As New List(Of String)
            Dim importErrors As String = ""

            'Populate Table List
            populateRefTableList(tableList)
            ' DoEvents lets the window repaint during the long-running update.
            Application.DoEvents()

            util.ProcessDeletedData()

            ' When getTableData returns Nothing, the import is skipped, but the version date below
            ' is still updated.
            currentData = util.getTableData

            If currentData IsNot Nothing Then
                ' The download is written to g_appPath as a zip, replacing any earlier copy, so
                ' C1ZipFile can read entries from it.
                Dim FilePath As String = g_appPath & "SoilMateExport.zip"
                If System.IO.File.Exists(FilePath) Then
                    System.IO.File.Delete(FilePath)
                End If

                Dim fs As System.IO.FileStream = System.IO.File.Create(FilePath)
                Try
                    fs.Write(currentData, 0, currentData.Length)
                Finally
                    fs.Close()
                End Try

                Dim SchemaName As String = ""
                Dim DataName As String = ""
                Dim currentDs As DataSet

                currentDs = New DataSet

                Dim c1zip As New C1.C1Zip.C1ZipFile(FilePath)

                Dim loopValue As Integer = 0

                For Each s As String In tableList

                    ' loopValue only counts the tables processed.
                    loopValue = loopValue + 1

                    ' Example: for "Ref_Crop" the entries are "V3_Ref_Crop_Schema.xml" and
                    ' "V3_Ref_Crop_Data.xml".
                    SchemaName = "V3_" & s & "_Schema.xml"
                    DataName = "V3_" & s & "_Data.xml"

                    Application.DoEvents()

                    ' Stale extracted files are removed before extraction. File.Delete does not
                    ' throw when a file is absent.
                    System.IO.File.Delete(g_appPath & SchemaName)
                    System.IO.File.Delete(g_appPath & DataName)

                    ' Each table gets a new DataSet, so rows from earlier tables are never passed
                    ' to importTableData again.
                    currentDs = New DataSet

                    ' A missing entry makes Extract throw outside the inner Try, which ends the
                    ' whole update through the outer Catch.
                    c1zip.Entries.Extract(SchemaName, g_appPath & SchemaName)
                    c1zip.Entries.Extract(DataName, g_appPath & DataName)


                    ' The schema is read before the data so the columns get their declared types
                    ' instead of inferred ones.
                    currentDs.ReadXmlSchema(g_appPath & SchemaName)
                    currentDs.ReadXml(g_appPath & DataName)

                    ' A failing table import is caught so the rest of the list still runs. Any
                    ' other exception in this method ends it with an error message.
                    Try
                        ' Each table's message is prefixed with its name, for example "Ref_Crop:
                        ' ...". This builds a readable list for the summary.
                        util.importTableData(currentDs, True, False, Nothing)

                    Catch ex As Exception
                        importErrors &= vbNewLine & s & ": " & ex.Message
                    End Try

                    System.IO.File.Delete(g_appPath & SchemaName)
                    System.IO.File.Delete(g_appPath & DataName)

                Next
                Try
                    ' A failure to delete the downloaded zip is ignored and does not affect the
                    ' result message.
                    System.IO.File.Delete(FilePath)
                Catch ex As Exception

                End Try

            End If

            Dim versionDetail As New DBVersion
            ' The version record with key 1 holds the date of the last reference update. It is
            ' saved with the current time even when tables reported errors.
            versionDetail.loadDetail(EditModes.Edit, 1)
            versionDetail.LastUpdateReferenceData = Now()

            If Not versionDetail.updateDetail(Nothing) Then
                MsgBox("Error updating the last reference data date." & vbNewLine & _
                      "Error: " & versionDetail.LastError)
            End If

            Dim resultMsg As String = ""

            ' The completion message reports whatever util.LastError holds at the end, and any
            ' table import errors.
            If util.LastError <> "" OrElse importErrors <> "" Then
                ' util.LastError comes first, then each table error on its own line.
                resultMsg = "Live update completed with errors" & vbNewLine & util.LastError & importErrors
            Else
                resultMsg = "Live update completed successfully."
            End If

            MsgBox(resultMsg, MsgBoxStyle.OkOnly)

        Catch ex As Exception
            MsgBox("Live update failed." & vbNewLine & "Error: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

#End Region

#Region "Tree View"

    ''' <summary>
    ''' Every selection updates the context menu and data table and refreshes the list view. The
    ''' list view is rebuilt only when the selected node differs from m_currentListNode.
    ''' </summary>
    Private Sub tree_explorer_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles tree_explorer.AfterNodeSelect
        m_rightClickTreeNode = e.Node
        populateMenu(MenuSources.Tree)

        If m_currentListNode Is Nothing OrElse tree_explorer.SelectedNode IsNot m_currentListNode Then
            m_currentListNode = tree_explorer.SelectedNode
            loadListView()
        End If

        ' The data table is refreshed even when the node is unchanged, so selecting the same node
        ' again reloads its data.
        refreshDataTable(m_currentListNode)

        refreshListView(True)

        If tree_explorer.SelectedNode Is Nothing Then
            Text = m_formTitle
        Else
            ' The title shows the node's FullPath, so the user can see where they are in the tree.
            Text = m_formTitle & ": " & tree_explorer.SelectedNode.FullPath
        End If

    End Sub

    ''' <summary>
    ''' Children are filled just before a node expands, so each branch is loaded only when it is
    ''' opened.
    ''' </summary>
    Private Sub tree_explorer_BeforeExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles tree_explorer.BeforeExpand

        populateTreeNode(e.Node)
    End Sub

#Region "Drag/Drop"

    ''' <summary>
    ''' A press starts a possible drag, and a right press also sets the node for the context menu.
    ''' showRibbonAction is called for every press, including presses on empty space.
    ''' </summary>
    Private Sub tree_explorer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseDown
        m_rightClickTreeNode = Nothing

        m_treeDragNode = tree_explorer.GetNodeAt(e.X, e.Y)

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                'Do nothing
            Case Windows.Forms.MouseButtons.Right
                ' A left press leaves m_rightClickTreeNode Nothing, so tree actions do not apply
                ' to the previously right-clicked node.
                m_rightClickTreeNode = m_treeDragNode
        End Select

        If m_treeDragNode IsNot Nothing Then
            ' Remember the point where the mouse down occurred. 
            Dim dragSize As Size = SystemInformation.DragSize

            ' Create a rectangle using the DragSize, with the mouse position being
            ' at the center of the rectangle.
            m_treeNodeDragBox = New Drawing.Rectangle(New Point(e.X - (dragSize.Width / 2), e.Y - (dragSize.Height / 2)), dragSize)
        Else
            ' An empty box marks "no drag pending", which MouseMove checks before starting a drag.
            m_treeNodeDragBox = Drawing.Rectangle.Empty
        End If

        showRibbonAction(MenuSources.Tree)

    End Sub

    Private Sub tree_explorer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseUp
        ' Clearing the box and node on release stops a later move without a button press from
        ' starting a drag.
        m_treeNodeDragBox = Drawing.Rectangle.Empty
        m_treeDragNode = Nothing
    End Sub

    Private Sub tree_explorer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tree_explorer.MouseMove

        ' If the mouse moves outside the rectangle, start the drag.
        If m_treeDragNode Is Nothing OrElse m_treeDragNode.Parent Is Nothing Then Exit Sub

        ' The node's category is the object stored on its parent's ExplorerNode tag. Only nodes
        ' under Paddock, Farm, LabTestGroup or Organisation parents can be dragged.
        Dim ToolsTree As SoilMate.Data.Explorer = DirectCast(m_treeDragNode.Parent.Tag, ExplorerNode).NodeObject

        If TypeOf (ToolsTree) Is Paddock Or TypeOf (ToolsTree) Is Farm Or TypeOf (ToolsTree) Is LabTestGroup Or TypeOf (ToolsTree) Is Organisation Then

            If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then

                ' Example: with a 4x4 drag size and a press at (100,50), the box is
                ' (98,48)-(102,52). The drag starts once the pointer leaves that box while the
                ' left button is down.
                If m_treeNodeDragBox <> Drawing.Rectangle.Empty And Not m_treeNodeDragBox.Contains(e.X, e.Y) Then

                    ' Proceed with the drag and drop, passing in the list item. 
                    Dim DropEffect As DragDropEffects = tree_explorer.DoDragDrop(m_treeDragNode, DragDropEffects.Move)
                    ' DoDragDrop returns only after the drop or cancel. The drop tracking is then
                    ' reset so the next drag starts with no hover or highlight state.
                    m_treeDropNode = Nothing
                    m_treeDropNodeLast = Nothing
                    m_treeDropNodeHover = Nothing

                    ' If the drag operation was a move then refresh the views.
                    If DropEffect = DragDropEffects.Move Then
                        ' DragDrop does not refresh the views itself, so the refresh after a Move
                        ' effect is what shows the moved or merged items.
                        refreshCurrentViews()
                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Switching navigation panels makes the first control of the selected panel the active tree.
    ''' m_currentListNode is reset so the next selection rebuilds the list view.
    ''' </summary>
    Public Sub navigation_Tree_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles navigation_Tree.ItemClick
        contextMenu_Bar.SetContextMenuEx(list_Explorer, Nothing)
        m_currentListNode = Nothing
        tree_explorer = DirectCast(navigation_Tree.SelectedPanel.Controls(0), DevComponents.AdvTree.AdvTree)
        initTree()
        refreshCurrentViews()
    End Sub

    ''' <summary>
    ''' Undoes any change that hides the sending button, so it always stays visible.
    ''' </summary>
    Private Sub button_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim button As DevComponents.DotNetBar.ButtonItem = DirectCast(sender, DevComponents.DotNetBar.ButtonItem)
        If Not button.Visible Then
            button.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Sets the effect to Move only for the allowed source and target pairs, expands a node hovered
    ''' for over a second, and highlights the current valid drop node. Every other case ends with
    ''' DragDropEffects.None.
    ''' </summary>
    Private Sub tree_explorer_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tree_explorer.DragOver
        Try
            e.Effect = DragDropEffects.None

            m_treeDropNode = tree_explorer.GetNodeAt(tree_explorer.PointToClient(New Point(e.X, e.Y)))

            If m_treeDropNode Is Nothing Then
                If e.Effect = DragDropEffects.None Then
                    ' Moving over empty space removes the highlight from the last valid target.
                    If m_treeDropNodeLast IsNot Nothing Then
                        m_treeDropNodeLast.FullRowBackground = False
                        m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                        m_treeDropNodeLast = Nothing
                    End If
                End If
            Else

                'Check Drop Event Here
                If m_treeDragNode Is Nothing OrElse m_treeDragNode.Parent Is Nothing OrElse m_treeDropNode.Parent Is Nothing Then Exit Sub

                ' Each node's category comes from its parent's tag. The checks below compare
                ' NodeID values taken from parent or ancestor tags, not from the nodes themselves.
                Dim DropToolsTree As SoilMate.Data.Explorer
                DropToolsTree = DirectCast(m_treeDropNode.Parent.Tag, ExplorerNode).NodeObject

                Dim DragToolsTree As SoilMate.Data.Explorer
                DragToolsTree = DirectCast(m_treeDragNode.Parent.Tag, ExplorerNode).NodeObject

                'no child items will be dropped on this level so child navigation pane items is not required here.
                If TypeOf (DropToolsTree) Is Farm Then

                    ' For a Farm target, a dragged Paddock's ID is read three levels up and a
                    ' dragged Farm's ID from its parent. The move is allowed only when that ID
                    ' equals the NodeID on the target's parent.
                    Dim DropFarmID As Long
                    DropFarmID = DirectCast(m_treeDropNode.Parent.Tag, ExplorerNode).NodeID

                    If TypeOf (DragToolsTree) Is Paddock Then

                        Dim DragFarmID As Long
                        DragFarmID = DirectCast(m_treeDragNode.Parent.Parent.Parent.Tag, ExplorerNode).NodeID

                        If DragFarmID = DropFarmID Then
                            e.Effect = DragDropEffects.Move
                        End If

                    ElseIf TypeOf (DragToolsTree) Is Farm Then

                        Dim DragFarmID As Long
                        DragFarmID = DirectCast(m_treeDragNode.Parent.Tag, ExplorerNode).NodeID

                        If DragFarmID = DropFarmID Then
                            e.Effect = DragDropEffects.Move
                        End If

                    End If

                ElseIf TypeOf (DropToolsTree) Is Paddock Then

                    Dim DropPaddockID As Long
                    DropPaddockID = DirectCast(m_treeDropNode.Parent.Tag, ExplorerNode).NodeID

                    If TypeOf (DragToolsTree) Is Paddock Then
                        Dim DragPaddockID As Long
                        DragPaddockID = DirectCast(m_treeDragNode.Parent.Tag, ExplorerNode).NodeID

                        If DragPaddockID = DropPaddockID Then
                            e.Effect = DragDropEffects.Move
                        End If

                    ElseIf TypeOf (DragToolsTree) Is LabTestGroup Then

                        ' A LabTestGroup may be dropped on any paddock node, with no ID check.
                        e.Effect = DragDropEffects.Move

                    End If

                ElseIf TypeOf (DropToolsTree) Is Organisation Then

                    Dim DropOrganisationID As Long
                    ' Organisation nodes accept only other Organisation nodes whose parent NodeID
                    ' matches the target's parent NodeID.
                    DropOrganisationID = DirectCast(m_treeDropNode.Parent.Tag, ExplorerNode).NodeID

                    If TypeOf (DragToolsTree) Is Organisation Then
                        Dim DragOrganisationID As Long
                        DragOrganisationID = DirectCast(m_treeDragNode.Parent.Tag, ExplorerNode).NodeID

                        If DragOrganisationID = DropOrganisationID Then
                            e.Effect = DragDropEffects.Move
                        End If
                    End If

                End If

                ' Auto expand if hovering 
                If m_treeDropNode Is m_treeDropNodeHover Then
                    ' Example: hovering starts at 10:00:00, and a DragOver at 10:00:01.2 on the
                    ' same collapsed node expands it. Moving to another node restarts the timer.
                    If m_treeNodeHoverTime.AddSeconds(1) < Now() And Not m_treeDropNode.Expanded Then
                        m_treeDropNode.Expand()
                    End If
                Else
                    m_treeNodeHoverTime = Now()
                    m_treeDropNodeHover = m_treeDropNode
                End If

                ' When the target is invalid, the old highlight is cleared but m_treeDropNodeLast
                ' keeps its value.
                If e.Effect = DragDropEffects.None Then
                    If m_treeDropNodeLast IsNot Nothing Then
                        m_treeDropNodeLast.FullRowBackground = False
                        m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                    End If
                Else
                    If m_treeDropNodeLast IsNot Nothing Then
                        m_treeDropNodeLast.FullRowBackground = False
                        m_treeDropNodeLast.Style = tree_explorer.NodeStyle
                    End If
                    ' Only one node is highlighted at a time. The previous node returns to the
                    ' tree's NodeStyle before the new one gets m_treeDropElementStyle.
                    m_treeDropNodeLast = m_treeDropNode
                    m_treeDropNodeLast.FullRowBackground = True
                    m_treeDropNodeLast.Style = m_treeDropElementStyle
                End If

            End If

        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Relies on m_treeDropNode and m_treeDragNode set by the mouse and drag-over handlers.
    ''' WinForms raises DragDrop only when DragOver left an effect other than None, so only the
    ''' pairs allowed there reach this code.
    ''' </summary>
    Private Sub tree_explorer_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tree_explorer.DragDrop

        Dim DropToolsTree As SoilMate.Data.Explorer
        Dim DropNodeID As Long

        DropToolsTree = DirectCast(m_treeDropNode.Parent.Tag, ExplorerNode).NodeObject
        ' Unlike DragOver, the IDs here come from each node's own tag, so they identify the
        ' dragged and target records themselves.
        DropNodeID = DirectCast(m_treeDropNode.Tag, ExplorerNode).NodeID

        Dim DragToolsTree As SoilMate.Data.Explorer
        Dim DragNodeID As Long

        DragToolsTree = DirectCast(m_treeDragNode.Parent.Tag, ExplorerNode).NodeObject
        DragNodeID = DirectCast(m_treeDragNode.Tag, ExplorerNode).NodeID

        If m_treeDropNodeLast IsNot Nothing Then
            m_treeDropNodeLast.FullRowBackground = False
            m_treeDropNodeLast.Style = tree_explorer.NodeStyle
        End If

        If TypeOf (DropToolsTree) Is Farm Then

            If TypeOf (DragToolsTree) Is Paddock Then
                Dim DragPaddock As New Paddock
                DragPaddock.loadDetail(EditModes.Edit, DragNodeID)

                ' The paddock is moved to the target farm, and a failure shows the paddock's
                ' LastError.
                If Not DragPaddock.movePaddock(DropNodeID) Then
                    MessageBox.Show("Unable to move the selected Paddock to the desired Farm." & vbNewLine & DragPaddock.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            ElseIf TypeOf (DragToolsTree) Is Farm Then

                Dim DropFarm As New Farm
                ' DropFarm is loaded from the dragged node, so the warning names the farm that
                ' will be merged away. combineFarm then merges it into the target farm.
                DropFarm.loadDetail(EditModes.Edit, DragNodeID)

                Dim result As System.Windows.Forms.DialogResult
                result = MessageBox.Show("Continuing with this action will cause you to lose any Growing Season Comments Associated with " & DropFarm.FarmName & vbNewLine & "Do you wish to continue?", "Farm Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                ' Answering No cancels before any data changes.
                If result = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                If Not DropFarm.combineFarm(DropNodeID) Then
                    MessageBox.Show("Unable to Combine the selected Farms." & vbNewLine & DropFarm.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

        ElseIf TypeOf (DropToolsTree) Is Paddock Then

            If TypeOf (DragToolsTree) Is Paddock Then

                Dim DropPaddock As New Paddock
                ' DropPaddock holds the dragged paddock, whose notes the message warns about.
                ' combinePaddock merges it into the target paddock.
                DropPaddock.loadDetail(EditModes.Edit, DragNodeID)

                Dim result As System.Windows.Forms.DialogResult
                result = MessageBox.Show("Continuing with this action will cause you to lose any Notes Associated with " & DropPaddock.PaddockName & vbNewLine & "Do you wish to continue?", "Paddock Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If result = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                If Not DropPaddock.combinePaddock(DropNodeID) Then
                    MessageBox.Show("Unable to Combine the selected Paddocks." & vbNewLine & DropPaddock.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            ElseIf TypeOf (DragToolsTree) Is LabTestGroup Then
                Dim LabTestData As Data.LabTest
                LabTestData = New Data.LabTest(Data.LabTest.KeyCols.LabTestGroupID, DragNodeID)

                ' Lab tests are listed by the dragged group's ID. Because of Exit For, the move
                ' wizard opens only for the first row, and an empty group opens nothing.
                For Each dr As DataRow In LabTestData.getListRows(Nothing).Rows
                    Dim form As New frmWizardRecommendationMove(New Data.LabTest(Data.LabTest.ResultSources.RALTEVIA), CLng(dr.Item("LabTestID")), DropNodeID)
                    form.ShowDialog()
                    form.Dispose()
                    Exit For
                Next
            End If

        ElseIf TypeOf (DropToolsTree) Is Organisation Then

            If TypeOf (DragToolsTree) Is Organisation Then

                Dim DropOrganisation As New Organisation
                ' DropOrganisation is loaded from the dragged node, the one the message says will
                ' be removed after its farms and paddocks go to the target.
                DropOrganisation.loadDetail(EditModes.Edit, DragNodeID)

                Dim result As System.Windows.Forms.DialogResult
                result = MessageBox.Show("After farms and paddocks are merged to the destination trading name,  '" & DropOrganisation.OrganisationName & "' Trading Name will be removed. " & vbNewLine & "Do you wish to continue?", "Trading Name Merge", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If result = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                ' The Boolean result of combineOrganisation is not checked, so no failure message
                ' is shown for this merge.
                Call DropOrganisation.combineOrganisation(DropNodeID)

            End If

        End If

    End Sub

#End Region

#End Region

End Class
