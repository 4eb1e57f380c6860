' Shows, edits and charts pasture inputs and N and S fertiliser recommendations for a list of
' RyegrassNSLink objects, one per section. SetupGrids builds a tree grid of five blocks, each a
' bold heading followed by rows that carry a RyegrassNSLinkNode in UserData. The three input
' blocks have a collapsed "All" row above one row per section, while the N and S blocks list one
' read-only row per section. Columns 1 to 12 map to month indexes 0 to 11, column 13 holds an
' all-months value or total and column 14 a status. ValidateEdit writes edits straight into the
' link objects and calls DisplayGrid, which repaints every value and then redraws the chart for
' the section chosen in the combo; every link is saved when the form closes.
Imports C1.Win.C1FlexGrid

Public Class form_EvalModelCSBPBNSRyegrassNSLink

    ''' <summary>
    ''' The sections shown by the grid, the combo and the chart; edits change these objects in place
    ''' and each one is saved on closing.
    ''' </summary>
    Private m_ryegrassNSLinkCollection As List(Of RyegrassNSLink)
    ''' <summary>
    ''' Row indexes of the five heading rows, recorded by SetupGrids as each block is inserted.
    ''' </summary>
    Private m_rowPastureUtilisation As Integer
    Private m_rowRequiredBiomass As Integer
    Private m_rowGreenFeed As Integer
    Private m_rowNRecommendation As Integer
    Private m_rowSRecommendation As Integer
    ''' <summary>
    ''' Supplies validateInt, lastError and the nullable integer conversions used when checking
    ''' edited cell text.
    ''' </summary>
    Private m_dataUtil As New Data.DataUtil
    ''' <summary>
    ''' Set once DisplayGrid has added the note row at the bottom of the grid, so later repaints do
    ''' not add it again or grow the form further.
    ''' </summary>
    Private m_displayOnce As Boolean = False

    ''' <summary>
    ''' Keeps the caller's list rather than a copy, so edits made here reach the caller's objects;
    ''' the grid itself is built later in the Load handler.
    ''' </summary>
    Public Sub New(ByVal ryegrassNSLinkCollection As List(Of RyegrassNSLink))
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconRecommendation
        m_ryegrassNSLinkCollection = ryegrassNSLinkCollection

        ' The note is built here but shown in a merged row at the bottom of the grid; DisplayGrid
        ' copies it there and hides the label.
        Me.lblNote.Text = "The application of N and S fertilisers should occur before the month, which was identified with a feed gap, "
        lblNote.Text &= "so that the gap is closed at that time.  If the N recommendation exceeds 60 kg/ha/month it is recommended to "
        lblNote.Text &= "explore other management options, such as reducing the stock number or increasing the pasture utilisation for those months."

    End Sub

    Private Sub form_EvalModelCSBPBNSRyegrassNSLink_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupGrids()
    End Sub

    ''' <summary>
    ''' Saves every section whatever DialogResult the form closes with, so edits are kept even after
    ''' the Close button sets Cancel.
    ''' </summary>
    Private Sub form_EvalModelCSBPBNSRyegrassNSLink_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        For Each ryegrassNSLink As RyegrassNSLink In m_ryegrassNSLinkCollection
            ryegrassNSLink.Save()
        Next
    End Sub

    ''' <summary>
    ''' Setting DialogResult on a modal form closes it, which raises FormClosing and so the save.
    ''' </summary>
    Private Sub button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Close.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Only user changes raise SelectionChangeCommitted; the SelectedIndex set in SetupGrids does
    ''' not, so the first chart is drawn from DisplayGrid.
    ''' </summary>
    Private Sub combo_PaddockSection_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_PaddockSection.SelectionChangeCommitted
        DisplayChart()
    End Sub

#Region " Grid Pasture Requirements "

    ''' <summary>
    ''' AllowEditing is a column setting, so it is worked out again whenever the cursor moves, from
    ''' the row it has moved to. Only input rows at level 2 ("All") or at level 3 (a section with a
    ''' link) are editable, and only in columns 1 to 13. Headings, N/S rows, the note row and column
    ''' 14 stay read-only.
    ''' </summary>
    Private Sub grid_PastureRequirements_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid_PastureRequirements.RowColChange

        Dim colIndex As Integer = grid_PastureRequirements.Col

        ' Column 0 holds the captions and is never editable.
        If colIndex = 0 Then
            grid_PastureRequirements.Cols(colIndex).AllowEditing = False
            Return
        End If

        ' Rows without node data, such as the note row added by DisplayGrid, are read-only.
        Dim NodeCell As RyegrassNSLinkNode = grid_PastureRequirements.Rows(grid_PastureRequirements.Row).UserData
        If NodeCell Is Nothing Then
            grid_PastureRequirements.Cols(colIndex).AllowEditing = False
            Return
        End If

        ' This first pass only weeds out unknown node types; the level test below makes the final
        ' decision.
        Select Case NodeCell.NodeType
            Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation, RyegrassNSLinkNode.NodeTypes.RequiredBiomass, RyegrassNSLinkNode.NodeTypes.GreenFeed
                ' OK 
            Case RyegrassNSLinkNode.NodeTypes.NRecommendation, RyegrassNSLinkNode.NodeTypes.SRecommendation
                ' OK 
            Case Else
                grid_PastureRequirements.Cols(colIndex).AllowEditing = False
                Return
        End Select

        Select Case grid_PastureRequirements.Rows(grid_PastureRequirements.Row).Node.Level

            Case 1 ' Headings                
                grid_PastureRequirements.Cols(colIndex).AllowEditing = False

            Case 2 ' Section

                Select Case NodeCell.NodeType
                    Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation, RyegrassNSLinkNode.NodeTypes.RequiredBiomass, RyegrassNSLinkNode.NodeTypes.GreenFeed
                        ' Columns 1 to 12 are months and column 13 the all-months value; column 14
                        ' is status only.
                        If colIndex > 13 Then
                            grid_PastureRequirements.Cols(colIndex).AllowEditing = False
                        Else
                            grid_PastureRequirements.Cols(colIndex).AllowEditing = True
                        End If
                    Case Else
                        grid_PastureRequirements.Cols(colIndex).AllowEditing = False
                End Select

            Case 3 ' Paddock Section

                Select Case NodeCell.NodeType
                    Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation, RyegrassNSLinkNode.NodeTypes.RequiredBiomass, RyegrassNSLinkNode.NodeTypes.GreenFeed
                        Dim ryegrassNSLink As RyegrassNSLink = NodeCell.RyegrassNSLink
                        ' A level-3 row with no section attached has nothing to write the value
                        ' into.
                        If ryegrassNSLink Is Nothing OrElse colIndex > 13 Then
                            grid_PastureRequirements.Cols(colIndex).AllowEditing = False
                        Else
                            grid_PastureRequirements.Cols(colIndex).AllowEditing = True
                        End If
                    Case Else
                        grid_PastureRequirements.Cols(colIndex).AllowEditing = False
                End Select

            Case Else
                grid_PastureRequirements.Cols(colIndex).AllowEditing = False

        End Select

    End Sub

    ''' <summary>
    ''' Parses the editor text and, if it is valid, writes it into the sections before the grid
    ''' commits the cell. An edit on an "All" row is copied to every section row below it, and an
    ''' edit in column 13 is copied to all twelve months. DisplayGrid then repaints everything from
    ''' the objects.
    ''' </summary>
    Private Sub grid_PastureRequirements_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grid_PastureRequirements.ValidateEdit

        ' Caption column; RowColChange keeps it read-only, so there is nothing to store.
        If e.Col = 0 Then Return

        Dim NodeCell As RyegrassNSLinkNode = grid_PastureRequirements.Rows(e.Row).UserData
        If NodeCell Is Nothing Then Return

        ' Reads the editor's text because the cell still holds the old value during ValidateEdit.
        Dim newText As String = grid_PastureRequirements.Editor.Text
        Dim newValue As Integer?

        ' Passing validation with empty text gives a Nothing value, which clears the month or
        ' months.
        If m_dataUtil.validateInt(newText, True, True) Then
            newValue = Data.DataUtil.convNullableInteger(newText)
        Else
            ' Cancelling keeps the editor open on the bad text, and no section is changed.
            MsgBox("Invalid value entered - " & m_dataUtil.lastError, MsgBoxStyle.Exclamation)
            e.Cancel = True
            Return
        End If

        ' Heading rows are read-only, so no value needs to be applied for level 1.
        Select Case grid_PastureRequirements.Rows(e.Row).Node.Level
            Case 1 ' Headings
                ' No Change            
            Case 2 ' Section

                Select Case NodeCell.NodeType
                    Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation, RyegrassNSLinkNode.NodeTypes.RequiredBiomass, RyegrassNSLinkNode.NodeTypes.GreenFeed
                        ' Fill out appropriate nodes
                        Dim j As Integer = e.Row + 1
                        ' Walks down from the "All" row over the section rows of the same block.
                        ' It stops at the first row with no node data, another node type or no
                        ' link, such as the next block's heading or the note row.
                        While j < grid_PastureRequirements.Rows.Count
                            Dim FillCell As RyegrassNSLinkNode = grid_PastureRequirements.Rows(j).UserData
                            If FillCell Is Nothing OrElse FillCell.NodeType <> NodeCell.NodeType Then Exit While
                            Dim ryegrassNSLink As RyegrassNSLink = FillCell.RyegrassNSLink
                            If ryegrassNSLink Is Nothing Then Exit While

                            ' For example, typing 1500 in column 3 of the Required biomass "All"
                            ' row sets RequiredBiomass(2) to 1500 for every section.
                            Select Case e.Col
                                Case Is < 13
                                    Dim colIndex As Integer = e.Col - 1
                                    Select Case NodeCell.NodeType
                                        Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation
                                            ryegrassNSLink.PastureUtilisaton(colIndex) = newValue
                                        Case RyegrassNSLinkNode.NodeTypes.RequiredBiomass
                                            ryegrassNSLink.RequiredBiomass(colIndex) = newValue
                                        Case RyegrassNSLinkNode.NodeTypes.GreenFeed
                                            ryegrassNSLink.GreenFeed(colIndex) = newValue
                                    End Select
                                ' Column 13 fills all twelve months, so 70 typed there sets
                                ' PastureUtilisaton(0) to (11) to 70 for each section.
                                Case 13
                                    For colIndex As Integer = 0 To 11
                                        Select Case NodeCell.NodeType
                                            Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation
                                                ryegrassNSLink.PastureUtilisaton(colIndex) = newValue
                                            Case RyegrassNSLinkNode.NodeTypes.RequiredBiomass
                                                ryegrassNSLink.RequiredBiomass(colIndex) = newValue
                                            Case RyegrassNSLinkNode.NodeTypes.GreenFeed
                                                ryegrassNSLink.GreenFeed(colIndex) = newValue
                                        End Select
                                    Next
                            End Select

                            j += 1
                        End While
                    Case Else
                        ' No Change
                End Select
                ' Repaints so each section row shows the copied value and the "All" row recomputes
                ' from the sections.
                DisplayGrid()

            Case 3 ' Paddock Section
                ' A single section row changes only its own link; the "All" row then shows the new
                ' agreed value, or blank if the sections now differ.
                Dim ryegrassNSLink As RyegrassNSLink = NodeCell.RyegrassNSLink
                If ryegrassNSLink Is Nothing Then Return

                Select Case e.Col
                    Case Is < 13
                        Dim colIndex As Integer = e.Col - 1
                        Select Case NodeCell.NodeType
                            Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation
                                ryegrassNSLink.PastureUtilisaton(colIndex) = newValue
                            Case RyegrassNSLinkNode.NodeTypes.RequiredBiomass
                                ryegrassNSLink.RequiredBiomass(colIndex) = newValue
                            Case RyegrassNSLinkNode.NodeTypes.GreenFeed
                                ryegrassNSLink.GreenFeed(colIndex) = newValue
                        End Select
                    Case 13
                        For colIndex As Integer = 0 To 11
                            Select Case NodeCell.NodeType
                                Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation
                                    ryegrassNSLink.PastureUtilisaton(colIndex) = newValue
                                Case RyegrassNSLinkNode.NodeTypes.RequiredBiomass
                                    ryegrassNSLink.RequiredBiomass(colIndex) = newValue
                                Case RyegrassNSLinkNode.NodeTypes.GreenFeed
                                    ryegrassNSLink.GreenFeed(colIndex) = newValue
                            End Select
                        Next
                End Select
                ' Repaint also updates column 13 of this row and the matching "All" row.
                DisplayGrid()

        End Select

    End Sub

    ''' <summary>
    ''' Fills the combo and inserts the five blocks of rows, then paints the values. Because index 0
    ''' is selected, the collection needs at least one section. The ByRef Row counter moves on one
    ''' row per insert. With two sections, the headings sit at rows 1, 5, 9, 13 and 16 and the row
    ''' count ends at 19.
    ''' </summary>
    Public Sub SetupGrids()

        ' Add Rows
        combo_PaddockSection.Items.AddRange(m_ryegrassNSLinkCollection.ToArray)
        combo_PaddockSection.SelectedIndex = 0

        ' Nodes start at row 1, below row 0.
        Dim Row As Integer = 1

        m_rowPastureUtilisation = Row
        SetupGridAddRequirementInputs("Pasture utilization (%)", RyegrassNSLinkNode.NodeTypes.PastureUtilisation, Row)

        m_rowRequiredBiomass = Row
        SetupGridAddRequirementInputs("Required biomass (kg DM/ha)", RyegrassNSLinkNode.NodeTypes.RequiredBiomass, Row)

        m_rowGreenFeed = Row
        SetupGridAddRequirementInputs("Green feed without NS (kg DM/ha)", RyegrassNSLinkNode.NodeTypes.GreenFeed, Row)

        m_rowNRecommendation = Row
        SetupGridAddRequirementRecommendation("N Recommendation (kg/ha)", RyegrassNSLinkNode.NodeTypes.NRecommendation, Row)

        m_rowSRecommendation = Row
        SetupGridAddRequirementRecommendation("S Recommendation (kg/ha)", RyegrassNSLinkNode.NodeTypes.SRecommendation, Row)

        ' Trims the grid to exactly the inserted rows; DisplayGrid later adds the note row after
        ' them.
        grid_PastureRequirements.Rows.Count = Row

        ' Populate Grid
        DisplayGrid()

    End Sub

    ''' <summary>
    ''' Adds an input block: a bold heading at level 1, an "All" row at level 2 and one level-3 row
    ''' per section. The "All" node is collapsed so that only its totals show at first.
    ''' </summary>
    Public Sub SetupGridAddRequirementInputs(ByVal Caption As String, ByVal NodeType As RyegrassNSLinkNode.NodeTypes, ByRef Row As Integer)

        SetupGridAddRequirement(Nothing, NodeType, Caption, 1, Row)
        Dim nodeAll As Node = SetupGridAddRequirement(Nothing, NodeType, "All", 2, Row)
        For Each ryegrassNSLink As RyegrassNSLink In m_ryegrassNSLinkCollection
            SetupGridAddRequirement(ryegrassNSLink, NodeType, Nothing, 3, Row)
        Next
        nodeAll.Expanded = False

    End Sub

    ''' <summary>
    ''' Recommendation blocks have no "All" row; each section sits directly under the heading at
    ''' level 2 and is never editable.
    ''' </summary>
    Public Sub SetupGridAddRequirementRecommendation(ByVal Caption As String, ByVal NodeType As RyegrassNSLinkNode.NodeTypes, ByRef Row As Integer)

        SetupGridAddRequirement(Nothing, NodeType, Caption, 1, Row)
        For Each ryegrassNSLink As RyegrassNSLink In m_ryegrassNSLinkCollection
            SetupGridAddRequirement(ryegrassNSLink, NodeType, Nothing, 2, Row)
        Next

    End Sub

    ''' <summary>
    ''' Inserts one tree node at Row with the given level and stores a RyegrassNSLinkNode in the
    ''' row's UserData. The other handlers use that node's type and link, together with the node
    ''' level, to tell what a row means. It styles the row by level and block type, advances Row by
    ''' one and returns the new node.
    ''' </summary>
    Public Function SetupGridAddRequirement(ByVal RyegrassNSLink As RyegrassNSLink, ByVal NodeType As RyegrassNSLinkNode.NodeTypes, ByVal Caption As String, ByVal Level As Integer, ByRef Row As Integer) As Node

        Dim NodeCell As New RyegrassNSLinkNode
        With NodeCell
            .NodeType = NodeType
            .RyegrassNSLink = RyegrassNSLink
        End With
        ' Section rows pass no caption, so the link's ToString names the row.
        If Caption Is Nothing Then
            Caption = RyegrassNSLink.ToString
        End If

        Dim oNode As Node = grid_PastureRequirements.Rows.InsertNode(Row, Level)
        grid_PastureRequirements(Row, 0) = Caption
        grid_PastureRequirements.Rows(Row).UserData = NodeCell

        Select Case Level
            Case 1 ' Headings
                ' Heading rows merge columns 0 to 12 into one bold caption cell.
                Dim cr As CellRange = grid_PastureRequirements.GetCellRange(Row, 0, Row, 12)
                cr.StyleNew.Font = New Font(cr.StyleDisplay.Font, FontStyle.Bold)
                grid_PastureRequirements.MergedRanges.Add(cr) 'Hack to make COL 0 Column width larger
                Select Case NodeType
                    Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation, RyegrassNSLinkNode.NodeTypes.RequiredBiomass, RyegrassNSLinkNode.NodeTypes.GreenFeed
                        cr = grid_PastureRequirements.GetCellRange(Row, 13)
                        cr.StyleNew.Font = New Font(cr.StyleDisplay.Font, FontStyle.Bold)
                        ' The cell style is set to String so the text label can be stored in
                        ' column 13, which otherwise holds integers.
                        cr.StyleNew.DataType = GetType(String)
                        grid_PastureRequirements(Row, 13) = "All"
                        cr = grid_PastureRequirements.GetCellRange(Row, 14)
                        cr.StyleNew.BackColor = SystemColors.ControlLight
                    Case RyegrassNSLinkNode.NodeTypes.NRecommendation, RyegrassNSLinkNode.NodeTypes.SRecommendation
                        cr = grid_PastureRequirements.GetCellRange(Row, 13)
                        cr.StyleNew.Font = New Font(cr.StyleDisplay.Font, FontStyle.Bold)
                        cr.StyleNew.DataType = GetType(String)
                        grid_PastureRequirements(Row, 13) = "Total"
                        cr = grid_PastureRequirements.GetCellRange(Row, 14)
                        cr.StyleNew.Font = New Font(cr.StyleDisplay.Font, FontStyle.Bold)
                        cr.StyleNew.DataType = GetType(String)
                        grid_PastureRequirements(Row, 14) = "Status"
                    Case Else
                        cr = grid_PastureRequirements.GetCellRange(Row, 13, Row, 14)
                        cr.StyleNew.BackColor = SystemColors.ControlLight
                End Select

            Case 2 ' Section

                Select Case NodeType
                    ' Orange marks the "All" row as the editable value that is copied to every
                    ' section below it.
                    Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation, RyegrassNSLinkNode.NodeTypes.RequiredBiomass, RyegrassNSLinkNode.NodeTypes.GreenFeed
                        Dim cr As CellRange = grid_PastureRequirements.GetCellRange(Row, 0)
                        cr.StyleNew.Font = New Font(cr.StyleDisplay.Font, FontStyle.Bold)
                        cr = grid_PastureRequirements.GetCellRange(Row, 1, Row, 13)
                        cr.StyleNew.Font = New Font(cr.StyleDisplay.Font, FontStyle.Bold)
                        cr.StyleNew.BackColor = Color.Orange
                        cr = grid_PastureRequirements.GetCellRange(Row, 14)
                        cr.StyleNew.BackColor = SystemColors.ControlLight

                    Case RyegrassNSLinkNode.NodeTypes.NRecommendation, RyegrassNSLinkNode.NodeTypes.SRecommendation
                        grid_PastureRequirements.GetCellRange(Row, 1, Row, 14).StyleNew.BackColor = Color.LightGreen

                    Case Else ' Row Empty space
                        grid_PastureRequirements.GetCellRange(Row, 0, Row, 14).StyleNew.BackColor = SystemColors.ControlLight
                End Select

            Case 3 ' Paddock Section
                Select Case NodeType
                    Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation, RyegrassNSLinkNode.NodeTypes.RequiredBiomass, RyegrassNSLinkNode.NodeTypes.GreenFeed
                        ' Yellow marks the editable month cells of a section, orange its
                        ' all-months cell; column 14 is unused for inputs and is greyed.
                        grid_PastureRequirements.GetCellRange(Row, 1, Row, 12).StyleNew.BackColor = Color.Yellow
                        grid_PastureRequirements.GetCellRange(Row, 13).StyleNew.BackColor = Color.Orange
                        grid_PastureRequirements.GetCellRange(Row, 14).StyleNew.BackColor = SystemColors.ControlLight

                    Case RyegrassNSLinkNode.NodeTypes.NRecommendation, RyegrassNSLinkNode.NodeTypes.SRecommendation
                        grid_PastureRequirements.GetCellRange(Row, 0, Row, 14).StyleNew.BackColor = SystemColors.ControlLight

                    Case Else
                        grid_PastureRequirements.GetCellRange(Row, 0, Row, 14).StyleNew.BackColor = SystemColors.ControlLight

                End Select

        End Select

        ' Row is passed ByRef, so callers continue from the next free row.
        Row += 1
        Return oNode

    End Function

    ''' <summary>
    ''' Repaints all value cells from the sections in one pass from top to bottom. For each input
    ''' block, the "All" row shows, for each month, the value shared by every section and is blank
    ''' where the sections differ. Its column 13 shows a value only if all twelve months agree. N
    ''' and S rows show the link's monthly values, total and status. The note row is added on the
    ''' first call, and the chart is redrawn at the end.
    ''' </summary>
    Private Sub DisplayGrid()

        ' Per-month agreed value across the section rows of the current input block, built with
        ' combineCompare.
        Dim iTotals(11) As Integer?
        Dim iRecommendationNode As RyegrassNSLinkNode = Nothing
        Dim inRecommendation As Boolean = False
        Dim iRecommendationRow As Integer = -1

        For m As Integer = 0 To 11
            iTotals(m) = Nothing
        Next

        ' Starts below the fixed rows; rows without node data, such as the note row, are skipped.
        For j As Integer = grid_PastureRequirements.Rows.Fixed To grid_PastureRequirements.Rows.Count - 1

            Dim NodeCell As RyegrassNSLinkNode = grid_PastureRequirements.Rows(j).UserData
            If NodeCell Is Nothing Then Continue For

            Dim ryegrassNSLink As RyegrassNSLink = NodeCell.RyegrassNSLink
            Dim level As Integer = grid_PastureRequirements.Rows(j).Node.Level

            Select Case level
                Case 1
                    Continue For
                Case 2
                    Select Case NodeCell.NodeType
                        Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation, RyegrassNSLinkNode.NodeTypes.RequiredBiomass, RyegrassNSLinkNode.NodeTypes.GreenFeed
                            ' Reaching a new "All" row first writes the agreed values gathered for
                            ' the previous block into that block's "All" row, then resets them.
                            ' The last block is written after the loop.
                            If iRecommendationRow > 0 Then
                                Dim iTotal As Integer? = iTotals(0)
                                For k As Integer = 0 To 11
                                    DisplayGridValue(iRecommendationRow, k + 1, iTotals(k))
                                    iTotal = combineCompare(iTotal, iTotals(k))
                                    iTotals(k) = Nothing
                                Next
                                DisplayGridValue(iRecommendationRow, 13, iTotal)
                            End If
                            ' Remembers this "All" row so its totals are written when the next
                            ' block begins or the loop ends.
                            iRecommendationNode = NodeCell
                            inRecommendation = True
                            iRecommendationRow = j
                    End Select
            End Select

            If Not ryegrassNSLink Is Nothing Then

                ' The first section row of a block seeds iTotals with its own values. Without
                ' this, iTotals would still be Nothing, and comparing Nothing with a value would
                ' always give Nothing.
                If inRecommendation And level = 3 And NodeCell.NodeType = iRecommendationNode.NodeType Then
                    For k As Integer = 0 To 11
                        Select Case NodeCell.NodeType
                            Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation
                                iTotals(k) = ryegrassNSLink.PastureUtilisaton(k)
                            Case RyegrassNSLinkNode.NodeTypes.RequiredBiomass
                                iTotals(k) = ryegrassNSLink.RequiredBiomass(k)
                            Case RyegrassNSLinkNode.NodeTypes.GreenFeed
                                iTotals(k) = ryegrassNSLink.GreenFeed(k)
                            Case Else
                                iTotals(k) = Nothing
                        End Select
                    Next
                    inRecommendation = False
                End If

                ' Column 13 of a section row shows a value only if all twelve months agree:
                ' January to December all 70 gives 70, and a single 80 gives a blank.
                Dim iTotal As Integer? = Nothing

                For k As Integer = 0 To 11

                    Dim g As Integer = k + 1
                    Dim iVal As Integer? = Nothing
                    Select Case NodeCell.NodeType
                        Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation
                            iVal = ryegrassNSLink.PastureUtilisaton(k)
                        Case RyegrassNSLinkNode.NodeTypes.RequiredBiomass
                            iVal = ryegrassNSLink.RequiredBiomass(k)
                        Case RyegrassNSLinkNode.NodeTypes.GreenFeed
                            iVal = ryegrassNSLink.GreenFeed(k)
                        Case RyegrassNSLinkNode.NodeTypes.NRecommendation
                            iVal = ryegrassNSLink.NRecommendation(k)
                        Case RyegrassNSLinkNode.NodeTypes.SRecommendation
                            iVal = ryegrassNSLink.SRecommendation(k)
                        Case Else
                            iVal = Nothing
                    End Select

                    Select Case NodeCell.NodeType
                        Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation, RyegrassNSLinkNode.NodeTypes.RequiredBiomass, RyegrassNSLinkNode.NodeTypes.GreenFeed
                            ' Seeding with the first month makes combineCompare keep the value as
                            ' long as later months match.
                            If k = 0 Then iTotal = iVal
                            iTotal = combineCompare(iTotal, iVal)
                            ' For example, if two sections both have 70 for January, the "All" row
                            ' shows 70 there; with 70 and 80 it shows blank.
                            iTotals(k) = combineCompare(iTotals(k), iVal)
                    End Select

                    DisplayGridValue(j, g, iVal)

                Next

                ' Only the input rows derive column 13 here; the N and S rows take their total and
                ' status from the link.
                Select Case NodeCell.NodeType
                    Case RyegrassNSLinkNode.NodeTypes.PastureUtilisation, RyegrassNSLinkNode.NodeTypes.RequiredBiomass, RyegrassNSLinkNode.NodeTypes.GreenFeed
                        DisplayGridValue(j, 13, iTotal)
                        DisplayGridValue(j, 14, Nothing)
                    Case RyegrassNSLinkNode.NodeTypes.NRecommendation
                        DisplayGridValue(j, 13, ryegrassNSLink.NRecommendationTotal)
                        DisplayGridValue(j, 14, ryegrassNSLink.NStatus)
                    Case RyegrassNSLinkNode.NodeTypes.SRecommendation
                        DisplayGridValue(j, 13, ryegrassNSLink.SRecommendationTotal)
                        DisplayGridValue(j, 14, ryegrassNSLink.SStatus)
                    Case Else
                        DisplayGridValue(j, 13, Nothing)
                        DisplayGridValue(j, 14, Nothing)
                End Select


            End If

        Next

        ' Writes the agreed values for the final input block, which no later "All" row would
        ' flush.
        If iRecommendationRow > 0 Then
            Dim iTotal As Integer? = iTotals(0)
            For k As Integer = 0 To 11
                DisplayGridValue(iRecommendationRow, k + 1, iTotals(k))
                iTotal = combineCompare(iTotal, iTotals(k))
                iTotals(k) = Nothing
            Next
            DisplayGridValue(iRecommendationRow, 13, iTotal)
        End If


        ' Adds one merged, word-wrapped row holding the note text. The label is hidden and the
        ' form grows by the 100 pixels given to the row.
        If Not m_displayOnce Then

            grid_PastureRequirements.Rows.Add()

            Dim cr As CellRange = grid_PastureRequirements.GetCellRange(grid_PastureRequirements.Rows.Count - 1, 0, Me.grid_PastureRequirements.Rows.Count - 1, Me.grid_PastureRequirements.Cols.Count - 1)
            cr.StyleNew.Font = New Font(cr.StyleDisplay.Font, FontStyle.Bold Or FontStyle.Italic)

            cr.StyleNew.WordWrap = True

            cr.StyleNew.BackColor = Color.White
            grid_PastureRequirements.MergedRanges.Add(cr)

            lblNote.Visible = False
            grid_PastureRequirements(grid_PastureRequirements.Rows.Count - 1, 0) = lblNote.Text
            grid_PastureRequirements.Rows(grid_PastureRequirements.Rows.Count - 1).HeightDisplay = 100
            Me.Height += 100

            m_displayOnce = True
        End If

        ' The chart follows each repaint so it reflects edits made in the grid.
        DisplayChart()

    End Sub

    ''' <summary>
    ''' Writes a cell only when the new value differs from what is shown, so repaints leave
    ''' unchanged cells alone. A cell holding anything other than an Integer, such as a caption,
    ''' counts as empty. If that cell is already empty and Value is Nothing, the cell is left as it
    ''' is.
    ''' </summary>
    Private Sub DisplayGridValue(ByVal Row As Integer, ByVal Col As Integer, ByVal Value As Integer?)

        Dim currValue As Integer?
        Dim currObject As Object = grid_PastureRequirements(Row, Col)
        If TypeOf (currObject) Is Integer Then
            currValue = CInt(currObject)
        Else
            currValue = Nothing
        End If
        ' Nullable.Compare treats two Nothing values as equal and Nothing as less than any number,
        ' so it returns 0 only for a true match.
        If Nullable.Compare(Value, currValue) = 0 Then Return
        If Value.HasValue Then
            grid_PastureRequirements(Row, Col) = Value.Value
        Else
            grid_PastureRequirements(Row, Col) = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Returns Value when both inputs are equal, including both Nothing, and Nothing otherwise.
    ''' Chained over many values, it yields the shared value or Nothing: 5, 5, 5 gives 5, while 5,
    ''' 5, 7 gives Nothing.
    ''' </summary>
    Private Function combineCompare(ByVal Value As Integer?, ByVal NewValue As Integer?) As Integer?
        If Nullable.Compare(Value, NewValue) = 0 Then Return Value
        Return Nothing
    End Function

#End Region

#Region " Display Chart "

    ''' <summary>
    ''' Plots three series over months 0 to 11 for the section chosen in the combo: required
    ''' biomass, green feed and feed shortage. The chart's first group must already hold at least
    ''' three series.
    ''' </summary>
    Private Sub DisplayChart()

        Dim ryegrassNSLink As RyegrassNSLink = CType(combo_PaddockSection.SelectedItem, RyegrassNSLink)

        Dim colX(11) As Integer
        Dim rowY1(11) As Integer
        Dim rowY2(11) As Integer
        Dim rowY3(11) As Integer
        For k As Integer = 0 To 11
            colX(k) = k
            ' With no section selected, all three lines are drawn flat at zero.
            If ryegrassNSLink Is Nothing Then
                rowY1(k) = 0
                rowY2(k) = 0
                rowY3(k) = 0
            Else
                rowY1(k) = Data.DataUtil.getNullableInteger(ryegrassNSLink.RequiredBiomass(k), 0)
                rowY2(k) = Data.DataUtil.getNullableInteger(ryegrassNSLink.GreenFeed(k), 0)
                ' Empty biomass and green feed months are plotted as 0 because the chart needs
                ' plain integers; FeedShortage is used as returned.
                rowY3(k) = ryegrassNSLink.FeedShortage(k)

            End If
        Next


        ' Each series gets the same X values, so the three lines line up month by month.
        With chart_PastureRequirements.ChartGroups(0).ChartData

            .SeriesList(0).X.CopyDataIn(colX)
            .SeriesList(0).Y.CopyDataIn(rowY1)

            .SeriesList(1).X.CopyDataIn(colX)
            .SeriesList(1).Y.CopyDataIn(rowY2)

            .SeriesList(2).X.CopyDataIn(colX)
            .SeriesList(2).Y.CopyDataIn(rowY3)


        End With

    End Sub

#End Region

End Class
