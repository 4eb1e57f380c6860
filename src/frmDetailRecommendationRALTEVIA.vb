' Shows the assumption fields of one recommendation record in check boxes and text boxes, lets the
' user edit them, and writes them back when OK is pressed. The constructor stores the record and
' its related local recommendation before Load runs. Load checks the edit mode, fills the controls
' and opens the tab that matches the kind of recommendation. OK calls saveDetail, which copies the
' controls back into the record and asks it to update itself. An error text is kept in a field so
' the click handler can show why the save failed.
Imports SoilMate.Data

'''<summary>
''' Modal form to display details of an assumption settings record.
'''</summary>
Public Class frmDetailRecommendationRALTEVIA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The record passed to the constructor; Load reads its EditMode, so it must not be Nothing by
    ''' the time the form is shown.
    ''' </summary>
    Private m_recommendationRALTEVIA As RecommendationRALTEVIA
    ''' <summary>
    ''' Consulted only to decide which tab is selected when the details are displayed.
    ''' </summary>
    Private m_localRecommendation As Recommendation.localRecommendation
    ''' <summary>
    ''' Written by saveDetail from the record's LastError when the update fails, and read by
    ''' cmdOK_Click to build its message.
    ''' </summary>
    Private m_lastError As String

    Private m_dataUtil As DataUtil = New Data.DataUtil

    '''<summary>
    ''' Single constructor for an update assumption settings record.
    '''</summary>
    Public Sub New(ByVal RecommendationRALTEVIA As RecommendationRALTEVIA, ByVal localRecommendation As Recommendation.localRecommendation)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Icon = g_iconRecommendation

        Me.m_recommendationRALTEVIA = RecommendationRALTEVIA
        Me.m_localRecommendation = localRecommendation
    End Sub

    Private Sub frmDetailRecommendationRALTEVIA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the add and edit modes are accepted; any other mode reports an error and closes the
        ' form.
        Select Case m_recommendationRALTEVIA.EditMode
            Case EditModes.Add, EditModes.Edit
                Me.Text = "Recommendation Assumptions"

            Case Else
                MsgBox("Invalid form initialisation mode")
                Me.Close()
        End Select

        displayDetail()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The form stays open when the save fails, so the user's entries remain in the controls
        ' and OK can be pressed again.
        If saveDetail() Then
            Me.DialogResult = DialogResult.OK
            ' For a modal dialog, setting DialogResult already closes it, so Close is needed only
            ' when the form was shown modelessly.
            If Not Me.Modal Then Me.Close()
        Else
            MsgBox("Error updating details" & vbNewLine & _
                    "Error: " & m_lastError)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Nothing is copied back to the record here, so cancelling leaves its fields as they were
        ' loaded.
        Me.DialogResult = DialogResult.Cancel
        If Not Me.Modal Then Me.Close()
    End Sub

    ''' <summary>
    ''' Each field copied here has a matching assignment in saveDetail; a field added to only one of
    ''' the two would be shown but never saved, or saved from a blank control.
    ''' </summary>
    Private Sub displayDetail()
        With m_recommendationRALTEVIA
            Me.chkVRTCompound.Checked = .VRTCompound
            Me.chkPatchOutTDFertilizers.Checked = .patchOutTDFertilizers
            Me.chkpatchOutTDAmendments.Checked = .patchOutTDAmendments
            Me.chkVRTTDFertilizers.Checked = .VRTTDFertilizers
            Me.chkVRTTDAmendments.Checked = .VRTTDAmendments
            Me.txtPastFertilizerUse.Text = .pastFertilizerUse
            Me.txtOriginalVegetation.Text = .originalVegetation
            Me.chkIrrigationUsed.Checked = .irrigationUsed
            Me.chkFoliarSpray3Month.Checked = .foliarSpray3Month
            Me.chkFertilizerAmendment3Month.Checked = .fertilizerAmendment3Month
            Me.chkGrowthProblemsObserved.Checked = .growthProblemsObserved

            Me.chkAddFert.Checked = .AddFert
            Me.chkAddFertVRT.Checked = .AddFertVRT
            Me.chkFoliar.Checked = .Foliar
            Me.chkFoliarPatchOut.Checked = .FoliarPatchOut
            Me.txtFertAmendThisSeason.Text = .FertAmendThisSeason
            Me.txtFertHerbInLastMonth.Text = .FertHerbInLastMonth
        End With

        ' Soil recommendations open on the soil tests tab; every other kind opens on the plant
        ' tissue tests tab.
        If m_localRecommendation.isSoilRecommendation() Then
            Me.TabControl_Main.SelectedTab = Me.tab_SoilTests
        Else
            Me.TabControl_Main.SelectedTab = Me.tab_PlantTissueTests
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when updateDetail succeeds. The fields are assigned before the update, so
    ''' after a failure the record already holds the edited values.
    ''' </summary>
    Private Function saveDetail() As Boolean
        With m_recommendationRALTEVIA
            .VRTCompound = Me.chkVRTCompound.Checked
            .patchOutTDFertilizers = Me.chkPatchOutTDFertilizers.Checked
            .patchOutTDAmendments = Me.chkpatchOutTDAmendments.Checked
            .VRTTDFertilizers = Me.chkVRTTDFertilizers.Checked
            .VRTTDAmendments = Me.chkVRTTDAmendments.Checked
            .pastFertilizerUse = Me.txtPastFertilizerUse.Text
            .originalVegetation = Me.txtOriginalVegetation.Text
            .irrigationUsed = Me.chkIrrigationUsed.Checked
            .foliarSpray3Month = Me.chkFoliarSpray3Month.Checked
            .fertilizerAmendment3Month = Me.chkFertilizerAmendment3Month.Checked
            .growthProblemsObserved = Me.chkGrowthProblemsObserved.Checked

            .AddFert = Me.chkAddFert.Checked
            .AddFertVRT = Me.chkAddFertVRT.Checked
            .Foliar = Me.chkFoliar.Checked
            .FoliarPatchOut = Me.chkFoliarPatchOut.Checked
            .FertAmendThisSeason = Me.txtFertAmendThisSeason.Text
            .FertHerbInLastMonth = Me.txtFertHerbInLastMonth.Text

            If Not .updateDetail(Nothing) Then
                m_lastError = .LastError
                Return False
            End If
        End With

        Return True
    End Function
End Class
