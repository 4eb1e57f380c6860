''' <summary>
''' Merges another paddock on the same farm into the paddock whose ID the form was opened with,
''' warning first that the opening paddock's notes will be lost. Loading reads that paddock only to
''' learn its FarmID, then builds a paddock list keyed by that farm and shows every paddock but the
''' opening one, each item tagged with its PaddockID. Finish calls combinePaddocks, which hands the
''' first selected ID to the opening paddock's combinePaddock. Clearing the selection on a No answer
''' or a failed combine is how the Finish handler knows not to return OK.
''' </summary>
Public Class frmWizardCombinePaddocks
    Private m_explorer As Data.Explorer
    Private m_nodeID As Long
    Private m_paddock As SoilMate.Data.Paddock = Nothing
    Private m_farm As SoilMate.Data.Farm = Nothing
    Private m_currentPaddock As Long = 0


    Public Sub New(ByVal NodeID As Long)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The target paddock ID, used both to load the paddock that receives the merge and to
        ' exclude it from the choices.
        m_nodeID = NodeID
        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.SoilMate
    End Sub


    Private Sub frmWizardCombinePaddocks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Paddock As New SoilMate.Data.Paddock
        Paddock.loadDetail(SoilMate.Data.EditModes.Edit, CType(m_nodeID, Long))

        m_farm = New SoilMate.Data.Farm
        m_farm.loadDetail(SoilMate.Data.EditModes.Edit, Paddock.FarmID)
        ' m_paddock is a list source filtered to paddocks of the opening paddock's farm, not a
        ' single paddock record.
        m_paddock = New SoilMate.Data.Paddock(SoilMate.Data.Paddock.KeyCols.FarmID, m_farm.ID)
        displayDetail()
    End Sub
    Private Sub wizard_Main_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wizard_Main.FinishButtonClick
        Cursor.Current = Cursors.WaitCursor
        combinePaddocks()
        ' A non-empty selection here means combinePaddocks neither returned early on cancel nor
        ' failed, because both of those paths clear it.
        If list_Paddocks.SelectedItems.Count > 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub displayDetail()
        Dim currItem As ListViewItem


        Dim oTable As DataTable = m_paddock.getListRows(Nothing)
        If oTable Is Nothing Then
            MsgBox("Error loading Farms." & vbNewLine & m_paddock.LastError, MsgBoxStyle.Critical)
        Else
            For Each oRow As DataRow In oTable.Rows
                ' Leaves out the opening paddock; for paddock 12 on a farm with paddocks 12 and
                ' 15, only 15 is offered.
                If Not m_nodeID = oRow.Item("PaddockID") Then
                    currItem = New ListViewItem(CType(oRow.Item("PaddockName"), String))
                    currItem.Tag = oRow.Item("PaddockID")
                    Me.list_Paddocks.Items.Add(currItem)
                End If
            Next
        End If


    End Sub
    Private Sub combinePaddocks()

        If Me.list_Paddocks.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim initialPaddock As New SoilMate.Data.Paddock
        initialPaddock.loadDetail(SoilMate.Data.EditModes.Edit, m_nodeID)

        Dim d As DialogResult = Windows.Forms.MessageBox.Show("Continuing with this action will cause you to lose any Paddock Notes Associated with " & initialPaddock.PaddockName & vbNewLine & "Do you wish to continue?", "Continue", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If d = Windows.Forms.DialogResult.No Then
            Me.list_Paddocks.SelectedItems.Clear()
            Exit Sub
        End If

        ' The first selected item's Tag is the PaddockID set in displayDetail; any further
        ' selections are ignored.
        If Not initialPaddock.combinePaddock(Me.list_Paddocks.SelectedItems(0).Tag) Then
            MsgBox("Unable to combine the selected Paddocks." & vbNewLine & initialPaddock.LastError, MsgBoxStyle.OkOnly)
            Me.list_Paddocks.SelectedItems.Clear()
            Exit Sub
        End If



    End Sub
End Class
