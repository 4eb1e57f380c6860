' Represents one Contact record and connects it to the explorer framework it inherits from.
' loadDetail either blanks the fields for a new contact or reads one row from the Contact table.
' Callers edit the values through property setters, which mark the object as modified, and then
' updateDetail or updateDetailCP saves it through a stored procedure chosen by the edit mode
' stored at load time. deleteDetail removes contacts only when no adviser or farm refers to them.
' mergeDetail copies values from a merge document and saves them in one call. The list methods
' describe and fetch the rows shown in the explorer grid.
Imports System.Data.SqlClient

Namespace Data
''' <summary>
''' Data class for Contact
''' </summary>
Public Class Contact
	Inherits Explorer

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Returns the key read from the Contact row or the output parameter of an insert. It is 0
	''' after an add-mode load until a successful save.
	''' </summary>
	Public Overrides ReadOnly Property ID() As Integer
		Get
			Return m_contactID
		End Get
	End Property

	''' <summary>
	''' Each string setter below follows the same pattern: an equal value returns early so the
	''' modified flag is not raised. VB string comparison treats Nothing and "" as equal, so setting
	''' Nothing on an empty field counts as no change.
	''' </summary>
	Public Property Surname() As String
		Get
			Return m_surname
		End Get
		Set(ByVal value As String)
			If m_surname = value Then
				Return
			End If
			m_surname = value
			m_modified = True
		End Set
	End Property

	Public Property FirstName() As String
		Get
			Return m_firstName
		End Get
		Set(ByVal value As String)
			If m_firstName = value Then
				Return
			End If
			m_firstName = value
			m_modified = True
		End Set
	End Property

	Public Property Company() As String
		Get
			Return m_company
		End Get
		Set(ByVal value As String)
			If m_company = value Then
				Return
			End If
			m_company = value
			m_modified = True
		End Set
	End Property

	Public Property Address() As String
		Get
			Return m_address
		End Get
		Set(ByVal value As String)
			If m_address = value Then
				Return
			End If
			m_address = value
			m_modified = True
		End Set
	End Property

	Public Property Branch() As String
		Get
			Return m_branch
		End Get
		Set(ByVal value As String)
			If m_branch = value Then
				Return
			End If
			m_branch = value
			m_modified = True
		End Set
	End Property

	Public Property City() As String
		Get
			Return m_city
		End Get
		Set(ByVal value As String)
			If m_city = value Then
				Return
			End If
			m_city = value
			m_modified = True
		End Set
	End Property

	Public Property State() As String
		Get
			Return m_state
		End Get
		Set(ByVal value As String)
			If m_state = value Then
				Return
			End If
			m_state = value
			m_modified = True
		End Set
	End Property

	Public Property Postcode() As String
		Get
			Return m_postcode
		End Get
		Set(ByVal value As String)
			If m_postcode = value Then
				Return
			End If
			m_postcode = value
			m_modified = True
		End Set
	End Property

	Public Property Country() As String
		Get
			Return m_country
		End Get
		Set(ByVal value As String)
			If m_country = value Then
				Return
			End If
			m_country = value
			m_modified = True
		End Set
	End Property

	Public Property PhoneWork() As String
		Get
			Return m_phoneWork
		End Get
		Set(ByVal value As String)
			If m_phoneWork = value Then
				Return
			End If
			m_phoneWork = value
			m_modified = True
		End Set
	End Property

	Public Property PhoneHome() As String
		Get
			Return m_phoneHome
		End Get
		Set(ByVal value As String)
			If m_phoneHome = value Then
				Return
			End If
			m_phoneHome = value
			m_modified = True
		End Set
	End Property

	Public Property PhoneMobile() As String
		Get
			Return m_phoneMobile
		End Get
		Set(ByVal value As String)
			If m_phoneMobile = value Then
				Return
			End If
			m_phoneMobile = value
			m_modified = True
		End Set
	End Property

	Public Property Fax() As String
		Get
			Return m_fax
		End Get
		Set(ByVal value As String)
			If m_fax = value Then
				Return
			End If
			m_fax = value
			m_modified = True
		End Set
	End Property

	Public Property Email() As String
		Get
			Return m_email
		End Get
		Set(ByVal value As String)
			If m_email = value Then
				Return
			End If
			m_email = value
			m_modified = True
		End Set
	End Property

    ''' <summary>
    ''' Returns the contact detail form bound to this object, or Nothing when loading fails; in that
    ''' case the reason is left in m_lastError.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Int64) As System.Windows.Forms.Form
        If (Me.loadDetail(editMode, nodeID)) Then
            Return New frmDetailContact(Me)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' The mode and ID are stored before dispatching because getDetail reads m_contactID, and
    ''' updateDetail later uses m_editMode to choose insert or update. Any mode other than Add or
    ''' Edit fails without touching the fields.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean
        ' initialise the object based on editMode
        m_editMode = editMode
        m_contactID = nodeID

        Select Case m_editMode
            Case EditModes.Add
                Return addDetail()
            Case EditModes.Edit
                Return getDetail()
            Case Else
                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Resets every field so a reused instance carries nothing over from an earlier record. The
    ''' dates and the local reference start as DBNull, the update version as Nothing, and the
    ''' modified flag is cleared.
    ''' </summary>
    Private Function addDetail() As Boolean
        ' initialise for add
        m_contactID = 0
        m_surname = ""
        m_firstName = ""
        m_company = ""
        m_branch = ""
        m_address = ""
        m_city = ""
        m_state = ""
        m_postcode = ""
        m_country = ""
        m_phoneWork = ""
        m_phoneHome = ""
        m_phoneMobile = ""
        m_fax = ""
        m_email = ""
        m_dateCreated = DBNull.Value
        m_dateModified = DBNull.Value

        m_uniqueRefLocal = DBNull.Value
        m_updateVer = Nothing

        m_modified = False

        Return True
    End Function

    ''' <summary>
    ''' Succeeds only when exactly one row matches. Zero rows (an unknown ID) and duplicates both
    ''' return False with the row count in the message.
    ''' </summary>
    Private Function getDetail() As Boolean
        ' get a Contact given it's contactID
        ' the object data should be already initialised to the contactID to be loaded

        ' retrieve the contact record
        Dim dTable As DataTable = m_dataUtil.getData("Contact", "ContactID", m_contactID)
        If (dTable Is Nothing) Then
            m_lastError = m_dataUtil.lastError
            Return False
        End If

        If dTable.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & dTable.Rows.Count
            Return False
        End If

        ' set the object data
        Dim dRow As DataRow = dTable.Rows(0)
        Try
            m_surname = dRow.Item("Surname")
            ' Appending "" turns a DBNull column into an empty string, so the setters and
            ' validation never see DBNull in these text fields.
            m_firstName = dRow.Item("FirstName") & ""
            m_company = dRow.Item("Company") & ""
            m_branch = dRow.Item("Branch") & ""
            m_address = dRow.Item("Address") & ""
            m_city = dRow.Item("City") & ""
            m_state = dRow.Item("State") & ""
            m_postcode = dRow.Item("Postcode") & ""
            m_country = dRow.Item("Country") & ""
            m_phoneWork = dRow.Item("PhoneWork") & ""
            m_phoneHome = dRow.Item("PhoneHome") & ""
            m_phoneMobile = dRow.Item("PhoneMobile") & ""
            m_fax = dRow.Item("Fax") & ""
            m_email = dRow.Item("Email") & ""
            ' The dates, update version and local reference stay as Object values, DBNull
            ' included, so they can be passed back to the stored procedures unchanged.
            m_dateCreated = dRow.Item("DateCreated")
            m_dateModified = dRow.Item("dateModified")
            m_updateVer = dRow.Item("UpdateVer")
            m_uniqueRefLocal = dRow.Item("UniqueRefLocal")
            ' Loaded values count as unmodified. Only later setter calls raise the flag.
            m_modified = False

            Return True
        Catch ex As Exception
            m_lastError = "Invalid column - " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Validation runs only after the mode has been checked, so a bad mode is reported before any
    ''' field error. The optional transaction is handed to executeSP so the caller can group this
    ''' save with other work.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        Dim command As String
        Select Case m_editMode
            Case EditModes.Add
                command = "sp_Contact_Add"        'insert
            Case EditModes.Edit
                command = "sp_Contact_Update"        'update
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        ' validate the data
        If (Me.validateDetail = False) Then
            Return False
        End If

        Dim paramPr As SqlParameter
        ' Sixteen slots, indexes 0 to 15. The order matches the parameter list built below and
        ' ends with the mode-specific last parameter.
        Dim parameters(15) As SqlParameter
        paramPr = Nothing
        Select Case m_editMode
            Case EditModes.Add
                ' On insert the new key comes back through this output parameter. The variable is
                ' kept so its Value can be read after the call.
                paramPr = New SqlParameter("@ContactID", SqlDbType.Int)
                paramPr.Direction = ParameterDirection.Output
            Case EditModes.Edit
                paramPr = New SqlParameter("@ContactID", m_contactID)
        End Select
        parameters(0) = paramPr
        parameters(1) = New SqlParameter("@Surname", m_surname)
        parameters(2) = New SqlParameter("@FirstName", DataUtil.stringToNull(m_firstName))
        parameters(3) = New SqlParameter("@Company", DataUtil.stringToNull(m_company))
        parameters(4) = New SqlParameter("@Address", DataUtil.stringToNull(m_address))
        parameters(5) = New SqlParameter("@Branch", DataUtil.stringToNull(m_branch))
        parameters(6) = New SqlParameter("@City", DataUtil.stringToNull(m_city))
        parameters(7) = New SqlParameter("@State", DataUtil.stringToNull(m_state))
        parameters(8) = New SqlParameter("@Postcode", DataUtil.stringToNull(m_postcode))
        parameters(9) = New SqlParameter("@Country", DataUtil.stringToNull(m_country))
        parameters(10) = New SqlParameter("@PhoneWork", DataUtil.stringToNull(m_phoneWork))
        parameters(11) = New SqlParameter("@PhoneHome", DataUtil.stringToNull(m_phoneHome))
        parameters(12) = New SqlParameter("@PhoneMobile", DataUtil.stringToNull(m_phoneMobile))
        parameters(13) = New SqlParameter("@Fax", DataUtil.stringToNull(m_fax))
        parameters(14) = New SqlParameter("@Email", DataUtil.stringToNull(m_email))
        ' An insert sends the local unique reference. An update sends the version value read by
        ' getDetail instead.
        Select Case m_editMode
            Case EditModes.Add
                parameters(15) = New SqlParameter("@UniqueRefLocal", m_uniqueRefLocal)
            Case Else
                parameters(15) = New SqlParameter("@UpdateVer", m_updateVer)
        End Select

        Try
            If (m_dataUtil.executeSP(command, parameters, transaction)) Then
                Select Case m_editMode
                    Case EditModes.Add
                        ' Only inserts read the key back. After an update m_contactID already
                        ' holds the key it was loaded with.
                        m_contactID = paramPr.Value
                End Select
                Return True
            Else
                m_lastError = m_dataUtil.lastError
                Return False
            End If

        Catch ex As Exception
            m_lastError = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same as updateDetail except on insert. There the caller supplies the key as an input value
    ''' and the _CP insert procedure is used, so afterwards m_contactID simply becomes myContactID.
    ''' Edit mode runs the same update procedure as updateDetail.
    ''' </summary>
    Public Function updateDetailCP(ByVal myContactID As Integer, Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        Dim command As String
        Select Case m_editMode
            Case EditModes.Add
                command = "sp_Contact_Add_CP"        'insert
            Case EditModes.Edit
                command = "sp_Contact_Update"        'update
            Case Else
                m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
                Return False
        End Select

        ' validate the data
        If (Me.validateDetail = False) Then
            Return False
        End If

        Dim paramPr As SqlParameter
        Dim parameters(15) As SqlParameter
        paramPr = Nothing
        Select Case m_editMode
            Case EditModes.Add
                paramPr = New SqlParameter("@ContactID", SqlDbType.Int)
                paramPr.Direction = ParameterDirection.Input
                paramPr.Value = myContactID
            Case EditModes.Edit
                paramPr = New SqlParameter("@ContactID", m_contactID)
        End Select
        parameters(0) = paramPr
        parameters(1) = New SqlParameter("@Surname", m_surname)
        parameters(2) = New SqlParameter("@FirstName", DataUtil.stringToNull(m_firstName))
        parameters(3) = New SqlParameter("@Company", DataUtil.stringToNull(m_company))
        parameters(4) = New SqlParameter("@Address", DataUtil.stringToNull(m_address))
        parameters(5) = New SqlParameter("@Branch", DataUtil.stringToNull(m_branch))
        parameters(6) = New SqlParameter("@City", DataUtil.stringToNull(m_city))
        parameters(7) = New SqlParameter("@State", DataUtil.stringToNull(m_state))
        parameters(8) = New SqlParameter("@Postcode", DataUtil.stringToNull(m_postcode))
        parameters(9) = New SqlParameter("@Country", DataUtil.stringToNull(m_country))
        parameters(10) = New SqlParameter("@PhoneWork", DataUtil.stringToNull(m_phoneWork))
        parameters(11) = New SqlParameter("@PhoneHome", DataUtil.stringToNull(m_phoneHome))
        parameters(12) = New SqlParameter("@PhoneMobile", DataUtil.stringToNull(m_phoneMobile))
        parameters(13) = New SqlParameter("@Fax", DataUtil.stringToNull(m_fax))
        parameters(14) = New SqlParameter("@Email", DataUtil.stringToNull(m_email))
        Select Case m_editMode
            Case EditModes.Add
                parameters(15) = New SqlParameter("@UniqueRefLocal", m_uniqueRefLocal)
            Case Else
                parameters(15) = New SqlParameter("@UpdateVer", m_updateVer)
        End Select

        Try
            If (m_dataUtil.executeSP(command, parameters, transaction)) Then
                Select Case m_editMode
                    Case EditModes.Add
                        m_contactID = paramPr.Value
                End Select
                Return True
            Else
                m_lastError = m_dataUtil.lastError
                Return False
            End If

        Catch ex As Exception
            m_lastError = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Surname is the only required field. Because VB treats Nothing as equal to "", a Nothing
    ''' surname is rejected as well.
    ''' </summary>
    Private Function validateDetail() As Boolean
        ' check that surname is supplied
        If m_surname = "" Then
            m_lastError = "Surname must not be blank"
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Works in two passes. Every ID is checked before anything is deleted, so one dependent record
    ''' stops the whole batch. If a delete then fails, the earlier deletes in the loop have already
    ''' been issued through the same transaction. After all deletes succeed, the full ID list is
    ''' passed to DataUtil.sendDeletionToCornerPost.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As List(Of Integer), Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        ' check that we can delete these nodes
        For Each ID As Integer In IDCollection
            If Me.validateDeleteDetail(ID) = False Then
                Return False
            End If
        Next

        ' delete the contact records
        For Each ID As Integer In IDCollection
            ' The transaction is passed through so a caller can roll back the deletes already made
            ' when a later one fails.
            If (m_dataUtil.deleteData("Contact", "ContactID", ID, transaction) = False) Then
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Next

        'since we got here then we can do the CP sending
        DataUtil.sendDeletionToCornerPost("Contact", IDCollection)


        Return True
    End Function

    ''' <summary>
    ''' Clears the last error, then rejects the ID if any Adviser or Farm row has it as ContactID. A
    ''' failed lookup also returns False, with the data layer's error copied over.
    ''' </summary>
    Private Function validateDeleteDetail(ByVal ID As Integer) As Boolean
        m_lastError = ""

        ' check that no other objects depend on this contact
        ' - check for advisers
        Dim dTable As DataTable = m_dataUtil.getData("Adviser", "ContactID", ID)
        If dTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        ElseIf dTable.Rows.Count > 0 Then
            m_lastError = "Unable to delete contact because one or more advisers have nominated this contact."
            Return False
        End If
        ' - check for farms
        dTable = m_dataUtil.getData("Farm", "ContactID", ID)
        If dTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
            Return False
        ElseIf dTable.Rows.Count > 0 Then
            m_lastError = "Unable to delete contact because one or more farms have nominated this contact."
            Return False
        End If


        Return True
    End Function

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "Contact"
        End Get
    End Property
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "ContactID"
        End Get
    End Property
    ''' <summary>
    ''' Contacts have no child nodes in the explorer tree, so this always returns Nothing.
    ''' </summary>
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        Return Nothing
    End Function
    ''' <summary>
    ''' The grid identifies rows by the ContactID column, reusing NodeKeyName so the two stay in
    ''' step.
    ''' </summary>
    Public Overrides Function getColumnID() As String
        Return Me.NodeKeyName
    End Function
    Public Overrides Function getColumnName() As String
        Return "Name"
    End Function
    ''' <summary>
    ''' Defines the grid columns in display order. The names must match the columns of
    ''' vw_Contact_List. Entries with two strings pass a caption after the column name, and the
    ''' number and filter type set the width and how the column is filtered. The use counts are
    ''' numeric and the created and modified columns are date-time.
    ''' </summary>
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
        Dim listColumns As New ExplorerListColumnCollection
        With listColumns
            .Add("Surname", 100.0, FilterColumnTypes.Text)
            .Add("FirstName", "First Name", 100.0, FilterColumnTypes.Text)
            .Add("TradingName", 100.0, FilterColumnTypes.Text)
            .Add("Address", 100.0, FilterColumnTypes.Text)
            .Add("City", 80.0, FilterColumnTypes.Text)
            .Add("State", 30.0, FilterColumnTypes.Text)
            .Add("Postcode", 30.0, FilterColumnTypes.Text)
            .Add("Country", 40.0, FilterColumnTypes.Text)
            .Add("PhoneWork", "Work Phone", 60.0, FilterColumnTypes.Text)
            .Add("PhoneHome", "Home Phone", 60.0, FilterColumnTypes.Text)
            .Add("PhoneMobile", "Mobile Phone", 60.0, FilterColumnTypes.Text)
            .Add("Fax", 100.0, FilterColumnTypes.Text)
            .Add("Email", 100.0, FilterColumnTypes.Text)
            .Add("useFarm", "Farm Count", 20.0, FilterColumnTypes.Number)
            .Add("useAdviser", "Adviser Count", 20.0, FilterColumnTypes.Number)
            .Add("DateCreated", "Created", 100.0, FilterColumnTypes.DateTime)
            .Add("DateModified", "Modified", 100.0, FilterColumnTypes.DateTime)
        End With
        Return listColumns

    End Function
    ''' <summary>
    ''' The grid always uses the default layout. updateListColumns and updateSortColumn do nothing,
    ''' so column changes and sort choices are not kept.
    ''' </summary>
    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
        Return defaultListColumns()
    End Function
    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)
    End Sub
    ''' <summary>
    ''' Reads the list view filtered by the inherited key column and ID and sorted by m_sortColumn
    ''' and m_sortSequence. The filter argument is not used here. On failure Nothing is returned and
    ''' m_lastError holds the data layer's error.
    ''' </summary>
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        Dim dTable As DataTable = m_dataUtil.getData("vw_Contact_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
        If (dTable Is Nothing) Then
            m_lastError = m_dataUtil.lastError
        End If
        Return dTable
    End Function
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)
    End Sub


#Region "Data"

    ''' <summary>
    ''' Fixed list order: Surname ascending, since updateSortColumn does not change these fields.
    ''' </summary>
    Private m_sortColumn As String = "Surname"
    Private m_sortSequence As SortSequences = SortSequences.Ascending

    ''' <summary>
    ''' Held as Int64 to match the nodeID arguments. The ID property narrows it to Integer when
    ''' read.
    ''' </summary>
    Private m_contactID As Int64
    Private m_surname As String
    Private m_firstName As String
    Private m_company As String
    Private m_address As String
    Private m_city As String
    Private m_state As String
    Private m_postcode As String
    Private m_country As String
    Private m_phoneWork As String
    Private m_phoneHome As String
    Private m_phoneMobile As String
    Private m_fax As String
    Private m_email As String
    ''' <summary>
    ''' Typed as Object because it holds DBNull after an add-mode load, the column value after
    ''' getDetail, or a Guid set by mergeDetail.
    ''' </summary>
    Private m_uniqueRefLocal As Object
	Private m_branch As String
#End Region

#Region "Merge functions"

	''' <summary>
	''' In Edit mode the existing row is loaded first. This brings in the update version and other
	''' stored values, and the merge document's fields then overwrite it. In Add mode nothing is
	''' loaded, and the stored nodeID is replaced by the inserted key once updateDetail succeeds.
	''' Returns False if the load, validation or save fails.
	''' </summary>
	Public Function mergeDetail(ByVal editMode As EditModes, ByVal nodeID As Int64, ByVal Contact As MergeDocumentContact) As Boolean
		m_editMode = editMode
		m_contactID = nodeID

		If m_editMode = EditModes.Edit Then
			' get the object
			If getDetail() = False Then
				Return False
			End If
		End If

		' Fields are assigned directly, not through the property setters, so the modified flag is
		' not raised by the merge.
		m_surname = Contact.Surname
		m_firstName = Contact.FirstName
		m_company = Contact.Company
		m_branch = Contact.Branch
		m_address = Contact.Address
		m_city = Contact.City
		m_state = Contact.State
        m_postcode = Contact.Postcode
		m_country = Contact.Country
        m_phoneWork = Contact.PhoneWork
        m_phoneHome = Contact.PhoneHome
        m_phoneMobile = Contact.PhoneMobile
        m_fax = Contact.Fax
		m_email = Contact.Email
        ' The merge document's reference is turned into a Guid here, so a value the Guid
        ' constructor cannot parse throws before any save is attempted.
        m_uniqueRefLocal = New System.Guid(Contact.UniqueRefLocal)

		' Saves with no transaction, so the insert or update stands on its own.
		Return updateDetail()
	End Function

#End Region

End Class
End Namespace
