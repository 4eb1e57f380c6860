' Lets the user choose or type an organisation (trading name), a farm and a paddock, creates any
' missing records in one SQL transaction, and hands the deepest chosen level back to the caller.
' The constructor stores a starting explorer. On load, getLocation walks from it up through
' paddock, farm and organisation, and displayDetailLocation mirrors those three fields into text
' boxes and select buttons. The select buttons run explorerSelection, which loads the picked
' record in place and clears the levels beneath it. OK runs createLocation, which validates the
' typed names, saves new levels from the top down, and then sets SelectedExplorer and SelectedID.
' Farm and paddock lookups filter on the parent's ID, so each select button is enabled only once
' the level above it is set.
Option Explicit On
Imports System.Data.SqlClient

Public Class frmDetailLocationAdd
    ''' <summary>
    ''' Starting location given to the constructor; it is read only once, on load, to fill the three
    ''' level fields.
    ''' </summary>
    Private m_explorer As Data.Explorer
    ''' <summary>
    ''' Result read by the caller after the dialog closes; it stays Nothing unless OK completes a
    ''' save.
    ''' </summary>
    Private m_selectedExplorer As Data.Explorer
    ''' <summary>
    ''' ID of SelectedExplorer, or 0 when no result has been produced.
    ''' </summary>
    Private m_selectedID As Long
    ''' <summary>
    ''' Current organisation level; when Nothing, the organisation text box is editable and its text
    ''' names a record for createLocation to create.
    ''' </summary>
    Private m_organisation As Data.Organisation
    ''' <summary>
    ''' Current farm, which belongs to m_organisation; it is cleared whenever a different
    ''' organisation is chosen.
    ''' </summary>
    Private m_farm As Data.Farm
    ''' <summary>
    ''' Current paddock, which belongs to m_farm; it is cleared whenever the farm or organisation
    ''' above it changes.
    ''' </summary>
    Private m_paddock As Data.Paddock
    Private m_dataUtil As Data.DataUtil = New Data.DataUtil
    ''' <summary>
    ''' Only stores the explorer; loading from it waits for the Load event, when the form's controls
    ''' are ready to show the values.
    ''' </summary>
    Public Sub New(ByVal Explorer As Data.Explorer)
        '-----------------------------------------------------------------------------
        'Purpose:	This sub is Public and specific to this class
        '       Create a new instance of the form
        '
        'Inputs:	Explorer to bind selection to
        '-----------------------------------------------------------------------------
        'Call the VB designer provided procedure
        InitializeComponent()
        'Set the form icon
        Me.Icon = My.Resources.SoilMate
        '---------------------
        'Set the user objects
        '---------------------
        Me.m_explorer = Explorer
    End Sub
    ''' <summary>
    ''' The deepest saved level after a successful OK: the paddock if set, otherwise the farm,
    ''' otherwise the organisation.
    ''' </summary>
    Public ReadOnly Property SelectedExplorer() As Data.Explorer
        Get
            Return Me.m_selectedExplorer
        End Get
    End Property
    ''' <summary>
    ''' Mirrors SelectedExplorer.ID, so the caller can read it without touching the object.
    ''' </summary>
    Public ReadOnly Property SelectedID() As Long
        Get
            Return Me.m_selectedID
        End Get
    End Property

    Private Sub frmDetailLocationAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-----------------------------------------------------------------------------
        'Purpose:	This sub occurs when the form is loaded
        '
        'Argument:	Sender		- the object that triggers the event
        '           e           - arguments
        '-----------------------------------------------------------------------------
        displayDetail()
        'Default the return variables
        Me.m_selectedExplorer = Nothing
        ' Reset after displayDetail so the caller sees no result unless OK later succeeds.
        Me.m_selectedID = 0
    End Sub

    ''' <summary>
    ''' On any Exit Sub the dialog stays open, so the user can correct the input and try again.
    ''' </summary>
    Private Sub button_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Ok.Click
        '-----------------------------------------------------------------------------
        'Purpose:	This sub occurs When ok button clicked
        '
        'Argument:	Sender		- the object that triggers the event
        '           e           - arguments
        '-----------------------------------------------------------------------------
        'save the object and close
        If Not createLocation() Then Exit Sub
        'save user selected explorer
        If Not Me.m_paddock Is Nothing Then
            ' Picks the deepest level. For example, an existing organisation plus a newly typed
            ' farm with a blank paddock leaves m_paddock Nothing, so the farm is returned.
            Me.m_selectedExplorer = Me.m_paddock
        ElseIf Not Me.m_farm Is Nothing Then
            Me.m_selectedExplorer = Me.m_farm
        ElseIf Not Me.m_organisation Is Nothing Then
            Me.m_selectedExplorer = Me.m_organisation
        Else : Exit Sub
        End If
        Me.m_selectedID = Me.m_selectedExplorer.ID
        ' Setting DialogResult closes the modal form and reports OK to the caller of ShowDialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Drops all three levels, which makes every text box editable again and disables both the farm
    ''' and paddock select buttons.
    ''' </summary>
    Private Sub button_Clear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_Clear.Click
        '-----------------------------------------------------------------------------
        'Purpose:	This sub occurs when clear button clicked
        '
        'Argument:	Sender		- the object that triggers the event
        '           e           - arguments
        '-----------------------------------------------------------------------------
        Me.m_organisation = Nothing
        Me.m_farm = Nothing
        Me.m_paddock = Nothing
        displayDetailLocation()
        ' Focus returns to the top of the chain, where a new location has to start.
        Me.text_Organisation.Select()
    End Sub

    Private Sub button_OrganisationSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_OrganisationSelection.Click
        '-----------------------------------------------------------------------------
        'Purpose:	This sub occurs When organisation selection required
        '
        'Argument:	Sender		- the object that triggers the event
        '           e           - arguments
        '-----------------------------------------------------------------------------
        Dim organisation As Data.Organisation
        'create or setup organisation
        If Me.m_organisation Is Nothing Then
            ' A fresh, unloaded organisation is the starting point for the list; its ID becomes
            ' the list's current selection.
            organisation = New Data.Organisation
        Else
            organisation = Me.m_organisation
        End If
        If explorerSelection(organisation) = Windows.Forms.DialogResult.OK Then
            ' Farm and paddock belonged to the previous organisation, so they are dropped.
            Me.m_organisation = organisation
            Me.m_farm = Nothing
            Me.m_paddock = Nothing
            displayDetailLocation()
        End If
    End Sub
    Private Sub button_FarmSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_FarmSelect.Click
        '-----------------------------------------------------------------------------
        'Purpose:	This sub occurs When farm selection required
        '
        'Argument:	Sender		- the object that triggers the event
        '           e           - arguments
        '-----------------------------------------------------------------------------
        Dim farm As Data.Farm
        'create or setup dependent farm
        If Me.m_farm Is Nothing Then
            ' The farm list is filtered on the organisation's ID. m_organisation is set here
            ' because displayDetailLocation enables this button only when it exists.
            farm = New Data.Farm(Data.Farm.KeyCols.OrganisationID, Me.m_organisation.ID)
        Else
            ' Re-points the existing farm's key at the current organisation before listing,
            ' keeping the list in step with the organisation.
            Me.m_farm.KeyColumn(Data.Farm.KeyCols.OrganisationID, Me.m_organisation.ID)
            farm = Me.m_farm
        End If
        If explorerSelection(farm) = Windows.Forms.DialogResult.OK Then
            Me.m_farm = farm
            ' The paddock belonged to the previous farm, so it is dropped.
            Me.m_paddock = Nothing
            displayDetailLocation()
        End If
    End Sub
    Private Sub button_PaddockSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_PaddockSelect.Click
        '-----------------------------------------------------------------------------
        'Purpose:	This sub occurs When paddock selection required
        '
        'Argument:	Sender		- the object that triggers the event
        '           e           - arguments
        '-----------------------------------------------------------------------------
        Dim paddock As Data.Paddock
        'create or setup dependent paddock
        If Me.m_paddock Is Nothing Then
            ' The paddock list is filtered on the farm's ID. m_farm is set because the paddock
            ' button is enabled only when a farm exists.
            paddock = New Data.Paddock(Data.Paddock.KeyCols.FarmID, Me.m_farm.ID)
        Else
            ' Re-points the existing paddock's key at the current farm before listing.
            Me.m_paddock.KeyColumn(Data.Paddock.KeyCols.FarmID, Me.m_farm.ID)
            paddock = Me.m_paddock
        End If
        If explorerSelection(paddock) = Windows.Forms.DialogResult.OK Then
            Me.m_paddock = paddock
            displayDetailLocation()
        End If
    End Sub

    Private Sub displayDetail()
        '-----------------------------------------------------------------------------
        'Purpose:	This sub displays the form detail
        '-----------------------------------------------------------------------------
        'load the location
        getLocation(Me.m_explorer)
        'display the location
        displayDetailLocation()
    End Sub

    ''' <summary>
    ''' Fills the three levels from any one explorer by walking up the parent IDs. For example, a
    ''' paddock loads itself, then its farm through FarmID, then that farm's organisation through
    ''' OrganisationID.
    ''' </summary>
    Private Sub getLocation(ByVal Explorer As Data.Explorer)
        '-----------------------------------------------------------------------------
        'Purpose:	This sub gets the location detail
        '-----------------------------------------------------------------------------
        If Explorer Is Nothing Then
            Me.m_paddock = Nothing
            Me.m_farm = Nothing
            Me.m_organisation = Nothing
            '
        ElseIf TypeOf (Explorer) Is Data.Organisation Then
            Me.m_paddock = Nothing
            Me.m_farm = Nothing
            Me.m_organisation = New Data.Organisation
            ' A new object is loaded in Edit mode, so the form's copy is separate from the
            ' explorer passed in.
            Me.m_organisation.loadDetail(Data.EditModes.Edit, Explorer.ID)
            '
        ElseIf TypeOf (Explorer) Is Data.Farm Then
            Me.m_paddock = Nothing
            Me.m_farm = New Data.Farm
            Me.m_farm.loadDetail(Data.EditModes.Edit, Explorer.ID)
            Me.m_organisation = New Data.Organisation
            Me.m_organisation.loadDetail(Data.EditModes.Edit, Me.m_farm.OrganisationID)
            '
        ElseIf TypeOf (Explorer) Is Data.Paddock Then
            Me.m_paddock = New Data.Paddock
            Me.m_paddock.loadDetail(Data.EditModes.Edit, Explorer.ID)
            Me.m_farm = New Data.Farm
            Me.m_farm.loadDetail(Data.EditModes.Edit, Me.m_paddock.FarmID)
            Me.m_organisation = New Data.Organisation
            Me.m_organisation.loadDetail(Data.EditModes.Edit, Me.m_farm.OrganisationID)
            '
        Else
            ' Any other explorer type is treated the same as Nothing, and all three levels start
            ' empty.
            Me.m_paddock = Nothing
            Me.m_farm = Nothing
            Me.m_organisation = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Each level's text box and its child's select button depend only on whether that level's
    ''' field is set.
    ''' </summary>
    Private Sub displayDetailLocation()
        '-----------------------------------------------------------------------------
        'Purpose:	This sub displays the form detail
        '-----------------------------------------------------------------------------
        If Me.m_organisation Is Nothing Then
            Me.text_Organisation.Text = ""
            ' Editable when no record is bound, so the user can type a new name. It becomes
            ' read-only once a record is bound, so the shown name always matches it.
            Me.text_Organisation.ReadOnly = False
            ' The farm lookup needs the organisation's ID, so farm selection stays disabled
            ' without one.
            Me.button_FarmSelect.Enabled = False
        Else
            Me.text_Organisation.Text = Me.m_organisation.OrganisationName
            Me.text_Organisation.ReadOnly = True
            Me.button_FarmSelect.Enabled = True
        End If
        If Me.m_farm Is Nothing Then
            Me.text_Farm.Text = ""
            Me.text_Farm.ReadOnly = False
            ' The paddock lookup needs the farm's ID, so paddock selection stays disabled without
            ' one.
            Me.button_PaddockSelect.Enabled = False
        Else
            Me.text_Farm.Text = Me.m_farm.FarmName
            Me.text_Farm.ReadOnly = True
            Me.button_PaddockSelect.Enabled = True
        End If
        If Me.m_paddock Is Nothing Then
            Me.text_Paddock.Text = ""
            Me.text_Paddock.ReadOnly = False
        Else
            Me.text_Paddock.Text = Me.m_paddock.PaddockName
            Me.text_Paddock.ReadOnly = True
        End If
    End Sub
    
    ''' <summary>
    ''' Shows the list for the given explorer, loads the picked record into that same object, and
    ''' returns OK only when a different record was loaded successfully.
    ''' </summary>
    Private Function explorerSelection(ByVal explorer As Data.Explorer) As System.Windows.Forms.DialogResult
        '-----------------------------------------------------------------------------
        'Purpose:	This function allows the user to make selection
        '           from display list which is dependent on exploer passed
        '
        'Inputs:	The Explorer to use to determine selection 
        'Returns:   the result from the form
        '-----------------------------------------------------------------------------
        Dim selectionForm As frmListSelection
        Dim returnValue As System.Windows.Forms.DialogResult = Windows.Forms.DialogResult.Cancel
        ' The current ID is remembered so that re-picking the same record can be detected after
        ' the list closes.
        Dim selectionID As Long = explorer.ID

        selectionForm = New frmListSelection(explorer, explorer.ID, Nothing, False)
        With selectionForm
            returnValue = .ShowDialog(Me)
            If returnValue = Windows.Forms.DialogResult.OK Then
                'check that not re-selecting current field
                If .ID = selectionID Then
                    ' Returns Cancel for the same record, so callers keep the levels below it
                    ' rather than clearing them.
                    returnValue = Windows.Forms.DialogResult.Cancel
                ElseIf Not explorer.loadDetail(Data.EditModes.Edit, CLng(.ID)) Then
                    MsgBox("Error loading return ID (" & .ID & ") for " & explorer.NodeName & " - " & explorer.LastError)
                    ' Abort is not OK, so the caller leaves its fields unchanged.
                    returnValue = Windows.Forms.DialogResult.Abort
                End If
            End If
            ' Disposed only after its ID has been read.
            .Dispose()
        End With
        explorerSelection = returnValue
    End Function

    ''' <summary>
    ''' Returns True without saving when all three levels already exist. Otherwise it saves the
    ''' missing typed levels top-down in one transaction and returns whether they all saved.
    ''' </summary>
    Private Function createLocation() As Boolean
        '-----------------------------------------------------------------------------
        'Purpose:	This function takes the user input on form and 
        '           creates the record
        '
        'Returns	Boolean true if successful
        '           access through Explorer property 
        '-----------------------------------------------------------------------------
        Dim blankOrganisation As Boolean
        Dim blankFarm As Boolean
        Dim blankPaddock As Boolean
        Dim sqlTransaction As System.Data.SqlClient.SqlTransaction
        Dim transactionName As String = Nothing

        'check if any location data already exists
        If Not Me.m_organisation Is Nothing And _
           Not Me.m_farm Is Nothing And _
           Not Me.m_paddock Is Nothing Then Return True

        ' A level counts as blank only when it has no record and its text is blank; a bound record
        ' is never blank, whatever its text box shows.
        blankOrganisation = Me.createLocationBlank(Me.text_Organisation.Text, _
                                                Me.m_organisation)
        blankFarm = Me.createLocationBlank(Me.text_Farm.Text, _
                                        Me.m_farm)
        blankPaddock = Me.createLocationBlank(Me.text_Paddock.Text, _
                                            Me.m_paddock)

        'need one to plant
        If blankOrganisation And blankFarm And blankPaddock Then
            ' Reached when nothing is bound and all three text boxes are blank.
            MessageBox.Show("Error creating Location - at least a Trading Name must be entered", _
                            ApplicationTitle, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Return False
        End If
        If blankOrganisation Then
            ' An organisation is required. For example, a typed farm with no organisation stops
            ' here, because the farm needs a parent ID.
            MessageBox.Show("Error creating Location - a Trading Name must be entered", _
                            ApplicationTitle, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Return False
        End If
        If blankOrganisation And (Not blankFarm Or Not blankPaddock) Then
            MessageBox.Show("Error creating Location - Trading Name must not be blank if Farm or Paddock entered", _
                            ApplicationTitle, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Return False
        End If
        If blankFarm And Not blankPaddock Then
            ' For example, with an organisation set, the farm text blank and a paddock typed, the
            ' save is refused because the paddock would have no farm ID.
            MessageBox.Show("Error creating Location - Farm must not be blank  if Paddock entered", _
                            ApplicationTitle, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Return False
        End If

        'start the transaction
        sqlTransaction = Data.DataUtil.OpenTransaction(transactionName)
        ' If no transaction opens, the method returns before any level is created, so the form's
        ' fields are untouched.
        If sqlTransaction Is Nothing Then
            MessageBox.Show("Error creating transaction - " & transactionName, _
                            ApplicationTitle, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            Return False
        End If
        Dim success As Boolean = True
        ' These flags record which levels were missing before this call, so the Finally block can
        ' undo only the objects created here.
        Dim newOrganisation As Boolean = Me.m_organisation Is Nothing
        Dim newFarm As Boolean = Me.m_farm Is Nothing
        Dim newPaddock As Boolean = Me.m_paddock Is Nothing
        Try
            '------------------
            'create organisation
            '------------------
            If Me.m_organisation Is Nothing Then
                ' Add mode with ID 0 prepares a new record, which updateDetail inserts inside the
                ' transaction.
                Me.m_organisation = New Data.Organisation
                Me.m_organisation.loadDetail(Data.EditModes.Add, 0)
                Me.m_organisation.OrganisationName = text_Organisation.Text
                ' A failed save clears success; the later steps then skip themselves and the
                ' transaction is rolled back.
                If Not Me.m_organisation.updateDetail(sqlTransaction) Then
                    MessageBox.Show("Error creating Trading Name - " & Me.m_organisation.LastError, _
                                    ApplicationTitle, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                    'abort the transaction
                    success = False
                End If
            End If
            '------------------
            'create farm
            '------------------
            If success And Me.m_farm Is Nothing And Not Me.m_organisation Is Nothing Then
                ' A blank farm is skipped without error; the validation above has already refused
                ' a typed paddock in that case.
                If Not blankFarm Then
                    Me.m_farm = New Data.Farm(Data.Farm.KeyCols.OrganisationID, Me.m_organisation.ID)
                    Me.m_farm.loadDetail(Data.EditModes.Add, 0)
                    Me.m_farm.FarmName = Me.text_Farm.Text
                    ' The farm's contact takes the organisation name as its surname and is saved
                    ' first, so its ID can be stored on the farm before the farm itself is saved.
                    Me.m_farm.Contact.Surname = Me.m_organisation.OrganisationName
                    Me.m_farm.Contact.updateDetail(sqlTransaction)
                    Me.m_farm.ContactID = Me.m_farm.Contact.ID
                    If Not Me.m_farm.updateDetail(sqlTransaction) Then
                        MessageBox.Show("Error creating Farm - " & Me.m_farm.LastError, _
                                        ApplicationTitle, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                        'abort the transaction
                        success = False
                    End If
                End If
            End If
            '------------------
            'create paddock
            '------------------
            If success And Me.m_paddock Is Nothing And Not Me.m_farm Is Nothing Then
                If Not blankPaddock Then
                    ' Keyed to the farm saved above, or to the existing farm, inside the same
                    ' transaction.
                    Me.m_paddock = New Data.Paddock(Data.Paddock.KeyCols.FarmID, Me.m_farm.ID)
                    Me.m_paddock.loadDetail(Data.EditModes.Add, 0)
                    Me.m_paddock.PaddockName = Me.text_Paddock.Text
                    If Not Me.m_paddock.updateDetail(sqlTransaction) Then
                        MessageBox.Show("Error creating Paddock - " & Me.m_paddock.LastError, _
                                        ApplicationTitle, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                        'abort the transaction
                        success = False
                    End If
                End If
            End If
            '-----------------
            'commit
            '-----------------
            If success Then
                'commit the transactions
                sqlTransaction.Commit()
            Else
                ' The rollback discards any earlier levels already written in this transaction.
                sqlTransaction.Rollback()
            End If
            ' A Return inside Try still runs the Finally block before the method exits.
            Return success
        Catch ex As Exception
            MessageBox.Show("Error creating details - " & ex.Message, _
                            ApplicationTitle, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            ' Any exception, including one from a save or from Commit, rolls back the whole
            ' transaction and is reported as a failure.
            sqlTransaction.Rollback()
            success = False
        Finally
            If Not success Then
                ' Failure restores the form to its earlier state: newly created objects are
                ' dropped, and records that were already bound stay.
                If newOrganisation Then Me.m_organisation = Nothing
                If newFarm Then Me.m_farm = Nothing
                If newPaddock Then Me.m_paddock = Nothing
            End If
            ' The transaction is closed on every path out of the Try.
            Data.DataUtil.CloseTransaction(sqlTransaction)
        End Try
        ' Reached only after the Catch block, because the Try always returns.
        Return False
    End Function

    ''' <summary>
    ''' Lets createLocation treat a level as present when it has either a bound record or typed
    ''' text.
    ''' </summary>
    Private Function createLocationBlank(ByVal Value As String, _
                                         ByVal Explorer As Data.Explorer) As Boolean
        '-----------------------------------------------------------------------------
        'Purpose:	This function is Private and used only by this class.
        '           It is used to determine if specified value is blank
        '           if explorer not defined
        '
        'Inputs:	Value - to test if blank
        '           Explorer - to test is defined
        '-----------------------------------------------------------------------------
        'check parameters
        If Not Explorer Is Nothing Then Return False
        ' Reached only when no record is bound, so the typed text alone decides the result.
        Return Data.DataUtil.isBlank(Value)
    End Function
End Class
