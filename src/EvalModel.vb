' Lays out rows of an evaluation model in a C1FlexGrid and reads or writes their cells by a
' caller-chosen RowID instead of a grid row index. EvalModelRows.Add appends a grid row, styles it
' for its edit type, and records an EvalModelRow both in a RowID-keyed Hashtable and in the row's
' UserData. The Item, Visible and setEditing members look up that record to find the grid row.
' Column 0 holds the caption, and columns 1 onward hold values.
Imports C1.Win.C1FlexGrid

Public Class EvalModelProperty
    Sub New(ByVal [Property] As String, Optional ByVal Value As Object = Nothing, Optional ByVal Units As Object = Nothing)
        Me.Property = [Property]
        Me.Value = Value
        Me.Units = Units
    End Sub
    Public [Property] As String
    Public Value As Object
    Public Units As Object
End Class

''' <summary>
''' Copies the name, value and units of an existing EvalModelProperty and adds a low and a high
''' value beside them.
''' </summary>
Public Class EvalModelPropertyPlus
    Inherits EvalModelProperty

    Sub New(ByVal myEvalModelProperty As EvalModelProperty, ByVal myLowVal As Object, ByVal myHighVal As Object)
        MyBase.New(myEvalModelProperty.Property, myEvalModelProperty.Value, myEvalModelProperty.Units)
        LowVal = myLowVal
        HighVal = myHighVal
    End Sub
    Public LowVal As Object ' low value
    Public HighVal As Object ' high value
End Class

Public Class EvalModelRow
    ''' <summary>
    ''' Caller uses this value to idenfiy the row 
    ''' </summary>
    ''' <remarks></remarks>
    Public RowID As Integer

    Public EditType As EvalModelRowEditType

    Public Caption As String
    Public Row As Integer
    Public OptionalValue As Boolean
    Public PositiveValue As Boolean
    Public ListDictionary As Collections.Specialized.ListDictionary
End Class

Public Class EvalModelRows
    ''' <summary>
    ''' Maps RowID to EvalModelRow. Blank separator rows are never added, so they cannot be reached
    ''' by RowID.
    ''' </summary>
    Private m_rowCollection As New Hashtable
    Private m_grdModel As C1.Win.C1FlexGrid.C1FlexGrid

    Sub New(ByVal grdModel As C1.Win.C1FlexGrid.C1FlexGrid)
        m_grdModel = grdModel
    End Sub

    ''' <summary>
    ''' Add a row to the target table
    ''' </summary>
    ''' <param name="RowID">Idenfier for this property.  Eg code to a property table</param>
    ''' <param name="Caption">User displayable caption</param>
    ''' <param name="EditType">how the row is editted</param>
    ''' <param name="ListDictionary">For combo box</param>
    ''' <param name="optionalValue">For combo box</param>
    ''' <param name="positiveValue">True if result is goot (Green)</param>
    ''' <remarks></remarks>
    Public Sub Add(ByVal RowID As Integer, ByVal Caption As String, Optional ByVal EditType As EvalModelRowEditType = EvalModelRowEditType.None, Optional ByVal listDictionary As Collections.Specialized.ListDictionary = Nothing, Optional ByVal optionalValue As Boolean = False, Optional ByVal positiveValue As Boolean = True, Optional ByVal BoldCaption As Boolean = False)
        Dim IsCheckbox As Boolean = False

        ' The new row's index is the row count before the increment, so each row is appended at
        ' the bottom of the grid.
        Dim row As Integer = m_grdModel.Rows.Count
        m_grdModel.Rows.Count += 1
        ' Blank rows store no caption or record, and their RowID is ignored.
        If EditType = EvalModelRowEditType.Blank Then
            ' blank row is used as a separator
            m_grdModel.Rows(row).AllowEditing = False
            m_grdModel.Rows(row).HeightDisplay = m_grdModel.Rows(row).HeightDisplay / 2
        Else
            m_grdModel(row, 0) = Caption
            m_grdModel.Rows(row).AllowEditing = If(EditType = EvalModelRowEditType.None, False, True)

            If BoldCaption Then
                Dim oCellRange As CellRange = m_grdModel.GetCellRange(row, 0)
                With oCellRange.StyleNew
                    .Font = New Drawing.Font(.Font, FontStyle.Bold)
                End With
            End If

            ' Set combobox values
            If EditType = EvalModelRowEditType.Combobox Then
                ' The DataMap is applied to value columns 1 through the last column, which leaves
                ' the caption column as plain text.
                Dim oCellRange As CellRange = m_grdModel.GetCellRange(row, 1, row, m_grdModel.Cols.Count - 1)
                With oCellRange.StyleNew
                    .DataMap = listDictionary
                End With
            End If

            ' Set check
            If EditType = EvalModelRowEditType.CheckBox Then
                ' ImageAlign is set on whole columns, so it also affects every other row in those
                ' columns.
                For n As Integer = 1 To m_grdModel.Cols.Count - 1
                    m_grdModel.SetCellCheck(row, n, CheckEnum.Unchecked)
                    m_grdModel.Cols(n).ImageAlign = ImageAlignEnum.CenterCenter
                Next
            End If

            Dim oEvalModelRow As New EvalModelRow
            ' Hashtable.Add throws on a duplicate RowID. By then the grid row has already been
            ' appended and captioned.
            m_rowCollection.Add(RowID, oEvalModelRow)
            m_grdModel.Rows(row).UserData = oEvalModelRow

            oEvalModelRow.RowID = RowID
            oEvalModelRow.Caption = Caption
            oEvalModelRow.Row = row
            oEvalModelRow.EditType = EditType
            oEvalModelRow.OptionalValue = optionalValue
            oEvalModelRow.PositiveValue = positiveValue

            oEvalModelRow.ListDictionary = listDictionary
        End If
    End Sub

    Default Public Property Item(ByVal RowID As Integer, ByVal col As Integer) As Object
        Get
            Dim oEvalModelRow As EvalModelRow = getEvalModelRow(RowID)
            ' Checkbox rows read as a Boolean that is True only when the cell is Checked, rather
            ' than as the raw cell value.
            If oEvalModelRow.EditType = EvalModelRowEditType.CheckBox Then
                Return m_grdModel.GetCellCheck(oEvalModelRow.Row, col) = CheckEnum.Checked
            Else
                Return m_grdModel(oEvalModelRow.Row, col)
            End If
        End Get
        Set(ByVal Value As Object)
            Dim oEvalModelRow As EvalModelRow = getEvalModelRow(RowID)
            If oEvalModelRow.EditType = EvalModelRowEditType.CheckBox Then
                ' IIf converts Value to Boolean, so a True value checks the cell and False
                ' unchecks it.
                m_grdModel.SetCellCheck(oEvalModelRow.Row, col, IIf(Value, CheckEnum.Checked, CheckEnum.Unchecked))
            Else
                ' A combobox value that is not a key of the row's ListDictionary is replaced with
                ' Nothing, so the cell is cleared rather than showing an unmapped value.
                If Value IsNot Nothing And oEvalModelRow.EditType = EvalModelRowEditType.Combobox Then
                    If oEvalModelRow.ListDictionary(Value) Is Nothing Then Value = Nothing
                End If
                m_grdModel(oEvalModelRow.Row, col) = Value
            End If
        End Set
    End Property

    Public Property Visible(ByVal RowID As Integer) As Boolean
        Get
            Dim oEvalModelRow As EvalModelRow = getEvalModelRow(RowID)
            Return m_grdModel.Rows(oEvalModelRow.Row).Visible
        End Get
        Set(ByVal Value As Boolean)
            Dim oEvalModelRow As EvalModelRow = getEvalModelRow(RowID)
            m_grdModel.Rows(oEvalModelRow.Row).Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets the row's editability and then writes through Item, so the checkbox and combobox rules
    ''' above still apply to Value.
    ''' </summary>
    Public Sub setEditing(ByVal RowID As Integer, ByVal col As Integer, ByVal AllowEditing As Boolean, ByVal Value As Object)
        Dim oEvalModelRow As EvalModelRow = getEvalModelRow(RowID)
        m_grdModel.Rows(oEvalModelRow.Row).AllowEditing = AllowEditing
        Me.Item(RowID, col) = Value
    End Sub
    Public Sub setEditing(ByVal RowID As Integer, ByVal col As Integer, ByVal AllowEditing As Boolean)
        m_grdModel.Rows(getEvalModelRow(RowID).Row).AllowEditing = AllowEditing
    End Sub

    Private Function getEvalModelRow(ByVal RowID As Integer) As EvalModelRow
        Dim oEvalModelRow As EvalModelRow = m_rowCollection.Item(RowID)
        ' Hashtable returns Nothing for an unknown key, so unknown and blank-row IDs both end up
        ' here.
        If oEvalModelRow Is Nothing Then Throw New Exception("Invalid RowID '" & RowID & "'")
        Return oEvalModelRow
    End Function

End Class
