' A modal picker that fills a C1 combo with test types, paddocks or evaluations, depending on the
' search type passed to the constructor. Load fills the list, then preselects either the ID the
' caller set in ReturnID or the value saved from the last use. Confirming puts the selected value
' in ReturnID, saves it as the new last selection, and closes the form with OK. Clear returns "0"
' with OK, and Cancel returns Cancel.
Imports C1.Win.C1List
Partial Public Class frmSearch

    Enum SearchTypes
        Product = 1
        Paddock = 2
        Evaluation = 3
        Parent = 4
    End Enum

    ''' <summary>
    ''' Holds the SearchTypes values 1 to 4, compared as plain integers throughout; Load fills the
    ''' list only for 1 to 3.
    ''' </summary>
    Private m_SearchType As Integer 'var to determine which table to query
    Private m_productCode As String = ""
    ''' <summary>
    ''' Product search filters test types by this lab ID.
    ''' </summary>
    Private m_labID As Integer? = Nothing
    Private m_PaddockID As Integer
    Private m_favouritesOnly As Boolean = False
    Private _smDB As New Linq.SoilMate_LinqDataContext(g_connectionString)
    ''' <summary>
    ''' Doubles as input and output: a caller may preset it before Load to preselect an item, and it
    ''' holds the chosen value as a string on OK.
    ''' </summary>
    Private m_returnID As String = ""
    Private m_loadCtr As Integer = 0

    Public ReadOnly Property SearchType() As Integer
        Get
            Return m_SearchType
        End Get
    End Property

    Public Property ReturnID() As String
        Get
            Return m_returnID
        End Get
        Set(ByVal value As String)
            m_returnID = value
        End Set
    End Property

    Public Sub New(ByVal pSearchType As Integer, ByVal pPaddockID As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_SearchType = pSearchType
        m_PaddockID = pPaddockID
        Dim _ltp = (From x In _smDB.LabTestPreloggeds _
                   Where x.PaddockSection.ManagementZone.PaddockID = pPaddockID _
                   Order By x.Barcode _
                   Select x.Barcode, x.Description).ToList
    End Sub

    Public Sub New(ByVal pSearchType As Integer, Optional ByVal pLabID As Integer? = Nothing, Optional ByVal pProductCode As String = "", Optional ByVal pFavouritesOnly As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_SearchType = pSearchType
        m_productCode = pProductCode
        m_labID = pLabID
        m_favouritesOnly = pFavouritesOnly
    End Sub

    Private Sub frmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Select Case m_SearchType
            Case 1
                'test types
                lblSearch.Text = "Product Search "
                ' The anonymous type's member order sets the grid columns, so columns 0 and 1
                ' (TestTypeID and ProductDescription) are hidden, leaving Code at width 85 and
                ' Name at width 325.
                Dim _tt = (From x In _smDB.TestTypes _
                           Where x.LabID = m_labID And x.Active = True _
                           Order By x.Code _
                           Select x.TestTypeID, ProductDescription = x.Code & " [" & x.Name & "]", x.Code, x.Name).ToList
                cboSearch.DataSource = _tt
                cboSearch.DisplayMember = "ProductDescription"
                cboSearch.ValueMember = "TestTypeID"
                cboSearch.Splits(0).DisplayColumns(0).Visible = False
                cboSearch.Splits(0).DisplayColumns(1).Visible = False
                cboSearch.Splits(0).DisplayColumns(2).Width = 85

                cboSearch.Splits(0).DisplayColumns(3).Width = 325

                cboSearch.InsertItem("[None]", 0)

                btnXClear.Enabled = False

            Case 2
                'paddock
                lblSearch.Text = "Paddock Search "
                Dim _p = From x In _smDB.Paddocks Order By x.PaddockName
                ' The anonymous type's column 1 is PaddockDtl, so that is the column widened
                ' below.
                Dim _pX = (From x In _p Select x.PaddockID, PaddockDtl = String.Concat(x.PaddockName, " [", x.Farm.Organisation.OrganisationName, " - ", x.Farm.FarmName, "]")).ToList
                cboSearch.DataSource = _pX
                cboSearch.DisplayMember = "PaddockDtl"
                cboSearch.ValueMember = "PaddockID"
                cboSearch.Splits(0).DisplayColumns(1).Width = 370
                cboSearch.InsertItem("[None]", 0)
                btnXClear.Enabled = False

            Case 3 'evals
                ' Setting Checked here raises CheckedChanged, which updates m_favouritesOnly and
                ' lists the evaluations before the listEvals call below.
                chkFav.Checked = GetSettingBoolean(ApplicationTitle(), Me.Name, "Favourite", False)
                lblSearch.Text = "Evaluation Search "
                chkFav.Visible = True
                btnXClear.Enabled = True
                listEvals()
            
        End Select

        'Restore last selection
        If IsNumeric(m_returnID) Then
            ' A preset of zero counts as no preset, so the saved last selection replaces it. For
            ' example, "0" with a saved "57" selects 57.
            If CDbl(m_returnID) = 0 Then
                restoreLastSelection()
            End If
            ' The saved parent barcode may not be numeric, so CInt can throw, and the failure just
            ' leaves nothing preselected.
            Try
                cboSearch.SelectedValue = CInt(m_returnID)
            Catch ex As Exception

            End Try
        Else
            ' Reached for the default empty ReturnID, so a fresh dialog opens on the last saved
            ' choice, or on 0 when none was saved.
            restoreLastSelection()
            Try
                Dim x As Integer = CInt(m_returnID)
                cboSearch.SelectedValue = x
            Catch ex As Exception

            End Try
        End If
        m_loadCtr = 1
    End Sub

    ''' <summary>
    ''' Lists the active evaluations by name; with favourites only, just the adviser's favourites.
    ''' </summary>
    Private Sub listEvals()
        ' With favourites on, an evaluation is kept only when an AdviserEvaluations row links it
        ' to g_currentUserAdviserID.
        Dim _e = From x In _smDB.Evaluations _
                 Where x.Active = True And (m_favouritesOnly = False Or _smDB.AdviserEvaluations.Any(Function(a) a.AdviserID = g_currentUserAdviserID And a.EvaluationID = x.EvaluationID)) _
                 Order By x.EvaluationName _
                 Select x.EvaluationID, x.EvaluationName
        cboSearch.DataSource = _e.ToList
        cboSearch.DisplayMember = "EvaluationName"
        cboSearch.ValueMember = "EvaluationID"
    End Sub

    Private Sub saveSelection()

        If Not cboSearch.SelectedValue Is Nothing Then
            ' The value, not the display text, is returned, so the caller gets the ID as a string.
            m_returnID = cboSearch.SelectedValue.ToString
            saveLastSelection(m_returnID)
            ' Setting DialogResult closes a form shown with ShowDialog.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            MsgBox("No selection was made.", MsgBoxStyle.Critical, "Search")
        End If
    End Sub

    Private Sub btnXSaveBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXSaveBarcode.Click
        Select Case m_SearchType
            ' For a paddock search this button saves nothing and leaves the dialog open.
            Case 2
                'nothing
            Case Else
                Call saveSelection()

        End Select
    End Sub

    Private Sub btnXCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub saveLastSelection(ByVal pSelection As String)
        Dim mName As String = ""
        Select Case m_SearchType
            Case 2 'paddock
                mName = "LastPaddockID"
            Case 3 'evals
                mName = "LastEvaluationID"
                ' The favourites checkbox is stored with the evaluation choice and read back in
                ' Load case 3.
                Call SaveSetting(ApplicationTitle(), Me.Name, "Favourite", CStr(chkFav.Checked))
            Case 1 'product
                mName = "LastTestTypeID"
            Case 4 'parent
                mName = "LastParentBarcode"
        End Select
        ' For a search type outside 1 to 4, mName stays empty.
        Call SaveSetting(ApplicationTitle(), Me.Name, mName, pSelection)
    End Sub

    Private Sub restoreLastSelection()
        Dim mName As String = ""
        Select Case m_SearchType
            Case 2 'paddock
                mName = "LastPaddockID"
            Case 3 'evals
                mName = "LastEvaluationID"
            Case 1 'product
                mName = "LastTestTypeID"
            Case 4 'parent
                mName = "LastParentBarcode"
        End Select
        Try
            ' Load later turns this value back into the selected item.
            m_returnID = GetSetting(ApplicationTitle(), Me.Name, mName)
            ' GetSetting returns an empty string when the key is missing, so a first run yields
            ' "0".
            If m_returnID = "" Then m_returnID = "0"
        Catch ex As Exception

        End Try

    End Sub

    Private Sub chkFav_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFav.CheckedChanged
        If chkFav.Checked Then
            m_favouritesOnly = True
        Else
            m_favouritesOnly = False
        End If
        ' Requerying rebinds the combo, so the shown list follows the checkbox at once.
        Call listEvals()
    End Sub

    Private Sub btnXClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXClear.Click
        ' "0" signals a cleared choice to the caller. Unlike saveSelection, this does not save a
        ' last selection.
        m_returnID = "0"
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
