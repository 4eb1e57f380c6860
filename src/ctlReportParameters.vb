''' <summary>
''' A user control that shows report parameters as an indented tree in the grdReport grid. Each data
''' row keeps its Recommendation.ReportParameter in UserData, and column 1 holds a selection check
''' with the caption while column 2 holds a page-break check. displayParameters builds the rows from
''' ReportParameters.Parameters, and users reorder them by dragging or with the Up/Down buttons.
''' Both routes call moveItem to copy a row block and delete the originals, then findName to
''' reselect the moved row by its caption. AfterEdit copies checks into the parameter objects and
''' spreads them to children and ancestors, and SaveSettings turns the final row order into
''' OrderedParameters.
''' </summary>
Public Class ctlReportParameters

    <System.ComponentModel.Browsable(False)> _
    Public Default Property item(ByVal row As Integer, ByVal col As Integer) As Object
        Get
            ' Both default indexers pass straight through to the grid at run time, while in the
            ' designer a get returns Nothing and a set is dropped.
            If Not Me.DesignMode Then Return grdReport.Item(row, col)
            Return Nothing
        End Get
        Set(value As Object)
            If Not Me.DesignMode Then grdReport.Item(row, col) = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Default Property item(ByVal row As Integer, ByVal col As String) As Object
        Get
            If Not Me.DesignMode Then Return grdReport.Item(row, col)
            Return Nothing
        End Get
        Set(value As Object)
            If Not Me.DesignMode Then grdReport.Item(row, col) = value
        End Set
    End Property

    ''' <summary>
    ''' In design mode the getter reaches End Get without a Return, so it yields the enum's default
    ''' value; the other pass-through properties below behave the same way.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property AllowDragging() As C1.Win.C1FlexGrid.AllowDraggingEnum
        Get
            If Not Me.DesignMode Then Return grdReport.AllowDragging
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.AllowDraggingEnum)
            If Not Me.DesignMode Then grdReport.AllowDragging = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property AllowSorting() As C1.Win.C1FlexGrid.AllowSortingEnum
        Get
            If Not Me.DesignMode Then Return grdReport.AllowSorting
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.AllowSortingEnum)
            If Not Me.DesignMode Then grdReport.AllowSorting = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property DropMode() As C1.Win.C1FlexGrid.DropModeEnum
        Get
            If Not Me.DesignMode Then Return grdReport.DropMode
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.DropModeEnum)
            If Not Me.DesignMode Then grdReport.DropMode = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property EditOptions() As C1.Win.C1FlexGrid.EditFlags
        Get
            If Not Me.DesignMode Then Return grdReport.EditOptions
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.EditFlags)
            If Not Me.DesignMode Then grdReport.EditOptions = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property ExtendLastCol() As Boolean
        Get
            If Not Me.DesignMode Then Return grdReport.ExtendLastCol
        End Get
        Set(ByVal value As Boolean)
            If Not Me.DesignMode Then grdReport.ExtendLastCol = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property FocusRect() As C1.Win.C1FlexGrid.FocusRectEnum
        Get
            If Not Me.DesignMode Then Return grdReport.FocusRect
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.FocusRectEnum)
            If Not Me.DesignMode Then grdReport.FocusRect = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property KeyActionEnter() As C1.Win.C1FlexGrid.KeyActionEnum
        Get
            If Not Me.DesignMode Then Return grdReport.KeyActionEnter
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.KeyActionEnum)
            If Not Me.DesignMode Then grdReport.KeyActionEnter = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property SelectionMode() As C1.Win.C1FlexGrid.SelectionModeEnum
        Get
            If Not Me.DesignMode Then Return grdReport.SelectionMode
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.SelectionModeEnum)
            If Not Me.DesignMode Then grdReport.SelectionMode = value
        End Set
    End Property

    ''' <summary>
    ''' The index is a grid row index, so row 0 is the fixed header row, and unlike most members
    ''' there is no design-mode check.
    ''' </summary>
    Public Sub RemoveItem(ByVal Index As Integer)
        grdReport.RemoveItem(Index)
    End Sub
#Region "Drag Drop"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Drag state is set on a left press over a data row, checked on each mouse move and consumed
    ''' on release; m_dragParent is the nearest shallower row above the grabbed row (0 when it is
    ''' top level), and m_dragLast is the first row past that parent's subtree.
    ''' </summary>
    Private m_dragFrom As Integer = 0
    Private m_dragParent As Integer = 0
    Private m_dragLast As Integer = 0
    Private m_draging As Boolean = False
    Private m_dropValid As Boolean = False

    Private Sub grdReport_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReport.MouseDown
        If Me.DesignMode Then Exit Sub

        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim RowHit As C1.Win.C1FlexGrid.HitTestInfo = Me.grdReport.HitTest(e.X, e.Y)
            ' HitTest gives row 0 for the header and a negative row outside any row, so only data
            ' rows can start a drag.
            If RowHit.Row > 0 Then
                m_dragFrom = RowHit.Row
                m_dragParent = getParent(m_dragFrom)
                m_dragLast = getLastChild(m_dragParent)

                Me.Cursor = Cursors.Hand

                m_draging = True
                m_dropValid = True
            Else
                Me.Cursor = Cursors.No

            End If

        End If

    End Sub


    Private Sub grdReport_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReport.MouseMove

        If Me.DesignMode Then Exit Sub
        If m_draging Then
            Dim RowHit As C1.Win.C1FlexGrid.HitTestInfo = Me.grdReport.HitTest(e.X, e.Y)
            ' Hovering over the header or empty space leaves m_dropValid as the last data-row
            ' check set it.
            If RowHit.Row > 0 Then
                If checkPos(RowHit.Row) Then
                    Me.Cursor = Cursors.Hand
                    m_dropValid = True
                Else
                    Me.Cursor = Cursors.No
                    m_dropValid = False
                End If
            End If

        End If
    End Sub

    Private Sub grdReport_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReport.MouseUp

        If Me.DesignMode Then Exit Sub
        Me.Cursor = Cursors.Default
        If m_draging Then
            Dim RowHit As C1.Win.C1FlexGrid.HitTestInfo = Me.grdReport.HitTest(e.X, e.Y)
            If RowHit.Row > 0 Then
                Dim DestRow As Integer = RowHit.Row
                Me.Cursor = Cursors.Default
                ' m_dropValid reflects only the last data row hovered, so releasing over a
                ' different row still uses that verdict.
                If m_dropValid Then

                    If Not DestRow = m_dragFrom Then
                        Dim gR As C1.Win.C1FlexGrid.Row = Me.grdReport.Rows.Item(m_dragFrom)
                        ' The caption is read before moveItem deletes the original rows, because
                        ' findName later reselects the moved row by this text; with duplicate
                        ' captions the first match wins.
                        Dim FilterValue As String = CStr(gR.Item(1))

                        moveItem(m_dragFrom, DestRow)
                        findName(FilterValue)
                    End If
                End If
            End If

            m_draging = False
        End If
    End Sub

    ''' <summary>
    ''' A target must lie below the parent and at most at m_dragLast, and must not be deeper than
    ''' the dragged row. Example: parent at row 3 (level 0), dragged row 5 (level 1), m_dragLast 9:
    ''' rows 4 to 9 at level 1 or shallower pass. Row 9 is allowed because inserting there puts the
    ''' block at the end of the sibling group. Deeper rows are refused so the block is never
    ''' inserted inside another sibling's children.
    ''' </summary>
    Private Function checkPos(ByVal MoveTo As Integer) As Boolean

        If MoveTo <= (m_dragParent) Or MoveTo > m_dragLast Then
            Return False
        Else
            Dim gR As C1.Win.C1FlexGrid.Row = Me.grdReport.Rows.Item(m_dragFrom)
            If Me.grdReport.Rows(MoveTo).Node.Level > gR.Node.Level Then Return False Else Return True
        End If


    End Function

    ''' <summary>
    ''' Walks upward to the first row shallower than CurrentRow. Example: with levels 0,1,1,2 in
    ''' rows 1 to 4, getParent(4) is 3 and getParent(3) is 1; a top-level row gets 0.
    ''' </summary>
    Private Function getParent(ByVal CurrentRow As Integer) As Integer
        Dim Current = CurrentRow - 1

        Dim RowLevel As Integer = Me.grdReport.Rows.Item(CurrentRow).Node.Level
        While Current > 0
            If RowLevel > Me.grdReport.Rows(Current).Node.Level Then
                Return Current
            End If
            Current = Current - 1
        End While
        Return 0

    End Function
    ''' <summary>
    ''' Returns one past CurrentRow's subtree, meaning the first later row at the same or a
    ''' shallower level, or Rows.Count if the subtree runs to the end. Example: with levels
    ''' 0,1,1,2,0 in rows 1 to 5, getLastChild(1) is 5. For row 0 (no parent) the answer is
    ''' Rows.Count, so top-level rows may drop anywhere below.
    ''' </summary>
    Private Function getLastChild(ByVal CurrentRow As Integer) As Integer
        Dim Current As Integer, RowLevel As Integer
        Current = CurrentRow + 1
        RowLevel = Me.grdReport.Rows.Item(CurrentRow).Node.Level


        If CurrentRow > 0 Then
            While Current < Me.grdReport.Rows.Count
                If Me.grdReport.Rows(Current).Node.Level <= RowLevel Then
                    Return Current
                End If
                Current = Current + 1
            End While
        End If

        Return Me.grdReport.Rows.Count

    End Function
    ''' <summary>
    ''' Moves a row together with its contiguous deeper descendants. Copies are inserted at MoveTo
    ''' first and the originals are removed by Row object afterwards, so shifting indexes never
    ''' points the removal at the wrong rows. Example: moving rows 2 and 3 to index 6 inserts them
    ''' at 6 and 7, then removing rows 2 and 3 leaves the block at 4 and 5.
    ''' </summary>
    Private Sub moveItem(ByVal MoveFrom As Integer, ByVal MoveTo As Integer)


        Dim mRow As C1.Win.C1FlexGrid.Row = Me.grdReport.Rows(MoveFrom)

        Dim FromRows As New List(Of C1.Win.C1FlexGrid.Row)
        FromRows.Add(mRow)

        Dim cntr As Integer = MoveFrom + 1
        Dim rw As C1.Win.C1FlexGrid.Row

        ' The block ends at the first row that is not deeper than the moved row, or at the end of
        ' the grid.
        While cntr < Me.grdReport.Rows.Count
            rw = Me.grdReport.Rows(cntr)
            If rw.Node.Level <= mRow.Node.Level Then Exit While
            FromRows.Add(rw)
            cntr = cntr + 1
        End While

        Dim ToCntr As Integer = MoveTo
        For Each rw In FromRows
            ' The inserted node keeps the original depth, so the moved subtree keeps its shape.
            Me.grdReport.Rows.InsertNode(ToCntr, rw.Node.Level)
            Me.grdReport.Rows(ToCntr).UserData = rw.UserData

            ' move the checks
            Me.grdReport.SetCellCheck(ToCntr, 1, Me.grdReport.GetCellCheck(rw.Index, 1))
            ' rw.Index is read after earlier inserts, so it is the original row's current position
            ' even when copies went in above it.
            Me.grdReport.SetCellCheck(ToCntr, 2, Me.grdReport.GetCellCheck(rw.Index, 2))
            Me.grdReport.Item(ToCntr, 1) = rw.Item(1)
            Me.grdReport.Item(ToCntr, 2) = rw.Item(2)
            ToCntr = ToCntr + 1

        Next

        For Each rw In FromRows
            ' UserData is cleared before removal so the parameter object stays attached only to
            ' its new copy.
            rw.UserData = Nothing
            Me.grdReport.Rows.Remove(rw)
        Next


    End Sub
    Private Sub grdReport_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdReport.AfterEdit
        If Me.DesignMode Then Exit Sub

        ' Column 2 is synced on every edit, whichever column changed, and rows without a
        ' page-break checkbox read as not Checked.
        Dim reportParameter As Recommendation.ReportParameter = Me.grdReport.Rows(e.Row).UserData
        If Me.grdReport.GetCellCheck(e.Row, 2) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
            reportParameter.PrintPageBreak = True
        Else
            reportParameter.PrintPageBreak = False
        End If

        Dim isChecked As Boolean = (Me.grdReport.GetCellCheck(e.Row, 1) = C1.Win.C1FlexGrid.CheckEnum.Checked)
        If isChecked Then
            ' Checking Graphical or Statuses unchecks GraphicalCombined, and checking
            ' GraphicalCombined unchecks both of the others; swapChecked acts only when the edited
            ' parameter is the first argument.
            Me.swapChecked(reportParameter, Me.m_reportParameters.ReportParameter_EvaluationGraphical, Me.m_reportParameters.ReportParameter_EvaluationGraphicalCombined)
            Me.swapChecked(reportParameter, Me.m_reportParameters.ReportParameter_EvaluationGraphicalCombined, Me.m_reportParameters.ReportParameter_EvaluationGraphical)
            Me.swapChecked(reportParameter, Me.m_reportParameters.ReportParameter_EvaluationStatuses, Me.m_reportParameters.ReportParameter_EvaluationGraphicalCombined)
            Me.swapChecked(reportParameter, Me.m_reportParameters.ReportParameter_EvaluationGraphicalCombined, Me.m_reportParameters.ReportParameter_EvaluationStatuses)
        End If

        '************************************************************************************************
        'Set children to be the same
        If (isChecked And Not reportParameter.Selected) Or (Not isChecked And reportParameter.Selected) Then

            ' This branch runs only when column 1's check differs from Selected, so an edit to
            ' column 2 alone skips it. Checking a row expands it and its descendants but leaves
            ' their checks alone, while unchecking clears Selected and the check on every
            ' descendant.
            Dim cntr As Integer = e.Row + 1
            Dim currentLevel As Integer = Me.grdReport.Rows(e.Row).Node.Level
            reportParameter.Selected = isChecked

            If isChecked Then Me.grdReport.Rows(e.Row).Node.Expanded = True

            If cntr < Me.grdReport.Rows.Count Then
                While cntr <= Me.grdReport.Rows.Count - 1
                    ' The first row at the edited row's level or shallower ends its subtree.
                    If currentLevel >= Me.grdReport.Rows(cntr).Node.Level Then Exit While
                    If isChecked Then


                        Me.grdReport.Rows(cntr).Node.Expanded = True
                    Else
                        Dim parmc As Recommendation.ReportParameter = Me.grdReport.Rows(cntr).UserData
                        parmc.Selected = isChecked
                        Me.grdReport.SetCellCheck(cntr, 1, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    End If
                    cntr += 1
                End While
            End If

            '************************************************************************************************
            'Set parents to be checked
            If isChecked Then
                ' Walks upward, and each row shallower than maxLevel is the next ancestor, which
                ' gets checked and then becomes the new bound. Example: levels 0,1,2 in rows 1 to
                ' 3, checking row 3: row 2 (level 1) and row 1 (level 0) are checked in turn.
                cntr = e.Row - 1
                Dim maxLevel As Integer = currentLevel
                If cntr > 0 Then
                    While cntr > 0
                        If maxLevel > Me.grdReport.Rows(cntr).Node.Level Then
                            Dim parmc As Recommendation.ReportParameter = Me.grdReport.Rows(cntr).UserData
                            parmc.Selected = isChecked
                            Me.grdReport.SetCellCheck(cntr, 1, Me.grdReport.GetCellCheck(e.Row, 1))
                            If maxLevel = 0 Then Exit While
                            maxLevel = Me.grdReport.Rows(cntr).Node.Level
                        End If
                        cntr -= 1

                    End While
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Scans the rows for the one holding reportParameterOther, compared by object identity, and if
    ''' it is selected, deselects it and clears its column 1 check.
    ''' </summary>
    Private Sub swapChecked(ByVal reportParameterCurrent As Recommendation.ReportParameter, ByVal reportParameterChecked As Recommendation.ReportParameter, ByVal reportParameterOther As Recommendation.ReportParameter)
        If reportParameterCurrent Is reportParameterChecked Then
            For cntr As Integer = 0 To Me.grdReport.Rows.Count - 1
                If Me.grdReport.Rows(cntr).UserData Is reportParameterOther Then
                    If reportParameterOther.Selected Then
                        reportParameterOther.Selected = False
                        Me.grdReport.SetCellCheck(cntr, 1, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                        Exit For
                    End If

                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Created lazily by ReportParameters, and recreated whenever ReportTypes is set at run time.
    ''' </summary>
    Private m_reportParameters As Recommendation.ReportParameters
    Private m_reportType As Recommendation.ReportTypes = Recommendation.ReportTypes.Full

    Public Property ReportTypes() As Recommendation.ReportTypes
        Get
            Return m_reportType
        End Get
        Set(ByVal value As Recommendation.ReportTypes)
            m_reportType = value
            If Me.DesignMode Then Exit Property
            ' Setting the report type throws away the current collection with any unsaved changes,
            ' so it has to come before displayParameters.
            m_reportParameters = New Recommendation.ReportParameters(m_reportType)

        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property ReportParameters() As Recommendation.ReportParameters
        Get
            If Me.DesignMode Then Return Nothing
            If m_reportParameters Is Nothing Then m_reportParameters = New Recommendation.ReportParameters(m_reportType)
            Return m_reportParameters
        End Get

    End Property
    Public Sub displayParameters()
        If Me.DesignMode Then Exit Sub

        ' Leaves only the header row, so data rows start at index 1.
        Me.grdReport.Rows.Count = 1
        Dim CurrentItem As Integer = 1

        For Each parm As Recommendation.ReportParameter In Me.ReportParameters.Parameters
            ' CurrentItem is passed ByRef, so each call appends one row after the previous one in
            ' the collection's order.
            Me.displayParameter(parm, CurrentItem)
        Next
        Me.checkMovements()
    End Sub
    Private Sub displayParameter(ByVal ReportParameter As Recommendation.ReportParameter, ByRef CurrentItem As Integer)
        Dim nw As C1.Win.C1FlexGrid.Node = Me.grdReport.Rows.InsertNode(CurrentItem, ReportParameter.Level)
        Me.grdReport.Rows(CurrentItem).UserData = ReportParameter
        If ReportParameter.Selected Then Me.grdReport.SetCellCheck(CurrentItem, 1, C1.Win.C1FlexGrid.CheckEnum.Checked) Else _
            Me.grdReport.SetCellCheck(CurrentItem, 1, C1.Win.C1FlexGrid.CheckEnum.Unchecked)


        ' Writes the caption through the control's own default indexer, which is a no-op in design
        ' mode.
        Me.item(CurrentItem, 1) = ReportParameter.Caption

        ' A page-break checkbox is created only for parameters that show one, and other rows leave
        ' column 2 empty.
        If ReportParameter.ShowPageBreak Then
            If ReportParameter.PrintPageBreak Then Me.grdReport.SetCellCheck(CurrentItem, 2, C1.Win.C1FlexGrid.CheckEnum.Checked) Else _
                Me.grdReport.SetCellCheck(CurrentItem, 2, C1.Win.C1FlexGrid.CheckEnum.Unchecked)

        End If
        CurrentItem += 1
    End Sub


    Public Sub SaveSettings(ByVal isUserDefault As Boolean)
        If Me.DesignMode Then Exit Sub

        Dim CurrentItem As Integer = 1

        ' Cleared first so repeated saves do not append duplicates.
        Me.ReportParameters.OrderedParameters.Clear()

        For Each rw As C1.Win.C1FlexGrid.Row In Me.grdReport.Rows
            ' Rows without UserData, such as the header, are skipped, so Order runs 1, 2, 3 in
            ' on-screen order.
            If rw.UserData IsNot Nothing Then
                Dim reportParam As Recommendation.ReportParameter = rw.UserData
                reportParam.Order = CurrentItem
                Me.ReportParameters.OrderedParameters.Add(reportParam)
                CurrentItem += 1
            End If
        Next
        Me.ReportParameters.SaveSettings(isUserDefault)

    End Sub
    Private Sub grdReport_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReport.RowColChange
        If Me.DesignMode Then Exit Sub
        Me.checkMovements()
    End Sub
    ''' <summary>
    ''' Both buttons start disabled and are enabled only when the selected row has a sibling in that
    ''' direction.
    ''' </summary>
    Private Sub checkMovements()
        Me.button_Up.Enabled = False : Me.button_Down.Enabled = False
        If Me.grdReport.Selection.BottomRow < 1 Then Exit Sub

        ' Up needs the row above to be at the same or a deeper level, which means it is not this
        ' row's parent.
        If Me.grdReport.Selection.BottomRow > 1 Then
            If Me.grdReport.Rows(Me.grdReport.Selection.BottomRow).Node.Level <= _
            Me.grdReport.Rows(Me.grdReport.Selection.BottomRow - 1).Node.Level Then Me.button_Up.Enabled = True
        End If
        If Me.grdReport.Selection.BottomRow < Me.grdReport.Rows.Count - 1 Then
            ' shows that the next item is in the same level.
            If Me.grdReport.Rows(Me.grdReport.Selection.BottomRow).Node.Level = _
                Me.grdReport.Rows(Me.grdReport.Selection.BottomRow + 1).Node.Level Then
                Me.button_Down.Enabled = True
            Else

                'if that's not the case then need to find the next row with the same level and check that the level isn't higher
                'than the current item
                For cntr As Integer = Me.grdReport.Selection.BottomRow + 1 To Me.grdReport.Rows.Count - 1

                    If Me.grdReport.Rows(Me.grdReport.Selection.BottomRow).Node.Level > _
                    Me.grdReport.Rows(cntr).Node.Level Then Exit For

                    If Me.grdReport.Rows(Me.grdReport.Selection.BottomRow).Node.Level = _
                    Me.grdReport.Rows(cntr).Node.Level Then Me.button_Down.Enabled = True : Exit For

                Next
            End If

        End If
    End Sub
    Private Sub button_Down_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Down.Click
        moveDown()
    End Sub
    Private Sub button_Up_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Up.Click
        moveUp()
    End Sub
    Private Sub moveUp()
        If Me.DesignMode And Not Me.grdReport.Selection.Clip.ToLower.Contains("grainn") Then Exit Sub

        Dim from As Integer = Me.grdReport.Selection.BottomRow

        Dim mRow As C1.Win.C1FlexGrid.Row = Me.grdReport.Rows(from)
        Dim FilterValue As String = CStr(mRow.Item(1))

        ' Relies on checkMovements: the nearest row above at the same level is taken as the
        ' previous sibling, and the block is inserted in front of it.
        For cntr As Integer = from - 1 To 1 Step -1
            If mRow.Node.Level = Me.grdReport.Rows(cntr).Node.Level Then
                moveItem(from, cntr)
                findName(FilterValue)
                Exit For
            End If

        Next

    End Sub
    Private Sub moveDown()
        If Me.DesignMode Then Exit Sub
        Dim FromCntr As Integer = Me.grdReport.Selection.BottomRow

        Dim mRow As C1.Win.C1FlexGrid.Row = Me.grdReport.Rows(FromCntr)
        Dim FilterValue As String = CStr(mRow.Item(1))

        For cntr As Integer = FromCntr + 1 To Me.grdReport.Rows.Count - 1
            ' The first later row at the same level is the next sibling. The block goes to
            ' getLastChild of that sibling, meaning after the sibling and its children. Example:
            ' levels 1,2,1,2,0 in rows 2 to 6, moving row 2 inserts at 6, and after removal the
            ' sibling sits at 2 and 3 and the moved block at 4 and 5.
            If mRow.Node.Level = Me.grdReport.Rows(cntr).Node.Level Then

                Dim ToCntr As Integer = Me.getLastChild(cntr)


                moveItem(FromCntr, ToCntr)
                findName(FilterValue)
                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' Selects the first row, starting from the header, whose column 1 text equals name, so a
    ''' duplicate caption selects the earlier row.
    ''' </summary>
    Private Sub findName(ByVal name As String)

        For cntr As Integer = 0 To Me.grdReport.Rows.Count - 1
            If Convert.ToString(Me.grdReport.Rows(cntr).Item(1)) = name Then
                Me.grdReport.Select(cntr, 0, True)

                Exit For
            End If
        Next
    End Sub
#End Region

End Class
