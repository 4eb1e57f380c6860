Imports DevComponents.DotNetBar

''' <summary>
''' Wizard dialog that moves a paddock to a different farm. On load it fills the current farm, and
''' the paddock when there is one, from the explorer node it was opened for. The select and add
''' buttons replace m_farm or m_paddock with the record chosen or created in a child dialog, then
''' refresh the text boxes. The Finish button runs movePaddock, which checks that a paddock is
''' chosen and that the farm differs from m_currentFarm before calling the paddock's move and
''' setting DialogResult. Callers can then read newPaddockID.
''' </summary>
Public Class frmWizardMovePaddock
    Dim m_explorer As Data.Explorer
    Dim m_nodeID As Long

    Dim m_farm As Data.Farm = Nothing
    Dim m_paddock As Data.Paddock = Nothing
    Dim m_organisation As Data.Organisation = Nothing
    Dim m_seasonYear As Data.SeasonYear = Nothing
    Dim m_managementZone As Data.ManagementZone = Nothing
    Dim m_paddockSection As Data.PaddockSection = Nothing
    ''' <summary>
    ''' Farm ID the paddock was on when the form opened. It is set only when the form opens from a
    ''' paddock node; otherwise it stays 0, so any loaded farm passes the change check.
    ''' </summary>
    Dim m_currentFarm As Long = 0

    Public Sub New(ByVal Explorer As Data.Explorer, ByVal NodeID As Long)
        InitializeComponent()
        Me.Icon = g_iconMove
        m_explorer = Explorer
        m_nodeID = NodeID
    End Sub


    Public ReadOnly Property newPaddockID As Long
        Get
            ' Returning Nothing from a Long property yields 0, so callers get 0 when no paddock
            ' has been chosen.
            If m_paddock Is Nothing Then
                Return Nothing
            Else
                Return m_paddock.ID
            End If
        End Get

    End Property

    Private Sub frmWizardMovePaddock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        ' The explorer's runtime type decides how the node ID is read: as a farm ID, as a paddock
        ' ID whose farm is then loaded, or not at all, in which case the first farm in the list is
        ' used.
        If TypeOf m_explorer Is Data.Farm Then
            m_farm = New Data.Farm
            m_farm.loadDetail(Data.EditModes.Edit, m_nodeID)
        ElseIf TypeOf m_explorer Is Data.Paddock Then
            m_seasonYear = New Data.SeasonYear
            m_seasonYear.loadDetail(Data.EditModes.Edit, m_nodeID)

            m_paddock = New Data.Paddock
            m_paddock.loadDetail(Data.EditModes.Edit, m_nodeID)

            m_farm = New Data.Farm
            m_farm.loadDetail(Data.EditModes.Edit, m_paddock.FarmID)

            m_currentFarm = m_farm.ID
        Else
            m_farm = New Data.Farm
            ' If the list is Nothing or has no rows, m_farm stays a new, unloaded Farm.
            Dim dtListRows As DataTable = m_farm.getListRows(Nothing)
            If dtListRows IsNot Nothing Then
                If dtListRows.Rows.Count > 0 Then
                    m_farm.loadDetail(Data.EditModes.Edit, CLng(dtListRows.Rows(0)(m_farm.getColumnID)))
                End If
            End If
        End If
        If Not m_paddock Is Nothing Then txtPaddock.Text = m_paddock.PaddockName
        If Not m_farm Is Nothing Then txtFarm.Text = m_farm.FarmName
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub wizard_Main_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.FinishButtonClick
        Cursor.Current = Cursors.WaitCursor

        movePaddock()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdPaddockSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPaddockSelect.Click
        ' The paddock list is limited to the farm currently in m_farm, so changing the farm first
        ' narrows which paddocks can be picked.
        Dim explorer As New Data.Paddock(Data.Paddock.KeyCols.FarmID, m_farm.ID)
        Dim origID As Object = Nothing
        If Not m_paddock Is Nothing Then
            origID = m_paddock.ID
        End If
        If selectList(explorer, origID) = Windows.Forms.DialogResult.OK Then
            ' Only a different ID replaces m_paddock; selectList already turns reselecting the
            ' same record into Cancel.
            If m_paddock Is Nothing Then
                m_paddock = explorer
            ElseIf Not m_paddock.ID = explorer.ID Then
                m_paddock = explorer
            End If
            txtPaddock.Text = m_paddock.PaddockName
        End If
    End Sub


    ''' <summary>
    ''' Shows the list picker and loads the chosen record into explorer. It returns OK only when a
    ''' new ID loads: choosing the same ID as originalID gives Cancel, and a failed load gives Abort
    ''' after a message. IDs are compared as strings, so a Nothing originalID equals an empty
    ''' selection.
    ''' </summary>
    Private Function selectList(ByVal explorer As Data.Explorer, ByVal originalID As Object) As Windows.Forms.DialogResult
        Dim result As Windows.Forms.DialogResult = Windows.Forms.DialogResult.Cancel
        Dim f As New frmListSelection(explorer, originalID, Nothing, False)
        With f
            result = .ShowDialog()
            If result = Windows.Forms.DialogResult.OK Then
                If .ID & "" = originalID & "" Then
                    result = Windows.Forms.DialogResult.Cancel
                ElseIf Not explorer.loadDetail(Data.EditModes.Edit, CLng(.ID)) Then
                    MsgBox("Error loading return ID (" & .ID & ") for " & explorer.NodeName & " - " & explorer.LastError)
                    result = Windows.Forms.DialogResult.Abort
                End If
            End If
            .Dispose()
        End With

        Return result
    End Function

    Private Sub cmdFarmSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarmSelect.Click

        ' Farms offered come from the same organisation as the current farm.
        Dim explorer As New Data.Farm(Data.Farm.KeyCols.OrganisationID, m_farm.OrganisationID)
        Dim origID As Object = Nothing
        If Not m_farm Is Nothing Then
            origID = m_farm.ID
        End If

        If selectList(explorer, origID) = Windows.Forms.DialogResult.OK Then
            If m_farm Is Nothing Then
                m_farm = explorer
            ElseIf Not m_farm.ID = explorer.ID Then
                m_farm = explorer
            End If
            txtFarm.Text = m_farm.FarmName
        End If

    End Sub

    Private Sub cmdFarmAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarmAdd.Click
        Dim explorer As New Data.Farm(Data.Farm.KeyCols.OrganisationID, m_farm.OrganisationID)
        Dim result As Windows.Forms.DialogResult = Windows.Forms.DialogResult.Cancel
        ' The detail form opens in Add mode with ID 0, and the new farm becomes the target farm
        ' only when that form returns OK.
        With explorer.formDetail(Data.EditModes.Add, 0)
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                m_farm = explorer
                txtFarm.Text = m_farm.FarmName
            End If
            .Dispose()
        End With
    End Sub


    Private Sub movePaddock()
        If m_paddock Is Nothing Then
            MsgBox("You must select a paddock")
            Exit Sub
        End If
        ' Example: opened from a paddock on farm 12, m_currentFarm is 12. Leaving farm 12 selected
        ' stops here, while choosing farm 15 goes on to the move.
        If m_currentFarm = m_farm.ID Then
            MsgBox("You must change the farm stupid")
            Exit Sub
        End If
        ' DialogResult follows the outcome of the move; the early exits above leave it unchanged.
        If m_paddock.movePaddock(m_farm.ID) = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

End Class
