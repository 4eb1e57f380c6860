' Defines an abstract base for explorer nodes, each of which lists rows, opens add and edit detail
' forms and deletes selected records, along with the popup menu items that trigger those actions.
' Every Explorer builds Add, Edit and Delete PopupMenuItems in its constructor and keeps them in
' its own PopupMenuItemCollection. A caller fills an item's ExplorerNode and NodeIDCollection and
' calls ClickMenuItem. That invokes the item's delegate, which reaches executeAdd, executeEdit or
' executeDelete. Those methods ask the subclass for a form through formDetail, or for deletion
' through deleteDetail, and report failures in message boxes. The collection and its items share
' default-item state: whenever an item becomes default, the collection clears the flag on the
' others and records that item.
Imports SoilMate.Data

Namespace Data
''' <summary>
''' Subclasses supply the node's names, list columns and rows, sort handling, and the detail form
''' and persistence methods. The base supplies menu handling and helpers that turn optional values
''' into database nulls or empty nullables.
''' </summary>
Public MustInherit Class Explorer

    Public MustOverride ReadOnly Property NodeName() As String
    Public MustOverride ReadOnly Property NodeKeyName() As String
    Public MustOverride Function getChildNode(ByVal nodeID As Long) As Explorer
    Public MustOverride Function getColumnID() As String
    Public MustOverride Function getColumnName() As String
    Public MustOverride Function getListRowsColumns() As ExplorerListColumnCollection
    Public MustOverride Function defaultListColumns() As ExplorerListColumnCollection
    Public MustOverride Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
    Public MustOverride Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
    Public MustOverride Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
    Public MustOverride ReadOnly Property ID() As Integer
    ''' <summary>
    ''' executeAdd and executeEdit treat a Nothing return as failure and show an error message
    ''' instead of a form.
    ''' </summary>
    Public MustOverride Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Form
    Public MustOverride Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
    Public MustOverride Function updateDetail(Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
    ''' <summary>
    ''' Return False on failure; executeDelete then shows the LastError of the same instance.
    ''' </summary>
    Public MustOverride Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

    ''' <summary>
    ''' False once the default Add item has been removed with RemoveDefaultAddMenuItem; otherwise
    ''' the Add item's ShowModalForm flag, which the constructor sets to False.
    ''' </summary>
    Public ReadOnly Property ShowModalForm() As Boolean
        Get
            If m_addItem Is Nothing Then
                Return False
            Else
                Return m_addItem.ShowModalForm
            End If
        End Get
    End Property

    ''' <summary>
    ''' Field initializers, including the popup collection, run before this body, so the collection
    ''' exists when the default items are added. NodeName is called here from the base constructor,
    ''' before a subclass constructor body runs, so overrides must produce their text without
    ''' relying on state set in the subclass constructor.
    ''' </summary>
    Public Sub New()
        InitialiseDefaultPopupMenuItems()
    End Sub

#Region "Explorer Attributes"

    ''' <summary>
    ''' Menu handlers come in two shapes: one receives a single node ID, the other the whole list of
    ''' selected IDs. PopupMenuItem stores whichever shape it was built with.
    ''' </summary>
    Public Delegate Sub menuItemClickDelgate(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
    Public Delegate Sub menuItemClickDelgateMulti(ByVal ExplorerNode As Explorer, ByVal IDCollection As List(Of Integer))

    Protected m_nodeID As Long
    Protected m_keyColumn As String = ""
    Protected m_keyID As Long = 0

    Protected m_editMode As EditModes
    Protected m_dateCreated As Object
    Protected m_dateModified As Object
    Protected m_updateVer As Object
    Protected m_modified As Boolean
    Protected m_lastError As String
    Protected m_popupMenuItemCollection As PopupMenuItemCollection = New PopupMenuItemCollection
    Protected m_addItem As PopupMenuItem
    Protected m_editItem As PopupMenuItem
    Protected m_deleteItem As PopupMenuItem
    Protected m_addItem1 As PopupMenuItem
    Protected m_addItem3 As PopupMenuItem

    Protected m_dataUtil As DataUtil = New DataUtil()

#End Region

#Region "Explorer Properties"

    Public Property NodeID() As Long
        Get
            Return m_nodeID
        End Get
        Set(ByVal Value As Long)
            m_nodeID = Value
        End Set
    End Property

    Public ReadOnly Property KeyID() As Long
        Get
            Return m_keyID
        End Get
    End Property

    ''' <summary>
    ''' A missing filter counts as ExplorerFilterTypes.All, so getListRows implementations can pass
    ''' their optional filter straight through.
    ''' </summary>
    Public Function ExplorerFilterType(ByVal ExplorerFilter As ExplorerFilter) As ExplorerFilterTypes
        If ExplorerFilter Is Nothing Then
            Return ExplorerFilterTypes.All
        Else
            ExplorerFilterType = ExplorerFilter.ExplorerFilterType
        End If
    End Function

    ''' <summary>
    ''' Returns the value when Specified is True and DBNull.Value otherwise, so an unspecified field
    ''' becomes a database null rather than a default; e.g. MergeValue(0, False) gives DBNull, not
    ''' 0.
    ''' </summary>
    Protected Function MergeValue(ByVal Value As Object, ByVal Specified As Boolean) As Object
        If Specified Then
            MergeValue = Value
        Else
            MergeValue = System.DBNull.Value
        End If
    End Function

    ''' <summary>
    ''' The MergeNullable helpers apply the same rule to typed values: MergeNullableInteger(5, True)
    ''' has the value 5, while MergeNullableInteger(5, False) has no value, whatever Value holds.
    ''' </summary>
    Protected Function MergeNullableBoolean(ByVal Value As Boolean, ByVal Specified As Boolean) As Boolean?
        If Specified Then
            Return New Boolean?(Value)
        Else
            Return New Boolean?
        End If
    End Function


    Protected Function MergeNullableInteger(ByVal Value As Integer, ByVal Specified As Boolean) As Integer?
        If Specified Then
            Return New Integer?(Value)
        Else
            Return New Integer?
        End If
    End Function

    Protected Function MergeNullableDouble(ByVal Value As Double, ByVal Specified As Boolean) As Double?
        If Specified Then
            Return New Double?(Value)
        Else
            Return New Double?
        End If
    End Function

    Protected Function MergeNullableDecimal(ByVal Value As Decimal, ByVal Specified As Boolean) As Decimal?
        If Specified Then
            Return New Decimal?(Value)
        Else
            Return New Decimal?
        End If
    End Function

    Protected Function MergeNullableDate(ByVal Value As Date, ByVal Specified As Boolean) As Date?
        If Specified Then
            Return New Date?(Value)
        Else
            Return New Date?
        End If
    End Function

    ''' <summary>
    ''' Nothing maps to DBNull.Value; any other string is parsed by the Guid constructor, which
    ''' throws if the text is not in a GUID format.
    ''' </summary>
    Protected Function MergeGuid(ByVal Value As String) As Object
        If Value Is Nothing Then
            Return System.DBNull.Value
        Else
            MergeGuid = New Guid(Value)
        End If
    End Function

    ''' <summary>
    ''' The base returns False; subclasses override this to report True.
    ''' </summary>
    Public Overridable ReadOnly Property Privilged() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property DateCreated() As Object
        Get
            Return m_dateCreated
        End Get
    End Property

    Public ReadOnly Property DateModified() As Object
        Get
            Return m_dateModified
        End Get
    End Property

    Public ReadOnly Property UpdateVer() As Object
        Get
            Return m_updateVer
        End Get
    End Property

    Public ReadOnly Property Modified() As Boolean
        Get
            Return m_modified
        End Get
    End Property

    Public ReadOnly Property LastError() As String
        Get
            Return m_lastError
        End Get
    End Property

    Public ReadOnly Property EditMode() As EditModes
        Get
            Return m_editMode
        End Get
    End Property

#End Region

#Region "Popup Menu"

    Public ReadOnly Property PopupMenuItemCollection() As PopupMenuItemCollection
        Get
            Return m_popupMenuItemCollection
        End Get
    End Property

    ''' <summary>
    ''' Positional arguments follow PopupMenuItem's constructor order. Add needs no selection, shows
    ''' in the toolbar, is non-modal and sets PopulateNodeAfter. Edit requires a selection and is
    ''' the default item. Delete requires a selection, uses the multi-ID delegate so it gets every
    ''' selected ID, and sets PopulateNodeAfter.
    ''' </summary>
    Private Sub InitialiseDefaultPopupMenuItems()
        m_addItem = New PopupMenuItem("Add " & Me.NodeName, New menuItemClickDelgate(AddressOf add_Click), False, False, False, False, g_iconAdd, True, False, True)
        m_popupMenuItemCollection.Add(m_addItem)
        m_editItem = New PopupMenuItem("Edit", New menuItemClickDelgate(AddressOf edit_Click), False, False, True, True, g_iconEdit, True)
        m_popupMenuItemCollection.Add(m_editItem)
        m_deleteItem = New PopupMenuItem("Delete", New menuItemClickDelgateMulti(AddressOf delete_Click), False, False, True, False, g_iconDelete, True, False, True)
        m_popupMenuItemCollection.Add(m_deleteItem)
    End Sub

    ''' <summary>
    ''' add_Click1 and add_Click3 pass a fixed PreLogAddMode of 1 or 3 into executeAdd; add_Click
    ''' passes none.
    ''' </summary>
    Private Sub add_Click1(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        executeAdd(getExplorereInstance, NodeID, 1)
    End Sub

    Private Sub add_Click3(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer, Optional ByVal PreLogAddMode As Integer? = Nothing)
        executeAdd(getExplorereInstance, NodeID, 3)
    End Sub

    ''' <summary>
    ''' The handlers ignore their ExplorerNode argument and act on getExplorereInstance instead.
    ''' </summary>
    Private Sub add_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        Try
            executeAdd(getExplorereInstance, NodeID)
        Catch ex As Exception
            MsgBox("Error : " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the given Explorer for an Add-mode form for NodeID. When it returns Nothing, only an
    ''' error box is shown.
    ''' </summary>
    Public Sub executeAdd(ByVal Explorer As Explorer, ByVal NodeID As Integer, Optional ByVal PreLogAddMode As Integer? = Nothing)
        Try
            Dim form As Form = Explorer.formDetail(EditModes.Add, NodeID)

            If form Is Nothing Then
                MessageBox.Show("Unable to load form for object '" & Me.NodeName & "'" & vbCrLf & "Error: " & m_lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Try

                    ' m_addItem must still be set here. After RemoveDefaultAddMenuItem this access
                    ' throws, and the inner handler then closes and disposes the form.
                    If m_addItem.ShowModalForm Then
                        form.ShowDialog()
                        form.Dispose()
                    Else
                        ' Names are compared lowercased, so the match ignores case. The listed
                        ' forms are always shown modally and disposed once closed, even when the
                        ' Add item is non-modal.
                        Select Case form.Name.ToLower

                            ' HERE - list of forms that cant be MDIed due to Parent/Child relationship
                            Case "frmdetailorganisation", "frmdetailfarm", "frmdetailpaddock", "frmdetailotherblend"
                                form.ShowDialog()
                                form.Dispose()

                            Case Else
                                ' Every other form becomes a non-modal MDI child of the main
                                ' ribbon window. It is not disposed here, because Show returns
                                ' while the form is still open.
                                form.MdiParent = g_frmMainRibbon
                                Select Case form.Name.ToLower
                                    ' A purchase order opened from a node receives that node's ID
                                    ' as its PaddockID before it is shown.
                                    Case "frmpurchaseorder"
                                        CType(form, frmPurchaseOrder).PaddockID = NodeID
                                End Select

                                Try
                                    form.Show()
                                Catch ex As Exception
                                    MsgBox("Error : " & ex.Message)
                                End Try
                        End Select
                    End If


                Catch ex As Exception
                    ' On a launch failure the form is closed and disposed, so no partly shown
                    ' window remains.
                    MessageBox.Show("Error in launch form for object '" & Me.NodeName & "' " & vbCrLf & "Error: " & vbCrLf & ex.ToString, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    form.Close()
                    form.Dispose()
                End Try
            End If
        Catch ex As Exception
            MsgBox("Error : " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub edit_Click(ByVal ExplorerNode As Explorer, ByVal NodeID As Integer)
        executeEdit(getExplorereInstance, NodeID)
    End Sub

    ''' <summary>
    ''' Edit forms are always shown modally, whatever the Edit item's ShowModalForm says, and are
    ''' disposed after the dialog closes. Exceptions from formDetail itself are not caught here and
    ''' reach the caller.
    ''' </summary>
    Public Sub executeEdit(ByVal Explorer As Explorer, ByVal NodeID As Integer)
        Dim form As Form = Explorer.formDetail(EditModes.Edit, NodeID)

        If form Is Nothing Then
            MsgBox("Unable to load form for object '" & Me.NodeName & "'" & vbCrLf & "Error: " & m_lastError)
        Else
            Try
                Dim dr As DialogResult = form.ShowDialog()
                form.Dispose()
            Catch ex As Exception
                MsgBox("Error in launch form for object '" & Me.NodeName & "' " + vbCrLf & "Error: " & vbCrLf & ex.Message & vbCrLf & "Stack:" & vbCrLf & ex.StackTrace + vbCrLf + "Source:" & vbCrLf & ex.Source)
                form.Close()
                form.Dispose()
            End Try
        End If
    End Sub

    Private Sub delete_Click(ByVal ExplorerNode As Explorer, ByVal IDCollection As List(Of Integer))
        executeDelete(getExplorereInstance, IDCollection)
    End Sub

    Public Sub executeDelete(ByVal Explorer As Explorer, ByVal IDCollection As List(Of Integer))
        ' No is the default button, so pressing Enter cancels. Any answer other than Yes,
        ' including closing the box, returns without deleting.
        If MessageBox.Show("Are you sure you wish to delete the selected item(s)?", ApplicationTitle(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        ' deleteDetail runs without a transaction; on False the message shows the LastError of the
        ' Explorer that attempted the delete.
        If Not Explorer.deleteDetail(IDCollection) Then
            MsgBox("Cannot delete selected record for " & Explorer.NodeName & vbCrLf & "Error: " & Explorer.LastError)
        End If
    End Sub

    ''' <summary>
    ''' A Recommendation node hands each action a freshly constructed Recommendation. formDetail and
    ''' deleteDetail then run on an object whose fields start unset, and this instance's state stays
    ''' unchanged. Every other type acts on itself, and an exception during construction falls back
    ''' to Me.
    ''' </summary>
    Private Function getExplorereInstance() As Explorer
        Try
            If TypeOf Me Is Recommendation Then
                Return New Recommendation
            End If

            Return Me

        Catch ex As Exception
            Return Me
        End Try

    End Function


    ''' <summary>
    ''' Each Remove call also nulls its field. Afterwards the matching CanAdd, CanEdit or CanDelete
    ''' returns False, and for Add so does ShowModalForm. Repeating a call does nothing further,
    ''' because Remove ignores Nothing.
    ''' </summary>
    Public Sub RemoveDefaultAddMenuItem()
        m_popupMenuItemCollection.Remove(m_addItem)
        m_addItem = Nothing
    End Sub

    Public Sub RemoveDefaultEditMenuItem()
        m_popupMenuItemCollection.Remove(m_editItem)
        m_editItem = Nothing
    End Sub

    Public Sub RemoveDefaultDeleteMenuItem()
        m_popupMenuItemCollection.Remove(m_deleteItem)
        m_deleteItem = Nothing
    End Sub

    ''' <summary>
    ''' These check membership in the collection, so an item removed through the collection directly
    ''' also reports False.
    ''' </summary>
    Public Function CanAdd() As Boolean
        Return m_popupMenuItemCollection.Contains(m_addItem)
    End Function

    Public Function CanEdit() As Boolean
        Return m_popupMenuItemCollection.Contains(m_editItem)
    End Function

    Public Function CanDelete() As Boolean
        Return m_popupMenuItemCollection.Contains(m_deleteItem)
    End Function


#End Region

End Class


''' <summary>
''' Typed list of PopupMenuItem that sets each added item's Parent back-reference and records which
''' item is the default.
''' </summary>
Public Class PopupMenuItemCollection
    Inherits System.Collections.CollectionBase
    Implements IDisposable

    Private m_defaultItem As PopupMenuItem

    ''' <summary>
    ''' Parent is set before the default check, so the item's DefaultItem setter can reach this
    ''' collection. A newly added default item clears the flag on all others, so the latest default
    ''' added wins.
    ''' </summary>
    Public Sub Add(ByVal value As PopupMenuItem)
        MyBase.List.Add(value)
        value.Parent = Me
        If value.DefaultItem Then SetDefaultPopupMenuItem(value)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal value As PopupMenuItem)
        MyBase.List.Insert(index, value)
        value.Parent = Me
        If value.DefaultItem Then SetDefaultPopupMenuItem(value)
    End Sub

    ''' <summary>
    ''' Nothing is ignored. When the removed item was the default, the default pointer is cleared
    ''' first, so DefaultPopupMenuItem does not keep naming the removed item.
    ''' </summary>
    Public Sub Remove(ByVal value As PopupMenuItem)
        If value Is Nothing Then Exit Sub
        value.Parent = Nothing
        If value Is m_defaultItem Then ResetDefaultPopupMenuItem()
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As PopupMenuItem) As Boolean
        Return MyBase.List.Contains(value)
    End Function

    ''' <summary>
    ''' The setter writes the slot directly and, unlike Add and Insert, neither sets Parent nor
    ''' updates the default item.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As PopupMenuItem
        Get
            Return CType(MyBase.List(index), PopupMenuItem)
        End Get
        Set(ByVal value As PopupMenuItem)
            MyBase.List(index) = value
        End Set
    End Property

    Public ReadOnly Property DefaultPopupMenuItem() As PopupMenuItem
        Get
            DefaultPopupMenuItem = m_defaultItem
        End Get
    End Property

    Public Sub ResetDefaultPopupMenuItem()
        m_defaultItem = Nothing
    End Sub

    ''' <summary>
    ''' Setting DefaultItem = False on an item that was not default calls ResetDefaultPopupMenuItem
    ''' through its setter, clearing m_defaultItem, so the assignment must follow the loop. Example:
    ''' when Edit becomes default among Add, Edit and Delete, the loop clears Add and Delete (each
    ''' resetting), then m_defaultItem is set to Edit.
    ''' </summary>
    Public Sub SetDefaultPopupMenuItem(ByVal DefaultItem As PopupMenuItem)
        Dim pmi As PopupMenuItem

        For Each pmi In MyBase.List
            If Not pmi Is DefaultItem Then pmi.DefaultItem = False
        Next

        m_defaultItem = DefaultItem
    End Sub

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        Dim pmi As PopupMenuItem
        ' disposedValue turns repeated calls into no-ops. Detaching every item's Parent stops the
        ' items' DefaultItem setters from calling back into this collection.
        If Not Me.disposedValue Then
            If disposing Then
                For Each pmi In MyBase.List
                    pmi.Parent = Nothing
                Next
            End If

            m_defaultItem = Nothing
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class

''' <summary>
''' One menu command. It holds display settings, the selection to act on, and at most one click
''' delegate, single-ID or multi-ID, chosen by the constructor overload or by SetItemClick.
''' </summary>
Public Class PopupMenuItem

    Public Text As String
    ''' <summary>
    ''' Set by the caller before ClickMenuItem: the selected IDs and the node they belong to. Update
    ''' resets both to Nothing.
    ''' </summary>
    Public NodeIDCollection As List(Of Integer)
    Public ExplorerNode As Explorer
    Public Tag As Object
    Public RefreshAfter As Boolean
    Public QueryDelete As Boolean
    Public RequireSelection As Boolean

    Private m_defaultItem As Boolean

    Public Icon As System.Drawing.Icon = Nothing
    Public ShowInToolbar As Boolean
    Public ShowModalForm As Boolean
    Public PopulateNodeAfter As Boolean
    Public BeginNewGroup As Boolean
    Public Parent As PopupMenuItemCollection = Nothing

    ''' <summary>
    ''' At most one of the two delegates is set; each SetItemClick overload clears the other.
    ''' </summary>
    Private m_menuItemClick As Explorer.menuItemClickDelgate = Nothing
    Private m_menuItemClickMulti As Explorer.menuItemClickDelgateMulti = Nothing

    Public Sub New(ByVal Text As String, ByVal MenuItemClick As Explorer.menuItemClickDelgate, Optional ByVal RefreshAfter As Boolean = False, Optional ByVal QueryDelete As Boolean = False, Optional ByVal RequireSelection As Boolean = True, Optional ByVal DefaultItem As Boolean = False, Optional ByVal Icon As System.Drawing.Icon = Nothing, Optional ByVal ShowInToolbar As Boolean = False, Optional ByVal ShowModalForm As Boolean = False, Optional ByVal PopulateNodeAfter As Boolean = False, Optional ByVal BeginNewGroup As Boolean = False)
        m_menuItemClick = MenuItemClick
        Update(Text, RefreshAfter, QueryDelete, RequireSelection, DefaultItem, Icon, ShowInToolbar, ShowModalForm, PopulateNodeAfter, BeginNewGroup)
    End Sub

    Public Sub New(ByVal Text As String, ByVal MenuItemClickMulti As Explorer.menuItemClickDelgateMulti, Optional ByVal RefreshAfter As Boolean = False, Optional ByVal QueryDelete As Boolean = False, Optional ByVal RequireSelection As Boolean = True, Optional ByVal DefaultItem As Boolean = False, Optional ByVal Icon As System.Drawing.Icon = Nothing, Optional ByVal ShowInToolbar As Boolean = False, Optional ByVal ShowModalForm As Boolean = False, Optional ByVal PopulateNodeAfter As Boolean = False, Optional ByVal BeginNewGroup As Boolean = False)
        m_menuItemClickMulti = MenuItemClickMulti
        Update(Text, RefreshAfter, QueryDelete, RequireSelection, DefaultItem, Icon, ShowInToolbar, ShowModalForm, PopulateNodeAfter, BeginNewGroup)
    End Sub

    ''' <summary>
    ''' DefaultItem is assigned while Parent is still Nothing, so no collection is touched here; the
    ''' collection applies the default when the item is added.
    ''' </summary>
    Private Sub Update(ByVal Text As String, ByVal RefreshAfter As Boolean, ByVal QueryDelete As Boolean, ByVal RequireSelection As Boolean, ByVal DefaultItem As Boolean, ByVal Icon As System.Drawing.Icon, ByVal ShowInToolbar As Boolean, ByVal ShowModalForm As Boolean, ByVal PopulateNodeAfter As Boolean, ByVal BeginNewGroup As Boolean)
        Me.Text = Text
        Me.RefreshAfter = RefreshAfter
        Me.PopulateNodeAfter = PopulateNodeAfter
        Me.QueryDelete = QueryDelete
        Me.RequireSelection = RequireSelection
        Me.DefaultItem = DefaultItem
        Me.Icon = Icon
        Me.ShowInToolbar = ShowInToolbar
        Me.ShowModalForm = ShowModalForm
        Me.BeginNewGroup = BeginNewGroup
        Me.ExplorerNode = Nothing
        Me.NodeIDCollection = Nothing
    End Sub

    Public Property DefaultItem() As Boolean
        Get
            Return m_defaultItem
        End Get
        Set(ByVal Value As Boolean)
            ' When the old value was False and the item is parented, the collection's default is
            ' reset first. If the new value is True, the collection then clears the flag on every
            ' other item and records this one.
            If Not m_defaultItem And Not Parent Is Nothing Then Parent.ResetDefaultPopupMenuItem()
            m_defaultItem = Value
            If m_defaultItem And Not Parent Is Nothing Then Parent.SetDefaultPopupMenuItem(Me)
        End Set
    End Property

    Public Sub SetItemClick(ByVal MenuItemClick As Explorer.menuItemClickDelgate)
        m_menuItemClick = MenuItemClick
        m_menuItemClickMulti = Nothing
    End Sub

    Public Sub SetItemClick(ByVal MenuItemClickMulti As Explorer.menuItemClickDelgateMulti)
        m_menuItemClick = Nothing
        m_menuItemClickMulti = MenuItemClickMulti
    End Sub

    ''' <summary>
    ''' True when the item uses the multi-ID delegate, which receives the whole selection.
    ''' </summary>
    Public ReadOnly Property HasMultiSelect() As Boolean
        Get
            Return Not m_menuItemClickMulti Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' The single-ID delegate gets the first selected ID, or 0 when the selection is Nothing or
    ''' empty; e.g. a selection of {12, 7} passes 12. The multi-ID delegate gets the whole list,
    ''' even an empty one, but is skipped when the list is Nothing. With neither delegate set,
    ''' nothing happens.
    ''' </summary>
    Public Sub ClickMenuItem()
        Dim NodeID As Integer = 0

        If Not m_menuItemClick Is Nothing Then
            If Not Me.NodeIDCollection Is Nothing AndAlso Me.NodeIDCollection.Count > 0 Then
                NodeID = Me.NodeIDCollection.Item(0)
            End If
            m_menuItemClick.Invoke(Me.ExplorerNode, NodeID)
        ElseIf Not m_menuItemClickMulti Is Nothing Then
            If Not Me.NodeIDCollection Is Nothing Then
                m_menuItemClickMulti.Invoke(Me.ExplorerNode, Me.NodeIDCollection)
            End If
        End If

    End Sub

End Class

End Namespace
