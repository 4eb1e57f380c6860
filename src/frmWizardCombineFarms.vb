''' <summary>
''' Lets the user merge another farm of the same organisation into the farm whose ID the form was
''' opened with. On load, the opening farm is read only to find its organisation, and a farm list
''' keyed by that organisation fills the list view with every other farm, each item tagged with its
''' FarmID. On Finish, after the user accepts a warning, the first selected item's ID is passed to
''' the opening farm's combineFarm. The selection also carries the outcome: declining or a failed
''' combine clears it, so the Finish handler then leaves DialogResult unset.
''' </summary>
Public Class frmWizardCombineFarms
    Private m_explorer As Data.Explorer
    Private m_nodeID As Long
    Private m_farm As SoilMate.Data.Farm = Nothing
    Private m_organisation As SoilMate.Data.Organisation = Nothing
    Private m_currentFarm As Long = 0


    Public Sub New(ByVal NodeID As Long)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' ID of the farm that the others are merged into; it is also the one entry left out of the
        ' list.
        m_nodeID = NodeID
        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.SoilMate
    End Sub


    Private Sub frmWizardCombineFarms2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim oFarm As New SoilMate.Data.Farm
        oFarm.loadDetail(SoilMate.Data.EditModes.Edit, CType(m_nodeID, Long))

        m_organisation = New SoilMate.Data.Organisation
        m_organisation.loadDetail(SoilMate.Data.EditModes.Edit, oFarm.OrganisationID)
        ' The opening farm is loaded only for its OrganisationID, so m_farm lists that
        ' organisation's farms rather than every farm.
        m_farm = New SoilMate.Data.Farm(SoilMate.Data.Farm.KeyCols.OrganisationID, m_organisation.ID)
        displayDetail()
    End Sub
    Private Sub wizard_Main_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.FinishButtonClick
        Cursor.Current = Cursors.WaitCursor
        combineFarms()
        ' combineFarms clears the selection on cancel or failure, so a selection that remains
        ' means the combine went ahead, and only then does the dialog close with OK.
        If list_Farms.SelectedItems.Count > 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub displayDetail()
        Dim currItem As ListViewItem


        Dim oTable As DataTable = m_farm.getListRows(Nothing)
        If oTable Is Nothing Then
            MsgBox("Error loading Farms." & vbNewLine & m_farm.LastError, MsgBoxStyle.Critical)
        Else
            For Each oRow As DataRow In oTable.Rows
                ' Skips the opening farm so it cannot be combined with itself; with opening farm 5
                ' and rows 5, 7 and 9, only 7 and 9 are listed.
                If Not m_nodeID = oRow.Item("FarmID") Then
                    currItem = New ListViewItem(CType(oRow.Item("FarmName"), String))
                    currItem.Tag = oRow.Item("FarmID")
                    Me.list_Farms.Items.Add(currItem)
                End If
            Next
        End If


    End Sub
    Private Sub combineFarms()

        If Me.list_Farms.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim initialFarm As New SoilMate.Data.Farm
        initialFarm.loadDetail(SoilMate.Data.EditModes.Edit, m_nodeID)

        Dim d As DialogResult = Windows.Forms.MessageBox.Show("Continuing with this action will cause you to lose any Growing Season Comments Associated with " & initialFarm.FarmName & vbNewLine & "Do you wish to continue?", "Continue", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If d = Windows.Forms.DialogResult.No Then
            Me.list_Farms.SelectedItems.Clear()
            Exit Sub
        End If


        ' Only the first selected item is used, and its Tag holds the FarmID stored by
        ' displayDetail.
        If Not initialFarm.combineFarm(Me.list_Farms.SelectedItems(0).Tag) Then
            MsgBox("Unable to combine the selected Farms." & vbNewLine & initialFarm.LastError, MsgBoxStyle.OkOnly)
            Me.list_Farms.SelectedItems.Clear()
            Exit Sub
        End If


    End Sub
End Class
