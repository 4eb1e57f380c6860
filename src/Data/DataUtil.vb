Imports System.Data.SqlClient
Imports System
Imports C1.Win.C1FlexGrid
Imports System.Reflection
Imports System.Text
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports SoilMate.Linq
Imports System.Linq

Namespace Data
Public Class DataUtil

#Region "Private Vars"

    ''' <summary>
    ''' Holds the message from the most recent failing call on this instance. The query and command
    ''' methods clear it on entry. The validate methods only write it when they fail, so an old
    ''' message can survive a successful validation.
    ''' </summary>
    Private m_lastError As String = ""

#End Region

#Region "Properties"

    ''' <summary>
    ''' Read this after a method returns Nothing or False to learn why. Each instance keeps its own
    ''' message, so read it from the same instance that made the call.
    ''' </summary>
    Public ReadOnly Property lastError() As String
        Get
            Return m_lastError
        End Get
    End Property

#End Region

#Region "Select Data"

    ''' <summary>
    ''' Builds "SELECT * FROM source [WHERE col = id]" through buildSQL, then appends ORDER BY only
    ''' when a column is given. For example, ("Ref_Crop", "CropID", 5, "Description", Descending)
    ''' gives "SELECT * FROM Ref_Crop WHERE CropID = 5 ORDER BY Description DESC".
    ''' </summary>
    Public Function getData(ByVal fromSource As String, ByVal whereColumn As String, ByVal whereID As Long, ByVal orderColumn As String, ByVal sortSequence As SortSequences) As DataTable
        Dim query As String = buildSQL(fromSource, whereColumn, whereID)
        If orderColumn <> "" Then query = query & " ORDER BY " & orderColumn & " " & getSortSequenceText(sortSequence)
        Return selectData(query)
    End Function

    ''' <summary>
    ''' Same as the sorted overload but without ORDER BY, so row order is whatever the database
    ''' returns.
    ''' </summary>
    Public Function getData(ByVal fromSource As String, ByVal whereColumn As String, ByVal whereID As Long) As DataTable
        Dim query As String = buildSQL(fromSource, whereColumn, whereID)
        Return selectData(query)
    End Function

    ''' <summary>
    ''' Takes a raw WHERE expression (without the keyword) and selects every column, unsorted and
    ''' without DISTINCT; an empty string selects the whole source.
    ''' </summary>
    Public Function getData(ByVal fromSource As String, ByVal whereCriteria As String) As DataTable
        Return getData(fromSource, "", whereCriteria, "", SortSequences.Ascending, False)
    End Function

    ''' <summary>
    ''' Assembles the statement clause by clause: DISTINCT only when asked, "*" when no column list
    ''' is given, and WHERE and ORDER BY only when their text is non-empty. For example,
    ''' ("Ref_Soil", "Name", "Active = 1", "Name", Ascending, True) gives "SELECT DISTINCT Name FROM
    ''' Ref_Soil WHERE Active = 1 ORDER BY Name ASC". Values are pasted in as text, so string values
    ''' in whereCriteria must already be quoted, for instance with formatSQLString.
    ''' </summary>
    Public Function getData(ByVal fromSource As String, ByVal fromColumns As String, ByVal whereCriteria As String, ByVal orderColumn As String, ByVal sortSequence As SortSequences, ByVal bDistinct As Boolean) As DataTable
        Dim query As String = "SELECT"
        If bDistinct Then query = query & " DISTINCT"
        If fromColumns = "" Then
            query = query & " *"
        Else
            query = query & " " & fromColumns
        End If
        query = query & " FROM " & fromSource
        If whereCriteria <> "" Then query = query & " WHERE " & whereCriteria
        If orderColumn <> "" Then query = query & " ORDER BY " & orderColumn & " " & getSortSequenceText(sortSequence)

        Return selectData(query)
    End Function

    ''' <summary>
    ''' Runs a complete statement as given; a failure comes back as Nothing, with lastError set by
    ''' selectData.
    ''' </summary>
    Public Function getData(ByVal Query As String) As DataTable
        Return selectData(Query)
    End Function

    ''' <summary>
    ''' The ID is written as a bare number, so whereColumn must be a numeric column. An empty
    ''' whereColumn drops the WHERE and returns every row, which the combo overloads rely on when
    ''' they pass "" and 0.
    ''' </summary>
    Private Function buildSQL(ByVal fromSource As String, ByVal whereColumn As String, ByVal whereID As Long) As String
        Dim query As String = "SELECT * FROM " & fromSource
        If whereColumn <> "" Then query = query & " WHERE " & whereColumn & " = " & whereID
        Return query
    End Function

#End Region

#Region "Deletes"

    ''' <summary>
    ''' String-key delete: the ID is quoted with formatSQLString, so ("Notes", "Code", "AB'C")
    ''' produces "DELETE FROM Notes WHERE Code = 'AB''C'". It returns ExecuteNonQuery's result,
    ''' which is True even when no row matched.
    ''' </summary>
    Public Function deleteData(ByVal fromSource As String, ByVal whereColumn As String, ByVal whereID As String, Optional ByVal transaction As SqlTransaction = Nothing) As Boolean

        Dim commandText As String = ""

        commandText = "DELETE FROM " & fromSource
        commandText = commandText & " WHERE " & whereColumn & " = " & formatSQLString(whereID)

        Return ExecuteNonQuery(commandText, transaction)

    End Function

    ''' <summary>
    ''' Numeric-key delete: the ID is appended unquoted, so ("Paddock", "PaddockID", 12) gives
    ''' "DELETE FROM Paddock WHERE PaddockID = 12". Passing a transaction makes the delete part of
    ''' that unit of work.
    ''' </summary>
    Public Function deleteData(ByVal fromSource As String, ByVal whereColumn As String, ByVal whereID As Long, Optional ByVal transaction As SqlTransaction = Nothing) As Boolean

        Dim commandText As String = ""

        commandText = "DELETE FROM " & fromSource
        commandText = commandText & " WHERE " & whereColumn & " = " & whereID

        Return ExecuteNonQuery(commandText, transaction)

    End Function

#End Region

#Region "SP Functions"

    ''' <summary>
    ''' Each AddNewSQLParameter overload builds one SqlParameter from the pieces it takes. Overloads
    ''' that take a value set the direction to Input; those without a value leave Value unset, for
    ''' output or return parameters.
    ''' </summary>
    Public Shared Function AddNewSQLParameter(ByVal ParamName As String, ByVal ParamValue As Object, ByVal ParamType As SqlDbType) As SqlParameter
        Dim sqlParam As SqlParameter

        sqlParam = New SqlParameter
        sqlParam.ParameterName = ParamName
        sqlParam.Value = ParamValue
        ' SqlDbType is assigned after Value, so the explicit type replaces whatever type the value
        ' would otherwise imply.
        sqlParam.SqlDbType = ParamType
        sqlParam.Direction = ParameterDirection.Input

        AddNewSQLParameter = sqlParam
    End Function

    ''' <summary>
    ''' For output parameters of fixed-size types such as Int, where no size is needed.
    ''' </summary>
    Public Shared Function AddNewSQLParameter(ByVal ParamName As String, ByVal ParamType As SqlDbType, ByVal ParamDirection As ParameterDirection) As SqlParameter
        Dim sqlParam As SqlParameter

        sqlParam = New SqlParameter
        sqlParam.ParameterName = ParamName
        sqlParam.SqlDbType = ParamType
        sqlParam.Direction = ParamDirection

        AddNewSQLParameter = sqlParam
    End Function

    ''' <summary>
    ''' For output parameters of variable-length types, where Size caps how many characters or bytes
    ''' come back.
    ''' </summary>
    Public Shared Function AddNewSQLParameter(ByVal ParamName As String, ByVal ParamType As SqlDbType, ByVal ParamDirection As ParameterDirection, ByVal ParamSize As Integer) As SqlParameter
        Dim sqlParam As SqlParameter

        sqlParam = New SqlParameter
        sqlParam.ParameterName = ParamName
        sqlParam.SqlDbType = ParamType
        sqlParam.Direction = ParamDirection
        sqlParam.Size = ParamSize

        AddNewSQLParameter = sqlParam
    End Function

    ''' <summary>
    ''' Input parameter with a size limit, as used for VarChar or NVarChar values.
    ''' </summary>
    Public Shared Function AddNewSQLParameter(ByVal ParamName As String, ByVal ParamValue As Object, ByVal ParamType As SqlDbType, ByVal ParamSize As Integer) As SqlParameter
        Dim sqlParam As SqlParameter

        sqlParam = New SqlParameter
        sqlParam.ParameterName = ParamName
        sqlParam.Value = ParamValue
        sqlParam.SqlDbType = ParamType
        sqlParam.Size = ParamSize
        sqlParam.Direction = ParameterDirection.Input

        AddNewSQLParameter = sqlParam
    End Function

    ''' <summary>
    ''' Full form for input-output parameters, where both a starting value and a size are needed.
    ''' </summary>
    Public Shared Function AddNewSQLParameter(ByVal ParamName As String, ByVal ParamValue As Object, ByVal ParamType As SqlDbType, ByVal ParamSize As Integer, ByVal ParamDirection As ParameterDirection) As SqlParameter
        Dim sqlParam As SqlParameter

        sqlParam = New SqlParameter
        sqlParam.ParameterName = ParamName
        sqlParam.Value = ParamValue
        sqlParam.SqlDbType = ParamType
        sqlParam.Size = ParamSize
        sqlParam.Direction = ParamDirection

        AddNewSQLParameter = sqlParam
    End Function

    ''' <summary>
    ''' Output parameter for Decimal results. Precision and Scale fix the total digits and the
    ''' digits after the point, so 10 and 2 hold values up to 99999999.99.
    ''' </summary>
    Public Shared Function AddNewSQLParameter(ByVal ParamName As String, ByVal ParamType As SqlDbType, ByVal ParamDirection As ParameterDirection, ByVal ParamPrecision As Integer, ByVal ParamScale As Integer) As SqlParameter
        Dim sqlParam As SqlParameter

        sqlParam = New SqlParameter
        sqlParam.ParameterName = ParamName
        sqlParam.SqlDbType = ParamType
        sqlParam.Direction = ParamDirection
        sqlParam.Precision = ParamPrecision
        sqlParam.Scale = ParamScale

        AddNewSQLParameter = sqlParam
    End Function

    ''' <summary>
    ''' Input Decimal parameter with explicit Precision and Scale, set the same way as the output
    ''' form above.
    ''' </summary>
    Public Shared Function AddNewSQLParameter(ByVal ParamName As String, ByVal ParamValue As Object, ByVal ParamType As SqlDbType, ByVal ParamPrecision As Integer, ByVal ParamScale As Integer) As SqlParameter
        Dim sqlParam As SqlParameter

        sqlParam = New SqlParameter
        sqlParam.ParameterName = ParamName
        sqlParam.Value = ParamValue
        sqlParam.SqlDbType = ParamType
        sqlParam.Precision = ParamPrecision
        sqlParam.Scale = ParamScale
        sqlParam.Direction = ParameterDirection.Input

        AddNewSQLParameter = sqlParam
    End Function

    Public Function executeSP(ByVal StoredProcName As String, ByVal StoredProcParams() As SqlParameter, Optional ByVal transaction As SqlTransaction = Nothing) As Boolean
        Dim sqlParam As SqlParameter
        Dim spParameters() As SqlParameter
        Dim paramCount As Integer

        m_lastError = ""

        If StoredProcParams Is Nothing Then
            paramCount = 1
        Else
            ' Two extra slots are needed beyond the caller's parameters. ReDim Preserve below
            ' creates a new array, so the caller's array keeps its original length.
            paramCount = StoredProcParams.Length + 1
            spParameters = StoredProcParams
        End If
        ' ReDim to index paramCount gives paramCount + 1 elements. With 3 caller parameters,
        ' paramCount is 4, giving indices 0 to 4: the caller's parameters at 0 to 2, @ErrorMsg at
        ' 3 and the return value at 4. With no parameters the array holds just those two, at 0 and
        ' 1.
        ReDim Preserve spParameters(paramCount)

        'Add err message parameter
        sqlParam = New SqlParameter("@ErrorMsg", SqlDbType.VarChar)
        ' Size 255 bounds the message the procedure can hand back through the output parameter.
        sqlParam.Size = 255
        sqlParam.Direction = ParameterDirection.Output
        spParameters(paramCount - 1) = sqlParam

        'Add return value
        sqlParam = New SqlParameter("RETURN_VALUE", SqlDbType.Int)
        ' sqlParam is left pointing at this return-value parameter, and the check after the call
        ' reads it through that variable.
        sqlParam.Direction = ParameterDirection.ReturnValue
        spParameters(paramCount) = sqlParam

        Try
            Dim rowsAffected As Integer
            If transaction Is Nothing Then
                ' The transaction overload runs the procedure inside the caller's open
                ' transaction, so its work commits or rolls back with the rest; otherwise the call
                ' is given GetConnection.
                rowsAffected = SqlHelper.ExecuteNonQuery(GetConnection, CommandType.StoredProcedure, StoredProcName, spParameters)
            Else
                rowsAffected = SqlHelper.ExecuteNonQuery(transaction, CommandType.StoredProcedure, StoredProcName, spParameters)
            End If

            ' A nonzero return code means failure, and the procedure's own message in @ErrorMsg
            ' becomes lastError.
            If sqlParam.Value <> 0 Then
                'Failed
                m_lastError = spParameters(paramCount - 1).Value
                executeSP = False
            Else
                'Success
                executeSP = True
            End If

        Catch ex As Exception
            ' Exceptions from the call, such as a missing procedure, mismatched parameters or a
            ' connection failure, become a False result with the procedure name in lastError.
            m_lastError = "Error executing StoredProcedure '" & StoredProcName & "' - " & ex.Message
            executeSP = False
        End Try

    End Function
#End Region
#Region "ExecuteNoneQuery"

    ''' <summary>
    ''' Runs a text command and reports only success or failure. True means no exception was raised,
    ''' not that any row changed, so a delete or update that matches nothing still returns True. The
    ''' error text goes to lastError without the command text.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal commandText As String, Optional ByVal transaction As SqlTransaction = Nothing) As Boolean

        m_lastError = ""

        Try
            Dim rowsAffected As Integer
            If transaction Is Nothing Then
                rowsAffected = SqlHelper.ExecuteNonQuery(GetConnection, CommandType.Text, commandText)
            Else
                rowsAffected = SqlHelper.ExecuteNonQuery(transaction, CommandType.Text, commandText)
            End If

            Return True

        Catch ex As Exception
            m_lastError = ex.Message
            Return False
        End Try

    End Function

#End Region

#Region "Support Procedures"

    ''' <summary>
    ''' Reads the "Description" column of the row whose ID column is derived from the source name,
    ''' so ("Ref_Crop", 5) reads Description where CropID = 5.
    ''' </summary>
    Public Function getRefText(ByVal fromSource As String, ByVal whereID As Long) As String
        Return getRefText(fromSource, getIDColumn(fromSource), whereID, "Description")
    End Function

    ''' <summary>
    ''' Same lookup, reading a chosen text column instead of Description.
    ''' </summary>
    Public Function getRefText(ByVal fromSource As String, ByVal whereID As Long, ByVal descriptionColumn As String) As String
        Return getRefText(fromSource, getIDColumn(fromSource), whereID, descriptionColumn)
    End Function

    ''' <summary>
    ''' Returns "" unless exactly one row matches, so a missing ID, a duplicate ID and a query error
    ''' all give "". Appending "" turns a DBNull description into "".
    ''' </summary>
    Public Function getRefText(ByVal fromSource As String, ByVal whereColumn As String, ByVal whereID As Long, ByVal descriptionColumn As String) As String
        Dim dt As DataTable

        dt = getData(fromSource, whereColumn, whereID)

        If dt Is Nothing Then
            Return ""
        ElseIf dt.Rows.Count <> 1 Then
            Return ""
        Else
            Return dt.Rows(0).Item(descriptionColumn) & ""
        End If

    End Function

#End Region

#Region "Low Level Procedures"

    ''' <summary>
    ''' Central query runner behind getData. It returns the first result table. A failed query or a
    ''' Nothing DataSet reports Nothing, with the query text in lastError.
    ''' </summary>
    Public Function selectData(ByVal querySelect As String, Optional ByVal transaction As SqlTransaction = Nothing) As DataTable
        Dim ds As DataSet
        Dim dt As DataTable

        m_lastError = ""

        Try
            If Not transaction Is Nothing Then
                ' With a transaction, the query runs on that transaction's connection, so it sees
                ' the transaction's uncommitted changes.
                ds = DirectCast(SqlHelper.ExecuteDataset(transaction, CommandType.Text, querySelect), DataSet)
            Else
                ds = DirectCast(SqlHelper.ExecuteDataset(GetConnection, CommandType.Text, querySelect), DataSet)
            End If
            If ds Is Nothing Then
                m_lastError = "Nothing returned from query '" & querySelect & "'"
                Return Nothing
            Else
                ' The table is removed from its DataSet before returning, since a DataTable can
                ' belong to only one DataSet; callers can then add it to their own DataSet without
                ' an exception.
                dt = ds.Tables(0)
                ds.Tables.Remove(dt)

                Return dt
            End If

        Catch ex As Exception
            m_lastError = "Query Error '" & querySelect & "' " & ex.Message
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Stored-procedure counterpart of selectData, without the ErrorMsg or return-value contract. A
    ''' procedure that yields no result set fails at Tables(0) and ends in the catch, returning
    ''' Nothing.
    ''' </summary>
    Public Function GetDataSP(ByVal StoredProcName As String, ByVal StoredProcParams() As SqlParameter) As DataTable
        Dim ds As DataSet
        Dim dt As DataTable

        Try
            ds = DirectCast(SqlHelper.ExecuteDataset(GetConnection, CommandType.StoredProcedure, StoredProcName, StoredProcParams), DataSet)
            If ds Is Nothing Then
                m_lastError = "Nothing returned from StoredProcedure '" & StoredProcName & "'"
                Return Nothing
            Else
                dt = ds.Tables(0)
                ds.Tables.Remove(dt)

                Return dt
            End If
        Catch ex As Exception
            m_lastError = "Error executing StoredProcedure '" & StoredProcName & "' - " & ex.Message
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Derives a table's key column by appending "ID" and adjusting known prefixes. "Ref_Crop"
    ''' becomes "CropID" (four characters removed), and "FPD_Plan" becomes "FPDPlanID" (the
    ''' underscore dropped, the letters kept). The nine-character prefix is removed whole. Any other
    ''' name just gets "ID", so "Paddock" gives "PaddockID".
    ''' </summary>
    Public Function getIDColumn(ByVal fromSource As String) As String
        Dim IDName As String

        IDName = fromSource & "ID"
        ' ToLower on both sides makes the prefix tests ignore case, so "REF_Crop" and "ref_crop"
        ' match as well.
        If IDName.ToLower.StartsWith("Ref_".ToLower) Then
            Return IDName.Remove(0, 4)
        ElseIf IDName.ToLower.StartsWith("RALTEVIA_".ToLower) Then
            Return IDName.Remove(0, 9)
        ElseIf IDName.ToLower.StartsWith("FPD_".ToLower) Then
            IDName = IDName.Remove(0, 4)
            Return "FPD" & IDName
        Else
            Return IDName
        End If
    End Function

    ''' <summary>
    ''' Asks SQL Server's OBJECTPROPERTY whether the name is a user table. It yields 1 for a user
    ''' table, 0 for another kind of object and NULL when no object has that name, so only 1 returns
    ''' True.
    ''' </summary>
    Public Function TableExists(ByVal Table As String) As Boolean
        Dim SQL As String
        Dim dt As DataTable
        ' Single quotes in the name are doubled so the whole name stays inside the N'...' literal.
        SQL = "SELECT OBJECTPROPERTY(object_id(N'" & Replace(Table, "'", "''") & "'),N'IsUserTable') AS IsUserTable"

        dt = getData(SQL)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            ' A failed query is shown to the user in a message box as well as returning False.
            MsgBox("Error determining if table exists '" & Table & "' - " & lastError, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            Return False
        Else
            If dt.Rows(0).IsNull("IsUserTable") Then
                Return False
            ElseIf dt.Rows(0).Item("IsUserTable") <> 1 Then
                Return False
            Else
                Return True
            End If
        End If

    End Function

#End Region

#Region "Combobox Functions"

    ''' <summary>
    ''' Simplest combo fill: the ID column is derived from the source name, the text comes from
    ''' "Description", and every row of the source is listed, sorted by Description unless told
    ''' otherwise.
    ''' </summary>
    Public Function populateCombo(ByVal combo As System.Windows.Forms.ComboBox, _
                                    ByVal fromSource As String, Optional ByVal orderColumn As String = "Description", Optional ByVal sortSequence As SortSequences = SortSequences.Ascending, _
                                    Optional ByVal selectedID As Object = Nothing, Optional ByVal optionalValue As Boolean = False) As Boolean
        Return populateCombo(combo, _
                                fromSource, "", 0, _
                                getIDColumn(fromSource), "Description", orderColumn, sortSequence, selectedID, optionalValue)
    End Function


    ''' <summary>
    ''' Combo fill with explicit ID and display columns over the whole source. An empty orderColumn
    ''' later falls back to the display column.
    ''' </summary>
    Public Function populateCombo(ByVal combo As System.Windows.Forms.ComboBox, _
                                    ByVal fromSource As String, ByVal columnID As String, ByVal columnDisplay As String, Optional ByVal orderColumn As String = "", Optional ByVal sortSequence As SortSequences = SortSequences.Ascending, _
                                    Optional ByVal selectedID As Object = Nothing, Optional ByVal optionalValue As Boolean = False) As Boolean
        Return populateCombo(combo, _
                                fromSource, "", 0, _
                                columnID, columnDisplay, orderColumn, sortSequence, selectedID, optionalValue)
    End Function

    ''' <summary>
    ''' Filters on one numeric column (or none when whereColumn is "") and sorts by orderColumn, or
    ''' else by the display column. It then hands the table to the DataTable overload. A failed
    ''' query returns False, with lastError already set by selectData.
    ''' </summary>
    Public Function populateCombo(ByVal combo As System.Windows.Forms.ComboBox, _
                                    ByVal fromSource As String, ByVal whereColumn As String, ByVal whereID As Long, _
                                    ByVal columnID As String, ByVal columnDisplay As String, Optional ByVal orderColumn As String = "", Optional ByVal sortSequence As SortSequences = SortSequences.Ascending, _
                                    Optional ByVal selectedID As Object = Nothing, Optional ByVal optionalValue As Boolean = False) As Boolean
        Dim dt As DataTable

        If orderColumn = "" Then orderColumn = columnDisplay
        dt = getData(fromSource, whereColumn, whereID, orderColumn, sortSequence)

        If dt Is Nothing Then
            Return False
        Else
            Return populateCombo(combo, dt, fromSource, columnID, columnDisplay, orderColumn, selectedID, optionalValue)
        End If
    End Function

    ''' <summary>
    ''' Same flow, but with a free-form WHERE expression and the DefaultFirst switch. FromSource
    ''' comes first in the argument list, which is what tells this overload apart from the others.
    ''' </summary>
    Public Function populateCombo(ByVal FromSource As String, ByVal Combo As System.Windows.Forms.ComboBox, _
                                    ByVal WhereCriteria As String, ByVal ColumnID As String, ByVal ColumnDisplay As String, Optional ByVal OrderColumn As String = "", Optional ByVal SortSequence As SortSequences = SortSequences.Ascending, _
                                    Optional ByVal SelectedID As Object = Nothing, Optional ByVal OptionalValue As Boolean = False, Optional ByVal DefaultFirst As Boolean = False) As Boolean
        Dim dt As DataTable

        If OrderColumn = "" Then OrderColumn = ColumnDisplay
        dt = getData(FromSource, "*", WhereCriteria, OrderColumn, SortSequence, False)

        If dt Is Nothing Then
            Return False
        Else
            Return populateCombo(Combo, dt, FromSource, ColumnID, ColumnDisplay, OrderColumn, SelectedID, OptionalValue, DefaultFirst)
        End If
    End Function

    ''' <summary>
    ''' Binds a ready table to the combo and may add one leading row. With OptionalValue, a blank
    ''' row is added. Otherwise a "&lt;select an item&gt;" row is added, unless DefaultFirst is set
    ''' or SelectedID was found. Both added rows have a DBNull ID, which validateCombo and
    ''' comboValue treat as no choice. A table with no rows gets no extra row.
    ''' </summary>
    Public Function populateCombo(ByVal combo As System.Windows.Forms.ComboBox, ByVal dt As DataTable,
                                    ByVal FromSource As String, ByVal ColumnID As String, ByVal ColumnDisplay As String, Optional ByVal OrderColumn As String = "", Optional ByVal SelectedID As Object = Nothing, Optional ByVal OptionalValue As Boolean = False, Optional ByVal DefaultFirst As Boolean = False) As Boolean
        Dim dr As DataRow

        ' The blank row is inserted at position 0 so it appears first; its ID column stays DBNull.
        If dt.Rows.Count > 0 And OptionalValue Then
            dr = dt.NewRow
            dr.Item(ColumnDisplay) = ""
            dt.Rows.InsertAt(dr, 0)
        End If

        'Search for selectedID if provided
        Dim idFound As Boolean = False
        ' idFound and selectedItem carry the match from the search loop to the selection step
        ' after binding.
        Dim selectedItem As Object = Nothing
        Dim searchID As String

        ' IDs are compared as strings, so a SelectedID of Integer 5 matches a row whose ID is Long
        ' 5 or the text "5".
        If Not isBlank(SelectedID) Then
            searchID = SelectedID & ""

            'Cycle through items and find ID
            For Each dr In dt.Rows
                ' Reading a missing ColumnID throws. That is reported as a False result naming the
                ' source and column, rather than failing later during binding.
                Try
                    If searchID & "" = dr.Item(ColumnID) & "" Then
                        idFound = True
                        selectedItem = dr.Item(ColumnID)
                        Exit For
                    End If
                Catch ex As Exception
                    m_lastError = "Error populating combo for '" & FromSource & "' missing column '" & ColumnID & "'" & vbNewLine & _
                                  "Error: " & ex.Message
                    Return False
                End Try
            Next
        End If

        'If no value found - add default value
        If dt.Rows.Count > 0 And Not DefaultFirst And Not OptionalValue And Not idFound Then
            ' The placeholder row is only added when nothing was preselected, so a found ID leaves
            ' the list without it. For example, 3 rows with no SelectedID and default flags give 4
            ' rows, with "<select an item>" first.
            dr = dt.NewRow
            dr.Item(ColumnDisplay) = "<select an item>"
            dt.Rows.InsertAt(dr, 0)
        End If

        With combo
            '"else" populate combo

            .DataSource = dt
            ' DataSource is set before DisplayMember and ValueMember, and both member names must
            ' match column names in dt.
            .DisplayMember = ColumnDisplay
            .ValueMember = ColumnID

            ' A found ID is selected by value. Otherwise the first item is chosen (the blank or
            ' placeholder row when one was added), and an empty list ends with no selection (-1).
            If idFound Then
                'Select ID match
                Call setComboValue(combo, selectedItem)
            ElseIf dt.Rows.Count > 0 And .Items.Count > 0 Then
                .SelectedIndex = 0
            Else
                .SelectedIndex = -1
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Selects the item whose value equals selectedID. A blank selectedID selects the first item
    ''' when that item's value is DBNull (the blank or placeholder row). Otherwise it sets
    ''' SelectedValue and, if that throws, scans the items comparing string forms.
    ''' </summary>
    Public Sub setComboValue(ByVal cbo As System.Windows.Forms.ComboBox, ByVal selectedID As Object)
        If isBlank(selectedID) Then
            ' Items(0) is read directly, so this branch expects at least one item in the list.
            If cbo.Items(0)(cbo.ValueMember) Is System.DBNull.Value Then
                cbo.SelectedIndex = 0
                Exit Sub
            End If
        End If

        Try
            ' When assigning SelectedValue throws, the catch below retries by matching string
            ' forms item by item.
            cbo.SelectedValue = selectedID
        Catch

            'Need to find selected value
            Dim index As Long = -1
            Dim Item As Object

            Try
                For Each Item In cbo.Items
                    ' The string comparison lets a numeric ID match its text form, such as 7 and
                    ' "7". An item without the ValueMember column raises an error that ends the
                    ' scan silently.
                    If (Item(cbo.ValueMember) & "") = (selectedID & "") Then
                        index = cbo.Items.IndexOf(Item)
                        Exit For
                    End If
                Next
            Catch
            End Try

            ' index stays -1 when nothing matched, which clears the selection.
            cbo.SelectedIndex = index
        End Try

    End Sub

    ''' <summary>
    ''' Only Descending maps to "DESC"; every other value gives "ASC".
    ''' </summary>
    Public Function getSortSequenceText(ByVal sortSequence As SortSequences) As String
        Select Case sortSequence
            Case SortSequences.Descending
                Return "DESC"
            Case Else
                Return "ASC"
        End Select
    End Function

    ''' <summary>
    ''' Builds a two-column ID/Name table from every value of the enum's type, so the list shows all
    ''' members and selects the one passed in. A member named Not_Set shows as "Not Set".
    ''' </summary>
    Public Sub populateComboEnum(ByVal cbo As System.Windows.Forms.ComboBox, ByVal enumValue As System.Enum)

        Dim ValuesList As System.Array = System.Enum.GetValues(enumValue.GetType)
        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Name", GetType(String))

        Dim dr As DataRow
        For Each val As System.Enum In ValuesList
            dr = dt.NewRow
            ' Storing the member in the Integer ID column converts it to its numeric value, which
            ' is what SelectedValue matches below.
            dr(0) = val
            dr(1) = val.ToString.Replace("_", " ")
            dt.Rows.Add(dr)
        Next

        With cbo
            .DataSource = dt
            .DisplayMember = "Name"
            .ValueMember = "ID"
            ' Assigning the passed member selects its row by numeric value.
            .SelectedValue = enumValue
        End With

    End Sub

#End Region

#Region "Conversion Functions"

    ''' <summary>
    ''' Empty or whitespace-only text becomes DBNull for database parameters. Other text is returned
    ''' untrimmed, so "  a " stays "  a ".
    ''' </summary>
    Public Shared Function stringToNull(ByVal value As String) As Object
        If Trim(value) = "" Then
            Return DBNull.Value
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Same test as stringToNull, but it yields Nothing instead of DBNull.
    ''' </summary>
    Public Shared Function stringToNothing(ByVal value As String) As Object
        If Trim(value) = "" Then
            Return Nothing
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Blank input and input CDbl cannot convert both give Nothing, so the caller cannot tell them
    ''' apart. "1.5" gives 1.5 boxed as a Double, and "abc" gives Nothing.
    ''' </summary>
    Public Shared Function doubleToNothing(ByVal value As Object) As Object
        Dim db As Double
        If isBlank(value) Then
            Return Nothing
        Else
            Try
                db = CDbl(value)
                Return db
            Catch
                Return Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' CLng rounds halves to the even integer, so "2.5" gives 2 and "3.5" gives 4. Values outside
    ''' Long's range give Nothing.
    ''' </summary>
    Public Shared Function longToNothing(ByVal value As Object) As Object
        Dim db As Long
        If isBlank(value) Then
            Return Nothing
        Else
            Try
                db = CLng(value)
                Return db
            Catch
                Return Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' Same as longToNothing but with CInt, so values above Integer's range, such as 3000000000,
    ''' give Nothing.
    ''' </summary>
    Public Shared Function intToNothing(ByVal value As Object) As Object
        Dim db As Integer
        If isBlank(value) Then
            Return Nothing
        Else
            Try
                db = CInt(value)
                Return db
            Catch
                Return Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' These ...ToNull converters return DBNull instead of Nothing for blank or unconvertible
    ''' input, so the result can go straight into a SqlParameter or DataRow.
    ''' </summary>
    Public Shared Function doubleToNull(ByVal value As Object) As Object
        Dim db As Double
        If isBlank(value) Then
            Return DBNull.Value
        Else
            Try
                db = CDbl(value)
                Return db
            Catch
                Return DBNull.Value
            End Try
        End If
    End Function

    ''' <summary>
    ''' CDec keeps decimal digits exactly, so "0.1" becomes exactly one tenth rather than the
    ''' nearest Double.
    ''' </summary>
    Public Shared Function decimalToNull(ByVal value As Object) As Object
        Dim db As Decimal
        If isBlank(value) Then
            Return DBNull.Value
        Else
            Try
                db = CDec(value)
                Return db
            Catch
                Return DBNull.Value
            End Try
        End If
    End Function

    ''' <summary>
    ''' CInt rounds halves to even, and input outside Integer's range becomes DBNull.
    ''' </summary>
    Public Shared Function intToNull(ByVal value As Object) As Object
        Dim db As Integer
        If isBlank(value) Then
            Return DBNull.Value
        Else
            Try
                db = CInt(value)
                Return db
            Catch
                Return DBNull.Value
            End Try
        End If
    End Function

    ''' <summary>
    ''' Long variant of intToNull, with the same rounding of halves to even.
    ''' </summary>
    Public Shared Function longToNull(ByVal value As Object) As Object
        Dim db As Long
        If isBlank(value) Then
            Return DBNull.Value
        Else
            Try
                db = CLng(value)
                Return db
            Catch
                Return DBNull.Value
            End Try
        End If
    End Function

    ''' <summary>
    ''' Treats 0 as no record. "5" gives 5, while "0", blank and non-numeric input give DBNull, so
    ''' an unset key writes NULL rather than an ID of zero.
    ''' </summary>
    Public Shared Function IDToNull(ByVal value As Object) As Object
        Dim db As Long
        If isBlank(value) Then
            Return DBNull.Value
        Else
            Try
                db = CLng(value)
                If db = 0 Then
                    Return DBNull.Value
                Else
                    Return db
                End If
            Catch
                Return DBNull.Value
            End Try
        End If
    End Function

    ''' <summary>
    ''' CDate parses text using the current culture, so the same day-month text can give different
    ''' dates on different machines. Unparseable text gives DBNull.
    ''' </summary>
    Public Shared Function dateToNull(ByVal value As Object) As Object
        Dim db As Date
        If isBlank(value) Then
            Return DBNull.Value
        Else
            Try
                db = CDate(value)
                Return db
            Catch
                Return DBNull.Value
            End Try
        End If
    End Function

    ''' <summary>
    ''' Blank values and the default Guid (compared through its text form) become DBNull. Any other
    ''' value is returned unchanged, not converted to a Guid.
    ''' </summary>
    Public Shared Function guidToNull(ByVal value As Object) As Object
        Dim emptyGUID As Guid
        Try
            If isBlank(value) Then
                Return DBNull.Value
            End If
            If value.ToString = emptyGUID.ToString Then
                Return DBNull.Value
            End If
            Return value
        Catch ex As Exception
            Return DBNull.Value
        End Try
    End Function

#End Region

#Region "Validation Functions"

    ''' <summary>
    ''' With optionalValue, blank input (including Nothing or DBNull) is accepted. Otherwise the
    ''' text must contain a non-space character, so "   " fails.
    ''' </summary>
    Public Shared Function validateString(ByVal value As String, ByVal optionalValue As Boolean) As Boolean
        If optionalValue Then
            If isBlank(value) Then Return True
        End If

        If Trim(value) <> "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Parses with NumberStyles.Number in the current culture. That allows a sign, a decimal point
    ''' and group separators but not exponents, so in a culture with comma grouping "1,234.5" passes
    ''' and "1e3" fails. With optionalValue False, a DBNull fails its conversion to text and lands
    ''' in the catch with the same message.
    ''' </summary>
    Public Function validateDouble(ByVal value As Object, ByVal optionalValue As Boolean, ByVal positiveValue As Boolean) As Boolean
        Dim num As Double

        Try
            If optionalValue Then
                If isBlank(value) Then
                    Return True
                End If
            End If

            If Not Double.TryParse(value, NumberStyles.Number, Nothing, num) Then
                m_lastError = "Number conversion error"
                Return False
            End If

            ' Zero passes the positive check; only values below zero are rejected.
            If num < 0 And positiveValue Then
                m_lastError = "Number must be a postive value"
                Return False
            End If

            Return True
        Catch ex As Exception
            m_lastError = "Number conversion error"
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Decimal.Parse uses the current culture. With positiveValue, negatives fail; with AllowZero
    ''' False, zero fails too, so (0, False, True, False) returns False with "Number must not be
    ''' zero".
    ''' </summary>
    Public Function validateDecimal(ByVal value As Object, ByVal optionalValue As Boolean, ByVal positiveValue As Boolean, Optional AllowZero As Boolean = True) As Boolean
        Dim num As Decimal

        Try
            If optionalValue Then
                If isBlank(value) Then
                    Return True
                End If
            End If

            num = Decimal.Parse(value)

            If num < 0 And positiveValue Then
                m_lastError = "Number must be a postive value"
                Return False
            End If

            If num = 0 And Not AllowZero Then
                m_lastError = "Number must not be zero"
                Return False
            End If

            Return True
        Catch ex As Exception
            m_lastError = "Number conversion error"
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Integer.Parse accepts only whole numbers within Integer's range, so "3.0" and "2147483648"
    ''' both fail with "Number conversion error".
    ''' </summary>
    Public Function validateInt(ByVal value As Object, ByVal optionalValue As Boolean, ByVal positiveValue As Boolean) As Boolean
        Dim num As Integer

        Try
            If optionalValue Then
                If isBlank(value) Then
                    Return True
                End If
            End If

            num = Integer.Parse(value)

            If num < 0 And positiveValue Then
                m_lastError = "Number must be a postive value"
                Return False
            End If

            Return True
        Catch ex As Exception
            m_lastError = "Number conversion error"
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Long.Parse accepts whole numbers within Long's range; fractional text such as "3.5" fails.
    ''' </summary>
    Public Function validateLong(ByVal value As Object, ByVal optionalValue As Boolean, ByVal positiveValue As Boolean) As Boolean
        Dim num As Long

        Try
            If optionalValue Then
                If isBlank(value) Then
                    Return True
                End If
            End If

            num = Long.Parse(value)

            If num < 0 And positiveValue Then
                m_lastError = "Number must be a postive value"
                Return False
            End If

            Return True
        Catch ex As Exception
            m_lastError = "Number conversion error"
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Accepts anything CDate can convert in the current culture; the converted value is discarded.
    ''' </summary>
    Public Function validateDate(ByVal value As Object, ByVal optionalValue As Boolean) As Boolean
        Dim dat As Date
        Try
            If optionalValue Then
                If isBlank(value) Then
                    Return True
                End If
            End If

            dat = CDate(value)
            Return True
        Catch ex As Exception
            m_lastError = "Date conversion error"
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The shared blank test behind most converters. Nothing, DBNull and any value whose string
    ''' form is empty after trimming count as blank, so "  " is blank while 0 is not.
    ''' </summary>
    Public Shared Function isBlank(ByVal value As Object) As Boolean
        If value Is Nothing Then
            Return True
        ElseIf value Is DBNull.Value Then
            Return True
        ElseIf Trim(value & "") = "" Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Without optionalValue, it fails when nothing is selected or the selected value is empty.
    ''' That makes the blank and "&lt;select an item&gt;" rows added by populateCombo, whose IDs are
    ''' DBNull, count as no choice.
    ''' </summary>
    Public Shared Function validateCombo(ByVal cbo As System.Windows.Forms.ComboBox, Optional ByVal optionalValue As Boolean = False) As Boolean
        If Not optionalValue Then
            If (cbo.SelectedIndex = -1) Or (cbo.SelectedValue & "" = "") Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads the chosen ID for saving. No selection, an empty value or a read error all give
    ''' DBNull, so the placeholder rows save as NULL.
    ''' </summary>
    Public Shared Function comboValue(ByVal cbo As System.Windows.Forms.ComboBox) As Object
        If cbo.SelectedIndex = -1 Then
            Return DBNull.Value
        Else
            Try
                If cbo.SelectedValue & "" = "" Then
                    Return DBNull.Value
                End If
                Return cbo.SelectedValue
            Catch
                Return DBNull.Value
            End Try
        End If
    End Function

#End Region

#Region "SQL Conversion Functions"

    ''' <summary>
    ''' Object overload: DBNull becomes the unquoted keyword NULL. Anything else is converted to
    ''' text, has each single quote doubled and is wrapped in quotes, so 5 gives '5'.
    ''' </summary>
    Public Shared Function formatSQLString(ByVal value As Object) As String
        If Not value Is DBNull.Value Then
            Return "'" & Replace(CStr(value), "'", "''") & "'"
        Else
            Return "NULL"
        End If
    End Function

    ''' <summary>
    ''' String overload, chosen for String arguments. It always quotes and never yields NULL, so
    ''' "it's" gives 'it''s'.
    ''' </summary>
    Public Shared Function formatSQLString(ByVal value As String) As String
        Return "'" & Replace(value, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Only text starting with y or Y counts as True, so "Yes" and "y" are True while "True", "1"
    ''' and "" are False. Appending "" lets Nothing through as "".
    ''' </summary>
    Public Shared Function stringToBool(ByVal value As String) As Boolean
        value = value & ""
        If value.ToLower.StartsWith("y") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Inverse of stringToBool: True gives "Yes", which stringToBool reads back as True.
    ''' </summary>
    Public Shared Function BoolToString(ByVal value As Boolean) As String
        If value Then
            Return "Yes"
        Else
            Return "No"
        End If
    End Function

#End Region

#Region "NULLABLE VALS conversion functions"

    ''' <summary>
    ''' Returns Nothing for blank or unconvertible input, otherwise the CDec result. This follows VB
    ''' conversion rules, so a Boolean True converts to -1.
    ''' </summary>
    Public Shared Function convToNullableDecimal(ByVal value As Object) As Nullable(Of Decimal)
        If isBlank(value) Then
            Return Nothing
        Else
            Try
                Dim val As Decimal = CDec(value)
                Return val
            Catch
                Return Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' CDbl-based; blank or unconvertible input gives Nothing.
    ''' </summary>
    Public Shared Function convToNullableDouble(ByVal value As Object) As Nullable(Of Double)
        If isBlank(value) Then
            Return Nothing
        Else
            Try
                Dim val As Double = CDbl(value)
                Return val
            Catch
                Return Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' CType to Integer rounds, so "2.5" gives 2, whereas convNullableInteger rejects "2.5" and
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function convToNullableInteger(ByVal value As Object) As Nullable(Of Integer)
        If isBlank(value) Then
            Return Nothing
        Else
            Try
                Dim val As Integer = CType(value, Integer)
                Return val
            Catch
                Return Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' CType to Boolean accepts "True"/"False" text and numbers, where any nonzero number is True.
    ''' So "True" and 1 give True and 0 gives False, while other text gives Nothing.
    ''' </summary>
    Public Shared Function convToNullableBoolean(ByVal value As Object) As Nullable(Of Boolean)
        If isBlank(value) Then
            Return Nothing
        Else
            Try
                Dim val As Boolean = CType(value, Boolean)
                Return val
            Catch
                Return Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' CDate-based, with the same culture-dependent parsing as dateToNull.
    ''' </summary>
    Public Shared Function convToNullableDate(ByVal value As Object) As Nullable(Of Date)
        If isBlank(value) Then
            Return Nothing
        Else
            Try
                Dim val As Date = CDate(value)
                Return val
            Catch
                Return Nothing
            End Try
        End If
    End Function

#End Region

#Region "NULLABLE VALS conversion functions"

    ''' <summary>
    ''' Parses the string form with Integer.TryParse, so only whole-number text succeeds: "12" gives
    ''' 12, while "12.0" and "abc" give Nothing.
    ''' </summary>
    Public Shared Function convNullableInteger(ByVal Value As Object) As Nullable(Of Integer)
        If isBlank(Value) Then
            Return Nothing
        End If

        Dim tempVal As Integer
        If Integer.TryParse(Value & "", tempVal) Then
            Return New Nullable(Of Integer)(tempVal)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Double.TryParse on the string form in the current culture; a failure gives Nothing rather
    ''' than an exception.
    ''' </summary>
    Public Shared Function convNullableDouble(ByVal Value As Object) As Nullable(Of Double)
        If isBlank(Value) Then
            Return Nothing
        End If

        Dim tempVal As Double
        If Double.TryParse(Value & "", tempVal) Then
            Return New Nullable(Of Double)(tempVal)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Decimal, Double, Single and Integer values are converted directly, so no precision is lost
    ''' through text. Other types, including Long and strings, go through Decimal.TryParse on their
    ''' string form.
    ''' </summary>
    Public Shared Function convNullableDecimal(ByVal Value As Object) As Nullable(Of Decimal)
        If isBlank(Value) Then
            Return Nothing
        End If

        If TypeOf Value Is Decimal Or TypeOf Value Is Double Or TypeOf Value Is Single Or TypeOf Value Is Integer Then
            Dim tempVal As Decimal = CDec(Value)
            Return New Nullable(Of Decimal)(tempVal)
        End If

        Dim tempVal2 As Decimal
        If Decimal.TryParse(Value & "", tempVal2) Then
            Return New Nullable(Of Decimal)(tempVal2)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' DateTime.TryParse on the string form; unparseable text gives Nothing.
    ''' </summary>
    Public Shared Function convNullableDate(ByVal Value As Object) As Nullable(Of DateTime)
        If isBlank(Value) Then
            Return Nothing
        End If

        Dim tempVal As DateTime
        If DateTime.TryParse(Value & "", tempVal) Then
            Return New Nullable(Of DateTime)(tempVal)
        Else
            Return Nothing
        End If

    End Function

#End Region

#Region "Conversion to non nullable types"

    ''' <summary>
    ''' These non-nullable converters return defaultValue both for blank input and for a failed
    ''' conversion, so convDouble("abc", -1) returns -1.
    ''' </summary>
    Public Shared Function convDouble(ByVal value As Object, Optional defaultValue As Double = 0) As Double
        If isBlank(value) Then
            Return defaultValue
        Else
            Try
                Return CDbl(value)
            Catch
                Return defaultValue
            End Try
        End If
    End Function

    ''' <summary>
    ''' Decimal version; CDec("1.25") gives exactly 1.25.
    ''' </summary>
    Public Shared Function convDecimal(ByVal value As Object, Optional defaultValue As Decimal = 0) As Decimal
        If isBlank(value) Then
            Return defaultValue
        Else
            Try
                Return CDec(value)
            Catch
                Return defaultValue
            End Try
        End If
    End Function

    ''' <summary>
    ''' CLng rounds halves to even, so "2.5" gives 2.
    ''' </summary>
    Public Shared Function convLong(ByVal value As Object, Optional defaultValue As Long = 0) As Long
        If isBlank(value) Then
            Return defaultValue
        Else
            Try
                Return CLng(value)
            Catch
                Return defaultValue
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns CStr of a non-blank value. Blank input, including whitespace-only strings, returns
    ''' defaultValue, so "  " gives "" by default.
    ''' </summary>
    Public Shared Function convString(ByVal value As Object, Optional defaultValue As String = "") As String
        If isBlank(value) Then
            Return defaultValue
        Else
            Try
                Return CStr(value)
            Catch ex As Exception
                Return defaultValue
            End Try
        End If
    End Function

    ''' <summary>
    ''' CInt with a fallback; values outside Integer's range return defaultValue.
    ''' </summary>
    Public Shared Function convInteger(ByVal value As Object, Optional defaultValue As Integer = 0) As Integer
        If isBlank(value) Then
            Return defaultValue
        Else
            Try
                Return CInt(value)
            Catch
                Return defaultValue
            End Try
        End If
    End Function

#End Region

#Region "Conversion Null <=> Nothing"

    ''' <summary>
    ''' Maps a DBNull read from a DataRow to Nothing; every other value, including Nothing, passes
    ''' through.
    ''' </summary>
    Public Shared Function convNullToNothing(ByVal value As Object) As Object
        If value Is DBNull.Value Then
            Return Nothing
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Reverse mapping for parameters: Nothing becomes DBNull, and other values pass through.
    ''' </summary>
    Public Shared Function convNothingToDBNull(ByVal value As Object) As Object
        If value Is Nothing Then
            Return DBNull.Value
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Encodes as UTF-16 little-endian without a byte-order mark, two bytes per character here, so
    ''' "abc" gives 6 bytes.
    ''' </summary>
    Public Shared Function convByte(ByVal value As String) As Byte()
        Return New System.Text.UnicodeEncoding().GetBytes(value)
    End Function

#End Region

#Region "Comparison Functions"

    ''' <summary>
    ''' Two values are equal when their string forms match, so 1 and "1" compare equal. A Nothing
    ''' argument throws inside and returns False, so two Nothing values are not equal here.
    ''' </summary>
    Public Shared Function compareObject(ByVal Value1 As Object, ByVal Value2 As Object) As Boolean
        Try
            Return (Value1.ToString = Value2.ToString)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unwraps a nullable, substituting defaultValue (0 unless given) when it has no value.
    ''' </summary>
    Public Shared Function getNullableDouble(ByVal Value As Nullable(Of Double), Optional ByVal defaultValue As Double = 0) As Double
        If Value.HasValue Then
            Return Value.Value
        Else
            Return defaultValue
        End If
    End Function

    Public Shared Function getNullableDecimal(ByVal Value As Nullable(Of Decimal), Optional ByVal defaultValue As Decimal = 0) As Decimal
        If Value.HasValue Then
            Return Value.Value
        Else
            Return defaultValue
        End If
    End Function

    Public Shared Function getNullableInteger(ByVal Value As Nullable(Of Integer), Optional ByVal defaultValue As Integer = 0) As Integer
        If Value.HasValue Then
            Return Value.Value
        Else
            Return defaultValue
        End If
    End Function


    ''' <summary>
    ''' The Date and Boolean variants require the default to be passed explicitly.
    ''' </summary>
    Public Shared Function getNullableDate(ByVal Value As Nullable(Of Date), ByVal defaultValue As Date) As Date
        If Value.HasValue Then
            Return Value.Value
        Else
            Return defaultValue
        End If
    End Function

    Public Shared Function getNullableBoolean(ByVal Value As Nullable(Of Boolean), ByVal defaultValue As Boolean) As Boolean
        If Value.HasValue Then
            Return Value.Value
        Else
            Return defaultValue
        End If
    End Function

    'Nullables to NULLS

    Public Shared Function NullableDoubleToNull(ByVal Value As Nullable(Of Double)) As Object
        ' These converters turn an empty nullable into DBNull and unwrap the rest, for database
        ' parameters.
        If Value.HasValue Then
            Return Value.Value
        Else
            Return DBNull.Value
        End If
    End Function

    Public Shared Function NullableDecimalToNull(ByVal Value As Nullable(Of Decimal)) As Object
        If Value.HasValue Then
            Return Value.Value
        Else
            Return DBNull.Value
        End If
    End Function


    Public Shared Function NullableIntToNull(ByVal Value As Nullable(Of Integer)) As Object
        If Value.HasValue Then
            Return Value.Value
        Else
            Return DBNull.Value
        End If
    End Function


    Public Shared Function NullableBoolToNull(ByVal Value As Nullable(Of Boolean)) As Object
        If Value.HasValue Then
            Return Value.Value
        Else
            Return DBNull.Value
        End If
    End Function


    Public Shared Function NullableDateToNull(ByVal Value As Nullable(Of Date)) As Object
        If Value.HasValue Then
            Return Value.Value
        Else
            Return DBNull.Value
        End If
    End Function

    ''' <summary>
    ''' Nullable.Compare treats two empty values as equal and an empty value as less than any value.
    ''' So (Nothing, Nothing) is True and (Nothing, False) is False, unlike compareObject.
    ''' </summary>
    Public Shared Function compareNullableBoolean(ByVal Value1 As Nullable(Of Boolean), ByVal Value2 As Nullable(Of Boolean)) As Boolean
        Try
            Return (Nullable.Compare(Value1, Value2) = 0)
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Integer variant of the same rule: two empty values are equal.
    ''' </summary>
    Public Shared Function compareNullableInteger(ByVal Value1 As Nullable(Of Integer), ByVal Value2 As Nullable(Of Integer)) As Boolean
        Try
            Return (Nullable.Compare(Value1, Value2) = 0)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Double variant, using exact comparison, so values that differ only in the last bit are not
    ''' equal.
    ''' </summary>
    Public Shared Function compareNullableDouble(ByVal Value1 As Nullable(Of Double), ByVal Value2 As Nullable(Of Double)) As Boolean
        Try
            Return (Nullable.Compare(Value1, Value2) = 0)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Decimal variant of the same rule.
    ''' </summary>
    Public Shared Function compareNullableDecimal(ByVal Value1 As Nullable(Of Decimal), ByVal Value2 As Nullable(Of Decimal)) As Boolean
        Try
            Return (Nullable.Compare(Value1, Value2) = 0)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Date variant; the time part takes part in the comparison.
    ''' </summary>
    Public Shared Function compareNullableDate(ByVal Value1 As Nullable(Of Date), ByVal Value2 As Nullable(Of Date)) As Boolean
        Try
            Return (Nullable.Compare(Value1, Value2) = 0)
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "General Functions"

    ''' <summary>
    ''' Returns the single GetField value from the row where IDField matches, with the ID pasted
    ''' unquoted. Exceptions are not caught here, so lastError is not set and failures reach the
    ''' caller.
    ''' </summary>
    Public Function GetDBField(ByVal tableName As String, ByVal IDField As String, ByVal GetField As String, ByVal IDValue As Integer) As Object
        Dim cmdText As String
        cmdText = " SELECT " & GetField & " FROM " & tableName & " WHERE " & IDField & " = " & IDValue

        Return SqlHelper.ExecuteScalar(GetConnection, CommandType.Text, cmdText)
    End Function

#End Region

#Region "Lookup Functions"

    ''' <summary>
    ''' Turns a month number into its full month name in the current culture. Val reads leading
    ''' digits, so "3" and "3rd" both give the third month's name. DateSerial rolls 13 forward to
    ''' January and 0 back to December. An empty value, or a conversion error, gives "".
    ''' </summary>
    Function getMonth(ByVal value As Object) As String
        Try
            If value & "" <> "" Then
                Return Format(DateSerial(2000, CInt(Val(value & "")), 1), "MMMM")
            End If
        Catch
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Gets the name of the product based on the EnterpriseID
    ''' </summary>
    ''' <returns>Returns the product name as String</returns>
    Public Shared Function getProductName(EnterpriseID As Integer) As String
        ' Opens a new LINQ to SQL data context on the module's connection string. It returns the
        ' ProductName of the first Enterprise with that ID, or "" when none exists.
        Dim ProductName As String = ""

        Dim dc As New SoilMate_LinqDataContext(modMain.g_connectionString)

        Dim query = (From x In dc.Enterprises _
                        Where x.EnterpriseID = EnterpriseID _
                        Select x).FirstOrDefault

        If query IsNot Nothing Then
            ProductName = query.ProductName
        End If

        Return ProductName
    End Function


    Public Shared Function getCropDescription(ByVal RecommendationID As Integer) As String
        Dim CropDescription As String = ""

        Dim dc As New SoilMate_LinqDataContext(modMain.g_connectionString)

        ' Follows each evaluation to its crop and takes the first description. With no ordering,
        ' which row comes first is up to the database. No match gives Nothing, which the appended
        ' "" turns into "".
        CropDescription = _
            (
            From x In dc.RecommendationEvaluations
            Where x.RecommendationID = RecommendationID
            Select x.Evaluation.Ref_Crop.Description
            ).FirstOrDefault & ""

        Return CropDescription

    End Function

#End Region

#Region "DataTable Sorting"

    ''' <summary>
    ''' Sorts through the table's DefaultView and copies the result into a new table. 1 means
    ''' descending; 0 or any other number means ascending. The Sort is left set on the input table's
    ''' DefaultView.
    ''' </summary>
    Public Function SortDataTable(ByVal dtTable As System.Data.DataTable, ByVal columnToSort As String, ByVal sortOrder As Integer) As System.Data.DataTable
        Dim ds As New DataSet
        Dim strOrderBy As String = ""
        Dim strSortString = "{0} {1}"

        Select Case sortOrder
            Case 0
                strOrderBy = "ASC"
            Case 1
                strOrderBy = "DESC"
            Case Else
                strOrderBy = "ASC"
        End Select

        ' The sort string takes the form "column ASC" or "column DESC", and columnToSort must name
        ' a column of dtTable.
        dtTable.DefaultView.Sort = String.Format(strSortString, columnToSort, strOrderBy)
        Return dtTable.DefaultView.ToTable

    End Function

#End Region

#Region "Select Top"
    ''' <summary>
    ''' Emulates a select TOP in SQL
    ''' </summary>
    ''' <param name="dt">The datatable you want to apply the TOP selection on</param>
    ''' <param name="rowCount">How many rows to keep</param>
    ''' <returns>Returns a new datatable as a result of the action</returns>
    Public Shared Function SelectTopFrom(ByVal dt As DataTable, ByVal rowCount As Integer) As DataTable
        ' Clone copies only the schema, then ImportRow copies the first rows. Asking for 5 of 3
        ' rows copies 3, and a rowCount of 0 or less returns an empty table.
        Dim NewDT As DataTable = dt.Clone

        For index = 0 To Math.Min(rowCount, dt.Rows.Count) - 1
            NewDT.ImportRow(dt.Rows(index))
        Next

        Return NewDT
    End Function

#End Region

#Region "Transaction Functions"

    ''' <summary>
    ''' Opens a new connection from GetConnection and begins a transaction on it. The caller owns
    ''' both and must pass the transaction to CloseTransaction after commit or rollback. On failure
    ''' it returns Nothing, disposes the connection and puts the reason in LastError.
    ''' </summary>
    Public Shared Function OpenTransaction(ByRef LastError As String) As SqlTransaction
        Dim cn As SqlConnection = Nothing
        Dim trn As SqlTransaction = Nothing

        LastError = ""

        Try
            cn = New SqlConnection(GetConnection)
            cn.Open()

        Catch ex As Exception

            LastError = "Error opening connection: " & ex.Message
            If Not cn Is Nothing Then cn.Dispose()
            cn = Nothing
            Return Nothing

        End Try

        ' Beginning the transaction is a separate step, so a failure here also disposes the
        ' connection that is already open.
        Try
            trn = cn.BeginTransaction
            Return trn
        Catch ex As Exception

            LastError = "Error beginning transaction: " & ex.Message
            cn.Dispose()
            cn = Nothing
            Return Nothing

        End Try
    End Function

    ''' <summary>
    ''' Disposes the transaction's connection, when the transaction still reports one, and then the
    ''' transaction itself; Nothing is ignored. Disposing a connection with an open transaction
    ''' rolls back its uncommitted work, so commit first.
    ''' </summary>
    Public Shared Sub CloseTransaction(ByVal trn As SqlTransaction)
        If Not trn Is Nothing AndAlso Not trn.Connection Is Nothing Then
            trn.Connection.Dispose()
        End If
        If Not trn Is Nothing Then
            trn.Dispose()
        End If
    End Sub

#End Region

#Region "documents"

    ''' <summary>
    ''' Missing files are ignored. The attribute reset lets read-only files be deleted, and if it
    ''' fails the delete is still tried. A failed delete is shown to the user in a message box
    ''' rather than thrown.
    ''' </summary>
    Public Shared Sub DeleteFile(ByVal FileToDelete As String)
        If File.Exists(FileToDelete) Then
            Try
                File.SetAttributes(FileToDelete, FileAttributes.Normal)
            Catch ex As Exception
            End Try
            Try
                File.Delete(FileToDelete)
            Catch ex As Exception
                MsgBox("Delete failed - " & ex.Message & ". Please try again later.", MsgBoxStyle.Critical, "SoilMate")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Appends the text exactly as given, with no newline added, creating the file first if absent.
    ''' ASCII encoding turns each non-ASCII character into "?".
    ''' </summary>
    Public Shared Sub writeToLog(ByVal _filename As String, ByVal _text As String)
        If Not File.Exists(_filename) Then
            Dim sw As FileStream = File.Create(_filename)
            sw.Close()
        End If

        Dim bytevar = System.Text.Encoding.ASCII.GetBytes(_text)
        Dim logFile As New FileStream(_filename, FileMode.Append)
        logFile.Write(bytevar, 0, bytevar.Length)
        logFile.Close()
    End Sub

    Public Shared Function stripInvalidFileCharacters(ByVal value As String) As String
        ' Keeps word characters (letters, digits, underscore), dots, spaces, @ and hyphens, and
        ' drops everything else, including path separators. So "a/b:c.txt" gives "abc.txt".
        Return Text.RegularExpressions.Regex.Replace(value, "[^\w\. @-]", "")
    End Function

    ''' <summary>
    ''' Removes all invalid characters in a filepath except the backslash
    ''' </summary>
    Public Shared Function stripInvalidCharacters(ByVal value As String) As String
        ' Keeps only characters that Char.IsNumber or Char.IsLetter accept and removes every
        ' occurrence of any other character. So "C:\a b.txt" gives "Cabtxt".
        Dim strClean As String = ""
        Dim NumPresent As Boolean
        Dim CharPresent As Boolean
        strClean = value
        ' The loop walks the original value while removing from strClean. Each rejected character
        ' is therefore removed in full on its first encounter, and later repeats find nothing
        ' left.
        For Each c As Char In value
            If Char.IsNumber(c) Then
                NumPresent = True
            ElseIf Char.IsLetter(c) Then
                CharPresent = True
            Else
                strClean = Replace(strClean, c, "")
            End If
        Next
        Return strClean
    End Function

    ''' <summary>
    ''' Writes the deleted IDs for one table as an XML file in a DeletedData folder under the
    ''' application path, named from the current local time to the second. It returns False on any
    ''' failure and shows a message when the file cannot be written.
    ''' </summary>
    Public Shared Function sendDeletionToCornerPost(ByVal TableName As String, ByVal IDCollection As List(Of Integer)) As Boolean
        Dim isSuccess As Boolean = True
        Try
            Dim writeStr As String = ""
            writeStr = writeStr & "<NewDataSet>"
            ' DataDeletedID numbers the entries 1, 2, 3 within this file only. Each entry gets the
            ' UTC time, while the file name uses local time.
            Dim count As Integer = 1
            For Each ID In IDCollection
                writeStr = writeStr & "<DataDeleted>"
                writeStr = writeStr & "<DataDeletedID>" & count.ToString & "</DataDeletedID>"
                ' TableName is inserted as is, so it must not contain XML markup characters such
                ' as < or &.
                writeStr = writeStr & "<TableName>" & TableName & "</TableName>"
                writeStr = writeStr & "<RecordID>" & ID.ToString & "</RecordID>"
                writeStr = writeStr & "<DateModified>" & CStr(DateTime.UtcNow) & "</DateModified>"
                writeStr = writeStr & "</DataDeleted>"
                count += 1
            Next
            writeStr = writeStr & "</NewDataSet>"

            'Setup File path
            Dim filepath As String = ""
            filepath = g_appPath & "DeletedData"

            If Not Directory.Exists(filepath) Then
                Directory.CreateDirectory(filepath)
            End If
            Try
                ' FileMode.Create overwrites, so two calls within the same second leave only the
                ' later file.
                Dim fs As New IO.FileStream(filepath & "\" & Format(Now(), "yyyyMMddHHmmss") & ".xml", IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                Dim wsr As New IO.StreamWriter(fs)
                wsr.WriteLine(writeStr)  'Write Line
                wsr.Close()
                fs.Close()
            Catch ex As Exception
                MsgBox("Could not connect to CornerPost, please try again later. : " & ex.Message, MsgBoxStyle.Critical, "CornerPost")
                isSuccess = False
            End Try

        Catch ex As Exception
            isSuccess = False
        End Try
        Return isSuccess
    End Function

    ''' <summary>
    ''' Reads the whole file using StreamReader's default encoding detection. An empty file and a
    ''' read failure both return "", so check ErrInfo to tell them apart.
    ''' </summary>
    Public Shared Function GetFileContents(ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As String
        Dim strContents As String
        Dim objReader As StreamReader

        Try

            objReader = New StreamReader(FullPath)

            strContents = objReader.ReadToEnd()

            objReader.Close()

            Return strContents

        Catch Ex As Exception

            ErrInfo = Ex.Message

            Return ""

        End Try

    End Function

#End Region

    ''' <summary>
    ''' Merges two RTF documents into one. Each part with text loses its RTF header and last three
    ''' characters and is framed with \par breaks. The pieces are then joined under one header and a
    ''' single closing brace. When both parts are empty, the result is "".
    ''' </summary>
    Public Shared Function ConcatenateRTFComments(ByVal rtf1 As String, ByVal rtf2 As String) As String
        Dim currentRTF As String = ""
        Dim headerText As String = ""  'Stores the info to place at the start of file

        Dim rBox As New RichTextBox
        Dim Text As String = ""
        ' A RichTextBox is used only to read the plain text, which decides whether a part counts
        ' as empty (no text, or a lone carriage return).
        rBox.Rtf = rtf1
        Text = rBox.Text

        If Text <> "" And Text <> vbCr Then
            'Extract the header of the rtf
            headerText = rtf1.Substring(0, rtf1.IndexOf(";}}") + 5)
            ' The header runs to five characters past the first ";}}", covering that marker and
            ' the two characters after it. The remaining body then has its last three characters,
            ' which end with the document's closing brace, replaced by paragraph breaks.
            rtf1 = rtf1.Substring(headerText.Length, rtf1.Length - headerText.Length)

            'replace the last \par with the updated one and wrap the paragraphs
            rtf1 = "\par  \par  " & rtf1.Substring(0, rtf1.Length - 3) & "\par  \par  \par  "

        Else
            rtf1 = ""
        End If


        If rtf2 <> "" Then
            rBox.Rtf = rtf2
            Text = rBox.Text

            If Text <> "" And Text <> vbCr Then
                ' When rtf2 has text, its header replaces rtf1's, so the combined document keeps
                ' the second part's header.
                headerText = rtf2.Substring(0, rtf2.IndexOf(";}}") + 5)
                rtf2 = rtf2.Substring(headerText.Length, rtf2.Length - headerText.Length)

                rtf2 = "\par  \par  " & rtf2.Substring(0, rtf2.Length - 3) & "\par  \par  \par  "
            End If
        Else
            rtf2 = ""
        End If

        rBox.Dispose()
        ' One closing brace ends the merged document. If both parts were empty, only "}" remains,
        ' which the next line turns into "".
        currentRTF = headerText & rtf1 & rtf2 & "}"

        If currentRTF = "}" Then currentRTF = ""

        Return currentRTF

    End Function

#Region "Others"

    Private Function uniqueID() As Integer
        Dim uID As Integer = 0
        uID = CInt(DateTime.UtcNow.ToString("yyMdHmsfff"))
        Return uID
    End Function

#End Region

End Class
End Namespace
