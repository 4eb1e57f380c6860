' Gathers everything needed to act on one pre-logged lab test: the record itself, its parent or
' children, batch mates sharing its purchase order and lab, the attached lab result, and the chain
' from paddock section up to management zone, paddock, farm, organisation and season, plus
' evaluation and location. LoadLabTestPrelogged fills the instance fields that the read-only
' properties expose. LabTestRecommendation runs that load and the attachment checks before passing
' the instance to the recommendation wizard, so a load must succeed before any property is read.
' Shared routines attach or detach a lab result inside one SQL transaction by moving the paddock
' section between the two records, open the attached result for editing, and print reports. The
' remaining helpers look up crop-location and soil defaults and match barcodes against unattached
' records.
Imports SoilMate.Data
Imports System.Windows.Forms

Imports System.Data.SqlClient
Namespace LabTest
''' <summary>
''' One loaded pre-logged context per instance. The child and batch collections are recreated on
''' each full load, but the paddock-section chain and the location soil ID are overwritten only when
''' the new record supplies them, so an instance reused across loads can keep values from an earlier
''' record.
''' </summary>
Public Class LabTestPreloggedUtil
  ''' <summary>
  ''' Settings section, under ApplicationTitle, that holds the stored season, year and depth values
  ''' read and written here.
  ''' </summary>
  Public Const SectionPrelogging As String = "Prelogging"
  ''' <summary>
  ''' Caps how many child records one full load collects: with 12 children, the first 10 in Sequence
  ''' order are kept. The same value is also the fallback for the depth setting.
  ''' </summary>
  Public Const MaxLabTestsAssociated As Integer = 10
  ''' <summary>
  ''' The record the load starts from. When a child is replaced by its parent it is reloaded in
  ''' place, so it ends up holding the parent.
  ''' </summary>
  Dim m_labTestPrelogged As LabTestPrelogged
  ''' <summary>
  ''' The ID passed in or taken from the supplied record; it is not updated when the parent is
  ''' loaded in its place.
  ''' </summary>
  Dim m_labTestPreloggedID As Long
  ''' <summary>
  ''' True when the record driving the load has a LabTestID; Add mode forces False.
  ''' </summary>
  Dim m_attachedLabResult As Boolean
  ''' <summary>
  ''' True only when a child record is kept as the subject of the load rather than swapped for its
  ''' parent.
  ''' </summary>
  Dim m_isChild As Boolean
  Dim m_labTestPreloggedChildCollection As LabTestPreloggedChildCollection
  ''' <summary>
  ''' One separately loaded instance per record in the same purchase order and lab batch, the
  ''' current record included.
  ''' </summary>
  Dim m_labTestPreloggedCollection As LabTestPreloggedUtilCollection
  Dim m_organisation As Organisation
  Dim m_farm As Farm
  Dim m_paddock As Paddock
  Dim m_managementZone As ManagementZone
  Dim m_paddockSection As PaddockSection
  Dim m_seasonYear As SeasonYear
  ''' <summary>
  ''' Taken from the management zone's SeasonYear, or from the stored settings when no paddock
  ''' section is found.
  ''' </summary>
  Dim m_seasonID As Seasons
  Dim m_year As Integer
  Dim m_defaultDepthTo As Integer
  Dim m_evaluation As Evaluation
  Dim m_location As Location
  ''' <summary>
  ''' Assigned only when the record carries a LocationSoilID.
  ''' </summary>
  Dim m_locationSoilID As Integer
  Dim m_lastError As String
  Dim m_dataUtil As New SoilMate.Data.DataUtil
  Public ComboHarvested As DataTable
  Public ComboDryMassRating As DataTable
  '----------------------------------------------------------------------------------------------------------------------------
  ' Do a standard Lab Test recommendation
  ' Load the Lab Test Prelogged, ensure there's attached lab results and then perform the recommendation
  '----------------------------------------------------------------------------------------------------------------------------
  '    LabTestPreloggedID = Pre-logged LabTest ID
  Public Function LabTestRecommendation(LabTestPreloggedID As Long) As Boolean
    Dim done As Boolean = False
    Dim isOK As Boolean = True

    ' Each pass reloads from the database so attachments made in the detail form are seen. The
    ' loop ends when the record and every loaded child have results, or returns False when the
    ' user closes the form without OK.
    Do Until done
      m_lastError = Nothing
      ' Load parent and children 
      If Not LoadLabTestPrelogged(EditModes.Edit, LabTestPreloggedID, Nothing, True, True) Then
        ' m_lastError stays Nothing when the user cancels the child prompt, so a cancel returns
        ' False without an error box.
        If Not isNothing(m_lastError) Then MessageBox.Show("Error loading Lab Test Pre-logged details - " & m_lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
      End If
      isOK = True
      '    check that there's a Lab Test Result attached
      If Not m_attachedLabResult Then
        MessageBox.Show("Lab Test not attached to Pre-logged test - Please attach", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        isOK = False
      Else
        '    check that there's also for any children
        Dim labTestPreloggedChild As LabTestPreloggedChild
        ' Only the children collected by the load are checked, at most MaxLabTestsAssociated of
        ' them.
        For Each labTestPreloggedChild In m_labTestPreloggedChildCollection
          If Not labTestPreloggedChild.AttachedLabResult Then
            MessageBox.Show("Lab Test not attached to Associated Pre-logged test - Please attach", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            isOK = False
            Exit For
          End If
        Next
      End If
      If isOK Then
        done = True
      Else
        ' Pop up form for user to sort out lab results or cancel
        Dim f As New frmDetailLabTestPrelogged(Me)
        ' The form receives this instance, so it works on the loaded record and children. An OK
        ' result sends control back to the top of the loop to reload and check again.
        Try
          If f.ShowDialog <> DialogResult.OK Then
            '    allows the lab to be located and attached to the pre-logged test or abort
            Return False
          End If
        Finally
          f.Dispose()
        End Try
      End If
    Loop

    ' ' ''  Run the recommendation
    Dim frmWizardEvaluationSoilMate As frmWizardEvaluationSoilMate = Nothing
    Dim frmStatus As DialogResult = DialogResult.Abort
    Dim localRecommendation As Recommendation.localRecommendation = Nothing
    Try
      ' The wizard is given this instance and reads the loaded farm, paddock, season, evaluation
      ' and location through its properties.
      frmWizardEvaluationSoilMate = New frmWizardEvaluationSoilMate(Me)
      frmStatus = frmWizardEvaluationSoilMate.ShowDialog
    Finally
      If Not frmWizardEvaluationSoilMate Is Nothing Then
        frmWizardEvaluationSoilMate.Dispose()
        ' The wizard's recommendation is read from the form object once the dialog has closed; it
        ' stays Nothing if no wizard was created.
        localRecommendation = frmWizardEvaluationSoilMate.localRecommendation
      End If
    End Try
    ' The recommendation detail opens only when the wizard ended with OK and produced a
    ' recommendation. A cancelled wizard still leads to True, because the attachment checks
    ' passed.
    If frmStatus = DialogResult.OK And Not localRecommendation Is Nothing Then
      Dim recommendation As New SoilMate.Data.Recommendation
      Dim f As frmDetailRecommendation = recommendation.formDetail(EditModes.Edit, localRecommendation.recommendationID(1))
      If Not f Is Nothing Then
        ShowForm(f)
      End If
    End If
    Return True
  End Function
  '----------------------------------------------------------------------------------------------------------------------------
  ' Load details of the Lab Test Pre-logged for a recommendation
  '----------------------------------------------------------------------------------------------------------------------------
  Private Function LoadLabTestPrelogged(EditMode As EditModes, LabTestPreloggedID As Long, isBatch As Boolean) As Boolean
    ' Lighter load used for batch members. It reads no children, batch, location or depth setting,
    ' and leaves season and year unset when no paddock section is found. On a fresh instance the
    ' property is Nothing, so the record is read by ID.
    If isNothing(Me.LabTestPrelogged) Then
      m_labTestPreloggedID = LabTestPreloggedID
      m_labTestPrelogged = New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
      If Not m_labTestPrelogged.loadDetail(EditMode, LabTestPreloggedID) Then
        m_lastError = "Error loading LabTestPrelogged - " & m_labTestPrelogged.LastError
        Return False
      End If
    Else
      m_labTestPreloggedID = Me.LabTestPrelogged.ID
      m_labTestPrelogged = Me.LabTestPrelogged
    End If
    ' Make a note if a child is being used for this recommendation
    m_isChild = False
    ' Record if lab result is attached
    m_attachedLabResult = Not DataUtil.isBlank(Me.LabTestPrelogged.LabTestID)
    ' Load attached Lab Test if attached
    If m_attachedLabResult Then
      ' The lab test's own paddock section takes precedence. The pre-logged record's section is
      ' used only when the lab test holds DBNull, which fits how AttachLabTest moves the section
      ' onto the lab test.
      Dim attachedLabTest As New SoilMate.Data.LabTest(SoilMate.Data.LabTest.ResultSources.SoilMate)
      If Not attachedLabTest.loadDetail(EditModes.Edit, Me.LabTestPrelogged.LabTestID.Value) Then
        m_lastError = "Error loading LabTest - " & attachedLabTest.LastError
        Return False
      End If
      m_paddockSection = New PaddockSection
      If Not attachedLabTest.PaddockSectionID Is DBNull.Value Then
        If Not m_paddockSection.loadDetail(EditModes.Edit, attachedLabTest.PaddockSectionID) Then
          m_lastError = "Error loading PaddockSection - " & m_paddockSection.LastError
          Return False
        End If
      Else
        ' Any exception raised while reading or loading the pre-logged section ID is reported as a
        ' load error instead of escaping.
        Try
          If Not m_paddockSection.loadDetail(EditModes.Edit, Me.LabTestPrelogged.PaddockSectionID.Value) Then
            m_lastError = "Error loading PaddockSection - " & m_paddockSection.LastError
            Return False
          End If
        Catch ex As Exception
          m_lastError = "Error loading PaddockSection - " & ex.Message
          Return False
        End Try
      End If
    Else
      If Not DataUtil.isBlank(Me.LabTestPrelogged.PaddockSectionID) Then
        m_paddockSection = New PaddockSection
        If Not m_paddockSection.loadDetail(EditModes.Edit, Me.LabTestPrelogged.PaddockSectionID.Value) Then
          m_lastError = "Error loading PaddockSection - " & m_paddockSection.LastError
          Return False
        End If
      End If
    End If

    ' Load farm, paddock and management zone details
    If Not isNothing(m_paddockSection) Then
      ' Walks up from paddock section to management zone, paddock, farm and organisation. Each
      ' step needs the ID loaded by the one before, so the order is fixed, and any failure stops
      ' the load with m_lastError set.
      m_managementZone = New ManagementZone
      If Not m_managementZone.loadDetail(EditModes.Edit, m_paddockSection.ManagementZoneID) Then
        m_lastError = "Error loading ManagementZone - " & m_managementZone.LastError
        Return False
      End If
      m_paddock = New Paddock
      If Not m_paddock.loadDetail(EditModes.Edit, m_managementZone.PaddockID) Then
        m_lastError = "Error loading Paddock - " & m_paddock.LastError
        Return False
      End If
      m_farm = New Farm
      If Not m_farm.loadDetail(EditModes.Edit, m_paddock.FarmID) Then
        m_lastError = "Error loading Farm - " & m_farm.LastError
        Return False
      End If
      m_organisation = New Organisation
      If Not m_organisation.loadDetail(EditModes.Edit, m_farm.OrganisationID) Then
        m_lastError = "Error loading Organisation - " & m_organisation.LastError
        Return False
      End If
      '  Get season and year for the farm
      m_seasonYear = New SeasonYear
      If Not m_seasonYear.loadDetail(EditModes.Edit, m_managementZone.SeasonYearID) Then
        m_lastError = "Error loading SeasonYear - " & m_seasonYear.LastError
        Return False
      End If
      ' Season and growing year come from the management zone's SeasonYear, not from the farm.
      m_seasonID = m_seasonYear.SeasonID
      m_year = m_seasonYear.GrowingYear
    End If

    '    load associated evaluation if attached

    If DataUtil.isBlank(Me.LabTestPrelogged.EvaluationID) Then
      ' Cleared when no evaluation is linked, so a value from an earlier load does not carry over.
      m_evaluation = Nothing
    Else
      m_evaluation = New Evaluation
      If Not m_evaluation.loadDetail(EditModes.Edit, Me.LabTestPrelogged.EvaluationID) Then
        m_lastError = "Error loading Evaluation - " & m_evaluation.LastError
        Return False
      End If
    End If

    Return True
  End Function
  '----------------------------------------------------------------------------------------------------------------------------
  ' Load details of the Lab Test Pre-logged for a recommendation
  '----------------------------------------------------------------------------------------------------------------------------
  Public Function LoadLabTestPrelogged(EditMode As EditModes, LabTestPreloggedID As Long, Optional LabTestPrelogged As LabTestPrelogged = Nothing, Optional LoadParent As Boolean = True, Optional CheckLoadParent As Boolean = False) As Boolean
    ' Full load. A supplied LabTestPrelogged skips the read by ID. LoadParent chooses whether a
    ' child is replaced by its parent, and CheckLoadParent lets the user make that choice for a
    ' child. labTestPreloggedForm ends up as the record whose attachment, children, batch, paddock
    ' section, evaluation and location drive everything below.
    Dim labTestPreloggedForm As LabTestPrelogged
    Dim attachedLabTest As SoilMate.Data.LabTest

    m_lastError = Nothing
    ' Both collections are recreated on every call, so children and batch members of an earlier
    ' load never mix in.
    m_labTestPreloggedChildCollection = New LabTestPreloggedChildCollection
    m_labTestPreloggedCollection = New LabTestPreloggedUtilCollection

    If isNothing(LabTestPrelogged) Then
      m_labTestPreloggedID = LabTestPreloggedID
      m_labTestPrelogged = New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
      If Not m_labTestPrelogged.loadDetail(EditMode, LabTestPreloggedID) Then
        m_lastError = "Error loading LabTestPrelogged - " & m_labTestPrelogged.LastError
        Return False
      End If
    Else
      m_labTestPreloggedID = LabTestPrelogged.ID
      m_labTestPrelogged = LabTestPrelogged
    End If
    ' Make a note if a child is being used for this recommendation
    Select Case EditMode
      ' Add mode never treats the record as a child, so no parent is reloaded and, with the Add
      ' checks below, no child or batch queries run.
      Case EditModes.Add
        m_isChild = False
      Case Else
        m_isChild = Not DataUtil.isBlank(m_labTestPrelogged.ParentLabTestPreloggedID)
    End Select

    ' Yes keeps the child and No switches to the parent. Cancel, or closing the box, returns False
    ' with m_lastError still Nothing. The default button is Cancel.
    If CheckLoadParent AndAlso m_isChild Then
      Dim sMessage As String = "You selected a Pre-logged Child to generate a Recommendation"
      sMessage &= vbCrLf & "Click ""Yes"" to continue and generate a recommendation for the Child."
      sMessage &= vbCrLf & "Click ""No"" to generate a recommendation using parent Pre-logged Lab Test."
      sMessage &= vbCrLf & "Click ""Cancel"" to cancel generation of a Recommendation."

      Select Case MessageBox.Show(sMessage, ApplicationTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
        Case Windows.Forms.DialogResult.Yes
          LoadParent = False
        Case Windows.Forms.DialogResult.No
          LoadParent = True
        Case Else
          Return False
      End Select
    End If

    ' Load parent
    ' If this is a parent record, this is a simple check.
    ' If this is a child record, then load the parent record.
    If LoadParent Then
      ' Reloading into the same object replaces the child with its parent. Afterwards
      ' LabTestPrelogged and the ID used for the child query both refer to the parent.
      If m_isChild Then
        If Not m_labTestPrelogged.loadDetail(EditModes.Edit, m_labTestPrelogged.ParentLabTestPreloggedID) Then
          m_lastError = "Error loading LabTestPrelogged parent - " & m_labTestPrelogged.LastError
          Return False
        End If
      End If
      m_isChild = False
      labTestPreloggedForm = m_labTestPrelogged
    Else
      ' Keeping the child: the parent is loaded into a separate object. LabTestPrelogged stays the
      ' child and m_isChild stays True, while attachment, paddock section, evaluation and location
      ' below are read from the parent.
      If m_isChild Then
        labTestPreloggedForm = New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
        If Not labTestPreloggedForm.loadDetail(EditModes.Edit, m_labTestPrelogged.ParentLabTestPreloggedID) Then
          m_lastError = "Error loading LabTestPrelogged parent - " & m_labTestPrelogged.LastError
          Return False
        End If
      Else
        labTestPreloggedForm = m_labTestPrelogged
      End If

    End If
    ' Record if lab result is attached
    Select Case EditMode
      ' Add mode has no stored attachment yet, so it counts as unattached.
      Case EditModes.Add
        m_attachedLabResult = False
      Case Else
        m_attachedLabResult = Not DataUtil.isBlank(labTestPreloggedForm.LabTestID)
    End Select

    '   Check that there's problems with children
    If EditMode <> EditModes.Add And Not m_isChild Then
      ' Children are collected only for a parent in Edit mode, in Sequence order, each loaded into
      ' its own LabTestPreloggedChild with its own attachment flag.
      Dim sql As String = "SELECT LabTestPreloggedID FROM LabTestPrelogged WHERE ParentLabTestPreloggedID = " & labTestPreloggedForm.ID & " ORDER BY Sequence"
      Dim dr As DataTable = m_dataUtil.getData(sql)
      For Each row As DataRow In dr.Rows
        Dim labTestPreloggedChild As New LabTestPreloggedChild
        If Not labTestPreloggedChild.LabTestPrelogged.loadDetail(EditModes.Edit, row("LabTestPreloggedID")) Then
          m_lastError = "Error loading LabTestPrelogged child - " & labTestPreloggedForm.LastError
          Return False
        End If
        labTestPreloggedChild.AttachedLabResult = Not DataUtil.isBlank(labTestPreloggedChild.LabTestPrelogged.LabTestID)
        m_labTestPreloggedChildCollection.Add(labTestPreloggedChild)
        ' Stops once MaxLabTestsAssociated children are held; later rows are ignored.
        If m_labTestPreloggedChildCollection.Count >= MaxLabTestsAssociated Then
          Exit For
        End If
      Next
    End If
    '   Check that there's problems with other tests in the batch
    If EditMode <> EditModes.Add Then
      '   if the PO No is NOT blank and the LabID IS NOT NOTHING
      If labTestPreloggedForm.PurchaseOrderNo <> "" And labTestPreloggedForm.LabID IsNot Nothing Then
        '   find all LabTestPreloggedIDs that has matching the selected...
        Dim sql As String = "SELECT LabTestPreloggedID FROM LabTestPrelogged WHERE PurchaseOrderNo = " & DataUtil.formatSQLString(labTestPreloggedForm.PurchaseOrderNo) & " and LabID=" & labTestPreloggedForm.LabID & " ORDER BY Sequence"
        ' Every record with the same purchase order and lab, the current record included, becomes
        ' its own LabTestPreloggedUtil in the batch collection.
        Dim dr As DataTable = m_dataUtil.getData(sql)
        For Each row As DataRow In dr.Rows
          Dim batchLabtestPrelogged As New LabTestPreloggedUtil

          ' The third argument, True, selects the three-parameter private overload. Batch members
          ' therefore get the lighter load without children or a batch of their own, so loading
          ' does not recurse through the batch.
          If Not batchLabtestPrelogged.LoadLabTestPrelogged(EditModes.Edit, row("LabTestPreloggedID"), True) Then
            m_lastError = "Error loading LabTestPrelogged batch - " & labTestPreloggedForm.LastError
            Return False
          End If
          m_labTestPreloggedCollection.add(batchLabtestPrelogged)
        Next
      End If
    End If

    ' Retrieve Lab Test
    If m_attachedLabResult Then
      ' The lab result is read from labTestPreloggedForm, which is the parent whenever a child was
      ' kept.
      attachedLabTest = New SoilMate.Data.LabTest(SoilMate.Data.LabTest.ResultSources.SoilMate)
      If Not attachedLabTest.loadDetail(EditModes.Edit, labTestPreloggedForm.LabTestID) Then
        m_lastError = "Error loading LabTest - " & attachedLabTest.LastError
        Return False
      End If
      m_paddockSection = New PaddockSection
      ' When the lab test holds no section, the pre-logged record's section is placed on the
      ' in-memory lab test so the chain below can still load; nothing is saved here.
      If attachedLabTest.PaddockSectionID Is Nothing Or attachedLabTest.PaddockSectionID Is DBNull.Value Then attachedLabTest.PaddockSectionID = m_labTestPrelogged.PaddockSectionID
      If Not m_paddockSection.loadDetail(EditModes.Edit, attachedLabTest.PaddockSectionID) Then
        m_lastError = "Error loading PaddockSection - " & m_paddockSection.LastError
        Return False
      End If
    Else
      If Not DataUtil.isBlank(labTestPreloggedForm.PaddockSectionID) Then
        m_paddockSection = New PaddockSection
        If Not m_paddockSection.loadDetail(EditModes.Edit, labTestPreloggedForm.PaddockSectionID) Then
          m_lastError = "Error loading PaddockSection - " & m_paddockSection.LastError
          Return False
        End If
      End If
    End If

    ' Load farm, paddock and management zone details
    If Not isNothing(m_paddockSection) Then
      ' Same upward chain as the lighter load, from management zone through organisation and then
      ' SeasonYear.
      m_managementZone = New ManagementZone
      If Not m_managementZone.loadDetail(EditModes.Edit, m_paddockSection.ManagementZoneID) Then
        m_lastError = "Error loading ManagementZone - " & m_managementZone.LastError
        Return False
      End If
      m_paddock = New Paddock
      If Not m_paddock.loadDetail(EditModes.Edit, m_managementZone.PaddockID) Then
        m_lastError = "Error loading Paddock - " & m_paddock.LastError
        Return False
      End If
      m_farm = New Farm
      If Not m_farm.loadDetail(EditModes.Edit, m_paddock.FarmID) Then
        m_lastError = "Error loading Farm - " & m_farm.LastError
        Return False
      End If
      m_organisation = New Organisation
      If Not m_organisation.loadDetail(EditModes.Edit, m_farm.OrganisationID) Then
        m_lastError = "Error loading Organisation - " & m_organisation.LastError
        Return False
      End If
      '  Get season and year for the farm
      m_seasonYear = New SeasonYear
      If Not m_seasonYear.loadDetail(EditModes.Edit, m_managementZone.SeasonYearID) Then
        m_lastError = "Error loading SeasonYear - " & m_seasonYear.LastError
        Return False
      End If
      m_seasonID = m_seasonYear.SeasonID
      m_year = m_seasonYear.GrowingYear
    Else
      ' Without a paddock section, season and year come from the stored settings, defaulting to
      ' Seasons.Unknown and the current calendar year.
      m_seasonID = GetSettingInteger(ApplicationTitle, SectionPrelogging, "SeaesonID", Seasons.Unknown)
      m_year = GetSettingInteger(ApplicationTitle, SectionPrelogging, "Year", Now.Year)
    End If

    '  load associated evaluation if attached
    If DataUtil.isBlank(labTestPreloggedForm.EvaluationID) Then
      m_evaluation = Nothing
    Else
      m_evaluation = New Evaluation
      If Not m_evaluation.loadDetail(EditModes.Edit, labTestPreloggedForm.EvaluationID) Then
        m_lastError = "Error loading Evaluation - " & m_evaluation.LastError
        Return False
      End If
    End If

    ' Load Location
    If Not DataUtil.isBlank(labTestPreloggedForm.LocationSoilID) Then
      '   load Location reference from LocationSoil
      m_locationSoilID = labTestPreloggedForm.LocationSoilID
      ' A LocationSoilID takes precedence over a LocationID on the record. It is resolved through
      ' the LocationSoil table to its LocationID before the Location is loaded.
      Dim locationID As Integer = m_dataUtil.GetDBField("LocationSoil", "LocationSoilID", "LocationID", m_locationSoilID)
      m_location = New Location
      If Not m_location.loadDetail(EditModes.Edit, locationID) Then
        m_lastError = "Error loading Location - " & m_location.LastError
        Return False
      End If
    Else
      If DataUtil.isBlank(labTestPreloggedForm.LocationID) Then
        ' Cleared when the record names no location, so the recommendation sees none.
        m_location = Nothing
      Else
        m_location = New Location
        If Not m_location.loadDetail(EditModes.Edit, labTestPreloggedForm.LocationID) Then
          m_lastError = "Error loading Location - " & m_location.LastError
          Return False
        End If
      End If
    End If

    ' Falls back to MaxLabTestsAssociated (10) when no stored value exists.
    m_defaultDepthTo = GetSettingInteger(ApplicationTitle, SectionPrelogging, "DepthTo", MaxLabTestsAssociated)
    Return True
  End Function
  '----------------------------------------------------------------------------------------------------------------------------
  ' Save preferences for particles
  '----------------------------------------------------------------------------------------------------------------------------
  Public Sub SaveSettings(seasonID As Seasons, Year As Integer, DefaultDepthTo As Object)
    ' Writes the season and year held in the fields, which come from the last load.
    SaveSetting(ApplicationTitle, SectionPrelogging, "SeaesonID", m_seasonID)
    SaveSetting(ApplicationTitle, SectionPrelogging, "Year", m_year)
    ' A blank depth leaves any stored value unchanged.
    If Not DataUtil.isBlank(DefaultDepthTo) Then SaveSetting(ApplicationTitle, SectionPrelogging, "DefaultDepthTo", DefaultDepthTo)
  End Sub
  '----------------------------------------------------------------------------------------------------------------------------
  ' Attach a lab test if it's not already attacthed
  '----------------------------------------------------------------------------------------------------------------------------
  Public Shared Sub AttachLabTest(LabTestPreloggedID As Long, LabTest As SoilMate.Data.LabTest)
    ' Shared, so it works without a loaded instance. With no LabTest supplied it uses the given
    ' pre-logged ID and then asks the user to pick the lab test. With a LabTest supplied, the
    ' pre-logged record is picked from a list instead.
    Dim labTestPreloggedForm As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
    Dim realLabTestPreloggedID As Long
    If isNothing(LabTest) Then
      realLabTestPreloggedID = LabTestPreloggedID
    Else
      '  Pick batch
      Dim f As New frmListSelection(labTestPreloggedForm, Nothing, Nothing, False)
      ' The chosen ID is read after the dialog closes and before Dispose; a result other than OK
      ' leaves without changes.
      Dim labTestPreloggedStatus As DialogResult = f.ShowDialog
      realLabTestPreloggedID = f.ID
      f.Dispose()
      If labTestPreloggedStatus <> DialogResult.OK Then Exit Sub
    End If
    ' get details of LabTestPrelogged
    If Not labTestPreloggedForm.loadDetail(EditModes.Edit, realLabTestPreloggedID) Then
      MessageBox.Show("Error loading Lab Test Pre-logged details - " & labTestPreloggedForm.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Exit Sub
    End If
    ' check if already has a lab test attached
    If Not DataUtil.isBlank(labTestPreloggedForm.LabTestID) Then
      ' A pre-logged record holds at most one lab result, and it must have a paddock section to
      ' hand over, hence these two checks before any lab test is chosen.
      MessageBox.Show("Lab Test already attached", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    End If
    ' Check if there's no paddock section ID thats been selected
    If DataUtil.isBlank(labTestPreloggedForm.PaddockSectionID) Then
      MessageBox.Show("Farm/Paddock/Paddock Section not assigned", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    End If

    ' The lab test picked here is reloaded in full so that updateDetail later writes a complete
    ' record.
    If isNothing(LabTest) Then
      ' Set up lab test
      Dim labTestID As Long
      LabTest = New SoilMate.Data.LabTest(SoilMate.Data.LabTest.ResultSources.SoilMate)
      Dim f As New frmListSelection(LabTest, Nothing, Nothing, False)
      Dim labTestStatus As DialogResult = f.ShowDialog
      labTestID = f.ID
      f.Dispose()
      If labTestStatus <> DialogResult.OK Then Exit Sub
      ' get details of LabTest
      If Not LabTest.loadDetail(EditModes.Edit, labTestID) Then
        MessageBox.Show("Error loading Lab Test details - " & LabTest.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
      End If
    End If

    ' Check if there really want to attach a lab test to a client

    Dim msg As String = "The selected Pre-logged Lab Test will be attached with the selected Lab Test Barcode (" & LabTest.Barcode & ")."
    ' Attaching overwrites the pre-logged barcode with the lab test's, so a mismatch is spelled
    ' out before the user confirms. No is the default button.
    If LabTest.Barcode <> labTestPreloggedForm.Barcode Then
      msg &= vbCrLf & "Note: Lab Test Pre-logged Barcode (" & labTestPreloggedForm.Barcode & ") does not match Lab Test."
      msg &= vbCrLf & "Lab Test Pre-logged Barcode will be updated to the Barcode of the Lab Test"
    End If
    msg &= vbCrLf & "Are you sure you wish to continue?"
    ' Request confirmation 
    If MessageBox.Show(msg, ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

      ' Start the transaction and lock all tables used
      Dim pError As String = Nothing
      ' Both updates share one transaction, so the lab test and the pre-logged record change
      ' together or not at all.
      Dim sqlTrans As SqlTransaction = DataUtil.OpenTransaction(pError)
      If sqlTrans Is Nothing Then
        MessageBox.Show("Error creating transaction - " & pError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
      End If

      ' Only this flag decides between commit and rollback. Each Exit Sub inside the Try still
      ' runs Finally, which rolls back because the flag is still False.
      Dim updateCompleted As Boolean = False
      Try
        '   load attached lab test details
        LabTest.PaddockSectionID = labTestPreloggedForm.PaddockSectionID
        If Not LabTest.updateDetail(sqlTrans) Then
          MessageBox.Show("Error updating Lab Test details - " & LabTest.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
          Exit Sub
        End If
        ' The paddock section moves from the pre-logged record to the lab test. DetachLabTest
        ' moves it back, and the loaders read the lab test's section first and the pre-logged one
        ' as a fallback.
        labTestPreloggedForm.Barcode = LabTest.Barcode
        labTestPreloggedForm.LabTestID = LabTest.ID
        labTestPreloggedForm.PaddockSectionID = Nothing
        If Not labTestPreloggedForm.updateDetail(sqlTrans) Then
          MessageBox.Show("Error updating Lab Test Pre-logged details - " & labTestPreloggedForm.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
          Exit Sub
        End If
        updateCompleted = True
      Catch ex As Exception
        MessageBox.Show("Unexpected error updating Lab Test/Pre-logged details - " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Exit Sub
      Finally
        If updateCompleted Then
          sqlTrans.Commit()
        Else
          sqlTrans.Rollback()
        End If
        ' The transaction is closed after commit or rollback. RefreshExplorer below also runs when
        ' the user answered No.
        DataUtil.CloseTransaction(sqlTrans)
      End Try
    End If
    '
    RefreshExplorer()
  End Sub
  '----------------------------------------------------------------------------------------------------------------------------
  ' Print a report (preview or print directly)
  '----------------------------------------------------------------------------------------------------------------------------
  Public Shared Sub PrintSIFSOF(LabTestPreloggedID As Long, isPreview As Boolean)
    Cursor.Current = Cursors.WaitCursor
    Dim dx As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
    ' Collects the purchase order number of the one record; the report is built from that list.
    Dim pnos = (From x In dx.LabTestPreloggeds Where x.LabTestPreloggedID = LabTestPreloggedID Select x.PurchaseOrderNo).ToList
    Dim rpt As rptSOF
    rpt = New rptSOF(pnos, True)
    Try
      ' The report always opens in the preview path; the cursor is restored in Finally whatever
      ' happens.
      printPreview(rpt, True, True, True)
    Catch ex As Exception
    Finally
      Cursor.Current = Cursors.Default
      rpt = Nothing

    End Try
  End Sub
  '----------------------------------------------------------------------------------------------------------------------------
  ' Print a report (preview or print directly)
  '----------------------------------------------------------------------------------------------------------------------------
  Public Shared Sub PrintSIFSOF(LabTestPreloggedList As List(Of Integer), isPreview As Boolean)
    Cursor.Current = Cursors.WaitCursor
    Dim dx As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
    ' Distinct keeps a purchase order from appearing twice when several selected records share it.
    Dim pnos = (From x In dx.LabTestPreloggeds Where LabTestPreloggedList.Contains(x.LabTestPreloggedID) Select x.PurchaseOrderNo).Distinct.ToList
    Dim rpt As rptSOF
    rpt = New rptSOF(pnos, True)
    Try
      printPreview(rpt, True, True, True)
    Catch ex As Exception
    Finally
      Cursor.Current = Cursors.Default
      rpt = Nothing

    End Try
  End Sub
  '----------------------------------------------------------------------------------------------------------------------------
  ' Print a report (preview or print directly)
  '----------------------------------------------------------------------------------------------------------------------------
  Public Shared Sub PrintStatusReport(barcode As String, isPreview As Boolean)
    ' Preview opens the report viewer; otherwise the report is generated and sent straight to the
    ' printer.
    Dim rpt As New rptStatusReport(barcode, 7.5F, True)
    If isPreview Then
      Try
        Cursor.Current = Cursors.WaitCursor
        printPreview(rpt, True, True, True)
      Catch errException As Exception
        MsgBox("Error in Previewing report: " & errException.Message, , "Project Error")
      Finally
        Cursor.Current = Cursors.Default
        rpt = Nothing

      End Try
    Else
      Try
        Cursor.Current = Cursors.WaitCursor
        ' The report is generated with Run before its Document is printed.
        rpt.Run(False)
        rpt.Document.Print(True, False)
      Catch errException As Exception
        MsgBox("Error printing report: " & errException.Message)
      Finally
        rpt = Nothing
        Cursor.Current = Cursors.Default
      End Try
    End If

  End Sub
  '----------------------------------------------------------------------------------------------------------------------------
  ' Print a report (preview or print directly)
  '----------------------------------------------------------------------------------------------------------------------------
  Public Shared Sub PrintLabTest(LabTestPreloggedID As Long, isPreview As Boolean)
    ' The soil analysis report is keyed by the pre-logged ID; preview and direct print follow the
    ' same pattern as the status report.
    Dim rpt As New rptSoilAnalysis(LabTestPreloggedID)
    If isPreview Then
      Try
        Cursor.Current = Cursors.WaitCursor
        printPreview(rpt, True, True, True)
      Catch errException As Exception
        MsgBox("Error in Previewing report: " & errException.Message, , "Project Error")
      Finally
        Cursor.Current = Cursors.Default
        rpt = Nothing

      End Try
    Else
      Try
        Cursor.Current = Cursors.WaitCursor
        rpt.Run(False)
        rpt.Document.Print(True, False)
      Catch errException As Exception
        MsgBox("Error printing report: " & errException.Message)
      Finally
        rpt = Nothing
        Cursor.Current = Cursors.Default
      End Try
    End If

  End Sub
  '----------------------------------------------------------------------------------------------------------------------------
  ' Detach a lab test if it's already attacthed
  '----------------------------------------------------------------------------------------------------------------------------
  Public Shared Sub DetachLabTest(LabTestPreloggedID As Long)
    ' Shared reverse of AttachLabTest. It refuses when no result is attached or a recommendation
    ' uses it, then clears the attachment on this record and on each attached child in one
    ' transaction, returning each paddock section to its pre-logged record.
    Dim labTestPreloggedForm As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
    ' get details of LabTestPrelogged
    If Not labTestPreloggedForm.loadDetail(EditModes.Edit, LabTestPreloggedID) Then
      MessageBox.Show("Error loading Lab Test Pre-logged details - " & labTestPreloggedForm.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Exit Sub
    End If
    ' check if already has a lab test attached
    If DataUtil.isBlank(labTestPreloggedForm.LabTestID) Then
      MessageBox.Show("Lab Test not attached", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    End If
    ' First, check that theres no recommendation attached to the test

    Dim labTestRecommendationDetails As DataTable = labTestPreloggedForm.getRecommendation(labTestPreloggedForm.LabTestID)
    ' Nothing signals a lookup error, while any returned row means a recommendation uses this lab
    ' test, which blocks the detach.
    If labTestRecommendationDetails Is Nothing Then
      MessageBox.Show("Error getting associated Lab Test Recommendation details - " & labTestPreloggedForm.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Exit Sub
    End If
    If labTestRecommendationDetails.Rows.Count > 0 Then
      MessageBox.Show("Lab Test is associated to a Recommendation, unable to detach", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    End If
    ' Next, Check if theres parent test has a recommendation
    If Not DataUtil.isBlank(labTestPreloggedForm.ParentLabTestPreloggedID) Then
      ' For a child, a recommendation on the parent's lab test also blocks the detach.
      Dim parentLabTestPrelogged As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
      If Not parentLabTestPrelogged.loadDetail(EditModes.Edit, labTestPreloggedForm.ParentLabTestPreloggedID) Then
        MessageBox.Show("Error loading Lab Test Pre-logged parent details - " & parentLabTestPrelogged.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
      End If
      If Not DataUtil.isBlank(parentLabTestPrelogged.LabTestID) Then
        labTestRecommendationDetails = parentLabTestPrelogged.getRecommendation(parentLabTestPrelogged.LabTestID)
        If labTestRecommendationDetails Is Nothing Then
          MessageBox.Show("Error getting associated Lab Test Recommendation parent details - " & parentLabTestPrelogged.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
          Exit Sub
        End If
        If labTestRecommendationDetails.Rows.Count > 0 Then
          MessageBox.Show("Lab Test is associated Recommendation, unable to detach", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
          Exit Sub
        End If
      End If
    End If
    ' get details of LabTest
    Dim attachedLabTest As New SoilMate.Data.LabTest(SoilMate.Data.LabTest.ResultSources.SoilMate)
    If Not attachedLabTest.loadDetail(EditModes.Edit, labTestPreloggedForm.LabTestID) Then
      MessageBox.Show("Error loading Lab Test details - " & attachedLabTest.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Exit Sub
    End If
    '01/2014-Detach alll associated tests of a batch
    Dim dx As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
    ' Children of this record. If(..., False) turns the null comparison for records without a
    ' parent into False, so those records are excluded.
    Dim associatedTests = (From x In dx.LabTestPreloggeds _
       Where If(x.ParentLabTestPreloggedID = LabTestPreloggedID, False) Select x).ToList


    ' Check if there really want to detach a lab test to a client
    Dim msg As String = "The selected Pre-logged Lab Test will be detached with the Lab Test Barcode (" & attachedLabTest.Barcode & ")."

    ' Each child is listed by its lab test barcode, or by its own barcode with a note when it has
    ' no lab result.
    If associatedTests.Count > 0 Then

      msg &= vbCrLf & "Associated tests found : "
      For Each associatedTest As SoilMate.Linq.LabTestPrelogged In associatedTests
        If associatedTest.LabTest IsNot Nothing Then

          msg &= associatedTest.LabTest.Barcode & " "
        Else

          msg &= associatedTest.Barcode & " is not attached to a lab test "
        End If
      Next
      msg &= vbCrLf
    Else
      msg &= " : No barcode(s) attached for the associated tests found."
    End If

    msg &= vbCrLf & "Are you sure you wish to continue?"
    ' Request confirmation 
    If MessageBox.Show(msg, ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

      ' Start the transaction and lock all tables used
      Dim pError As String = Nothing
      ' The main record and all children are updated on this one transaction.
      Dim sqlTrans As SqlTransaction = DataUtil.OpenTransaction(pError)
      If sqlTrans Is Nothing Then
        MessageBox.Show("Error creating transaction - " & pError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
      End If

      ' Same commit-or-rollback rule as AttachLabTest: any exit before the flag is set rolls back.
      Dim updateCompleted As Boolean = False
      Try
        '   load attached lab test details

        labTestPreloggedForm.LabTestID = Nothing
        ' The section returns to the pre-logged record only when the lab test holds one; the lab
        ' test's section is then cleared.
        If Not attachedLabTest.PaddockSectionID Is DBNull.Value Then labTestPreloggedForm.PaddockSectionID = attachedLabTest.PaddockSectionID
        If Not labTestPreloggedForm.updateDetail(sqlTrans) Then
          MessageBox.Show("Error updating Lab Test Pre-logged details - " & labTestPreloggedForm.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
          Exit Sub
        End If
        attachedLabTest.PaddockSectionID = DBNull.Value
        If Not attachedLabTest.updateDetail(sqlTrans) Then
          MessageBox.Show("Error updating Lab Test details - " & attachedLabTest.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
          Exit Sub
        End If

        '01/2014-Detach alll associated tests of a batch


        Try

          ' The IDs are copied out before the LINQ context and entities are dropped. Each child is
          ' then reloaded through the data classes, so its update joins the same transaction.
          Dim associatedTestIds = (From x In associatedTests Select TestID = x.LabTestPreloggedID).ToList

          associatedTests = Nothing
          dx = Nothing

          ' One pre-logged object and one lab test object are reused for every child; each
          ' loadDetail replaces their contents.
          Dim associatedPrelogged As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
          Dim associatedLabResult As New SoilMate.Data.LabTest(SoilMate.Data.LabTest.ResultSources.SoilMate)
          For Each associatedTestId In associatedTestIds
            associatedPrelogged.loadDetail(EditModes.Edit, associatedTestId)
            ' Children without a lab result are skipped. The others get the same section move as
            ' the main record, and the pre-logged section is set to Nothing when the lab test
            ' holds none.
            If associatedPrelogged.LabTestID IsNot Nothing Then

              associatedLabResult.loadDetail(EditModes.Edit, associatedPrelogged.LabTestID)
              associatedPrelogged.LabTestID = Nothing
              If associatedLabResult.PaddockSectionID IsNot DBNull.Value Then associatedPrelogged.PaddockSectionID = associatedLabResult.PaddockSectionID Else associatedPrelogged.PaddockSectionID = Nothing

              associatedPrelogged.updateDetail(sqlTrans)
              associatedLabResult.PaddockSectionID = DBNull.Value
              associatedLabResult.updateDetail(sqlTrans)

            End If
          Next
        Catch
          ' Any exception while detaching children exits here. The outer Finally then rolls
          ' everything back, including the main record's detach.
          MessageBox.Show("Error detaching associated tests - " & attachedLabTest.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

          Exit Sub


        End Try
        updateCompleted = True
      Catch ex As Exception
        MessageBox.Show("Expected Error updating Lab Test/Pre-logged details - " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Exit Sub
      Finally
        If updateCompleted Then
          sqlTrans.Commit()
        Else
          sqlTrans.Rollback()
        End If
        DataUtil.CloseTransaction(sqlTrans)
      End Try
    End If
    '
    RefreshExplorer()
  End Sub
  '----------------------------------------------------------------------------------------------------------------------------
  ' Edit a lab test if it's already attacthed
  '----------------------------------------------------------------------------------------------------------------------------
  Public Shared Sub EditLabTest(LabTestPreloggedID As Long)
    ' Shared. Opens the attached lab result's own detail form for the pre-logged record, after
    ' checking that one is attached.
    Dim labTestPreloggedForm As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
    ' get details of LabTestPrelogged
    If Not labTestPreloggedForm.loadDetail(EditModes.Edit, LabTestPreloggedID) Then
      MessageBox.Show("Error loading Lab Test Pre-logged details - " & labTestPreloggedForm.LastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Exit Sub
    End If
    ' check if has a lab test attached
    If DataUtil.isBlank(labTestPreloggedForm.LabTestID) Then
      MessageBox.Show("Lab Test not attached", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    End If

    ' get details of LabTest
    Dim attachedLabTest As New SoilMate.Data.LabTest(SoilMate.Data.LabTest.ResultSources.SoilMate, SoilMate.Data.LabTest.KeyCols.LabTestID, labTestPreloggedForm.LabTestID)
    ' formDetail returns Nothing when no form can be built; the message then takes its detail from
    ' LastError.
    Dim f As Form = attachedLabTest.formDetail(EditModes.Edit, labTestPreloggedForm.LabTestID)
    If f Is Nothing Then
      '  Must be an external senssdstive form              
      MsgBox("Unable to load form for labTest" & vbCrLf & "Error: " & attachedLabTest.LastError)
    Else
      Dim dlgStatus As DialogResult
      With f
        dlgStatus = .ShowDialog
        .Dispose()
      End With
      ' The explorer is refreshed only when the edit was confirmed with OK.
      If dlgStatus = DialogResult.OK Then
        RefreshExplorer()
      End If
    End If
  End Sub
  '----------------------------------------------------------------------------------------------------------------------------
  '
  '----------------------------------------------------------------------------------------------------------------------------
  Public Function getDefaultTargetYieldProtein(Location As Location, Evaluation As Evaluation, ByRef DefaultTargetProtein As Decimal,
                                               ByRef DefaultTargetYield As Decimal) As Boolean
    ' only check if both default values are zero
    If DefaultTargetProtein <> 0 Or DefaultTargetYield <> 0 Then Return True
    ' Fills target protein and yield only when the caller passes both as zero; a nonzero value in
    ' either returns True and keeps the caller's values. A location and an evaluation are both
    ' required, and the evaluation's crop selects the CropLocation row.
    DefaultTargetProtein = 0
    DefaultTargetYield = 0
    ' Lookups go from specific to general: first the row for this location and the licensed
    ' adviser's primary enterprise, then the row where both LocationID and EnterpriseID are NULL.
    ' A failed or duplicate first lookup still falls through to the generic one.
    If isNothing(Location) Or isNothing(Evaluation) Then Return False

    ' Get default target protein and yield by EnterpriseID and Location
    If Me.getCropLocationDetail(" = " & Location.ID, " = " & g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID, Evaluation.CropID, DefaultTargetProtein, DefaultTargetYield) Then Return True
    ' Get default target protein and yield by Location
    If Me.getCropLocationDetail("IS NULL", "IS NULL", Evaluation.CropID, DefaultTargetProtein, DefaultTargetYield) Then Return True
    ' False means neither lookup found exactly one row, so both targets stay zero.
    Return False
  End Function
  '----------------------------------------------------------------------------------------------------------------------------
  ' 
  '----------------------------------------------------------------------------------------------------------------------------
  Private Function getCropLocationDetail(LocationID As String, EnterpriseID As String, CropID As Long, ByRef defaultTargetProtein As Decimal, ByRef defaultTargetYield As Decimal) As Boolean
    ' LocationID and EnterpriseID are comparison fragments, not values, appended after the column
    ' names. For example, location 5, enterprise 3 and crop 7 give WHERE CropID = 7 AND LocationID
    ' = 5 AND EnterpriseID = 3, and 'IS NULL' selects the generic row.
    Dim dataRow As DataRow
    Dim dataTable As DataTable
    Dim sql As String = "SELECT * FROM CropLocation"
    sql &= " WHERE CropID = " & CropID
    sql &= " AND LocationID " & LocationID
    sql &= " AND EnterpriseID  " & EnterpriseID
    dataTable = m_dataUtil.getData(sql)

    If dataTable Is Nothing Then
      MessageBox.Show("Error getting CropLocation - " & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Return False
    End If
    ' More than one matching row is reported as an error. Zero rows return False silently, which
    ' lets the caller fall back to the generic row.
    If dataTable.Rows.Count > 1 Then
      MessageBox.Show("Error getting CropLocation - To many entries ", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Return False
    End If
    If dataTable.Rows.Count = 1 Then
      dataRow = dataTable.Rows(0)
      ' Outputs change only when exactly one row matched.
      defaultTargetProtein = dataRow.Item("DefaultProtein")
      defaultTargetYield = dataRow.Item("DefaultYield")
      Return True
    End If
    Return False
  End Function
  '----------------------------------------------------------------------------------------------------------------------------
  '
  '----------------------------------------------------------------------------------------------------------------------------
  Public Function getDefaultBulkDensity(LocationSoilID As Object, ByRef defaultBulkDensity1 As Decimal, ByRef defaultBulkDensity2 As Decimal, ByRef defaultBulkDensity3 As Decimal, ByRef defaultBulkDensity4 As Decimal) As Boolean
    ' Fills the four bulk density defaults from the single LocationSoil row for the ID. A blank ID
    ' asks the user to choose a soil type first.
    Dim dataRow As DataRow
    Dim dataTable As DataTable
    If DataUtil.isBlank(LocationSoilID) Then
      MessageBox.Show("To get Bulk Density defaults select a Location Soil Type", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
      Return False
    End If
    Dim sql As String = "SELECT * FROM LocationSoil"
    sql &= " WHERE LocationSoilID = " & LocationSoilID
    dataTable = m_dataUtil.getData(sql)
    If dataTable Is Nothing Then
      MessageBox.Show("Error getting LocationSoil - " & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      ' Exit Function returns False, the default value of the Boolean result.
      Exit Function
    End If
    If dataTable.Rows.Count > 1 Then
      MessageBox.Show("Error getting CropLocation - To many entries ", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Return False
    End If
    ' The four outputs are assigned only when exactly one row exists; otherwise the caller's
    ' values are untouched.
    If dataTable.Rows.Count = 1 Then
      dataRow = dataTable.Rows(0)
      defaultBulkDensity1 = dataRow.Item("defaultBulkDensity1")
      defaultBulkDensity2 = dataRow.Item("defaultBulkDensity2")
      defaultBulkDensity3 = dataRow.Item("defaultBulkDensity3")
      defaultBulkDensity4 = dataRow.Item("defaultBulkDensity4")
      Return True
    End If
    Return False
  End Function
  '----------------------------------------------------------------------------------------------------------------------------
  ' match barcode to LabTestPrelogged record
  '----------------------------------------------------------------------------------------------------------------------------
  Public Function matchBarcodeLabTest(Barcode As String, ByRef LabTestID As Long, ByRef Status As String) As Boolean
    ' Finds the lab test sourced from SoilMate with this barcode that no pre-logged record has
    ' attached yet. Exactly one match is needed: none or several return False with Status empty,
    ' while a query error puts its message in Status.
    Dim sql As String
    Dim dataTable As DataTable

    ' Outputs are reset first so a False result never leaves an ID from an earlier call.
    LabTestID = 0
    Status = Nothing
    sql = "SELECT LabTestID FROM LabTest "
    sql &= " WHERE ResultSourceID = " & SoilMate.Data.LabTest.ResultSources.SoilMate
    sql &= " AND Barcode = " & DataUtil.formatSQLString(Barcode)
    ' only try and attach if a pre-logged entry is not already attached
    sql &= " AND NOT EXISTS (SELECT LabTestID"
    sql &= " FROM LabTestPrelogged"
    sql &= " WHERE LabTestPrelogged.LabTestID = LabTest.LabTestID)"
    dataTable = m_dataUtil.getData(sql)
    If dataTable Is Nothing Then
      Status = "Error checking pre-logged entries: " & m_dataUtil.lastError
      Return False
    End If
    If dataTable.Rows.Count <> 1 Then
      Status = ""
      Return False
    End If
    ' Assign label
    LabTestID = dataTable.Rows(0).Item("LabTestID")
    Return True
  End Function
  '----------------------------------------------------------------------------------------------------------------------------
  ' Match barcode to LabTest record
  '----------------------------------------------------------------------------------------------------------------------------
  Public Function matchBarcodePrelogged(Barcode As String, ByRef LabTestPreloggedID As Long, ByRef Status As String, Optional pPONo As String = "") As Boolean
    ' Reverse match: the unattached pre-logged record with this barcode. Status stays Nothing when
    ' zero or several records match, and otherwise carries the query error or names both purchase
    ' orders on a mismatch.
    Dim dataTable As DataTable
    Dim sql As String
    LabTestPreloggedID = 0
    Status = Nothing
    sql = "SELECT LabTestPreloggedID,PurchaseOrderNo FROM LabTestPrelogged"
    sql &= " WHERE LabTestID Is NULL"
    sql &= " AND Barcode = " & DataUtil.formatSQLString(Barcode)
    dataTable = m_dataUtil.getData(sql)
    If dataTable Is Nothing Then
      Status = "Error checking pre-logged entries: " & m_dataUtil.lastError
      Return False
    End If
    If dataTable.Rows.Count <> 1 Then

      Return False
    End If
    If Not dataTable Is Nothing And dataTable.Rows.Count = 1 Then
      ' The comparison ignores case, and a DBNull purchase order becomes an empty string. With
      ' pPONo omitted, only a record with a blank purchase order matches. Example: stored 'PO12'
      ' and passed 'po12' match.
      If dataTable.Rows(0)("PurchaseOrderNo").ToString.ToLower <> pPONo.ToLower Then
        Status = "PO No mismatch : '" & dataTable.Rows(0)("PurchaseOrderNo") & "' vs '" & pPONo & "'"
        Return False
      End If
      ' Assign label

      LabTestPreloggedID = dataTable.Rows(0).Item("LabTestPreloggedID")

      Return True
    Else

      Return False

    End If

  End Function

  ''' <summary>
  ''' Holds the parent after a load that replaced a child with it; otherwise it is the record
  ''' requested.
  ''' </summary>
  Public ReadOnly Property LabTestPrelogged As LabTestPrelogged
    Get
      Return m_labTestPrelogged
    End Get
  End Property
  ''' <summary>
  ''' True when the record that drove the last load has a lab result.
  ''' </summary>
  Public ReadOnly Property AttachedLabResult As Boolean
    Get
      Return m_attachedLabResult
    End Get
  End Property
  ''' <summary>
  ''' True only after a full load in which a child was kept; the lighter load and loading the parent
  ''' both set it False.
  ''' </summary>
  Public ReadOnly Property IsChild As Boolean
    Get
      Return m_isChild
    End Get
  End Property
  ''' <summary>
  ''' Up to MaxLabTestsAssociated children of the loaded parent, in Sequence order; empty when a
  ''' child was kept or in Add mode.
  ''' </summary>
  Public ReadOnly Property LabTestPreloggedChildCollection As LabTestPreloggedChildCollection
    Get
      Return m_labTestPreloggedChildCollection
    End Get
  End Property
  ''' <summary>
  ''' Batch members sharing purchase order and lab, each loaded through the lighter load.
  ''' </summary>
  Public ReadOnly Property LabTestPreloggedUtilCollection As LabTestPreloggedUtilCollection
    Get
      Return m_labTestPreloggedCollection
    End Get
  End Property
  Public ReadOnly Property Organisation As Organisation
    Get
      Return m_organisation
    End Get
  End Property
  Public ReadOnly Property Farm As Farm
    Get
      Return m_farm
    End Get
  End Property
  Public ReadOnly Property Paddock As Paddock
    Get
      Return m_paddock
    End Get
  End Property
  Public ReadOnly Property ManagementZone As ManagementZone
    Get
      Return m_managementZone
    End Get
  End Property
  Public ReadOnly Property PaddockSection As PaddockSection
    Get
      Return m_paddockSection
    End Get
  End Property
  ''' <summary>
  ''' From the management zone's SeasonYear, or from the stored settings when no paddock section was
  ''' found.
  ''' </summary>
  Public ReadOnly Property SeasonID As Seasons
    Get
      Return m_seasonID
    End Get
  End Property
  Public ReadOnly Property Year As Integer
    Get
      Return m_year
    End Get
  End Property
  Public ReadOnly Property Evaluation As Evaluation
    Get
      Return m_evaluation
    End Get
  End Property
  Public ReadOnly Property Location As Location
    Get
      Return m_location
    End Get
  End Property
  ''' <summary>
  ''' Zero until a load meets a record with a LocationSoilID; later loads without one keep the
  ''' earlier value.
  ''' </summary>
  Public ReadOnly Property LocationSoilID As Integer
    Get
      Return m_locationSoilID
    End Get
  End Property
  ''' <summary>
  ''' Set at the end of each successful full load from the stored depth setting.
  ''' </summary>
  Public ReadOnly Property DefaultDepthTo As Integer
    Get
      Return m_defaultDepthTo
    End Get
  End Property
  ''' <summary>
  ''' Reset at the start of each full load; it stays Nothing after success and after the user
  ''' cancels the child prompt.
  ''' </summary>
  Public ReadOnly Property LastError As String
    Get
      Return m_lastError
    End Get
  End Property
End Class
End Namespace
