''' <summary>
''' Reads a user-chosen CSV file and turns it into organisation, farm, paddock and contact records
''' through a two-page wizard. Each line is split on commas outside double quotes. Three-field lines
''' build a trading name → farm → paddock hierarchy in nested dictionaries, and longer lines are
''' kept as contact rows. loadImport must run first: it parses the file and fills the contact grid,
''' where the user maps columns to contact fields through a header context menu. Leaving that page
''' builds a checkable tree and resolves each farm's contact; finishing the last page writes the
''' checked nodes top-down, so that each parent's new ID is set before its children are written.
''' </summary>
Public Class frmTradingNameImport
#Region "Constant"
    ''' <summary>
    ''' Registry section and key under which GetSetting and SaveSetting keep the folder of the last
    ''' imported file.
    ''' </summary>
    Private Const CONST_SYSTEM As String = "System"
    Private Const CONST_TRADING_NAME_IMPORT_PATH As String = "TradingNameImportPath"
    ''' <summary>
    ''' Header text of a contact column that has no field assigned; reset operations write this text
    ''' back.
    ''' </summary>
    Private Const CONST_UNKNOWN As String = "Unknown"
    Private Const CONST_COLUMN As String = "Column"
#End Region
    ''' <summary>
    ''' Image indexes for tree nodes, passed as both image and selected image; the values 0, 1 and 2
    ''' index into the tree's image list.
    ''' </summary>
    Private Enum EnumTrvImportItemImageIndex
        TRADING_NAME
        FARM
        PADDOCK
    End Enum
    ''' <summary>
    ''' One distinct trading name from the file, with its farms keyed by farm name; m_id stays -1
    ''' until doImportTradingName writes the organisation, and doImportFarm then reads it as the
    ''' OrganisationID.
    ''' </summary>
    Private Class TradingNameData
        Public m_strTradingName As String
        Public m_dictFarms As Dictionary(Of String, FarmData)
        Public m_id As Integer

        Public Sub New(ByVal strTradingName As String)
            m_strTradingName = strTradingName
            m_dictFarms = New Dictionary(Of String, FarmData)
            m_id = -1
        End Sub
    End Class

    ''' <summary>
    ''' m_contact is filled by populateTree when the tree is built, and m_id is set once the farm
    ''' record is written so its paddocks can reference it.
    ''' </summary>
    Private Class FarmData
        Public m_strFarmName As String
        Public m_dictPaddocks As Dictionary(Of String, PaddockData)
        Public m_contact As ContactData
        Public m_id As Integer

        Public Sub New(ByVal strFarmName As String)
            m_strFarmName = strFarmName
            m_dictPaddocks = New Dictionary(Of String, PaddockData)
            m_id = -1
        End Sub
    End Class

    ''' <summary>
    ''' Leaf of the hierarchy; m_id is -1 until the paddock is written.
    ''' </summary>
    Private Class PaddockData
        Public m_strPaddockName As String
        Public m_id As Integer

        Public Sub New(ByVal strPaddockName As String)
            m_strPaddockName = strPaddockName
            m_id = -1
        End Sub
    End Class
    ''' <summary>
    ''' Contact values taken from one grid row, keyed by the Tag of the menu item mapped to each
    ''' column; each property reads the key matching its own name and yields "" when absent, so
    ''' unmapped fields and blank cells both import as empty strings.
    ''' </summary>
    Private Class ContactData
        Private m_dictFields As Dictionary(Of String, String)
        Private m_id As Integer
        ''' <summary>
        ''' Grid row index the contact was read from; getImportContactId uses it as the identity, so
        ''' farms resolved to the same row share one contact record.
        ''' </summary>
        Private m_RowID As Integer
        Public Sub New(ByVal nRowIndex As Integer)
            m_RowID = nRowIndex
            m_dictFields = New Dictionary(Of String, String)
            m_id = -1
        End Sub
        Public Property RowID() As Integer
            Get
                Return m_RowID
            End Get
            Set(ByVal value As Integer)
                m_RowID = value
            End Set
        End Property
        Public Property ID() As Integer
            Get
                Return m_id
            End Get
            Set(ByVal value As Integer)
                m_id = value
            End Set
        End Property
        Public ReadOnly Property Surname() As String
            Get
                If m_dictFields.Keys.Contains("Surname") Then
                    Return m_dictFields.Item("Surname")
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property FirstName() As String
            Get
                If m_dictFields.Keys.Contains("FirstName") Then
                    Return m_dictFields.Item("FirstName")
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property Company() As String
            Get
                If m_dictFields.Keys.Contains("Company") Then
                    Return m_dictFields.Item("Company")
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property Address() As String
            Get
                If m_dictFields.Keys.Contains("Address") Then
                    Return m_dictFields.Item("Address")
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property City() As String
            Get
                If m_dictFields.Keys.Contains("City") Then
                    Return m_dictFields.Item("City")
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property State() As String
            Get
                If m_dictFields.Keys.Contains("State") Then
                    Return m_dictFields.Item("State")
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property Postcode() As String
            Get
                If m_dictFields.Keys.Contains("Postcode") Then
                    Return m_dictFields.Item("Postcode")
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property Country() As String
            Get
                If m_dictFields.Keys.Contains("Country") Then
                    Return m_dictFields.Item("Country")
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property PhoneWork() As String
            Get
                If m_dictFields.Keys.Contains("PhoneWork") Then
                    Return m_dictFields.Item("PhoneWork")
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property PhoneHome() As String
            Get
                If m_dictFields.Keys.Contains("PhoneHome") Then
                    Return m_dictFields.Item("PhoneHome")
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property PhoneMobile() As String
            Get
                If m_dictFields.Keys.Contains("PhoneMobile") Then
                    Return m_dictFields.Item("PhoneMobile")
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property Fax() As String
            Get
                If m_dictFields.Keys.Contains("Fax") Then
                    Return m_dictFields.Item("Fax")
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property Email() As String
            Get
                If m_dictFields.Keys.Contains("Email") Then
                    Return m_dictFields.Item("Email")
                End If
                Return ""
            End Get
        End Property
        Public ReadOnly Property Branch() As String
            Get
                If m_dictFields.Keys.Contains("Branch") Then
                    Return m_dictFields.Item("Branch")
                End If
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' Nothing or empty keys and values are ignored, so a blank cell leaves the field absent; a
        ''' repeated key replaces the earlier value.
        ''' </summary>
        Public Sub addField(ByVal strKey As String, ByVal strValue As String)
            If strKey IsNot Nothing AndAlso strKey.Length > 0 AndAlso strValue IsNot Nothing AndAlso strValue.Length > 0 Then
                If m_dictFields.Keys.Contains(strKey) Then
                    m_dictFields.Item(strKey) = strValue
                Else
                    m_dictFields.Add(strKey, strValue)
                End If
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Trading names keyed by their exact text, so names differing only in case or spacing become
    ''' separate entries.
    ''' </summary>
    Private m_dictTradingNames As New Dictionary(Of String, TradingNameData)
    ''' <summary>
    ''' Contact rows from the file, each already padded to m_nContactItemCounter items; cell 0 is a
    ''' trading name and cell 1 a farm name used for matching.
    ''' </summary>
    Private m_hsContactData As New HashSet(Of List(Of String))
    ''' <summary>
    ''' Field count of contact rows, fixed by the first line with more than three fields; 0 means no
    ''' contact line has been seen.
    ''' </summary>
    Private m_nContactItemCounter As Integer = 0
    ''' <summary>
    ''' Maps grid row index to the contact ID already written during this import.
    ''' </summary>
    Private m_dictContactDataImported As New Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' Merges a trading name, farm, paddock line into the hierarchy, reusing existing entries at
    ''' each level; "Acme,North,P1" then "Acme,North,P2" gives one trading name, one farm and two
    ''' paddocks.
    ''' </summary>
    Private Sub addTradingName(ByVal ltItem As List(Of String))
        If ltItem.Count <> 3 Then Return

        Dim strTradingName As String
        Dim tradingName As TradingNameData
        Dim strFarmName As String
        Dim farm As FarmData
        Dim strPaddockName As String
        Dim paddock As PaddockData

        strTradingName = ltItem.Item(0)
        If m_dictTradingNames.Keys.Contains(strTradingName) Then
            tradingName = m_dictTradingNames.Item(strTradingName)
        Else
            tradingName = New TradingNameData(strTradingName)
            m_dictTradingNames.Add(strTradingName, tradingName)
        End If
        With tradingName
            strFarmName = ltItem.Item(1)
            If .m_dictFarms.Keys.Contains(strFarmName) Then
                farm = .m_dictFarms.Item(strFarmName)
            Else
                farm = New FarmData(strFarmName)
                .m_dictFarms.Add(strFarmName, farm)
            End If
            With farm
                strPaddockName = ltItem.Item(2)
                ' An empty third field registers the farm without any paddock, e.g. "Acme,North,"
                ' adds farm North only.
                If strPaddockName.Length > 0 Then
                    If .m_dictPaddocks.Keys.Contains(strPaddockName) Then
                        paddock = .m_dictPaddocks.Item(strPaddockName)
                    Else
                        paddock = New PaddockData(strPaddockName)
                        .m_dictPaddocks.Add(strPaddockName, paddock)
                    End If
                End If
            End With
        End With
    End Sub
    ''' <summary>
    ''' Rows whose width differs from the established contact width are dropped.
    ''' </summary>
    Private Sub addContactData(ByVal ltItem As List(Of String))
        If ltItem.Count <> m_nContactItemCounter Then Return

        If Not m_hsContactData.Contains(ltItem) Then
            m_hsContactData.Add(ltItem)
        End If
    End Sub
    ''' <summary>
    ''' Splits one line and routes it; returns False for empty lines, lines with fewer than three
    ''' fields and contact lines of the wrong width. Example: Acme,"Smith, J",x gives Acme / Smith,
    ''' J / x.
    ''' </summary>
    Private Function parseLine(ByVal str As String) As Boolean
        If str Is Nothing OrElse str.Length = 0 Then Return False

        Dim ltItem As New List(Of String)
        Dim bIsInQuote As Boolean = False
        Dim strTemp As String = ""
        For Each ch As Char In str
            ' Quote characters toggle quoted mode and are dropped from the value, so commas inside
            ' quotes stay in the field and a doubled quote vanishes.
            If ch = Chr(34) Then
                bIsInQuote = Not bIsInQuote
            ElseIf ch = Chr(44) And Not bIsInQuote Then
                ltItem.Add(strTemp)
                strTemp = ""
            Else
                strTemp &= CStr(ch)
            End If
        Next
        'must add last item in
        ltItem.Add(strTemp)
        ' Exactly three fields means hierarchy data; more than three means a contact row.
        If ltItem.Count >= 3 Then
            If ltItem.Count = 3 Then
                addTradingName(ltItem)
            Else
                ' The first contact line fixes the width for all later ones.
                If m_nContactItemCounter = 0 Then
                    m_nContactItemCounter = ltItem.Count
                End If
                ' A line one field short is padded with an empty last field; with width 6, a
                ' 5-field line becomes 6 and is kept, while a 4- or 7-field line is rejected.
                If m_nContactItemCounter - ltItem.Count = 1 Then
                    ltItem.Add("")
                End If
                If ltItem.Count = m_nContactItemCounter Then
                    addContactData(ltItem)
                Else
                    Return False
                End If
            End If
        Else
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Asks for a CSV file, parses every line, then fills the contact grid; returns False if the
    ''' dialog is cancelled, the file cannot be read, or either the contact or the hierarchy data is
    ''' empty.
    ''' </summary>
    Public Function loadImport() As Boolean
        Dim ofd As New OpenFileDialog
        With ofd
            .Multiselect = False
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".csv"
            .Filter = "Comma Delimited Format|*.csv"
            .FilterIndex = 1
            ' Starts in the last used import folder, falling back to the user's Documents folder.
            .InitialDirectory = GetSetting(ApplicationTitle(), CONST_SYSTEM, CONST_TRADING_NAME_IMPORT_PATH, Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            .RestoreDirectory = True
            .ShowReadOnly = False
            .ShowHelp = False
            .Title = "SoilMate TradingName file selection"
        End With
        If ofd.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Return False
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim strFileName As String = ofd.FileName
        SaveSetting(ApplicationTitle(), CONST_SYSTEM, CONST_TRADING_NAME_IMPORT_PATH, IO.Path.GetDirectoryName(strFileName))
        ofd.Dispose()
        Dim sr As IO.StreamReader = Nothing
        Try
            sr = New IO.StreamReader(strFileName)
            If sr IsNot Nothing Then
                Dim strLine As String
                strLine = sr.ReadLine()
                While strLine IsNot Nothing
                    'parse strLine
                    parseLine(strLine)
                    strLine = sr.ReadLine()
                End While
            End If
            'populate wpDefineContactFormat
            If Not initWizardPageDefineContactFormat() Then
                MessageBox.Show("Contact data is missing or invalid!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If m_dictTradingNames.Count = 0 Then
                MessageBox.Show("Import data is missing or invalid!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            MsgBox("Error reconstituting TradingName Details - " & ex.Message, MsgBoxStyle.Exclamation)
            Return False
        Finally
            If sr IsNot Nothing Then
                sr.Close()
                sr = Nothing
            End If
        End Try
        Cursor.Current = Cursors.Default
        Return True
    End Function
    ''' <summary>
    ''' Builds the contact grid with one column per contact field and one row per contact line;
    ''' returns False if no contact line was parsed.
    ''' </summary>
    Private Function initWizardPageDefineContactFormat() As Boolean
        If m_nContactItemCounter > 0 Then
            With dgvContact
                ' The first two columns hold the trading name and farm used for matching and stay
                ' hidden; the third is preassigned to the surname field via miSurname's text and
                ' tag.
                .Columns.Add(CONST_COLUMN & "1", "Trading Name")
                .Columns(0).Visible = False
                .Columns.Add(CONST_COLUMN & "2", "Farm")
                .Columns(1).Visible = False
                .Columns.Add(CONST_COLUMN & "2", miSurname.Text)
                .Columns(2).Tag = miSurname.Tag
                Dim i As Integer
                ' Adds the remaining unmapped columns; with width 6 this loop adds columns 4 to 6,
                ' giving six columns in all, matching the cell count per row.
                For i = 4 To m_nContactItemCounter
                    .Columns.Add(CONST_COLUMN & i.ToString, CONST_UNKNOWN)
                Next
                ' Column header selection mode cannot be set while any column sorts automatically,
                ' and a header click must select the column rather than sort it.
                For Each col As DataGridViewColumn In .Columns
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                Next
            End With
            If m_hsContactData.Count > 0 Then
                For Each ltContact As List(Of String) In m_hsContactData
                    Dim row As New DataGridViewRow
                    ' Cells are added in file order, so cell index equals column index as
                    ' getContact(row) expects.
                    For i As Integer = 0 To m_nContactItemCounter - 1
                        Dim cell As New DataGridViewTextBoxCell
                        cell.Value = ltContact.Item(i)
                        row.Cells.Add(cell)
                    Next
                    dgvContact.Rows.Add(row)
                Next
            Else
                Return False
            End If
            dgvContact.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
        Else
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Rebuilds the selection tree from scratch on every call, so earlier check states are
    ''' discarded and every node starts checked.
    ''' </summary>
    Private Function initWizardPageSelectItem() As Boolean
        If m_dictTradingNames.Count > 0 Then
            trvImportItem.Nodes.Clear()
            For Each data As TradingNameData In m_dictTradingNames.Values()
                populateTree(data)
            Next
        Else
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Requires the surname field to be mapped to a column, then builds the tree, which resolves
    ''' farm contacts using the column mapping chosen at that moment.
    ''' </summary>
    Private Function validateeWizardPageDefineContactFormat() As Boolean
        If Not miSurname.Checked Then
            MessageBox.Show("<" & miSurname.Text & "> field is mandatory!" & vbCrLf & "Please click the column header and redefine the field.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        initWizardPageSelectItem()
        Return True
    End Function
    ''' <summary>
    ''' Runs the import when any trading name is checked and returns True whatever doImport reports;
    ''' with nothing checked it warns and keeps the page open.
    ''' </summary>
    Private Function validateeWizardPageSelectItem() As Boolean
        For Each nodeTradingName As TreeNode In trvImportItem.Nodes
            If nodeTradingName.Checked Then
                doImport()
                Return True
            End If
        Next
        MessageBox.Show("No item selected to Import!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return False
    End Function
    ''' <summary>
    ''' Dispatches to the check for the current page; any other page cancels navigation.
    ''' </summary>
    Private Function validateWizardPage() As Boolean
        If wzdTradingNameImport.SelectedPage Is wpDefineContactFormat Then
            Return validateeWizardPageDefineContactFormat()
        ElseIf wzdTradingNameImport.SelectedPage Is wpSelectItem Then
            Return validateeWizardPageSelectItem()
        End If
        Return False
    End Function
    ''' <summary>
    ''' A failed check cancels the move to the next page.
    ''' </summary>
    Private Sub wzdTradingNameImport_NextButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wzdTradingNameImport.NextButtonClick
        If Not validateWizardPage() Then
            e.Cancel = True
        Else
            'initialise next wizard page
        End If
    End Sub

    ''' <summary>
    ''' The form closes only after the current page's check succeeds.
    ''' </summary>
    Private Sub wzdTradingNameImport_FinishButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wzdTradingNameImport.FinishButtonClick
        If Not validateWizardPage() Then
            e.Cancel = True
        Else
            Me.Close()
        End If
    End Sub

    Private Sub frmTradingNameImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = My.Resources.SoilMate
    End Sub

    ''' <summary>
    ''' Selects the clicked column so the context menu's choice applies to it.
    ''' </summary>
    Private Sub dgvContact_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvContact.ColumnHeaderMouseClick
        dgvContact.Columns.Item(e.ColumnIndex).Selected = True
        cmsContact.Show(Cursor.Position)
    End Sub

    ''' <summary>
    ''' Menu items without a Tag are the reset commands; items with a Tag name a contact field to
    ''' assign to the selected column.
    ''' </summary>
    Private Sub cmsContact_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsContact.ItemClicked
        If e.ClickedItem.Tag Is Nothing OrElse e.ClickedItem.Tag.ToString.Length = 0 Then
            If e.ClickedItem Is miReset Then
                If dgvContact.SelectedColumns.Count = 1 Then
                    resetGridHeader(dgvContact.SelectedColumns(0).HeaderText)
                End If
            ElseIf e.ClickedItem Is miResetAll Then
                resetAllGridHeader()
            End If
        Else
            updateGridHeader(e.ClickedItem)
        End If
    End Sub

    ''' <summary>
    ''' Checking a node also checks all its ancestors, and unchecking it unchecks all its
    ''' descendants, so a checked node always has checked parents.
    ''' </summary>
    Private Sub trvImportItem_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvImportItem.AfterCheck
        If e.Node.Checked Then
            checkParentTree(e.Node)
        Else
            checkSubTree(e.Node)
        End If
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        checkAllTree(True)
    End Sub

    Private Sub btnUnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnselectAll.Click
        checkAllTree(False)
    End Sub

    ''' <summary>
    ''' Clears the first column showing this header text back to unknown, then unchecks the menu
    ''' item with the same text so that field can be assigned again.
    ''' </summary>
    Private Sub resetGridHeader(ByVal strHeaderText As String)
        For Each col As DataGridViewColumn In dgvContact.Columns
            With col
                If .HeaderText = strHeaderText Then
                    .HeaderText = CONST_UNKNOWN
                    .Tag = Nothing
                    Exit For
                End If
            End With
        Next
        For Each mi As ToolStripItem In cmsContact.Items
            With mi
                If TypeOf mi Is ToolStripMenuItem AndAlso .Text = strHeaderText Then
                    CType(mi, ToolStripMenuItem).Checked = False
                    Exit For
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Only visible columns are reset, so the hidden trading name and farm columns keep their
    ''' headers.
    ''' </summary>
    Private Sub resetAllGridHeader()
        For Each col As DataGridViewColumn In dgvContact.Columns
            With col
                If .Visible Then
                    .HeaderText = CONST_UNKNOWN
                    .Tag = Nothing
                End If
            End With
        Next
        ' Unchecks only field items, those with a Tag, leaving the reset commands untouched.
        For Each mi As ToolStripItem In cmsContact.Items
            If TypeOf mi Is ToolStripMenuItem AndAlso mi.Tag IsNot Nothing AndAlso mi.Tag.ToString.Length > 0 Then
                CType(mi, ToolStripMenuItem).Checked = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Assigns a field to the single selected column, first releasing the field it currently shows;
    ''' a checked menu item marks a field that is in use.
    ''' </summary>
    Private Sub setSelectedGridHeader(ByVal mi As ToolStripMenuItem)
        If dgvContact.SelectedColumns.Count = 1 Then
            With dgvContact.SelectedColumns(0)
                If .HeaderText IsNot CONST_UNKNOWN Then
                    resetGridHeader(.HeaderText)
                End If
                .HeaderText = mi.Text
                .Tag = mi.Tag
            End With
            mi.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' If the field is already on another column it is cleared there first, so each field maps to
    ''' at most one column.
    ''' </summary>
    Private Sub updateGridHeader(ByVal mi As ToolStripMenuItem)
        If mi.Checked Then
            resetGridHeader(mi.Text)
        End If
        setSelectedGridHeader(mi)
    End Sub
    ''' <summary>
    ''' Copies the cells of visible, mapped columns into a ContactData, using the column Tag as the
    ''' field key.
    ''' </summary>
    Private Function getContact(ByVal row As DataGridViewRow) As ContactData
        Dim contactData As New ContactData(row.Index)
        For Each cell As DataGridViewCell In row.Cells
            Dim col As DataGridViewColumn = dgvContact.Columns(cell.ColumnIndex)
            With col
                If .Visible AndAlso (.Tag IsNot Nothing) AndAlso (.Tag.ToString.Length > 0) Then
                    contactData.addField(.Tag, cell.Value.ToString)
                End If
            End With
        Next
        Return contactData
    End Function
    ''' <summary>
    ''' Picks the most specific contact row: empty trading name scores 1, matching trading name with
    ''' empty farm scores 2, and both matching scores 3; among rows of equal score the last wins.
    ''' With rows ("", ""), ("Acme", "") and ("Acme", "North"), Acme/North gets the third row,
    ''' Acme/South the second and Other/X the first.
    ''' </summary>
    Private Function getContact(ByVal strTradingName As String, ByVal strFarmName As String) As ContactData
        Dim contactData As ContactData = Nothing
        Dim sBestMatch As Short = 0
        For Each row As DataGridViewRow In dgvContact.Rows
            If sBestMatch <= 1 AndAlso (row.Cells(0).Value.ToString.Length = 0) Then
                contactData = getContact(row)
                sBestMatch = 1
            ElseIf sBestMatch <= 2 AndAlso (row.Cells(0).Value.ToString = strTradingName) AndAlso (row.Cells(1).Value.ToString.Length = 0) Then
                contactData = getContact(row)
                sBestMatch = 2
            ElseIf sBestMatch <= 3 AndAlso (row.Cells(0).Value.ToString = strTradingName) AndAlso (row.Cells(1).Value.ToString = strFarmName) Then
                contactData = getContact(row)
                sBestMatch = 3
            End If
        Next
        ' Without any match, the first grid row is used.
        If contactData Is Nothing Then
            contactData = getContact(dgvContact.Rows(0))
        End If
        Return contactData
    End Function
    ''' <summary>
    ''' Gives "First, Surname", or the surname alone when no first name is mapped.
    ''' </summary>
    Private Function getContactName(ByVal contactData As ContactData) As String
        With contactData
            If .FirstName IsNot Nothing AndAlso .FirstName.Length > 0 Then
                Return .FirstName & ", " & .Surname
            End If
            Return .Surname
        End With
    End Function
    ''' <summary>
    ''' Adds a checked trading name node tagged with its data and recursively adds its farms and
    ''' paddocks; each node's Tag carries the data object that the import methods later cast back.
    ''' </summary>
    Private Sub populateTree(ByVal data As TradingNameData)
        Dim tnTradingName As TreeNode = trvImportItem.Nodes.Add(data.GetType().Name, data.m_strTradingName, EnumTrvImportItemImageIndex.TRADING_NAME, EnumTrvImportItemImageIndex.TRADING_NAME)
        With tnTradingName
            .Checked = True
            .Tag = data
        End With
        For Each farm As FarmData In data.m_dictFarms.Values
            populateTree(farm, tnTradingName)
        Next
        trvImportItem.ExpandAll()
    End Sub
    Private Sub populateTree(ByVal data As FarmData, ByVal nodeParent As TreeNode)
        ' Resolves and stores the farm's contact here, so the tree must be built before doImport
        ' runs.
        data.m_contact = getContact(nodeParent.Text, data.m_strFarmName)
        Dim strFarmName As String = data.m_strFarmName & " (Contact Details: " & getContactName(data.m_contact) & ")"
        Dim tnFarm As TreeNode = nodeParent.Nodes.Add(data.GetType().Name, strFarmName, EnumTrvImportItemImageIndex.FARM, EnumTrvImportItemImageIndex.FARM)
        With tnFarm
            .Checked = True
            .Tag = data
        End With
        For Each paddock As PaddockData In data.m_dictPaddocks.Values
            populateTree(paddock, tnFarm)
        Next
    End Sub
    Private Sub populateTree(ByVal data As PaddockData, ByVal nodeParent As TreeNode)
        Dim tnPaddock As TreeNode = nodeParent.Nodes.Add(data.GetType().Name, data.m_strPaddockName, EnumTrvImportItemImageIndex.PADDOCK, EnumTrvImportItemImageIndex.PADDOCK)
        With tnPaddock
            .Checked = True
            .Tag = data
        End With
    End Sub
    ''' <summary>
    ''' Walks up the ancestors, copying this node's checked state to each parent in turn.
    ''' </summary>
    Private Sub checkParentTree(ByRef node As TreeNode)
        If node.Parent IsNot Nothing Then
            node.Parent.Checked = node.Checked
            checkParentTree(node.Parent)
        End If
    End Sub
    ''' <summary>
    ''' Copies the node's checked state to every descendant, depth first.
    ''' </summary>
    Private Sub checkSubTree(ByRef node As TreeNode)
        For Each nodeChild As TreeNode In node.Nodes
            nodeChild.Checked = node.Checked
            checkSubTree(nodeChild)
        Next
    End Sub
    ''' <summary>
    ''' Sets the trading name and farm levels directly and relies on checkSubTree for the paddocks.
    ''' </summary>
    Private Sub checkAllTree(ByVal bChecked As Boolean)
        For Each nodeTradingName As TreeNode In trvImportItem.Nodes
            With nodeTradingName
                .Checked = bChecked
                For Each nodeFarm As TreeNode In .Nodes
                    nodeFarm.Checked = bChecked
                    checkSubTree(nodeFarm)
                Next
            End With
        Next
    End Sub
    ''' <summary>
    ''' Writes a contact record once per grid row and returns its ID; a later farm resolved to the
    ''' same row reuses the cached ID. On failure it returns -1 and caches nothing.
    ''' </summary>
    Private Function getImportContactId(ByVal contactData As ContactData) As Integer
        If m_dictContactDataImported.Keys.Contains(contactData.RowID) Then
            Return m_dictContactDataImported.Item(contactData.RowID)
        End If
        Dim contact As New Data.Contact
        ' The contact is loaded in add mode with ID 0 before its fields are set.
        contact.loadDetail(Data.EditModes.Add, 0)
        With contact
            .Surname = contactData.Surname
            .FirstName = contactData.FirstName
            .Company = contactData.Company
            .Branch = contactData.Branch
            .Address = contactData.Address
            .City = contactData.City
            .State = contactData.State
            .Postcode = contactData.Postcode
            .Country = contactData.Country
            .PhoneHome = contactData.PhoneHome
            .PhoneMobile = contactData.PhoneMobile
            .PhoneWork = contactData.PhoneWork
            .Fax = contactData.Fax
            .Email = contactData.Email

            If Not .updateDetail(Nothing) Then
                MessageBox.Show("Importing Contact """ & getContactName(contactData) & """ failed!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return -1
            Else
                contactData.ID = .ID
                m_dictContactDataImported.Add(contactData.RowID, .ID)
                Return .ID
            End If
        End With
    End Function
    ''' <summary>
    ''' Imports every checked trading name and shows the success message only if every step reported
    ''' success.
    ''' </summary>
    Private Function doImport() As Boolean
        Dim bDone As Boolean = True
        For Each node As TreeNode In trvImportItem.Nodes
            If node.Checked Then
                ' And, not AndAlso, so the remaining trading names are still imported after one
                ' fails.
                bDone = bDone And doImportTradingName(node)
            End If
        Next
        If bDone Then
            MessageBox.Show("Importing succeed.", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return bDone
    End Function
    ''' <summary>
    ''' Writes the organisation first because its new ID is stored in m_id and read by each farm; if
    ''' the write fails, none of its farms are attempted.
    ''' </summary>
    Private Function doImportTradingName(ByVal tradingNameNode As TreeNode) As Boolean
        Dim bDone As Boolean = True
        Dim tradingName As TradingNameData = CType(tradingNameNode.Tag, TradingNameData)
        Dim organisation As New Data.Organisation()
        With organisation
            .loadDetail(Data.EditModes.Add, 0)
            .OrganisationName = tradingName.m_strTradingName
            If .updateDetail(Nothing) Then
                tradingName.m_id = .ID
                For Each node As TreeNode In tradingNameNode.Nodes
                    If node.Checked Then
                        bDone = bDone And doImportFarm(node)
                    End If
                Next
            Else
                MessageBox.Show("Importing Trading Name """ & tradingName.m_strTradingName & """ failed!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End With
        Return bDone
    End Function
    Private Function doImportFarm(ByVal farmNode As TreeNode) As Boolean
        Dim bDone As Boolean = True
        Dim farmData As FarmData = CType(farmNode.Tag, FarmData)
        Dim farm As New Data.Farm(Data.Farm.KeyCols.OrganisationID, 0)
        With farm
            .loadDetail(Data.EditModes.Add, 0)
            ' The parent's organisation has just been written, so its m_id is set at this point.
            .OrganisationID = CType(farmNode.Parent.Tag, TradingNameData).m_id
            Dim nContactId As Integer = getImportContactId(farmData.m_contact)
            ' A failed contact write gives -1, which skips this farm and its paddocks while
            ' leaving the result True.
            If nContactId > 0 Then
                .Contact.loadDetail(Data.EditModes.Edit, nContactId)
                .ContactID = nContactId
                .FarmName = farmData.m_strFarmName
                If .updateDetail(Nothing) Then
                    ' Stores the farm ID so doImportPaddock can link each paddock to this farm.
                    farmData.m_id = .ID
                    For Each node As TreeNode In farmNode.Nodes
                        If node.Checked Then
                            bDone = bDone And doImportPaddock(node)
                        End If
                    Next
                Else
                    MessageBox.Show("Importing Farm """ & farmData.m_strFarmName & """ failed!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
        End With
        Return bDone
    End Function
    ''' <summary>
    ''' Creates a paddock keyed to the parent farm's stored ID; returns False with a message if the
    ''' write fails.
    ''' </summary>
    Private Function doImportPaddock(ByVal paddockNode As TreeNode) As Boolean
        Dim paddockData As PaddockData = CType(paddockNode.Tag, PaddockData)
        Dim paddock As New Data.Paddock(Data.Paddock.KeyCols.FarmID, CType(paddockNode.Parent.Tag, FarmData).m_id)
        With paddock
            .loadDetail(Data.EditModes.Add, 0)
            .PaddockName = paddockData.m_strPaddockName
            If Not .updateDetail(Nothing) Then
                paddockData.m_id = .ID
                MessageBox.Show("Importing Paddock """ & paddockData.m_strPaddockName & """ failed!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End With
        Return True
    End Function
End Class
