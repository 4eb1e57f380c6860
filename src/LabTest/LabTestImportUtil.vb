' Imports a lab results report into the SoilMate database by finding or creating each level of the
' record hierarchy in turn: organisation and farm, season year, paddock, management zone, paddock
' section, lab test group, and finally each lab test with its origin-specific detail rows and
' analyte results. Each get method runs a find query through the shared DataUtil, loads the first
' matching row in edit mode, and otherwise calls the matching add method. Callers therefore chain
' the levels, passing the object returned by one level as the parent key of the next. Most
' failures do not throw; they return Nothing, -1, 1 or an empty string and leave a message in
' m_lastError, which lastError exposes. The lookups that depend on the report's origin only do
' real work when the instance was built for ImportOrigins.RALTEVIA, and addLabTest matches
' analytes against an alias view loaded once by the constructor.
Imports SoilMate.Data

Namespace LabTest


''' <summary>
''' One instance serves a whole import for one origin. m_lastError is only ever overwritten with
''' failure text and never cleared, so it should be read right after a call has signalled failure,
''' not used to detect one.
''' </summary>
Public Class LabTestImportUtil
    ''' <summary>
    ''' Stays Invalid until the constructor replaces it. With any value other than RALTEVIA, the
    ''' crop, growth stage and test type getters skip their lookups and return their fallback values
    ''' with an "Invalid Import Origin" message.
    ''' </summary>
    Private m_importOrigin As ImportOrigins = ImportOrigins.Invalid
    ''' <summary>
    ''' Holds every row the constructor read from vw_AnalyteLabImport. The table is filled once per
    ''' instance, so alias rows added to the database during an import are not seen by this
    ''' instance.
    ''' </summary>
    Private m_dtAnalyteLabImport As DataTable
    ''' <summary>
    ''' addLabTest narrows this view by RowFilter for each analyte, so the filter left in place
    ''' reflects the last analyte processed.
    ''' </summary>
    Private m_dvAnalyteLabImport As DataView
    Private m_lastError As String
    ''' <summary>
    ''' This single DataUtil runs every query in the class. After a failed getData, its lastError is
    ''' copied into m_lastError with a prefix naming the table that was queried.
    ''' </summary>
    Private m_dataUtil As New Data.DataUtil

    ''' <summary>
    ''' The alias table is loaded before any import call runs, which is the order addLabTest depends
    ''' on when it filters m_dvAnalyteLabImport.
    ''' </summary>
    Sub New(ByVal importOrigin As ImportOrigins)
        m_importOrigin = importOrigin

        'Retrieve the list of allowable analyte/commodity combinations
        'Open a standalone instance of analyte dataview -- required for finding analyte
        m_dtAnalyteLabImport = m_dataUtil.getData("vw_AnalyteLabImport", "")
        ' The DataView is built over the cached table rather than queried again, so each analyte
        ' lookup in addLabTest is an in-memory filter, not a database call.
        m_dvAnalyteLabImport = New DataView(m_dtAnalyteLabImport)
    End Sub

    ''' <summary>
    ''' Holds the text of the most recent failure from any method; success does not reset it.
    ''' </summary>
    Public ReadOnly Property lastError() As String
        Get
            Return m_lastError
        End Get
    End Property

    ''' <summary>
    ''' Checks the lab number of each test in the group against existing LabTest.ReportRef values
    ''' and stops at the first hit. A group with an empty LabTest array returns False because the
    ''' loop body never runs.
    ''' </summary>
    Function isImported(ByVal labTestGroup As LabResultLabTestGroup) As Boolean
        Dim dt As DataTable
        For Each labTest As LabResultLabTestGroupLabTest In labTestGroup.LabTest
            dt = m_dataUtil.getData("LabTest", "ReportRef = " & Data.DataUtil.formatSQLString(labTest.LabNo))
            ' No message is written to m_lastError on this path, so a caller sees True with no way
            ' to tell a failed query from a real duplicate.
            If dt Is Nothing Then
                'Lookup failed -- return TRUE so that labtest is not imported
                Return True
            End If
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Works in two stages, organisation then farm, each trying to find a record before creating
    ''' one. Both ByRef outputs are assigned only at the very end. If addFarm fails, organisation
    ''' comes back set while farm is Nothing, so callers must test each output separately.
    ''' </summary>
    Public Sub getOrganisationFarm(ByVal labTestGroup As LabResultLabTestGroup, ByRef organisation As Data.Organisation, ByRef farm As Data.Farm)

        Dim dt As DataTable
        Dim orgTmp As Data.Organisation
        Dim farmTmp As Data.Farm

        ' Clearing the outputs first means every early Return leaves both of them Nothing.
        organisation = Nothing
        farm = Nothing

        'Find the organisation for this link LIMS Growing Area/Property
        dt = findOrganisationReference(labTestGroup, Nothing)
        If Not dt Is Nothing Then
            'Managed to find the organisation through the reference table
            'Load the organisation
            orgTmp = New Data.Organisation
            ' If several reference rows share the account, only the first row's organisation is
            ' used.
            If Not orgTmp.loadDetail(Data.EditModes.Edit, CLng(dt.Rows(0).Item("OrganisationID"))) Then
                m_lastError = "Organisation load error: " & orgTmp.LastError
                Return
            End If
        Else
            'Couldn't find the organisation via the reference table so look it up on the name
            dt = findOrganisation(labTestGroup)
            If dt Is Nothing Then
                Return
            End If
            If dt.Rows.Count > 0 Then
                'Managed to retrieve the organisation
                orgTmp = New Data.Organisation
                If Not orgTmp.loadDetail(Data.EditModes.Edit, CLng(dt.Rows(0).Item("OrganisationID"))) Then
                    m_lastError = "Organisation load error: " & orgTmp.LastError
                    Return
                End If
            Else
                'Couldn't find the organisation, so need to add it
                orgTmp = addOrganisation(labTestGroup, getOrganisationName(labTestGroup))
                If orgTmp Is Nothing Then
                    Return
                End If
            End If
        End If

        'Find the farm for the given organisation
        dt = findFarm(labTestGroup, orgTmp)
        If dt Is Nothing Then
            Return
        End If

        If dt.Rows.Count > 0 Then
            '*/ Managed to find the farm -- load it
            farmTmp = New Data.Farm(Data.Farm.KeyCols.OrganisationID, orgTmp.ID)
            If Not farmTmp.loadDetail(Data.EditModes.Edit, CLng(dt.Rows(0).Item("FarmID"))) Then
                m_lastError = "Farm load error: " & farmTmp.LastError
                Return
            End If
        Else
            '*/ Failed to find the Farm/Property to which the supplied growing area is linked
            farmTmp = addFarm(labTestGroup, orgTmp, getFarmName(labTestGroup), "", "")
        End If

        ' Only reached when both levels resolved, apart from the addFarm failure case in which
        ' farmTmp is Nothing.
        organisation = orgTmp
        farm = farmTmp

    End Sub

    ''' <summary>
    ''' Inserts a new organisation and then, if the group carries a grower account, writes an
    ''' OrganisationReference row linking that account to it. If the reference save fails, the
    ''' method returns Nothing even though the organisation row was already written by updateDetail.
    ''' </summary>
    Function addOrganisation(ByVal labTestGroup As LabResultLabTestGroup, ByVal organisationName As String) As Data.Organisation
        'Grower hasn't already been added -- create a new one.
        Dim organisation As New Data.Organisation
        With organisation
            ' Initialise
            .loadDetail(Data.EditModes.Add, 0)
            ' Assign defaults and attributes
            .OrganisationName = organisationName
            '-- Update -- 
            If Not .updateDetail(Nothing) Then
                m_lastError = "Organisation update error: " & .LastError
                Return Nothing
            End If
        End With

        '-- Update a record in CompanyLink table that associates this Client with the LIMS grower (if new or has changed)
        If labTestGroup.LabTestGroupRALTEVIA.GrowerAccount <> "" Then
            ' Passing organisation.ID means only a link between this account and this new
            ' organisation counts. A link from the same account to a different organisation does
            ' not prevent a second one being written.
            If findOrganisationReference(labTestGroup, organisation.ID) Is Nothing Then
                '*/ Connect the user to the new organisation so that we don't need to search by the
                '*/ textual name of the grower again
                Dim ref As New OrganisationReference(OrganisationReference.KeyCols.OrganisationID, organisation.ID)
                ref.loadDetail(Data.EditModes.Add, 0)
                ref.Reference = labTestGroup.LabTestGroupRALTEVIA.GrowerAccount
                If Not ref.updateDetail(Nothing) Then
                    m_lastError = "Organisation Reference '" & labTestGroup.LabTestGroupRALTEVIA.GrowerAccount & "' update error: " & ref.LastError
                    Return Nothing
                End If
            End If
        End If

        Return organisation

    End Function

    ''' <summary>
    ''' Exact match on the derived organisation name. The table may be empty; Nothing is returned
    ''' only when the query itself failed, with m_lastError set.
    ''' </summary>
    Public Function findOrganisation(ByVal labTestGroup As LabResultLabTestGroup) As DataTable
        'Grower hasn't already been added

        '*/ Check for the growing area / property on LIMS being already entered into the 
        '*/ SoilMate database as a Farm
        Dim dt As DataTable
        dt = m_dataUtil.getData("Organisation", "OrganisationName = " & DataUtil.formatSQLString(getOrganisationName(labTestGroup)))
        If dt Is Nothing Then
            m_lastError = "Organisation select error: " & m_dataUtil.lastError
            Return Nothing
        End If

        Return dt
    End Function

    ''' <summary>
    ''' Returns either a non-empty table or Nothing. Callers cannot tell "no account", "no row" and
    ''' "query failed" apart, and m_lastError is not written on any of these paths. A Nothing
    ''' GrowerAccount compares equal to "" in VB string comparison, so it takes the no-account path.
    ''' </summary>
    Public Function findOrganisationReference(ByVal labTestGroup As LabResultLabTestGroup, Optional ByVal OrganisationID As Object = Nothing) As DataTable
        Dim dt As DataTable = Nothing
        Dim strWhere As String
        If labTestGroup.LabTestGroupRALTEVIA.GrowerAccount <> "" Then
            '*/ Check for the Grower/Account not already being linked to a company on 
            '*/ SoilMate.
            strWhere = "Reference = " & DataUtil.formatSQLString(labTestGroup.LabTestGroupRALTEVIA.GrowerAccount)
            ' OrganisationID is appended unquoted, so it must be a numeric value. For ID 42 the
            ' filter becomes "Reference = <formatted account> AND OrganisationID = 42".
            If Not OrganisationID Is Nothing Then strWhere &= " AND OrganisationID = " & OrganisationID
            dt = m_dataUtil.getData("OrganisationReference", strWhere)
            If Not dt Is Nothing Then
                ' Collapsing an empty table to Nothing lets every caller test for a match with a
                ' single Is Nothing check.
                If dt.Rows.Count < 1 Then dt = Nothing
            End If
        End If
        Return dt
    End Function

    ''' <summary>
    ''' Trim is only used for the emptiness tests, and a non-blank contactName is returned
    ''' untrimmed. With prefix "Hill Co" and a blank name the result is "Hill Co contact"; with both
    ''' blank it is "Default contact".
    ''' </summary>
    Public Function getContactName(ByVal contactPrefix As String, ByVal contactName As String) As String
        'Get/Create a Contact
        'If there is no contact name then create a contact based on the organisation name provided
        'Ensures every organisation gets a contact.
        '/-----
        If Trim(contactName) = "" Then
            If Trim(contactPrefix) = "" Then
                Return "Default contact"
            Else
                Return contactPrefix & " contact"
            End If
        Else
            Return contactName
        End If
    End Function

    ''' <summary>
    ''' Finds a contact by the derived surname and, when given, first name, otherwise creates one.
    ''' addFarm calls it with the organisation name as prefix, so farms under one organisation with
    ''' no contact details share a single contact record.
    ''' </summary>
    Private Function getContact(ByVal contactPrefix As String, ByVal contactFirstName As String, ByVal contactSurname As String) As Contact
        Dim contactName As String = getContactName(contactPrefix, contactSurname)
        ' See if the grower's contact is already in the contact table.
        Dim contactDt As DataTable
        Dim strWhere As String = "Surname = " & DataUtil.formatSQLString(contactName)
        ' With an empty first name the filter is on surname only. An existing "Hill Co contact" is
        ' then reused whatever its first name is.
        If contactFirstName <> "" Then
            strWhere &= " AND Firstname = " & DataUtil.formatSQLString(contactFirstName)
        End If
        contactDt = m_dataUtil.getData("Contact", strWhere)
        If contactDt Is Nothing Then
            m_lastError = "Contact select error: " & m_dataUtil.lastError
            Return Nothing
        End If

        ' Created before the branch because both the load path and the add path fill the same
        ' object.
        Dim contact As New Data.Contact
        If contactDt.Rows.Count > 0 Then
            '*/ Retrieved the contact -- load it
            If Not contact.loadDetail(Data.EditModes.Edit, CLng(contactDt.Rows(0).Item("ContactID"))) Then
                m_lastError = "Contact load error: " & contact.LastError
                Return Nothing
            End If
        Else
            '*/ Grower contact not already in the content table (may not be in 
            ' contact table due to NOT NULL restriction on ContactID for table 
            ' Farm
            ' Add this Contact into the database
            contact.loadDetail(Data.EditModes.Add, 0)
            ' The derived name is stored as the surname, so a later call with the same inputs
            ' finds this record through the surname filter above.
            contact.Surname = contactName
            contact.FirstName = contactFirstName
            ' Save to database
            '/-----

            If Not contact.updateDetail(Nothing) Then
                m_lastError = "Contact update error: " & contact.LastError
                Return Nothing
            End If
        End If
        Return contact
    End Function

    ''' <summary>
    ''' The contact is resolved first because the farm record needs a ContactID before it can be
    ''' saved. A contact failure returns Nothing before any farm work starts, and m_lastError
    ''' already holds the contact message.
    ''' </summary>
    Function addFarm(ByVal labTestGroup As LabResultLabTestGroup, ByVal organisation As Data.Organisation, ByVal farmName As String, ByVal contactFirstName As String, ByVal contactSurname As String) As Data.Farm
        Dim contact As Contact
        contact = getContact(organisation.OrganisationName, contactFirstName, contactSurname)
        If contact Is Nothing Then Return Nothing

        Dim farm As New Data.Farm(Data.Farm.KeyCols.OrganisationID, organisation.ID)
        With farm
            '*/ Initialise for true add
            .loadDetail(Data.EditModes.Add, 0)

            '*/ Assign data
            .FarmName = farmName
            ' After ContactID is set, the farm's Contact child object is loaded in edit mode for
            ' that ID; the result of that load is not checked.
            .ContactID = contact.ID
            .Contact.loadDetail(Data.EditModes.Edit, .ContactID)

            ' The farm is saved only once its name and ContactID are in place.
            If Not farm.updateDetail(Nothing) Then
                m_lastError = "Farm update error: " & farm.LastError
                Return Nothing
            End If
            '/-----

            Return farm
        End With

    End Function

    ''' <summary>
    ''' Matches on organisation ID plus getFarmName. A group with a blank farm name therefore finds
    ''' or reuses the organisation's farm called "Farm". Returns Nothing only on a failed query,
    ''' with m_lastError set.
    ''' </summary>
    Function findFarm(ByVal labTestGroup As LabResultLabTestGroup, ByVal organisation As Data.Organisation) As DataTable
        Dim dt As DataTable = Nothing
        If dt Is Nothing Then
            '*/ Check for the growing area / property on LIMS being linked to a 
            '*/ Grower/Account that are linked to the companies table on 
            '*/ SoilMate
            dt = m_dataUtil.getData("Farm",
                                    "OrganisationID = " & CStr(organisation.ID) & _
                                    " AND FarmName = " & DataUtil.formatSQLString(getFarmName(labTestGroup)))
        End If
        If dt Is Nothing Then
            m_lastError = "Farm select error: " & m_dataUtil.lastError
            Return Nothing
        End If

        Return dt
    End Function

    ''' <summary>
    ''' Both the lookup and the add path use getGrowingSeasonYear, which falls back to the current
    ''' year.
    ''' </summary>
    Function getSeasonYear(ByVal labTestGroup As LabResultLabTestGroup, ByVal farm As Data.Farm) As Data.SeasonYear
        ' When dt is Nothing, findSeasonYear has already written m_lastError.
        Dim dt As DataTable = findSeasonYear(labTestGroup)
        If dt Is Nothing Then Return Nothing

        If dt.Rows.Count > 0 Then
            '*/ Growing Season already entered for this farm/property.  Load it.
            Dim seasonYear As New Data.SeasonYear
            If Not seasonYear.loadDetail(Data.EditModes.Edit, CLng(dt.Rows(0).Item("SeasonYearID"))) Then
                m_lastError = "SeasonYear load error: " & seasonYear.LastError
                Return Nothing
            End If
            Return seasonYear
        Else
            ' addSeasonYear queries again before inserting, so a row created between the two
            ' queries is loaded rather than added twice.
            Return addSeasonYear(getGrowingSeasonYear(labTestGroup), getSeason(labTestGroup))
        End If

    End Function

    ''' <summary>
    ''' Looks up the season year by season and year, loads it if found, and inserts it otherwise.
    ''' Both values are appended as bare numbers. In the found branch the result of loadDetail is
    ''' not checked before the object is returned.
    ''' </summary>
    Function addSeasonYear(ByVal GrowingYear As Long, ByVal SeasonID As Long) As Data.SeasonYear
        Dim seasonYear As New Data.SeasonYear
        Dim dt As DataTable = m_dataUtil.getData("SeasonYear", "SeasonID = " & SeasonID & " AND GrowingYear = " & GrowingYear)
        If dt Is Nothing Then
            m_lastError = "SeasonYear Get Error: " & m_dataUtil.lastError
            Return Nothing
        End If

        If dt.Rows.Count > 0 Then
            'Already loaded 
            seasonYear.loadDetail(Data.EditModes.Edit, CLng(dt.Rows(0).Item("SeasonYearID")))
            Return seasonYear
        End If

        With seasonYear
            ' Add mode with ID 0 starts a blank record that the two assignments below fill before
            ' it is saved.
            .loadDetail(Data.EditModes.Add, 0)

            .GrowingYear = GrowingYear
            .SeasonID = SeasonID
            If Not .updateDetail(Nothing) Then
                m_lastError = "SeasonYear Add Error: " & .LastError
                Return Nothing
            End If

        End With

        Return seasonYear
    End Function

    Function findSeasonYear(ByVal labTestGroup As LabResultLabTestGroup) As DataTable
        ' Both keys pass through the helper functions, so a non-numeric CropYear or an
        ' out-of-range CropSeason is looked up under the current year or under Winter.
        Return findSeasonYear(getGrowingSeasonYear(labTestGroup), getSeason(labTestGroup))
    End Function

    Function findSeasonYear(ByVal GrowingYear As Long, ByVal SeasonID As Long) As DataTable
        ' Same filter as in addSeasonYear with the terms in the other order; an empty table means
        ' no season year exists yet.
        Dim dt As DataTable = m_dataUtil.getData("SeasonYear", "GrowingYear = " & GrowingYear & " AND SeasonID = " & SeasonID)

        If dt Is Nothing Then
            m_lastError = "SeasonYear select error: " & m_dataUtil.lastError
            Return Nothing
        End If

        Return dt
    End Function

    ''' <summary>
    ''' Matches on farm and the lab test's paddock name. When there is no match, addPaddock is
    ''' called with that same name, so the next sample from the same paddock finds this record.
    ''' </summary>
    Function getPaddock(ByVal labTest As LabResultLabTestGroupLabTest, ByVal farm As Data.Farm) As Data.Paddock
        Dim dt As DataTable = findPaddock(labTest, farm)
        If dt Is Nothing Then Return Nothing

        If dt.Rows.Count > 0 Then
            Dim paddock As New Data.Paddock(Data.Paddock.KeyCols.FarmID, farm.ID)
            If Not paddock.loadDetail(Data.EditModes.Edit, CLng(dt.Rows(0).Item("PaddockID"))) Then
                m_lastError = "Paddock load error: " & paddock.LastError
                Return Nothing
            End If
            Return paddock
        Else
            Return addPaddock(labTest, farm, labTest.PaddockName)
        End If

    End Function

    ''' <summary>
    ''' The area defaults to DBNull.Value and the lab's value replaces it only when
    ''' PaddockAreaSpecified is set. An unspecified area is therefore stored as null rather than as
    ''' a default number.
    ''' </summary>
    Function addPaddock(ByVal labTest As LabResultLabTestGroupLabTest, ByVal farm As Data.Farm, ByVal paddockName As String) As Data.Paddock
        Dim Area As Object
        Area = DBNull.Value
        If labTest.PaddockAreaSpecified Then
            Area = labTest.PaddockArea
        End If
        Return addPaddock(labTest, farm, paddockName, Area)
    End Function

    ''' <summary>
    ''' Area is typed Object so that either DBNull.Value or a number can reach the record unchanged.
    ''' </summary>
    Function addPaddock(ByVal labTest As LabResultLabTestGroupLabTest, ByVal farm As Data.Farm, ByVal paddockName As String, ByVal Area As Object) As Data.Paddock
        Dim paddock As New Data.Paddock(Data.Paddock.KeyCols.FarmID, farm.ID)
        With paddock
            .loadDetail(Data.EditModes.Add, 0)
            .PaddockName = paddockName
            .Area = Area
            If Not .updateDetail(Nothing) Then
                m_lastError = "Paddock update error: " & paddock.LastError
                Return Nothing
            End If
        End With

        Return paddock
    End Function

    ''' <summary>
    ''' Returns the possibly empty match table, or Nothing on a failed query with m_lastError set.
    ''' </summary>
    Function findPaddock(ByVal labTest As LabResultLabTestGroupLabTest, ByVal farm As Data.Farm) As DataTable
        Dim dtPaddock As DataTable = m_dataUtil.getData(
                "Paddock",
                "FarmID = " & farm.ID & _
                " AND PaddockName = " & DataUtil.formatSQLString(labTest.PaddockName))

        If dtPaddock Is Nothing Then
            m_lastError = "Paddock select error: " & m_dataUtil.lastError
            Return Nothing
        End If

        Return dtPaddock
    End Function

    ''' <summary>
    ''' The zone name is always derived from the paddock, for example "All of North" for paddock
    ''' "North". In effect each paddock gets one zone per season year through this path.
    ''' </summary>
    Function getManagementZone(ByVal labTest As LabResultLabTestGroupLabTest, ByVal Paddock As Data.Paddock, ByVal SeasonYear As Data.SeasonYear) As Data.ManagementZone
        Dim dt As DataTable = findManagementZone(Paddock, SeasonYear)
        If dt Is Nothing Then Return Nothing

        If dt.Rows.Count > 0 Then
            Dim ManagementZone As New Data.ManagementZone(Data.ManagementZone.KeyCols.SeasonYearID_PaddockID, SeasonYear.ID, Paddock.ID)
            If Not ManagementZone.loadDetail(Data.EditModes.Edit, CLng(dt.Rows(0).Item("ManagementZoneID"))) Then
                m_lastError = "ManagementZone load error: " & ManagementZone.LastError
                Return Nothing
            End If
            Return ManagementZone
        Else
            ' Even on this path, addManagementZone runs its own lookup before inserting.
            Return addManagementZone(labTest, Paddock, SeasonYear, getManagementZoneName(Paddock))
        End If

    End Function

    ''' <summary>
    ''' Rechecks for an existing zone first. The check uses getManagementZoneName(Paddock), not the
    ''' managementZoneName argument, so a caller passing a different name still reuses any "All of
    ''' &lt;paddock&gt;" zone.
    ''' </summary>
    Function addManagementZone(ByVal labTest As LabResultLabTestGroupLabTest, ByVal Paddock As Data.Paddock, ByVal SeasonYear As Data.SeasonYear, ByVal managementZoneName As String) As Data.ManagementZone
        Dim ManagementZone As New Data.ManagementZone(Data.ManagementZone.KeyCols.SeasonYearID_PaddockID, SeasonYear.ID, Paddock.ID)
        Dim dt As DataTable = findManagementZone(Paddock, SeasonYear)
        ' A failed lookup returns Nothing and is treated like "no match", so an insert is
        ' attempted while m_lastError still holds the select error.
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
            ManagementZone.loadDetail(Data.EditModes.Edit, CLng(dt.Rows(0).Item("ManagementZoneID")))
            Return ManagementZone
        End If

        With ManagementZone
            .loadDetail(Data.EditModes.Add, 0)
            .ManagementZoneName = managementZoneName
            ' Without the flag, Area keeps whatever value the Add-mode load gave it.
            If labTest.PaddockAreaSpecified Then .Area = labTest.PaddockArea
            If Not .updateDetail(Nothing) Then
                m_lastError = "ManagementZone update error: " & ManagementZone.LastError
                Return Nothing
            End If
        End With

        Return ManagementZone
    End Function

    ''' <summary>
    ''' Filters on paddock, season year and the derived name together; a zone with another name in
    ''' the same paddock and season is not matched.
    ''' </summary>
    Function findManagementZone(ByVal Paddock As Data.Paddock, ByVal SeasonYear As Data.SeasonYear) As DataTable
        Dim dtSample As DataTable = m_dataUtil.getData(
                "ManagementZone",
                "PaddockID = " & Paddock.ID & _
                " AND SeasonYearID = " & SeasonYear.ID & _
                " AND ManagementZoneName = " & DataUtil.formatSQLString(getManagementZoneName(Paddock)))

        If dtSample Is Nothing Then
            m_lastError = "ManagementZone select error: " & m_dataUtil.lastError
            Return Nothing
        End If

        Return dtSample
    End Function

    ''' <summary>
    ''' Matches on zone and section name. When there is no match, addPaddockSection is called with
    ''' the lab's section name, so later samples for the same section reuse the record.
    ''' </summary>
    Function getPaddockSection(ByVal labTest As LabResultLabTestGroupLabTest, ByVal managementZone As Data.ManagementZone) As Data.PaddockSection
        Dim dt As DataTable = findPaddockSection(labTest, managementZone)
        If dt Is Nothing Then Return Nothing

        If dt.Rows.Count > 0 Then
            Dim paddockSection As New Data.PaddockSection(Data.PaddockSection.KeyCols.ManagementZoneID, managementZone.ID)
            If Not paddockSection.loadDetail(Data.EditModes.Edit, CLng(dt.Rows(0).Item("PaddockSectionID"))) Then
                m_lastError = "PaddockSection load error: " & paddockSection.LastError
                Return Nothing
            End If
            Return paddockSection
        Else
            Return addPaddockSection(labTest, managementZone, labTest.PaddockSectionName)
        End If

    End Function

    ''' <summary>
    ''' Same DBNull default pattern as addPaddock, driven here by PaddockSectionAreaSpecified.
    ''' </summary>
    Function addPaddockSection(ByVal labTest As LabResultLabTestGroupLabTest, ByVal managementZone As Data.ManagementZone, ByVal paddockSectionName As String) As Data.PaddockSection
        Dim Area As Object
        Area = DBNull.Value
        If labTest.PaddockSectionAreaSpecified Then
            Area = labTest.PaddockSectionArea
        End If
        Return addPaddockSection(labTest, managementZone, paddockSectionName, Area)
    End Function

    ''' <summary>
    ''' For the RALTEVIA origin, labTest.LabTestRALTEVIA must not be Nothing, because getCropID,
    ''' getCropOther and getCropVariety read it directly.
    ''' </summary>
    Function addPaddockSection(ByVal labTest As LabResultLabTestGroupLabTest, ByVal managementZone As Data.ManagementZone, ByVal paddockSectionName As String, ByVal Area As Object) As Data.PaddockSection
        Dim paddockSection As New Data.PaddockSection(Data.PaddockSection.KeyCols.ManagementZoneID, managementZone.ID)
        With paddockSection
            .loadDetail(Data.EditModes.Add, 0)
            '*/ Identify the section, crop, variety, GPS coordinates, area and percentage area
            .PaddockSectionName = paddockSectionName
            ' On a failed crop lookup getCropID returns 1, so the section is still saved with crop
            ' 1 while m_lastError records the lookup failure.
            .CropID = getCropID(labTest)
            .CropOther = getCropOther(labTest)
            .CropVariety = getCropVariety(labTest)
            '*/ Pass GPS coordinates
            .LatitudeGPS = labTest.LatitudeGPS
            .LongitudeGPS = labTest.LongitudeGPS
            .Altitude = labTest.Altitude
            .GridReference = labTest.GridReference
            '*/ Passes area
            .Area = Area
            '*/ Passes area %
            If labTest.PaddockSectionAreaPercentSpecified Then
                .AreaPercent = labTest.PaddockSectionAreaPercent
            End If
            If Not .updateDetail(Nothing) Then
                m_lastError = "PaddockSection update error: " & paddockSection.LastError
                Return Nothing
            End If

        End With

        Return paddockSection
    End Function

    ''' <summary>
    ''' Returns the possibly empty match table, or Nothing on a failed query with m_lastError set.
    ''' </summary>
    Function findPaddockSection(ByVal labTest As LabResultLabTestGroupLabTest, ByVal managementZone As Data.ManagementZone) As DataTable
        Dim dtSample As DataTable = m_dataUtil.getData(
                "PaddockSection",
                "ManagementZoneID = " & managementZone.ID & _
                " AND PaddockSectionName = " & DataUtil.formatSQLString(labTest.PaddockSectionName))

        If dtSample Is Nothing Then
            m_lastError = "PaddockSection select error: " & m_dataUtil.lastError
            Return Nothing
        End If

        Return dtSample
    End Function

    ''' <summary>
    ''' The group is identified by the reference built from its first and last lab numbers. The same
    ''' lab-number range therefore always maps to the same LabTestGroup row, and only the first
    ''' import of a range creates it.
    ''' </summary>
    Function getLabTestGroup(ByVal LabTestGroup As LabResultLabTestGroup) As Data.LabTestGroup
        Dim reportRef As String = getLabTestGroupRef(LabTestGroup)
        Dim dt As DataTable = m_dataUtil.getData(
                "LabTestGroup",
                "ReportRef = " & DataUtil.formatSQLString(reportRef))
        If dt Is Nothing Then
            m_lastError = "LabTestGroup select error: " & m_dataUtil.lastError
            Return Nothing
        End If

        If dt.Rows.Count > 0 Then
            Dim groupData As New Data.LabTestGroup
            '*/ Labtest Group already on SoilMate
            If Not groupData.loadDetail(Data.EditModes.Edit, CLng(dt.Rows(0).Item("LabTestGroupID"))) Then
                m_lastError = "LabTestGroup update error: " & groupData.LastError
                Return Nothing
            End If
            Return groupData
        Else
            Return addLabTestGroup(LabTestGroup, reportRef)
        End If
    End Function

    ''' <summary>
    ''' Inserts the group with its reference and sample month, then reloads it by ID and fills in
    ''' the RALTEVIA details. CInt throws if SampleMonth is not numeric, and nothing here catches
    ''' that exception.
    ''' </summary>
    Function addLabTestGroup(ByVal LabTestGroup As LabResultLabTestGroup, ByVal reportRef As String) As Data.LabTestGroup
        Dim groupData As New Data.LabTestGroup
        With groupData
            .loadDetail(Data.EditModes.Add, 0)
            .ReportRef = reportRef
            ' SampleMonth arrives as import text and is converted to a whole number here.
            .SampleMonth = CInt(LabTestGroup.SampleMonth)
            If Not .updateDetail(Nothing) Then
                m_lastError = "LabTestGroup update error: " & groupData.LastError
                Return Nothing
            Else
                '/ Get the Labtest Group ID now we've created it
                Dim LabTestGroupID As Long = .ID
                ' Reloads the new group by its ID before the RALTEVIA details are set. Those
                ' details are only saved when the reloaded group exposes a LabTestGroupRALTEVIA
                ' object.
                If Not .loadDetail(Data.EditModes.Edit, LabTestGroupID) Then
                    m_lastError = "LabTestGroup reload error: " & groupData.LastError
                    Return Nothing
                End If

                '-- Set RALTEVIA specific information
                If Not (.LabTestGroupRALTEVIA Is Nothing) Then
                    '*/ Store user name and reference number (where provided by lab)
                    With .LabTestGroupRALTEVIA
                        ' Every yes/no field goes through DataUtil.stringToBool.
                        ' PastFertilizerUse, OriginalVegetation, FertAmendThisSeason and
                        ' FertHerbInLastMonth are copied without conversion.
                        .growerAccount = LabTestGroup.LabTestGroupRALTEVIA.GrowerAccount
                        .VRTCompound = DataUtil.stringToBool(LabTestGroup.LabTestGroupRALTEVIA.VRTCompound)
                        .patchOutTDFertilizers = DataUtil.stringToBool(LabTestGroup.LabTestGroupRALTEVIA.PatchOutTDFertilizers)
                        .patchOutTDAmendments = DataUtil.stringToBool(LabTestGroup.LabTestGroupRALTEVIA.PatchOutTDAmendments)
                        .VRTTDFertilizers = DataUtil.stringToBool(LabTestGroup.LabTestGroupRALTEVIA.VRTTDFertilizers)
                        .VRTTDAmendments = DataUtil.stringToBool(LabTestGroup.LabTestGroupRALTEVIA.VRTTDAmendments)
                        .pastFertilizerUse = LabTestGroup.LabTestGroupRALTEVIA.PastFertilizerUse
                        .originalVegetation = LabTestGroup.LabTestGroupRALTEVIA.OriginalVegetation
                        .irrigationUsed = DataUtil.stringToBool(LabTestGroup.LabTestGroupRALTEVIA.IrrigationUsed)
                        .foliarSpray3Month = DataUtil.stringToBool(LabTestGroup.LabTestGroupRALTEVIA.FoliarSpray3Month)
                        .fertilizerAmendment3Month = DataUtil.stringToBool(LabTestGroup.LabTestGroupRALTEVIA.FertilizerAmendment3Month)
                        .growthProblemsObserved = DataUtil.stringToBool(LabTestGroup.LabTestGroupRALTEVIA.GrowthProblemsObserved)
                        .AddFert = DataUtil.stringToBool(LabTestGroup.LabTestGroupRALTEVIA.AddFert)
                        .AddFertVRT = DataUtil.stringToBool(LabTestGroup.LabTestGroupRALTEVIA.AddFertVRT)
                        .Foliar = DataUtil.stringToBool(LabTestGroup.LabTestGroupRALTEVIA.Foliar)
                        .FoliarPatchOut = DataUtil.stringToBool(LabTestGroup.LabTestGroupRALTEVIA.FoliarPatchOut)
                        .FertAmendThisSeason = LabTestGroup.LabTestGroupRALTEVIA.FertAmendThisSeason
                        .FertHerbInLastMonth = LabTestGroup.LabTestGroupRALTEVIA.FertHerbInLastMonth
                        ' If this save fails the group row already exists. A later getLabTestGroup
                        ' call for the same reference then loads that row instead of calling this
                        ' method, so the RALTEVIA details are not written on that later call.
                        If Not .updateDetail(Nothing) Then
                            m_lastError = "LabTestGroupRALTEVIA update error: " & .LastError
                            Return Nothing
                        End If
                    End With
                End If

                Return groupData

            End If
        End With
    End Function

    ''' <summary>
    ''' Rejects a reference that is already imported, builds and saves the LabTest under its group
    ''' and section, adds the RALTEVIA detail rows, reloads the test and records one LabTestAnalyte
    ''' per analyte. Callers supply sequence and reportRef, and the GPS arguments are used only when
    ''' GPSCoords is True.
    ''' </summary>
    Function addLabTest(ByVal labTest As LabResultLabTestGroupLabTest, ByVal labTestGroup As Data.LabTestGroup, ByVal paddockSection As Data.PaddockSection, ByVal sequence As Integer, ByVal reportRef As String, ByVal GPSCoords As Boolean, ByVal LatitudeGPS As Double, ByVal LongitudeGPS As Double) As Data.LabTest
        Dim LabTestID As Long
        Dim newLabTest As Data.LabTest
        Dim LabTestAnalyte As Data.LabTestAnalyte

        ' Check to see if this labtest has already been imported.
        Dim dt As DataTable = m_dataUtil.getData("LabTest", "ReportRef = " & DataUtil.formatSQLString(reportRef))
        If dt Is Nothing Then
            m_lastError = "LabTest select error: " & m_dataUtil.lastError
            Return Nothing
        End If
        ' A duplicate is reported like any other failure, with Nothing returned; only the message
        ' in lastError shows the reason.
        If dt.Rows.Count > 0 Then
            m_lastError = "LabTest result already exists '" & reportRef & "'"
            Return Nothing
        End If

        LabTestID = 0
        '*/ Labtest being added

        '* Create a new labtest instance for this sample
        '*/ Assign parents
        newLabTest = New Data.LabTest(Data.LabTest.KeyCols.LabTestGroupID, labTestGroup.ID)

        With newLabTest
            '*/ Initialise
            .loadDetail(Data.EditModes.Add, 0)

            '*/ Set attributes of LABTEST 
            .PaddockSectionID = paddockSection.ID
            .LabTestGroupID = labTestGroup.ID
            .Sequence = sequence            '/Sequence in which this labtest was retrieved from the database.
            ' A failed test type lookup returns -1, and that value is assigned as it stands.
            .TestTypeID = getTestTypeID(labTest)
            .ReportRef = reportRef
            .SampleBagRef = labTest.SampleRef
            .SampleDate = labTest.SamplingDate
            '*/ Test details
            .PlantingDate = getPlantingDate(labTest)
            .CropID = getCropID(labTest)
            .CropOther = getCropOther(labTest)
            .CropVariety = getCropVariety(labTest)
            .GrowthStageID = getGrowthStage(labTest)
            .GrowthStageOther = getGrowthStageOther(labTest)

            '/ Default so we can delete samples later (must be assigned)
            .ResultSourceID = 1

            '*/ Lab supplied GPS coordinates
            .Lab_LatitudeGPS = labTest.LatitudeGPS
            .Lab_LongitudeGPS = labTest.LongitudeGPS
            .Lab_Altitude = labTest.Altitude
            .Lab_GridReference = labTest.GridReference

            '*/ If required, simulate the capture of GPS coordinates while 
            '*/ scouting
            If GPSCoords Then
                .LatitudeGPS = LatitudeGPS
                .LongitudeGPS = LongitudeGPS
            Else
                .LatitudeGPS = Nothing
                .LongitudeGPS = Nothing
            End If

            ' The LabTest must be saved before the RALTEVIA detail rows. Those rows take
            ' newLabTest.ID as their key in loadDetail.
            If Not .updateDetail(Nothing) Then
                m_lastError = "LabTest update error: " & .LastError
                Return Nothing
            End If

            ' The new ID is kept for the reload of newLabTest and as the key of the analyte rows
            ' further down.
            LabTestID = .ID
        End With

        '*/ Setup RALTEVIA specific details for this bloke
        Select Case m_importOrigin

            Case ImportOrigins.RALTEVIA
                If Not labTest.LabTestRALTEVIA Is Nothing Then
                    '* Setup
                    Dim labTestRALTEVIA As New Data.LabTestRALTEVIA
                    With labTestRALTEVIA
                        .loadDetail(Data.EditModes.Add, newLabTest.ID)
                        .analysisDate = labTest.LabTestRALTEVIA.AnalysisDate
                        .receivedDate = labTest.LabTestRALTEVIA.ReceivedDate
                        .RALTEVIASampleTypeID = getRALTEVIASampleType(labTest.LabTestRALTEVIA)
                        .SampleTypeOther = labTest.LabTestRALTEVIA.SampleTypeOther
                        .RALTEVIABacreHortiTypeID = getRALTEVIABacreHortiType(labTest.LabTestRALTEVIA)
                        .BacreHortiTypeOther = labTest.LabTestRALTEVIA.BacreHortiTypeOther
                        ' Zone is converted with CLng, which throws on non-numeric text.
                        .RALTEVIAZoneID = CLng(labTest.LabTestRALTEVIA.Zone)
                        .PU0BacreCropID = labTest.LabTestRALTEVIA.PU0BacreCrop
                        .PU0BacreCropOther = labTest.LabTestRALTEVIA.PU0BacreCropOther
                        .PU0HortiCropID = labTest.LabTestRALTEVIA.PU0HortiCrop
                        .PU0HortiCropOther = labTest.LabTestRALTEVIA.PU0HortiCropOther
                        .PU1BacreCropID = labTest.LabTestRALTEVIA.PU1BacreCrop
                        .PU1BacreCropOther = labTest.LabTestRALTEVIA.PU1BacreCropOther
                        .PU1HortiCropID = labTest.LabTestRALTEVIA.PU1HortiCrop
                        .PU1HortiCropOther = labTest.LabTestRALTEVIA.PU1HortiCropOther
                        .PU0CropVariety = labTest.LabTestRALTEVIA.PU0CropVariety
                        ' Optional numeric values are assigned only when their Specified flag is
                        ' set. Otherwise the Add-mode defaults remain.
                        If labTest.LabTestRALTEVIA.PU0CropTargetYieldSpecified Then
                            .PU0CropTargetYield = labTest.LabTestRALTEVIA.PU0CropTargetYield
                        End If
                        .PU0CropTargetQuality = labTest.LabTestRALTEVIA.PU0CropTargetQuality

                        If Not .updateDetail(Nothing) Then
                            m_lastError = "LabTest RALTEVIA update error: " & labTestRALTEVIA.LastError
                            Return Nothing
                        End If

                    End With
                End If

                If Not labTest.LabTestRALTEVIASoil Is Nothing Then
                    Dim labTestRALTEVIASoil As New Data.LabTestRALTEVIASoil
                    With labTestRALTEVIASoil
                        .loadDetail(Data.EditModes.Add, newLabTest.ID)
                        If labTest.LabTestRALTEVIASoil.SampleDepthFromSpecified Then
                            .SampleDepthFrom = labTest.LabTestRALTEVIASoil.SampleDepthFrom
                        End If
                        If labTest.LabTestRALTEVIASoil.SampleDepthToSpecified Then
                            .SampleDepthTo = labTest.LabTestRALTEVIASoil.SampleDepthTo
                        End If
                        .PU0PastureGrazingUseID = labTest.LabTestRALTEVIASoil.PU0PastureGrazingUse
                        .PU0PastureGrazingUseOther = labTest.LabTestRALTEVIASoil.PU0PastureGrazingUseOther
                        If (labTest.LabTestRALTEVIASoil.PU0PastureTargetYieldSpecified) Then
                            .PU0PastureTargetYield = labTest.LabTestRALTEVIASoil.PU0PastureTargetYield
                        End If
                        If (labTest.LabTestRALTEVIASoil.PU0PastureTargetDSESpecified) Then
                            .PU0PastureTargetDSE = labTest.LabTestRALTEVIASoil.PU0PastureTargetDSE
                        End If
                        .PU0PastureLegumePercent = labTest.LabTestRALTEVIASoil.PU0PastureLegumePercent
                        .PUm1BacreCropID = labTest.LabTestRALTEVIASoil.PUm1BacreCrop
                        If labTest.LabTestRALTEVIASoil.PUm1LupinYieldSpecified Then
                            .PUm1LupinYield = labTest.LabTestRALTEVIASoil.PUm1LupinYield
                        End If
                        .PUm1LupinHIID = labTest.LabTestRALTEVIASoil.PUm1LupinHI
                        If labTest.LabTestRALTEVIASoil.PUm1PastureProductionSpecified Then
                            .PUm1PastureProduction = labTest.LabTestRALTEVIASoil.PUm1PastureProduction
                        End If
                        If labTest.LabTestRALTEVIASoil.PUm1PastureDSESpecified Then
                            .PUm1PastureDSE = labTest.LabTestRALTEVIASoil.PUm1PastureDSE
                        End If
                        .PUm1PastureLegumePercent = labTest.LabTestRALTEVIASoil.PUm1PastureLegumePercent
                        .PUm2BacreCropID = labTest.LabTestRALTEVIASoil.PUm2BacreCrop
                        If labTest.LabTestRALTEVIASoil.PUm2LupinYieldSpecified Then
                            .PUm2LupinYield = labTest.LabTestRALTEVIASoil.PUm2LupinYield
                        End If
                        .PUm2LupinHIID = labTest.LabTestRALTEVIASoil.PUm2LupinHI
                        If labTest.LabTestRALTEVIASoil.PUm2PastureProductionSpecified Then
                            .PUm2PastureProduction = labTest.LabTestRALTEVIASoil.PUm2PastureProduction
                        End If
                        If labTest.LabTestRALTEVIASoil.PUm2PastureDSESpecified Then
                            .PUm2PastureDSE = labTest.LabTestRALTEVIASoil.PUm2PastureDSE
                        End If
                        .PUm2PastureLegumePercent = labTest.LabTestRALTEVIASoil.PUm2PastureLegumePercent
                        '*/ This removes ranges in text from (RALTEVIA: Pasture Use 1)
                        '*/     Gravel Present   +18%         --> 18
                        '*/     Gravel Present  +18% - 50% --> 18
                        '/
                        Dim gravelText As String = labTest.LabTestRALTEVIASoil.GravelPercent & ""
                        ' Appending "-" guarantees InStr finds a hyphen, and Substring keeps the
                        ' text before the first one. For "+18% - 50%" InStr returns 6 and the kept
                        ' text is "+18% ". For "18" the text becomes "18-", InStr returns 3 and
                        ' "18" is kept. That text is passed to convDouble with 0 as its fallback.
                        .GravelPercent = DataUtil.convDouble(gravelText.Substring(0, InStr(gravelText & "-", "-") - 1), 0)
                        .RALTEVIASoilTextureID = labTest.LabTestRALTEVIASoil.SoilTexture
                        .SoilColour = labTest.LabTestRALTEVIASoil.SoilColour

                        If Not .updateDetail(Nothing) Then
                            m_lastError = "LabTest RALTEVIA update error: " & labTestRALTEVIASoil.LastError
                            Return Nothing
                        End If
                    End With
                End If

                If Not labTest.LabTestRALTEVIAPlant Is Nothing Then
                    '* Setup
                    Dim labTestRALTEVIAPlant As New Data.LabTestRALTEVIAPlant(newLabTest)
                    With labTestRALTEVIAPlant
                        '*/ Pass in core details
                        .loadDetail(Data.EditModes.Add, newLabTest.ID)
                        '*/ Identify plant attributes and any deviations from crop variety 
                        If labTest.LabTestRALTEVIAPlant.PlantWeightSpecified Then
                            .PlantWeight = labTest.LabTestRALTEVIAPlant.PlantWeight
                        End If
                        .PlantCount = labTest.LabTestRALTEVIAPlant.PlantCount
                        'If the planting date is not specified then we need to handle the planting date by being null otherwise the calculated start and end times are ridiculous
                        If labTest.LabTestRALTEVIAPlant.PlantingDateSpecified Then
                            .PlantingDate = labTest.LabTestRALTEVIAPlant.PlantingDate
                        Else
                            .PlantingDate = DBNull.Value
                        End If
                        If labTest.LabTestRALTEVIAPlant.EmergenceDateSpecified Then
                            .EmergenceDate = labTest.LabTestRALTEVIAPlant.EmergenceDate
                        Else
                            .EmergenceDate = DBNull.Value
                        End If
                        ' The plant part, growth stage, growth comparative and soil type values
                        ' are assigned unchanged to their ID fields.
                        .RALTEVIABacrePlantPartID = labTest.LabTestRALTEVIAPlant.BacrePlantPart
                        .BacrePlantPartOther = labTest.LabTestRALTEVIAPlant.BacrePlantPartOther
                        .RALTEVIAHortiPlantPartID = labTest.LabTestRALTEVIAPlant.HortiPlantPart
                        .HortiPlantPartOther = labTest.LabTestRALTEVIAPlant.HortiPlantPartOther
                        .RALTEVIAPlantGrowthStageID = labTest.LabTestRALTEVIAPlant.GrowthStage
                        .GrowthStageOther = labTest.LabTestRALTEVIAPlant.GrowthStageOther
                        .RALTEVIAPlantGrowthComparativeID = labTest.LabTestRALTEVIAPlant.GrowthComparative
                        .RALTEVIAPlantSoilTypeID = labTest.LabTestRALTEVIAPlant.SoilType
                        .GravelPresent = DataUtil.stringToBool(labTest.LabTestRALTEVIAPlant.GravelPresent)

                        '*/ Update the details for the plant attributes
                        If Not .updateDetail(Nothing) Then
                            m_lastError = "LabTest RALTEVIA update error: " & labTestRALTEVIAPlant.LastError
                            Return Nothing
                        End If
                    End With
                End If
        End Select

        ' Reloads the saved test so that the object returned to the caller reflects what was
        ' stored; the result of this load is not checked.
        newLabTest.loadDetail(Data.EditModes.Edit, LabTestID)

        '*/ Setup analyte related details for this laboratory sample.
        LabTestAnalyte = New Data.LabTestAnalyte(Data.LabTestAnalyte.KeyCols.LabTestID, LabTestID)
        Dim labTestAnalyteLIMS As LabResultLabTestGroupLabTestAnalyte
        ' A test with no Analyte array is still returned, with no results recorded.
        If Not labTest.Analyte Is Nothing Then
            For Each labTestAnalyteLIMS In labTest.Analyte
                '*/ Aliases on SoilMate are prefixed by the 
                '*/ laboratory service import name.  We need to 
                '*/ lookup this alias to see if this is an imported analyte
                Dim dv As DataView = m_dvAnalyteLabImport
                ' Aliases must match the form "RALTEVIA_<Test>~" exactly. For a Test of "pH" the
                ' filter is ImportAlias = 'RALTEVIA_pH~'. dv is the same object as
                ' m_dvAnalyteLabImport, not a copy. The RowFilter therefore stays set on the
                ' shared view after this method returns.
                dv.RowFilter = "ImportAlias = " & DataUtil.formatSQLString("RALTEVIA_" & labTestAnalyteLIMS.Test & "~")
                ' Exactly one alias row must match. Zero or several matches stop the loop and
                ' return Nothing, after any earlier analytes of this test have already gone
                ' through updateDetail.
                If dv.Count <> 1 Then
                    m_lastError = "Invalid " & dv.RowFilter
                    Return Nothing
                End If
                Dim analyteType As AnalyteTypes = CInt(dv.Item(0).Row.Item("AnalyteTypeID"))


                ' Only Descriptive and Nutrient analytes are recorded; any other type jumps to nex
                ' and skips that analyte.
                Select Case analyteType
                    Case Data.AnalyteTypes.Descriptive, Data.AnalyteTypes.Nutrient
                        '/ Valid analyte type for this import -- proceed

                    Case Else
                        '/ Invalid analyte type for this import -- don't record
                        '/ HOWEVER should never come here as DataView filters out analyte/feedstock combinations we don't want
                        GoTo nex
                End Select

                '/ Record the analyte results
                LabTestAnalyte.loadDetail(Data.EditModes.Add, 0)
                LabTestAnalyte.analyteID = CLng(dv.Item(0).Row.Item("AnalyteID"))
                ' Descriptive results are stored as text in resultText, and every other accepted
                ' type goes into resultValue.
                If analyteType = Data.AnalyteTypes.Descriptive Then
                    LabTestAnalyte.resultText = labTestAnalyteLIMS.Value
                Else
                    LabTestAnalyte.resultValue = labTestAnalyteLIMS.Value
                End If

                '*/ Update on database
                If Not LabTestAnalyte.updateDetail(Nothing) Then
                    m_lastError = "Error updating import analyte '" & labTestAnalyteLIMS.Test & "'" & vbCrLf & _
                        "Error: " & LabTestAnalyte.LastError
                    Return Nothing
                End If
' GoTo target for skipped analytes, so the loop moves on to the next analyte instead of leaving
' it.
nex:
            Next
        End If

        Return newLabTest

    End Function

    ''' <summary>
    ''' A name that fails DataUtil.validateString is replaced with "Common Organisations/Farms".
    ''' Because findOrganisation matches by name, all such groups end up in that one shared
    ''' organisation.
    ''' </summary>
    Function getOrganisationName(ByVal labTestGroup As LabResultLabTestGroup) As String
        Dim name As String
        name = labTestGroup.GrowerName
        If Not DataUtil.validateString(name, False) Then name = "Common Organisations/Farms"
        Return name
    End Function

    Function getFarmName(ByVal labTestGroup As LabResultLabTestGroup) As String
        'If no farm name provided in import file use default
        Dim name As String
        ' Appending "" guards against a Nothing FarmName. A blank or whitespace-only name becomes
        ' "Farm", while any other name is returned untrimmed.
        name = labTestGroup.FarmName & ""
        If name.Trim.Length = 0 Then name = "Farm"
        Return name
    End Function

    Function getAccountNumber(ByVal labTestGroup As LabResultLabTestGroup) As String
        ' A Nothing GrowerAccount compares equal to "" in VB string comparison, so it yields ""
        ' rather than Nothing.
        If labTestGroup.LabTestGroupRALTEVIA.GrowerAccount <> "" Then
            Return labTestGroup.LabTestGroupRALTEVIA.GrowerAccount
        Else
            Return ""
        End If
    End Function

    Function getGrowingSeasonName(ByVal labTestGroup As LabResultLabTestGroup) As String
        ' The season part is the enum member's name; an out-of-range CropSeason gives "<CropYear>
        ' Winter".
        Return labTestGroup.CropYear & " " & getSeason(labTestGroup).ToString
    End Function

    Function getGrowingSeasonYear(ByVal labTestGroup As LabResultLabTestGroup) As Integer
        Dim val As Integer
        Try
            ' Any CropYear that CInt cannot convert raises an exception, which the Catch below
            ' turns into the current year.
            val = CInt(labTestGroup.CropYear)
        Catch
            val = Today.Year
        End Try
        Return val
    End Function

    Function getSeason(ByVal labTestGroup As LabResultLabTestGroup) As Data.Seasons
        ' Winter is both the starting value and the fallback. Non-numeric text such as "abc" makes
        ' CInt throw, and the Catch leaves val at Winter.
        Dim val As Data.Seasons = Seasons.Winter
        Try
            val = CInt(labTestGroup.CropSeason)
        Catch
        End Try
        ' Numeric values outside 1 to 4 also fall back to Winter, so for example a CropSeason of
        ' "7" is stored as Winter.
        If val < 1 Or val > 4 Then val = Seasons.Winter
        Return val
    End Function

    Function getManagementZoneName(ByVal paddock As Data.Paddock) As String
        ' The derived name ties the zone to the paddock's current name; for a paddock named
        ' "North" the zone is "All of North".
        Return "All of " & paddock.PaddockName
    End Function

    ''' <summary>
    ''' Builds "&lt;first lab no&gt;-&lt;suffix of last lab no&gt;" by removing the longest leading
    ''' text shared by both numbers. Example: "AB1234" and "AB1250" share "AB12", giving
    ''' "AB1234-50". A group with a single test gives "AB1234-". An empty array or a Nothing LabNo
    ''' throws inside the Try and yields "".
    ''' </summary>
    Function getLabTestGroupRef(ByVal labTestGroup As LabResultLabTestGroup) As String
        Dim reportRef As String
        Try
            Dim firstLabNo As String
            Dim lastLabNo As String
            Dim length As Integer
            Dim sameLength As Integer
            firstLabNo = labTestGroup.LabTest(0).LabNo
            lastLabNo = labTestGroup.LabTest(labTestGroup.LabTest.Length - 1).LabNo
            length = firstLabNo.Length
            ' The comparison only goes up to the shorter of the two numbers, so Substring never
            ' runs past either string.
            If lastLabNo.Length < length Then length = lastLabNo.Length
            sameLength = length
            ' The prefix shrinks one character at a time. If nothing is shared, sameLength reaches
            ' 0 and the whole last number is kept, so "X1" and "Y2" give "X1-Y2".
            Do While sameLength <> 0
                If firstLabNo.Substring(0, sameLength) = lastLabNo.Substring(0, sameLength) Then Exit Do
                sameLength -= 1
            Loop
            reportRef = firstLabNo & "-" & lastLabNo.Substring(sameLength)
        Catch
            reportRef = ""
        End Try
        Return reportRef
    End Function


    ''' <summary>
    ''' Chooses the SoilMate crop from BacreHortiType, ignoring letter case: "b" and "h" look up
    ''' their own reference tables, and "o" returns 1 directly. Every failure also returns 1 with a
    ''' message, so the value alone does not show whether a lookup failed.
    ''' </summary>
    Public Function getCropID(ByVal labTest As LabResultLabTestGroupLabTest) As Long
        '/ Return the appropriate crop ID
        Dim dt As DataTable
        Select Case m_importOrigin
            Case ImportOrigins.RALTEVIA
                '/ Validate the crop type and set the correct primary crop

                Select Case (labTest.LabTestRALTEVIA.BacreHortiType & "").ToLower
                    Case "b"
                        '/ Need to find Soilmate "crop id" based on the RALTEVIA "bacre crop id"
                        dt = m_dataUtil.getData("Ref_RALTEVIABacreCrop", "RALTEVIABacreCropID = " & labTest.LabTestRALTEVIA.PU0BacreCrop)
                        If dt Is Nothing Then
                            m_lastError = "Ref_RALTEVIABacreCrop select error: " & m_dataUtil.lastError
                            Return 1
                        End If
                        If dt.Rows.Count <> 1 Then
                            m_lastError = "Ref_RALTEVIABacreCrop lookup is missing"
                            Return 1
                        End If
                        ' The CropID column value is converted to Long on return.
                        Return dt.Rows(0).Item("CropID")

                    Case "h"
                        '/ Need to find Soilmate "crop id" based on the RALTEVIA "horti crop id"
                        dt = m_dataUtil.getData("Ref_RALTEVIAHortiCrop", "RALTEVIAHortiCropID = " & labTest.LabTestRALTEVIA.PU0HortiCrop)
                        If dt Is Nothing Then
                            m_lastError = "Ref_RALTEVIAHortiCrop select error: " & m_dataUtil.lastError
                            Return 1
                        End If
                        If dt.Rows.Count <> 1 Then
                            m_lastError = "Ref_RALTEVIAHortiCrop lookup is missing"
                            Return 1
                        End If
                        Return dt.Rows(0).Item("CropID")

                    Case "o"
                        '/For the RALTEVIA test the soil's crop will be pasture
                        Return 1

                    Case Else
                        '/ Crop type not identified in import data.  
                        m_lastError = "Invalid Import Origin " & m_importOrigin.GetType.ToString
                        Return 1
                End Select

        End Select
        m_lastError = "Invalid Import Origin " & m_importOrigin.GetType.ToString
        Return 1
    End Function

    ''' <summary>
    ''' Uses the same letter switch as getCropID, so the free-text crop always comes from the same
    ''' branch as the crop ID stored beside it.
    ''' </summary>
    Private Function getCropOther(ByVal labTest As LabResultLabTestGroupLabTest) As String
        '/ Return the Other crop specification (intended to hold free text which allows capture of a crop not in the base database table)
        Select Case m_importOrigin
            Case ImportOrigins.RALTEVIA
                Select Case (labTest.LabTestRALTEVIA.BacreHortiType & "").ToLower
                    Case "b"
                        '/ Bacre crop name
                        Return (labTest.LabTestRALTEVIA.PU0BacreCropOther)

                    Case "h"
                        '/ Horti crop name
                        Return (labTest.LabTestRALTEVIA.PU0HortiCropOther)

                    Case "o"
                        '/For the RALTEVIA test the soil's crop will be pasture

                        Return ""

                    Case Else
                        '/ Crop type not identified in import data.  
                        m_lastError = "Invalid Import Origin " & m_importOrigin.GetType.ToString
                        Return ""
                End Select
        End Select
        m_lastError = "Invalid Import Origin " & m_importOrigin.GetType.ToString
        Return ""
    End Function

    Private Function getCropVariety(ByVal labTest As LabResultLabTestGroupLabTest) As String
        '/ Return the crop variety --- this shouldn't have an override -- if different the variety is recorded
        Select Case m_importOrigin
            Case ImportOrigins.RALTEVIA
                ' The variety is copied straight from PU0CropVariety, whichever crop branch
                ' applies.
                Return (labTest.LabTestRALTEVIA.PU0CropVariety)
        End Select
        m_lastError = "Invalid Import Origin " & m_importOrigin.GetType.ToString
        Return ""
    End Function

    ''' <summary>
    ''' Maps the plant growth stage through a reference table and requires exactly one row. A test
    ''' without a plant section returns 1 without writing any message.
    ''' </summary>
    Private Function getGrowthStage(ByVal labTest As LabResultLabTestGroupLabTest) As Long
        '/ Return the appropriate growth stage ID
        Dim dt As DataTable
        Select Case m_importOrigin
            Case ImportOrigins.RALTEVIA
                '/ Need to find Soilmate "growth stage id" based on the RALTEVIA "plant growth stage id"
                If labTest.LabTestRALTEVIAPlant Is Nothing Then Return 1
                ' GrowthStage is appended unquoted and must be numeric for the query to run.
                dt = m_dataUtil.getData("Ref_RALTEVIAPlantGrowthStage", "RALTEVIAPlantGrowthStageID = " & labTest.LabTestRALTEVIAPlant.GrowthStage)
                If dt Is Nothing Then
                    m_lastError = "Ref_RALTEVIAPlantGrowthStage select error: " & m_dataUtil.lastError
                    Return 1
                End If
                If dt.Rows.Count <> 1 Then
                    m_lastError = "Ref_RALTEVIAPlantGrowthStage lookup is missing"
                    Return 1
                End If
                Return dt.Rows(0).Item("GrowthStageID")
        End Select

        m_lastError = "Invalid Import Origin " & m_importOrigin.GetType.ToString
        Return 1
    End Function

    ''' <summary>
    ''' Returns "" when there is no plant section. For a non-RALTEVIA origin it returns the text
    ''' "-1".
    ''' </summary>
    Private Function getGrowthStageOther(ByVal labTest As LabResultLabTestGroupLabTest) As String
        Select Case m_importOrigin
            Case ImportOrigins.RALTEVIA
                If labTest.LabTestRALTEVIAPlant Is Nothing Then Return ""
                Return labTest.LabTestRALTEVIAPlant.GrowthStageOther
        End Select

        m_lastError = "Invalid Import Origin " & m_importOrigin.GetType.ToString
        Return CStr(-1)
    End Function


    ''' <summary>
    ''' The test type depends on both the sample type and the Bacre/Horti type. Each is resolved to
    ''' an ID first, then the pair is looked up together, and a -1 from any step is returned
    ''' unchanged. For example, sample type ID 2 with type ID 3 searches for a row with
    ''' RALTEVIASampleTypeID = 2 AND RALTEVIABacreHortiTypeID = 3.
    ''' </summary>
    Function getTestTypeID(ByVal labTest As LabResultLabTestGroupLabTest) As Long
        '/ Determine the proper test (sample) type based on the sample type and/or ancilliary info
        Dim dt As DataTable
        Select Case m_importOrigin
            Case ImportOrigins.RALTEVIA
                Dim RALTEVIASampleTypeID As Long
                RALTEVIASampleTypeID = getRALTEVIASampleType(labTest.LabTestRALTEVIA)
                If RALTEVIASampleTypeID = -1 Then Return RALTEVIASampleTypeID

                Dim RALTEVIABacreHortiTypeID As Long
                RALTEVIABacreHortiTypeID = getRALTEVIABacreHortiType(labTest.LabTestRALTEVIA)
                If RALTEVIABacreHortiTypeID = -1 Then Return RALTEVIABacreHortiTypeID

                ' The pair must map to exactly one test type row; zero or several rows return -1.
                dt = m_dataUtil.getData("Ref_RALTEVIATestType", "RALTEVIASampleTypeID = " & RALTEVIASampleTypeID & " AND RALTEVIABacreHortiTypeID = " & RALTEVIABacreHortiTypeID)
                If dt Is Nothing Then
                    m_lastError = "Ref_RALTEVIATestType select error: " & m_dataUtil.lastError
                    Return -1
                End If
                If dt.Rows.Count <> 1 Then
                    m_lastError = "Ref_RALTEVIATestType lookup is missing"
                    Return -1
                End If
                Return dt.Rows(0).Item("TestTypeID")
        End Select
        m_lastError = "Invalid Import Origin " & m_importOrigin.GetType.ToString
        Return -1
    End Function

    ''' <summary>
    ''' Exact match on the lab's SampleType text. Exactly one row must exist, otherwise -1 is
    ''' returned.
    ''' </summary>
    Private Function getRALTEVIASampleType(ByVal labTestRALTEVIA As LabResultLabTestGroupLabTestLabTestRALTEVIA) As Long
        Dim dt As DataTable
        dt = m_dataUtil.getData("Ref_RALTEVIASampleType", "SampleType = " & DataUtil.formatSQLString(labTestRALTEVIA.SampleType))
        If dt Is Nothing Then
            m_lastError = "Ref_RALTEVIATestType select error: " & m_dataUtil.lastError
            Return -1
        End If
        If dt.Rows.Count <> 1 Then
            m_lastError = "Ref_RALTEVIATestType lookup is missing"
            Return -1
        End If
        Return dt.Rows(0).Item("RALTEVIASampleTypeID")
    End Function

    ''' <summary>
    ''' Exact match on the BacreHortiType text. Exactly one row must exist, otherwise -1 is
    ''' returned.
    ''' </summary>
    Private Function getRALTEVIABacreHortiType(ByVal labTestRALTEVIA As LabResultLabTestGroupLabTestLabTestRALTEVIA) As Long
        Dim dt As DataTable
        dt = m_dataUtil.getData("Ref_RALTEVIABacreHortiType", "BacreHortiType = " & DataUtil.formatSQLString(labTestRALTEVIA.BacreHortiType))
        If dt Is Nothing Then
            m_lastError = "Ref_RALTEVIATestType select error: " & m_dataUtil.lastError
            Return -1
        End If
        If dt.Rows.Count <> 1 Then
            m_lastError = "Ref_RALTEVIABacreHortiType lookup is missing"
            Return -1
        End If
        Return dt.Rows(0).Item("RALTEVIABacreHortiTypeID")
    End Function

    ''' <summary>
    ''' Returns DBNull, not a default date, when there is no plant section, no planting date, or no
    ''' RALTEVIA origin. Every path below ends in a date or DBNull.
    ''' </summary>
    Private Function getPlantingDate(ByVal labTest As LabResultLabTestGroupLabTest) As Object
        Select Case m_importOrigin
            Case ImportOrigins.RALTEVIA
                If labTest.LabTestRALTEVIAPlant Is Nothing Then Return DBNull.Value

                'If the planting date is not specified then we need to handle the planting date by being null otherwise the calculated start and end times are ridiculous
                If labTest.LabTestRALTEVIAPlant.PlantingDateSpecified Then
                    Return (labTest.LabTestRALTEVIAPlant.PlantingDate)
                Else
                    Return (DBNull.Value)
                End If

        End Select
        Return DBNull.Value
    End Function

End Class

End Namespace
