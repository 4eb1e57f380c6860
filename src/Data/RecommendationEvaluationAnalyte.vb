' Represents one analyte row of a recommendation evaluation as an editable record, and maps it to
' and from the RecommendationEvaluationAnalyte table and its add and update stored procedures.
' loadDetail sets the edit mode and key, then either resets every field through addDetail or reads
' the stored row through getDetail. updateDetail checks the two main status values, builds one
' parameter per field and runs the add or update procedure. mergeDetail fills the fields from a
' merge-document element and saves them through updateDetail. Setters, load paths and saves share
' m_modified, m_editMode and m_lastError, so each public call reports failure as a False return
' with the reason left in m_lastError.
Option Explicit On

Imports System.Data.SqlClient

Namespace Data
    Partial Public Class RecommendationEvaluationAnalyte

        Inherits Explorer


        ' Detail properties
        Dim m_sortColumn As String = ""
        Dim m_sortSequence As SortSequences = SortSequences.Ascending
        ''' <summary>
        ''' Primary key of the row. loadDetail copies the node ID into it, ID exposes it, and the
        ''' Edit path of updateDetail sends it to identify the row to change.
        ''' </summary>
        Dim m_recommendationEvaluationAnalyteID As Long
        Dim m_recommendationEvaluationID As Long
        Dim m_analyteID As Long
        Dim m_analyteSourceID As Long
        Dim m_evalModelIOModeID As Long
        ''' <summary>
        ''' Nullable numbers are typed Object so they can hold DBNull.Value straight from the data
        ''' row or from addDetail. updateDetail later turns them into parameters through the
        ''' DataUtil conversion for each column type.
        ''' </summary>
        Dim m_analyteResult As Object
        Dim m_actualAnalyteStatus As Object
        Dim m_actualApplyAmount As Object
        ''' <summary>
        ''' Comment fields are Strings, and both load paths store an empty string for a missing
        ''' comment. Concatenating DBNull with an empty string yields an empty string, so a null
        ''' comment column never leaves DBNull in these fields.
        ''' </summary>
        Dim m_actualComment As String
        Dim m_adjustedAnalyteStatus As Object
        Dim m_adjustedApplyAmount As Object
        Dim m_adjustedComment As String
        ''' <summary>
        ''' Numbered variants 2 to 5 repeat the status, amount and comment triple for both actual
        ''' and adjusted values. Each one maps to a column and a stored-procedure parameter of the
        ''' same name with the digit appended.
        ''' </summary>
        Dim m_actualAnalyteStatus2 As Object
        Dim m_actualAnalyteStatus3 As Object
        Dim m_actualApplyAmount2 As Object
        Dim m_actualApplyAmount3 As Object
        Dim m_actualComment2 As String
        Dim m_actualComment3 As String
        Dim m_adjustedAnalyteStatus2 As Object
        Dim m_adjustedAnalyteStatus3 As Object
        Dim m_adjustedApplyAmount2 As Object
        Dim m_adjustedApplyAmount3 As Object
        Dim m_adjustedComment2 As String
        Dim m_adjustedComment3 As String
        Dim m_actualAnalyteStatus4 As Object
        Dim m_actualAnalyteStatus5 As Object
        Dim m_actualApplyAmount4 As Object
        Dim m_actualApplyAmount5 As Object
        Dim m_actualComment4 As String
        Dim m_actualComment5 As String
        Dim m_adjustedAnalyteStatus4 As Object
        Dim m_adjustedAnalyteStatus5 As Object
        Dim m_adjustedApplyAmount4 As Object
        Dim m_adjustedApplyAmount5 As Object
        Dim m_adjustedComment4 As String
        Dim m_adjustedComment5 As String

        ''' <summary>
        ''' Default constructor
        ''' </summary>
        ''' <remarks></remarks>

        Public Sub New()
            ' The inherited popup menu items are pruned once, when the object is built.
            InitialisePopupMenuItems()
        End Sub

        ''' <summary>
        ''' Calls the three base-class helpers that drop the inherited Add, Edit and Delete popup
        ''' entries, in that order.
        ''' </summary>
        Private Sub InitialisePopupMenuItems()

            ' Remove default Add menu item if edit mode is not add only
            RemoveDefaultAddMenuItem()

            ' Remove default Edit menu item if edit mode is read only
            RemoveDefaultEditMenuItem()

            ' Remove default delete menu item
            RemoveDefaultDeleteMenuItem()

        End Sub

        ''' <summary>
        ''' Record ID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property ID() As Integer
            Get
                ' The Long key is narrowed to Integer on read. This implicit conversion is checked
                ' at run time, so it throws OverflowException once the key exceeds 2,147,483,647.
                Return m_recommendationEvaluationAnalyteID
            End Get
        End Property

        ''' <summary>
        ''' Parent evaluation key. Like every Long setter here, it raises m_modified only when the
        ''' new value differs, so assigning the same ID twice leaves the flag as it was.
        ''' </summary>
        Public Property RecommendationEvaluationID() As Long
            Get
                Return m_recommendationEvaluationID
            End Get
            Set(value As Long)
                ' A plain numeric comparison is enough here, because Long fields can never hold
                ' DBNull.
                If m_recommendationEvaluationID <> value Then
                    m_recommendationEvaluationID = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AnalyteID() As Long
            Get
                Return m_analyteID
            End Get
            Set(value As Long)
                If m_analyteID <> value Then
                    m_analyteID = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AnalyteSourceID() As Long
            Get
                Return m_analyteSourceID
            End Get
            Set(value As Long)
                If m_analyteSourceID <> value Then
                    m_analyteSourceID = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property EvalModelIOModeID() As Long
            Get
                Return m_evalModelIOModeID
            End Get
            Set(value As Long)
                If m_evalModelIOModeID <> value Then
                    m_evalModelIOModeID = value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' The result is held as Object and saved through doubleToNull, so it can be a number or
        ''' DBNull.Value, depending on how it was loaded or set.
        ''' </summary>
        Public Property AnalyteResult() As Object
            Get
                Return m_analyteResult
            End Get
            Set(value As Object)
                ' Object values are compared by their string forms. Both sides are concatenated
                ' with an empty string, which turns Nothing and DBNull into an empty string. As a
                ' result, replacing DBNull with an empty string, or a Double 2.5 with the string
                ' "2.5", does not count as a change, and the old value keeps its old type.
                If (m_analyteResult & "") <> (value & "") Then
                    m_analyteResult = value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' Statuses are saved through longToNull. Before any save, validateDetail also checks the
        ''' unnumbered actual status against an upper limit of 50.
        ''' </summary>
        Public Property ActualAnalyteStatus() As Object
            Get
                Return m_actualAnalyteStatus
            End Get
            Set(value As Object)
                If (m_actualAnalyteStatus & "") <> (value & "") Then
                    m_actualAnalyteStatus = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ActualAnalyteStatus2() As Object
            Get
                Return m_actualAnalyteStatus2
            End Get
            Set(value As Object)
                If (m_actualAnalyteStatus2 & "") <> (value & "") Then
                    m_actualAnalyteStatus2 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ActualAnalyteStatus3() As Object
            Get
                Return m_actualAnalyteStatus3
            End Get
            Set(value As Object)
                If (m_actualAnalyteStatus3 & "") <> (value & "") Then
                    m_actualAnalyteStatus3 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ActualAnalyteStatus4() As Object
            Get
                Return m_actualAnalyteStatus4
            End Get
            Set(value As Object)
                If (m_actualAnalyteStatus4 & "") <> (value & "") Then
                    m_actualAnalyteStatus4 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ActualAnalyteStatus5() As Object
            Get
                Return m_actualAnalyteStatus5
            End Get
            Set(value As Object)
                If (m_actualAnalyteStatus5 & "") <> (value & "") Then
                    m_actualAnalyteStatus5 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ActualApplyAmount() As Object
            Get
                Return m_actualApplyAmount
            End Get
            Set(value As Object)
                ' Amounts compare by their formatted text as well, so a Double 2.50 replaced by a
                ' Double 2.5 formats as "2.5" on both sides and is not flagged.
                If (m_actualApplyAmount & "") <> (value & "") Then
                    m_actualApplyAmount = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ActualApplyAmount2() As Object
            Get
                Return m_actualApplyAmount2
            End Get
            Set(value As Object)
                If (m_actualApplyAmount2 & "") <> (value & "") Then
                    m_actualApplyAmount2 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ActualApplyAmount3() As Object
            Get
                Return m_actualApplyAmount3
            End Get
            Set(value As Object)
                If (m_actualApplyAmount3 & "") <> (value & "") Then
                    m_actualApplyAmount3 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ActualApplyAmount4() As Object
            Get
                Return m_actualApplyAmount4
            End Get
            Set(value As Object)
                If (m_actualApplyAmount4 & "") <> (value & "") Then
                    m_actualApplyAmount4 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ActualApplyAmount5() As Object
            Get
                Return m_actualApplyAmount5
            End Get
            Set(value As Object)
                If (m_actualApplyAmount5 & "") <> (value & "") Then
                    m_actualApplyAmount5 = value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' The property is typed Object, but the backing field is a String. Reads return that
        ''' String, and a set value is converted to String when stored.
        ''' </summary>
        Public Property ActualComment() As Object
            Get
                Return m_actualComment
            End Get
            Set(value As Object)
                If (m_actualComment & "") <> (value & "") Then
                    m_actualComment = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ActualComment2() As Object
            Get
                Return m_actualComment2
            End Get
            Set(value As Object)
                If (m_actualComment2 & "") <> (value & "") Then
                    m_actualComment2 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ActualComment3() As Object
            Get
                Return m_actualComment3
            End Get
            Set(value As Object)
                If (m_actualComment3 & "") <> (value & "") Then
                    m_actualComment3 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ActualComment4() As Object
            Get
                Return m_actualComment4
            End Get
            Set(value As Object)
                If (m_actualComment4 & "") <> (value & "") Then
                    m_actualComment4 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property ActualComment5() As Object
            Get
                Return m_actualComment5
            End Get
            Set(value As Object)
                If (m_actualComment5 & "") <> (value & "") Then
                    m_actualComment5 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedAnalyteStatus() As Object
            Get
                Return m_adjustedAnalyteStatus
            End Get
            Set(value As Object)
                If (m_adjustedAnalyteStatus & "") <> (value & "") Then
                    m_adjustedAnalyteStatus = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedAnalyteStatus2() As Object
            Get
                Return m_adjustedAnalyteStatus2
            End Get
            Set(value As Object)
                If (m_adjustedAnalyteStatus2 & "") <> (value & "") Then
                    m_adjustedAnalyteStatus2 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedAnalyteStatus3() As Object
            Get
                Return m_adjustedAnalyteStatus3
            End Get
            Set(value As Object)
                If (m_adjustedAnalyteStatus3 & "") <> (value & "") Then
                    m_adjustedAnalyteStatus3 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedAnalyteStatus4() As Object
            Get
                Return m_adjustedAnalyteStatus4
            End Get
            Set(value As Object)
                If (m_adjustedAnalyteStatus4 & "") <> (value & "") Then
                    m_adjustedAnalyteStatus4 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedAnalyteStatus5() As Object
            Get
                Return m_adjustedAnalyteStatus5
            End Get
            Set(value As Object)
                If (m_adjustedAnalyteStatus5 & "") <> (value & "") Then
                    m_adjustedAnalyteStatus5 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedApplyAmount() As Object
            Get
                Return m_adjustedApplyAmount
            End Get
            Set(value As Object)
                If (m_adjustedApplyAmount & "") <> (value & "") Then
                    m_adjustedApplyAmount = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedApplyAmount2() As Object
            Get
                Return m_adjustedApplyAmount2
            End Get
            Set(value As Object)
                If (m_adjustedApplyAmount2 & "") <> (value & "") Then
                    m_adjustedApplyAmount2 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedApplyAmount3() As Object
            Get
                Return m_adjustedApplyAmount3
            End Get
            Set(value As Object)
                If (m_adjustedApplyAmount3 & "") <> (value & "") Then
                    m_adjustedApplyAmount3 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedApplyAmount4() As Object
            Get
                Return m_adjustedApplyAmount4
            End Get
            Set(value As Object)
                If (m_adjustedApplyAmount4 & "") <> (value & "") Then
                    m_adjustedApplyAmount4 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedApplyAmount5() As Object
            Get
                Return m_adjustedApplyAmount5
            End Get
            Set(value As Object)
                If (m_adjustedApplyAmount5 & "") <> (value & "") Then
                    m_adjustedApplyAmount5 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedComment() As Object
            Get
                Return m_adjustedComment
            End Get
            Set(value As Object)
                If (m_adjustedComment & "") <> (value & "") Then
                    m_adjustedComment = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedComment2() As Object
            Get
                Return m_adjustedComment2
            End Get
            Set(value As Object)
                If (m_adjustedComment2 & "") <> (value & "") Then
                    m_adjustedComment2 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedComment3() As Object
            Get
                Return m_adjustedComment3
            End Get
            Set(value As Object)
                If (m_adjustedComment3 & "") <> (value & "") Then
                    m_adjustedComment3 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedComment4() As Object
            Get
                Return m_adjustedComment4
            End Get
            Set(value As Object)
                If (m_adjustedComment4 & "") <> (value & "") Then
                    m_adjustedComment4 = value
                    m_modified = True
                End If
            End Set
        End Property

        Public Property AdjustedComment5() As Object
            Get
                Return m_adjustedComment5
            End Get
            Set(value As Object)
                If (m_adjustedComment5 & "") <> (value & "") Then
                    m_adjustedComment5 = value
                    m_modified = True
                End If
            End Set
        End Property

        ''' <summary>
        ''' Display matching details form (base class)
        ''' </summary>
        ''' <param name="editMode"></param>
        ''' <param name="nodeID"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form
            Return Nothing
        End Function

        ''' <summary>
        ''' Load matching details (base class)
        ''' </summary>
        ''' <param name="editMode"></param>
        ''' <param name="nodeID"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean

            ' Set edit mode
            m_editMode = editMode

            ' Set record ID
            m_recommendationEvaluationAnalyteID = nodeID

            ' Action depends on
            Select Case m_editMode

                ' Add
                Case EditModes.Add
                    ' Add mode resets every detail field to its blank default. The key assigned
                    ' from nodeID just above stays as it is.
                    Return addDetail()

                    ' Edit / view
                Case EditModes.Edit
                    ' Edit mode reads the stored row for the key. A False result leaves the reason
                    ' in m_lastError.
                    Return getDetail()

                ' Any other mode is rejected, with the mode's name in the error. Nothing changes
                ' apart from the mode and key already set above.
                Case Else
                    m_lastError = "Undefined edit mode: " & m_editMode.ToString
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' Add details (Ensure defaults are consistent with database defaults)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function addDetail() As Boolean

            ' Initialise properties
            m_recommendationEvaluationID = 0
            ' Foreign keys start at 0 rather than DBNull because they are Long fields.
            ' updateDetail sends these zeros unchanged unless a setter or mergeDetail replaces
            ' them.
            m_analyteID = 0
            m_analyteSourceID = 0
            m_evalModelIOModeID = 0
            ' Nullable numbers start as DBNull.Value, the same value getDetail stores for a null
            ' column, so both load paths leave these fields in the same form.
            m_analyteResult = DBNull.Value
            m_actualAnalyteStatus = DBNull.Value
            m_actualApplyAmount = DBNull.Value
            ' Comments start as empty strings, matching what getDetail produces for a null comment
            ' column.
            m_actualComment = ""
            m_adjustedAnalyteStatus = DBNull.Value
            m_adjustedApplyAmount = DBNull.Value
            m_adjustedComment = ""
            ' Audit dates are cleared in both load paths; neither path reads them from the table.
            m_dateCreated = DBNull.Value
            m_dateModified = DBNull.Value
            ' A new record has no row version. Only the Edit path of updateDetail sends
            ' m_updateVer.
            m_updateVer = Nothing
            ' Clearing the flag here means a fresh record counts as unchanged. The assignments
            ' that follow write the fields directly rather than through the setters, so they do
            ' not raise it again.
            m_modified = False
            m_actualAnalyteStatus2 = DBNull.Value
            m_actualAnalyteStatus3 = DBNull.Value
            m_actualApplyAmount2 = DBNull.Value
            m_actualApplyAmount3 = DBNull.Value
            m_actualComment2 = ""
            m_actualComment3 = ""
            m_adjustedAnalyteStatus2 = DBNull.Value
            m_adjustedAnalyteStatus3 = DBNull.Value
            m_adjustedApplyAmount2 = DBNull.Value
            m_adjustedApplyAmount3 = DBNull.Value
            m_adjustedComment2 = ""
            m_adjustedComment3 = ""
            m_actualAnalyteStatus4 = DBNull.Value
            m_actualAnalyteStatus5 = DBNull.Value
            m_actualApplyAmount4 = DBNull.Value
            m_actualApplyAmount5 = DBNull.Value
            m_actualComment4 = ""
            m_actualComment5 = ""
            m_adjustedAnalyteStatus4 = DBNull.Value
            m_adjustedAnalyteStatus5 = DBNull.Value
            m_adjustedApplyAmount4 = DBNull.Value
            m_adjustedApplyAmount5 = DBNull.Value
            m_adjustedComment4 = ""
            m_adjustedComment5 = ""
            ' Preparing an empty record cannot fail, so loadDetail in Add mode always returns
            ' True.
            Return True

        End Function

        ''' <summary>
        ''' Get details 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function getDetail() As Boolean

            ' Get record
            Dim t As DataTable = m_dataUtil.getData("RecommendationEvaluationAnalyte", "RecommendationEvaluationAnalyteID", m_recommendationEvaluationAnalyteID)
            ' A Nothing table means the query itself failed, and the data utility's own message is
            ' passed up unchanged.
            If t Is Nothing Then

                ' Return errors to caller
                m_lastError = m_dataUtil.lastError

                Return False

            End If

            ' Check number of records
            If t.Rows.Count <> 1 Then

                ' Return error to caller
                m_lastError = "Unexpected number of records returned " & t.Rows.Count
                Return False

            End If

            ' Execution only reaches this point when exactly one row came back, so row 0 is the
            ' record. A key with no match has already returned the message "Unexpected number of
            ' records returned 0", and a duplicate key would report 2.
            Dim r As DataRow = t.Rows(0)
            Try

                ' Set detail
                m_recommendationEvaluationID = r("RecommendationEvaluationID")
                ' Key columns are assigned straight to Long fields, so a DBNull value or a missing
                ' column throws here. The Catch below turns either case into an "Invalid column"
                ' error.
                m_analyteID = r("AnalyteID")
                m_analyteSourceID = r("AnalyteSourceID")
                m_evalModelIOModeID = r("EvalModelIOModeID")
                ' Nullable numbers are copied as raw objects. A null column stays DBNull.Value,
                ' and any other value keeps the type the data provider returned.
                m_analyteResult = r("AnalyteResult")
                m_actualAnalyteStatus = r("ActualAnalyteStatus")
                m_actualApplyAmount = r("ActualApplyAmount")
                ' Appending an empty string turns a null comment into "" and any other value into
                ' its string form.
                m_actualComment = r("ActualComment") & ""
                m_adjustedAnalyteStatus = r("AdjustedAnalyteStatus")
                m_adjustedApplyAmount = r("AdjustedApplyAmount")
                m_adjustedComment = r("AdjustedComment") & ""
                m_dateCreated = DBNull.Value
                m_dateModified = DBNull.Value
                ' The row version is kept so that the Edit path of updateDetail can send it back
                ' as @UpdateVer.
                m_updateVer = r("UpdateVer")
                m_actualAnalyteStatus2 = r("ActualAnalyteStatus2")
                m_actualAnalyteStatus3 = r("ActualAnalyteStatus3")
                m_actualApplyAmount2 = r("ActualApplyAmount2")
                m_actualApplyAmount3 = r("ActualApplyAmount3")
                m_actualComment2 = r("ActualComment2") & ""
                m_actualComment3 = r("ActualComment3") & ""
                m_adjustedAnalyteStatus2 = r("AdjustedAnalyteStatus2")
                m_adjustedAnalyteStatus3 = r("AdjustedAnalyteStatus3")
                m_adjustedApplyAmount2 = r("AdjustedApplyAmount2")
                m_adjustedApplyAmount3 = r("AdjustedApplyAmount3")
                m_adjustedComment2 = r("AdjustedComment2") & ""
                m_adjustedComment3 = r("AdjustedComment3") & ""
                m_actualAnalyteStatus4 = r("ActualAnalyteStatus4")
                m_actualAnalyteStatus5 = r("ActualAnalyteStatus5")
                m_actualApplyAmount4 = r("ActualApplyAmount4")
                m_actualApplyAmount5 = r("ActualApplyAmount5")
                m_actualComment4 = r("ActualComment4") & ""
                m_actualComment5 = r("ActualComment5") & ""
                m_adjustedAnalyteStatus4 = r("AdjustedAnalyteStatus4")
                m_adjustedAnalyteStatus5 = r("AdjustedAnalyteStatus5")
                m_adjustedApplyAmount4 = r("AdjustedApplyAmount4")
                m_adjustedApplyAmount5 = r("AdjustedApplyAmount5")
                m_adjustedComment4 = r("AdjustedComment4") & ""
                m_adjustedComment5 = r("AdjustedComment5") & ""

                ' Set state to unmodified
                m_modified = False

                ' m_modified is cleared just above, after every field has been copied, so loading
                ' a record never counts as an edit.
                Return True

            Catch ex As Exception

                ' Return message to caller
                m_lastError = "Invalid column - " & ex.Message
                ' Any conversion or column lookup error during the copy lands here. Fields
                ' assigned before the failing column keep their new values, and m_modified is not
                ' reset.
                Return False

            End Try

        End Function

        ''' <summary>
        ''' Update details
        ''' </summary>
        ''' <param name="transaction"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function updateDetail(Optional ByVal transaction As SqlTransaction = Nothing) As Boolean

            ' Action depends on
            Dim spName As String
            ' paramCount is the upper bound of the parameter array, not its length. Add uses 35,
            ' giving indexes 0 to 35, and Edit uses 36, so index 36 can hold @UpdateVer.
            Dim paramCount As Integer
            Select Case m_editMode

                Case EditModes.Add
                    spName = "sp_RecommendationEvaluationAnalyte_Add"
                    paramCount = 35

                Case EditModes.Edit
                    spName = "sp_RecommendationEvaluationAnalyte_Update"
                    paramCount = 36

                Case Else

                    ' Error
                    m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"

                    ' An unknown mode returns before validation, so no parameters are built and no
                    ' procedure runs. Validation runs only once the mode is known to be Add or
                    ' Edit, and a failed check returns False with the message that validateDetail
                    ' stored.
                    Return False

            End Select

            ' Validate
            If Not validateDetail() Then Return False

            ' Call appropriate SP to insert/update record
            Dim params(paramCount) As SqlParameter

            ' ID parameter
            Dim idParam As SqlParameter = Nothing
            ' Index 0 carries the key. For Add it is an Int output parameter with no value; for
            ' Edit it holds the current key. The mode has already been limited to Add or Edit
            ' above, so idParam is always set before it is stored.
            Select Case m_editMode
                Case EditModes.Add
                    idParam = New SqlParameter("@RecommendationEvaluationAnalyteID", SqlDbType.Int)
                    idParam.Direction = ParameterDirection.Output
                Case EditModes.Edit
                    idParam = New SqlParameter("@RecommendationEvaluationAnalyteID", m_recommendationEvaluationAnalyteID)
            End Select
            params(0) = idParam

            ' General parameters
            params(1) = New SqlParameter("@RecommendationEvaluationID", m_recommendationEvaluationID)
            ' Parameter names must match those of the stored procedures. Indexes 1 to 35 are
            ' filled identically in both modes.
            params(2) = New SqlParameter("@AnalyteID", m_analyteID)
            params(3) = New SqlParameter("@AnalyteSourceID", m_analyteSourceID)
            params(4) = New SqlParameter("@EvalModelIOModeID", m_evalModelIOModeID)
            ' Each nullable field goes through the DataUtil conversion for its column type:
            ' doubleToNull for the result and the amounts, longToNull for the statuses and
            ' stringToNull for the comments.
            params(5) = New SqlParameter("@AnalyteResult", DataUtil.doubleToNull(m_analyteResult))
            params(6) = New SqlParameter("@ActualAnalyteStatus", DataUtil.longToNull(m_actualAnalyteStatus))
            params(7) = New SqlParameter("@ActualApplyAmount", DataUtil.doubleToNull(m_actualApplyAmount))
            params(8) = New SqlParameter("@ActualComment", DataUtil.stringToNull(m_actualComment))
            params(9) = New SqlParameter("@AdjustedAnalyteStatus", DataUtil.longToNull(m_adjustedAnalyteStatus))
            params(10) = New SqlParameter("@AdjustedApplyAmount", DataUtil.doubleToNull(m_adjustedApplyAmount))
            params(11) = New SqlParameter("@AdjustedComment", DataUtil.stringToNull(m_adjustedComment))
            ' The numbered slots follow the same order in pairs: status, amount and comment for 2
            ' and 3, first actual and then adjusted. Adding a slot means six more parameters and a
            ' matching rise in both paramCount values.
            params(12) = New SqlParameter("@ActualAnalyteStatus2", DataUtil.longToNull(m_actualAnalyteStatus2))
            params(13) = New SqlParameter("@ActualAnalyteStatus3", DataUtil.longToNull(m_actualAnalyteStatus3))
            params(14) = New SqlParameter("@ActualApplyAmount2", DataUtil.doubleToNull(m_actualApplyAmount2))
            params(15) = New SqlParameter("@ActualApplyAmount3", DataUtil.doubleToNull(m_actualApplyAmount3))
            params(16) = New SqlParameter("@ActualComment2", DataUtil.stringToNull(m_actualComment2))
            params(17) = New SqlParameter("@ActualComment3", DataUtil.stringToNull(m_actualComment3))
            params(18) = New SqlParameter("@AdjustedAnalyteStatus2", DataUtil.longToNull(m_adjustedAnalyteStatus2))
            params(19) = New SqlParameter("@AdjustedAnalyteStatus3", DataUtil.longToNull(m_adjustedAnalyteStatus3))
            params(20) = New SqlParameter("@AdjustedApplyAmount2", DataUtil.doubleToNull(m_adjustedApplyAmount2))
            params(21) = New SqlParameter("@AdjustedApplyAmount3", DataUtil.doubleToNull(m_adjustedApplyAmount3))
            params(22) = New SqlParameter("@AdjustedComment2", DataUtil.stringToNull(m_adjustedComment2))
            params(23) = New SqlParameter("@AdjustedComment3", DataUtil.stringToNull(m_adjustedComment3))
            params(24) = New SqlParameter("@ActualAnalyteStatus4", DataUtil.longToNull(m_actualAnalyteStatus4))
            params(25) = New SqlParameter("@ActualAnalyteStatus5", DataUtil.longToNull(m_actualAnalyteStatus5))
            params(26) = New SqlParameter("@ActualApplyAmount4", DataUtil.doubleToNull(m_actualApplyAmount4))
            params(27) = New SqlParameter("@ActualApplyAmount5", DataUtil.doubleToNull(m_actualApplyAmount5))
            params(28) = New SqlParameter("@ActualComment4", DataUtil.stringToNull(m_actualComment4))
            params(29) = New SqlParameter("@ActualComment5", DataUtil.stringToNull(m_actualComment5))
            params(30) = New SqlParameter("@AdjustedAnalyteStatus4", DataUtil.longToNull(m_adjustedAnalyteStatus4))
            params(31) = New SqlParameter("@AdjustedAnalyteStatus5", DataUtil.longToNull(m_adjustedAnalyteStatus5))
            params(32) = New SqlParameter("@AdjustedApplyAmount4", DataUtil.doubleToNull(m_adjustedApplyAmount4))
            params(33) = New SqlParameter("@AdjustedApplyAmount5", DataUtil.doubleToNull(m_adjustedApplyAmount5))
            params(34) = New SqlParameter("@AdjustedComment4", DataUtil.stringToNull(m_adjustedComment4))
            params(35) = New SqlParameter("@AdjustedComment5", DataUtil.stringToNull(m_adjustedComment5))

            ' Add update version for edits
            Select Case m_editMode

                Case EditModes.Edit
                    ' Only Edit sends the version that getDetail read. In Add mode the array has
                    ' no index 36.
                    params(36) = New SqlParameter("@UpdateVer", m_updateVer)

            End Select

            ' Execute SP
            Try
                ' The array goes to the data utility with Nothing as the third argument. A False
                ' return copies the utility's own error message, while a thrown exception is
                ' caught below and its message is stored instead.
                If Not m_dataUtil.executeSP(spName, params, Nothing) Then

                    ' Return error
                    m_lastError = m_dataUtil.lastError

                    Return False

                End If

                Return True

            Catch ex As Exception

                ' Return error
                m_lastError = ex.Message

                Return False

            End Try

        End Function

        ''' <summary>
        ''' Delete details (must override)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Validate details
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function validateDetail() As Boolean

            ' Check Status 1
            If m_dataUtil.validateLong(m_actualAnalyteStatus, True, True) Then
                If Not DataUtil.isBlank(m_actualAnalyteStatus) Then
                    ' Only an upper bound is checked. A blank status passes, a value of 50 passes,
                    ' and 51 is rejected; the comparison is late-bound on the Object field.
                    If m_actualAnalyteStatus > 50 Then
                        m_lastError = "Actual Analyte Status is a number between 0 and 50"
                        Return False
                    End If
                End If
            Else
                ' When validateLong rejects the value, the reason it left in the data utility is
                ' appended to the message.
                m_lastError = "Actual Analyte Status is invalid - " & m_dataUtil.lastError
                Return False
            End If

            ' Check Status 1
            If m_dataUtil.validateLong(m_adjustedAnalyteStatus, True, True) Then
                ' The adjusted status goes through the same two checks. The numbered statuses 2 to
                ' 5 are not checked here.
                If Not DataUtil.isBlank(m_adjustedAnalyteStatus) Then
                    If m_adjustedAnalyteStatus > 50 Then
                        m_lastError = "Adjusted Analyte Status is a number between 0 and 50"
                        Return False
                    End If
                End If
            Else
                m_lastError = "Adjusted Analyte Status is invalid - " & m_dataUtil.lastError
                Return False
            End If

            ' Returns True only when both status values passed. updateDetail stops on False before
            ' building any parameters.
            Return True

        End Function

        ''' <summary>
        ''' Node name (internal use only)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property NodeName() As String
            Get
                ' This is the same table name that getDetail queries.
                Return "RecommendationEvaluationAnalyte"
            End Get
        End Property

        ''' <summary>
        ''' Node key name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property NodeKeyName() As String
            Get
                ' Key column name; getColumnID also returns it as the ordering column.
                Return "RecommendationEvaluationAnalyteID"
            End Get
        End Property

        ''' <summary>
        ''' Get child node (Base class override)
        ''' </summary>
        ''' <param name="nodeID"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
            Return Nothing
        End Function

        ''' <summary>
        ''' Column used to order list
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function getColumnID() As String
            ' Lists are ordered by the key column.
            Return NodeKeyName()
        End Function

        Public Overrides Function getColumnName() As String
            Return ""
        End Function

        ''' <summary>
        ''' Return default list view columns for default view (view code: default)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function defaultListColumns() As ExplorerListColumnCollection
            Return Nothing
        End Function

        ''' <summary>
        ''' Return list view columns for specified view mode
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection
            ' Delegates to defaultListColumns, so it returns Nothing just as that method does.
            Return defaultListColumns()
        End Function

        Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

        End Sub

        ''' <summary>
        ''' Return matching list rows
        ''' </summary>
        ''' <param name="ExplorerFilter">Filter for list rows</param>
        ''' <returns>Datatable containing list rows</returns>
        ''' <remarks></remarks>
        Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
            Return Nothing
        End Function

        ''' <summary>
        ''' Update sort column
        ''' </summary>
        ''' <param name="sortColumn"></param>
        ''' <param name="sortSequence"></param>
        ''' <remarks></remarks>
        Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

        End Sub

        ''' <summary>
        ''' Saves one analyte element of a merge document under the given evaluation. It sets the
        ''' mode and parent key, copies the element's values, then calls updateDetail, whose
        ''' validation and stored procedure decide the result. The record key, row version and slots
        ''' 4 and 5 are not set here, so they keep whatever loadDetail or earlier calls left in
        ''' them; an Edit merge therefore needs the key loaded first.
        ''' </summary>
        Public Function mergeDetail(ByVal editMode As EditModes, RecommendationEvaluationID As Long, RecommendationEvaluationAnalyte As MergeDocumentRecommendationRecommendationEvaluationRecommendationEvaluationAnalyte) As Boolean

            ' Set edit mode
            m_editMode = editMode

            ' Set key values
            m_recommendationEvaluationID = RecommendationEvaluationID

            ' Set detail
            m_analyteID = RecommendationEvaluationAnalyte.AnalyteID
            ' Values are copied straight into the fields with no change check, so a merge never
            ' raises m_modified itself.
            m_analyteSourceID = RecommendationEvaluationAnalyte.AnalyteSourceID
            m_evalModelIOModeID = RecommendationEvaluationAnalyte.EvalModelIOModeID
            ' MergeValue receives each value together with its Specified flag, which marks whether
            ' the element carried that value at all.
            m_actualAnalyteStatus = MergeValue(RecommendationEvaluationAnalyte.ActualAnalyteStatus, (RecommendationEvaluationAnalyte.ActualAnalyteStatusSpecified))
            m_analyteResult = MergeValue(RecommendationEvaluationAnalyte.AnalyteResult, (RecommendationEvaluationAnalyte.AnalyteResultSpecified))
            m_actualApplyAmount = MergeValue(RecommendationEvaluationAnalyte.ActualApplyAmount, (RecommendationEvaluationAnalyte.ActualApplyAmountSpecified))
            ' Comments are copied without a Specified flag, so the element's string, Nothing
            ' included, goes straight into the String field.
            m_actualComment = RecommendationEvaluationAnalyte.ActualComment
            m_adjustedAnalyteStatus = MergeValue(RecommendationEvaluationAnalyte.AdjustedAnalyteStatus, (RecommendationEvaluationAnalyte.AdjustedAnalyteStatusSpecified))
            m_adjustedApplyAmount = MergeValue(RecommendationEvaluationAnalyte.AdjustedApplyAmount, (RecommendationEvaluationAnalyte.AdjustedApplyAmountSpecified))
            m_adjustedComment = RecommendationEvaluationAnalyte.AdjustedComment
            m_actualAnalyteStatus2 = MergeValue(RecommendationEvaluationAnalyte.ActualAnalyteStatus, (RecommendationEvaluationAnalyte.ActualAnalyteStatusSpecified))
            m_actualAnalyteStatus3 = MergeValue(RecommendationEvaluationAnalyte.ActualAnalyteStatus, (RecommendationEvaluationAnalyte.ActualAnalyteStatusSpecified))
            m_actualApplyAmount2 = MergeValue(RecommendationEvaluationAnalyte.ActualApplyAmount, (RecommendationEvaluationAnalyte.ActualApplyAmountSpecified))
            m_actualApplyAmount3 = MergeValue(RecommendationEvaluationAnalyte.ActualApplyAmount, (RecommendationEvaluationAnalyte.ActualApplyAmountSpecified))
            m_actualComment2 = RecommendationEvaluationAnalyte.ActualComment
            m_actualComment3 = RecommendationEvaluationAnalyte.ActualComment
            m_adjustedAnalyteStatus2 = MergeValue(RecommendationEvaluationAnalyte.AdjustedAnalyteStatus, (RecommendationEvaluationAnalyte.AdjustedAnalyteStatusSpecified))
            m_adjustedAnalyteStatus3 = MergeValue(RecommendationEvaluationAnalyte.AdjustedAnalyteStatus, (RecommendationEvaluationAnalyte.AdjustedAnalyteStatusSpecified))
            m_adjustedApplyAmount2 = MergeValue(RecommendationEvaluationAnalyte.AdjustedApplyAmount, (RecommendationEvaluationAnalyte.AdjustedApplyAmountSpecified))
            m_adjustedApplyAmount3 = MergeValue(RecommendationEvaluationAnalyte.AdjustedApplyAmount, (RecommendationEvaluationAnalyte.AdjustedApplyAmountSpecified))
            m_adjustedComment2 = RecommendationEvaluationAnalyte.AdjustedComment
            m_adjustedComment3 = RecommendationEvaluationAnalyte.AdjustedComment

            ' Update record
            Return updateDetail()

        End Function

    End Class
End Namespace
