Imports SoilMate.Data

''' <summary>Move Lab Test Group, through the move wizard, under Xvfb.</summary>
<Collection("Session")>
Public Class LabTestGroupMoveTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    ' The wizard opened on a group's lab test with another paddock of the farm chosen moves the test
    ' onto a section of that paddock when Finish is pressed.
    <Fact>
    Public Sub LabTestMovesToTheChosenPaddock()
        Dim barcode As String = "MV" & Environment.TickCount Mod 1000000
        Dim farm As Farm = S.NewFarm("Move " & barcode)
        Dim labTestID As Integer = S.ImportLabTest(S.NewLoggedSample("PO" & barcode, barcode, S.NewSection(S.NewPaddock(farm.ID, "West").ID).ID), "3=6.1")
        Dim target As Paddock = S.NewPaddock(farm.ID, "South")

        Dim wizard As New frmWizardRecommendationMove(New Data.LabTest(Data.LabTest.ResultSources.RALTEVIA), labTestID, target.ID)
        wizard.Show()
        Application.DoEvents()
        CallMember(wizard, "LoadManagementZones")
        CallMember(wizard, "wizard_Main_FinishButtonClick", wizard, New ComponentModel.CancelEventArgs)
        Application.DoEvents()
        AssertNoUiErrors()
        Assert.Equal(DialogResult.OK, wizard.DialogResult)
        wizard.Close()

        Dim moved As DataTable = S.Rows("SELECT mz.PaddockID FROM LabTest lt JOIN PaddockSection ps ON ps.PaddockSectionID = lt.PaddockSectionID JOIN ManagementZone mz ON mz.ManagementZoneID = ps.ManagementZoneID WHERE lt.LabTestID = " & labTestID)
        Assert.Equal(target.ID, CInt(moved.Rows(0)("PaddockID")))
    End Sub
End Class
