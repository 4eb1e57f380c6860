' Lets the user pick a text-type column and a value, then builds a LIKE row-filter expression that
' the host reads from RowFilter. The button caption is the only state: a click raises
' FilterApplied and flips it between Filter and Clear, while editing the text or changing the
' column sets it back to Filter. For the supplier column, a combo filled from the database
' replaces the text box, and its choice is copied into that box.
Imports System.ComponentModel
Imports SoilMate.SoilMateWeb.modWeb

Public Class ctlListFilter
    Private Const cTextFilter As String = "Filter"
    Private Const cTextClear As String = "Clear"

    ''' <summary>
    ''' Carries no data, so handlers must read RowFilter to get the expression.
    ''' </summary>
    Public Event FilterApplied()
    Private m_ShowText As Boolean = True

    Private m_defaultSelection As String = ""

    Private Sub ctlListFilter_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Selects the first listed column whose Column equals the name, leaving the selection as is
    ''' when none matches. Call it after ExplorerListColumnCollection, whose setter rebuilds the
    ''' list.
    ''' </summary>
    Public Sub setDefaultFilter(ByVal myFilter As String)
        For Each col As Data.ExplorerListColumn In cboFilter.Items
            If col.Column = myFilter Then
                cboFilter.SelectedItem = col
                Exit For
            End If
        Next
        ' This comes after the loop because selecting an item fires
        ' cboFilter_SelectedIndexChanged, which resets the caption to Filter. A non-empty name
        ' applies even when no column matched.
        If myFilter <> "" Then
            cmdFilter.Text = cTextClear
            RaiseEvent FilterApplied()
        End If
    End Sub
    Public Property Text() As String
        Get
            Return lblFilter.Text
        End Get
        Set(ByVal value As String)
            lblFilter.Text = value
        End Set
    End Property

    <DescriptionAttribute("Show Text in control")> _
   <DefaultValueAttribute("True")> _
    Public Property ShowText() As Boolean
        Get
            Return m_ShowText
        End Get

        Set(ByVal Value As Boolean)
            m_ShowText = Value
            updateControl()
        End Set
    End Property
    ''' <summary>
    ''' Lays the row out left to right: label, column combo, then the text box stretched to the
    ''' button's left edge. With the label hidden, the combo moves into its place.
    ''' </summary>
    Private Sub updateControl()

        If m_ShowText Then
            lblFilter.Visible = True
            cboFilter.Left = lblFilter.Left + lblFilter.Width
            txtFilter.Left = cboFilter.Left + cboFilter.Width
            txtFilter.Width = cmdFilter.Left - txtFilter.Left
        Else
            lblFilter.Visible = False
            cboFilter.Left = lblFilter.Left
        End If
        ' This runs in both branches, so the text box always fills the gap up to the button and
        ' matches the combo's height.
        txtFilter.Left = cboFilter.Left + cboFilter.Width
        txtFilter.Width = cmdFilter.Left - txtFilter.Left
        txtFilter.Height = cboFilter.Height


    End Sub

    Private _explorerListColumnCollection As SoilMate.Data.ExplorerListColumnCollection
    Public Property ExplorerListColumnCollection() As SoilMate.Data.ExplorerListColumnCollection
        Get
            Return _explorerListColumnCollection
        End Get
        Set(ByVal value As SoilMate.Data.ExplorerListColumnCollection)
            Dim objExplorerListColumn As SoilMate.Data.ExplorerListColumn

            _explorerListColumnCollection = value
            ' Only columns of the Text filter type are listed. Clearing the items drops the
            ' selection to -1, and the text and caption are reset so no filter from the old list
            ' carries over.
            With cboFilter
                .Items.Clear()
                If _explorerListColumnCollection IsNot Nothing Then


                    For Each objExplorerListColumn In _explorerListColumnCollection
                        Select Case objExplorerListColumn.FilterColumnType
                            Case Data.FilterColumnTypes.Text
                                .Items.Add(objExplorerListColumn)
                        End Select
                    Next
                End If
            End With
            txtFilter.Text = ""
            cmdFilter.Text = cTextFilter
        End Set
    End Property

    Public ReadOnly Property RowFilter() As String
        Get
            Dim objExplorerListColumn As SoilMate.Data.ExplorerListColumn
            ' An empty result means no filter: there is no text or no selected column. For
            ' example, column Name with text ab%c yields Name LIKE '%ab[%]c%'.
            If txtFilter.Text = "" Or cboFilter.SelectedIndex = -1 Then
                Return ""
            End If

            objExplorerListColumn = cboFilter.SelectedItem
            ' For the supplier column, the pattern comes from the chosen supplier's name rather
            ' than the box text. The box must still be non-empty to reach this line.
            If cboFilter.SelectedItem.ToString.ToLower = "suppliername" Then
                If cboFilterVal.SelectedItem Is Nothing Then Return ""
                Return objExplorerListColumn.Column & " LIKE '%" & escapeLikeValue(cboFilterVal.SelectedItem.SupplierName.ToString) & "%'"
            Else
                Return objExplorerListColumn.Column & " LIKE '%" & escapeLikeValue(txtFilter.Text) & "%'"
            End If

        End Get
    End Property

    ''' <summary>
    ''' Example: O'Brien 50% becomes O''Brien 50[%].
    ''' </summary>
    Private Shared Function escapeLikeValue(ByVal value As String) As String
        ' Brackets make *, %, [ and ] literal in a LIKE pattern; quotes are doubled.
        Return System.Text.RegularExpressions.Regex.Replace(value, "[\[\]*%]", "[$0]").Replace("'", "''")
    End Function

    Private Sub cmdFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFilter.Click
        ' The button caption holds the state. Clear selects index 0 when the list has any
        ' columns.
        If cmdFilter.Text = cTextClear Then
            cmdFilter.Text = cTextFilter
            If cboFilter.Items.Count > 0 Then cboFilter.SelectedIndex = 0
            txtFilter.Text = ""
            ' Syncs which value control is shown here, because the index may be unchanged, in
            ' which case SelectedIndexChanged would not run.
            cboFilterVal.Visible = (cboFilter.SelectedIndex <> -1 AndAlso cboFilter.SelectedItem.ToString.ToLower = "suppliername")
            txtFilter.Visible = Not cboFilterVal.Visible
        Else
            cmdFilter.Text = cTextClear
        End If
        RaiseEvent FilterApplied()
    End Sub

    Private Sub txtFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilter.TextChanged
        ' Any edit drops back to Filter, so the next click applies the new text instead of
        ' clearing it.
        cmdFilter.Text = cTextFilter
    End Sub

    Private Sub cboFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFilter.SelectedIndexChanged

        ' Changing the column also resets the caption to Filter before the value control is
        ' swapped.
        cmdFilter.Text = cTextFilter
        setCboValues()
    End Sub
    Private Sub setCboValues()
        Dim col As String
        col = cboFilter.SelectedItem.ToString.ToLower
        Select Case col
            Case "suppliername"
                Dim objdb As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
                ' Active suppliers joined to the blends of the current user's primary enterprise,
                ' one row per distinct ID and name pair. They are sorted by name in memory after
                ' ToList.
                Dim tbl = (From x In objdb.FPD_Suppliers Join y In objdb.FPD_Blends On x.FPDSupplierID Equals y.FPDSupplierID _
                               Where y.EnterpriseID = g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID And x.isActive = True _
                               Select x.FPDSupplierID, x.SupplierName Distinct).ToList
                Dim tbl2 = (From t In tbl Order By t.SupplierName Select t).ToList

                cboFilterVal.DataSource = tbl2
                cboFilterVal.ValueMember = "FPDSupplierID"
                cboFilterVal.DisplayMember = "SupplierName"
                objdb = Nothing

                txtFilter.Visible = False
                cboFilterVal.Visible = True
            Case Else
                txtFilter.Visible = True
                cboFilterVal.Visible = False
        End Select


    End Sub


    Private Sub cboFilterVal_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFilterVal.SelectedIndexChanged
        ' Filling the hidden text box lets RowFilter pass its empty-text check and resets the
        ' caption through txtFilter_TextChanged.
        txtFilter.Text = cboFilterVal.SelectedItem.ToString
    End Sub
End Class
