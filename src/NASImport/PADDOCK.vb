' Represents one paddock row from the export file and its place in the import tree under a grower,
' with its test reports as children. GetAllChildren loads a grower's paddocks through GetAll, sets
' each one's Parent and loads its test reports. GetTreeNode then builds a row with
' Connect/Disconnect links and a status cell. Connecting lets the user pick a matching paddock in
' the application database, resolving the grower's organisation and farm first. The choice is kept
' in the Paddock field, and UpdateStatus shows it in the status cell.
Imports System.Data.OleDb
Imports System.Collections.Generic

Namespace NASImport
    Public Class PADDOCK
        Inherits NASEntity
        Private m_Area As Nullable(Of Double) = Nothing
        Private m_FertPlacePlant As Nullable(Of Integer) = Nothing
        Private m_FertPlacePrePlant As Nullable(Of Integer) = Nothing
        Private m_FertPlaceTopDress As Nullable(Of Integer) = Nothing
        Private m_GrowerID As Nullable(Of Integer) = Nothing
        Private m_ID As Nullable(Of Integer) = Nothing
        Private m_InterpSoilColour As String = ""
        Private m_InterpSoilTexture As String = ""
        ''' <summary>
        ''' These Object-typed fields start as the SqlDbType.VarChar enum value until a constructor
        ''' overwrites them. The DataRow constructor stores the raw column value or Nothing.
        ''' </summary>
        Private m_LandDrainage As Object = SqlDbType.VarChar
        Private m_LandGrade As String = ""
        Private m_LandIrrigation As Object = SqlDbType.VarChar
        Private m_LandSlope As Object = SqlDbType.VarChar
        Private m_LandSoilDepth As Nullable(Of Double) = Nothing
        Private m_LandSoilType As String = ""
        Private m_LandTillage As Object = SqlDbType.VarChar
        Private m_Name As String = ""
        Private m_Notes As String = ""

        ''' <summary>
        ''' Filled by GetAllChildren and returned by GetChildren; createNode needs it to be
        ''' non-null.
        ''' </summary>
        Public Test_ReportCollection As List(Of NASEntity)

        ''' <summary>
        ''' Set by GetAllChildren; processActionConnect dereferences it, so a paddock built any
        ''' other way must have Parent assigned before Connect is used.
        ''' </summary>
        Public Parent As GROWER
        ''' <summary>
        ''' The matched application paddock; Nothing means unmatched and shows as "-" in the status
        ''' cell.
        ''' </summary>
        Public Paddock As SoilMate.Linq.Paddock = Nothing

        Public Sub New()
        End Sub

        Public Sub New(ByVal Area As Nullable(Of Double), ByVal FertPlacePlant As Nullable(Of Integer), ByVal FertPlacePrePlant As Nullable(Of Integer), ByVal FertPlaceTopDress As Nullable(Of Integer), ByVal GrowerID As Nullable(Of Integer), ByVal ID As Nullable(Of Integer), ByVal InterpSoilColour As String, ByVal InterpSoilTexture As String, ByVal LandDrainage As Object, ByVal LandGrade As String, ByVal LandIrrigation As Object, ByVal LandSlope As Object, ByVal LandSoilDepth As Nullable(Of Double), ByVal LandSoilType As String, ByVal LandTillage As Object, ByVal Name As String, ByVal Notes As String)
            Me.m_Area = Area
            Me.m_FertPlacePlant = FertPlacePlant
            Me.m_FertPlacePrePlant = FertPlacePrePlant
            Me.m_FertPlaceTopDress = FertPlaceTopDress
            Me.m_GrowerID = GrowerID
            Me.m_ID = ID
            Me.m_InterpSoilColour = InterpSoilColour
            Me.m_InterpSoilTexture = InterpSoilTexture
            Me.m_LandDrainage = LandDrainage
            Me.m_LandGrade = LandGrade
            Me.m_LandIrrigation = LandIrrigation
            Me.m_LandSlope = LandSlope
            Me.m_LandSoilDepth = LandSoilDepth
            Me.m_LandSoilType = LandSoilType
            Me.m_LandTillage = LandTillage
            Me.m_Name = Name
            Me.m_Notes = Notes
        End Sub

        ''' <summary>
        ''' Each nullable column is tested against DBNull and becomes Nothing when null. String
        ''' columns therefore end up as Nothing rather than the "" default.
        ''' </summary>
        Public Sub New(ByVal Data As DataRow)
            If Not TypeOf Data.Item("Area") Is DBNull Then
                Me.m_Area = CType(Data.Item("Area"), Nullable(Of Double))
            Else
                Me.m_Area = Nothing
            End If
            If Not TypeOf Data.Item("FertPlacePlant") Is DBNull Then
                Me.m_FertPlacePlant = CType(Data.Item("FertPlacePlant"), Nullable(Of Integer))
            Else
                Me.m_FertPlacePlant = Nothing
            End If
            If Not TypeOf Data.Item("FertPlacePrePlant") Is DBNull Then
                Me.m_FertPlacePrePlant = CType(Data.Item("FertPlacePrePlant"), Nullable(Of Integer))
            Else
                Me.m_FertPlacePrePlant = Nothing
            End If
            If Not TypeOf Data.Item("FertPlaceTopDress") Is DBNull Then
                Me.m_FertPlaceTopDress = CType(Data.Item("FertPlaceTopDress"), Nullable(Of Integer))
            Else
                Me.m_FertPlaceTopDress = Nothing
            End If
            If Not TypeOf Data.Item("GrowerID") Is DBNull Then
                Me.m_GrowerID = CType(Data.Item("GrowerID"), Nullable(Of Integer))
            Else
                Me.m_GrowerID = Nothing
            End If
            If Not TypeOf Data.Item("ID") Is DBNull Then
                Me.m_ID = CType(Data.Item("ID"), Nullable(Of Integer))
            Else
                Me.m_ID = Nothing
            End If
            If Not TypeOf Data.Item("InterpSoilColour") Is DBNull Then
                Me.m_InterpSoilColour = CType(Data.Item("InterpSoilColour"), String)
            Else
                Me.m_InterpSoilColour = Nothing
            End If
            If Not TypeOf Data.Item("InterpSoilTexture") Is DBNull Then
                Me.m_InterpSoilTexture = CType(Data.Item("InterpSoilTexture"), String)
            Else
                Me.m_InterpSoilTexture = Nothing
            End If
            If Not TypeOf Data.Item("LandDrainage") Is DBNull Then
                ' The Land* Object fields keep whatever type the provider returned for the column,
                ' without conversion.
                Me.m_LandDrainage = Data.Item("LandDrainage")
            Else
                Me.m_LandDrainage = Nothing
            End If
            If Not TypeOf Data.Item("LandGrade") Is DBNull Then
                Me.m_LandGrade = CType(Data.Item("LandGrade"), String)
            Else
                Me.m_LandGrade = Nothing
            End If
            If Not TypeOf Data.Item("LandIrrigation") Is DBNull Then
                Me.m_LandIrrigation = Data.Item("LandIrrigation")
            Else
                Me.m_LandIrrigation = Nothing
            End If
            If Not TypeOf Data.Item("LandSlope") Is DBNull Then
                Me.m_LandSlope = Data.Item("LandSlope")
            Else
                Me.m_LandSlope = Nothing
            End If
            If Not TypeOf Data.Item("LandSoilDepth") Is DBNull Then
                Me.m_LandSoilDepth = CType(Data.Item("LandSoilDepth"), Nullable(Of Double))
            Else
                Me.m_LandSoilDepth = Nothing
            End If
            If Not TypeOf Data.Item("LandSoilType") Is DBNull Then
                Me.m_LandSoilType = CType(Data.Item("LandSoilType"), String)
            Else
                Me.m_LandSoilType = Nothing
            End If
            If Not TypeOf Data.Item("LandTillage") Is DBNull Then
                Me.m_LandTillage = Data.Item("LandTillage")
            Else
                Me.m_LandTillage = Nothing
            End If
            ' Name is read with no DBNull check, so the row must carry a Name; CType of DBNull to
            ' String throws InvalidCastException.
            Me.m_Name = CType(Data.Item("Name"), String)
            If Not TypeOf Data.Item("Notes") Is DBNull Then
                Me.m_Notes = CType(Data.Item("Notes"), String)
            Else
                Me.m_Notes = Nothing
            End If
        End Sub

        Public Shared Function GetAll() As List(Of PADDOCK)
            Return GetAll("", "")
        End Function

        Public Shared Function GetAll(ByVal WhereClause As String) As List(Of PADDOCK)
            Return GetAll(WhereClause, "")
        End Function

        ''' <summary>
        ''' Clauses are added as raw SQL text, and commandParameters are passed through for any
        ''' placeholders in them. For example, ("GrowerID = 5", "Name") produces "SELECT * FROM
        ''' PADDOCK WHERE GrowerID = 5 Order By Name". The query runs against the file chosen in
        ''' loadNASExport, and each returned row becomes one PADDOCK.
        ''' </summary>
        Public Shared Function GetAll(ByVal WhereClause As String, ByVal OrderByClause As String, ByVal ParamArray commandParameters() As OleDbParameter) As List(Of PADDOCK)
            Dim lstRet As New List(Of PADDOCK)
            Dim table As String = "SELECT * FROM PADDOCK"
            If WhereClause <> "" Then
                table = table & " WHERE " & WhereClause.Trim
            End If
            If OrderByClause <> "" Then
                table = table & " Order By " & OrderByClause.Trim
            End If
            Try
                Dim ds As DataSet = SqlHelperAccess.ExecuteDataset(NASImportHelper.ConnectionString(), CommandType.Text, table, commandParameters)
                For Each row As DataRow In ds.Tables(0).Rows()
                    lstRet.Add(New PADDOCK(row))
                Next
            Catch ex As System.Exception
                ' Any query error is passed up to the caller; no partial list is returned.
                Throw ex
            End Try
            Return lstRet
        End Function

        Public Property Area() As Nullable(Of Double)
            Get
                Return Me.m_Area
            End Get
            Set(ByVal Value As Nullable(Of Double))
                Me.m_Area = Value
            End Set
        End Property

        Public Property FertPlacePlant() As Nullable(Of Integer)
            Get
                Return Me.m_FertPlacePlant
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                Me.m_FertPlacePlant = Value
            End Set
        End Property

        Public Property FertPlacePrePlant() As Nullable(Of Integer)
            Get
                Return Me.m_FertPlacePrePlant
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                Me.m_FertPlacePrePlant = Value
            End Set
        End Property

        Public Property FertPlaceTopDress() As Nullable(Of Integer)
            Get
                Return Me.m_FertPlaceTopDress
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                Me.m_FertPlaceTopDress = Value
            End Set
        End Property

        Public Property GrowerID() As Nullable(Of Integer)
            Get
                Return Me.m_GrowerID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                Me.m_GrowerID = Value
            End Set
        End Property

        Public Property ID() As Nullable(Of Integer)
            Get
                Return Me.m_ID
            End Get
            Set(ByVal Value As Nullable(Of Integer))
                Me.m_ID = Value
            End Set
        End Property

        Public Property InterpSoilColour() As String
            Get
                Return Me.m_InterpSoilColour
            End Get
            Set(ByVal Value As String)
                Me.m_InterpSoilColour = Value
            End Set
        End Property

        Public Property InterpSoilTexture() As String
            Get
                Return Me.m_InterpSoilTexture
            End Get
            Set(ByVal Value As String)
                Me.m_InterpSoilTexture = Value
            End Set
        End Property

        Public Property LandDrainage() As Object
            Get
                Return Me.m_LandDrainage
            End Get
            Set(ByVal Value As Object)
                Me.m_LandDrainage = Value
            End Set
        End Property

        Public Property LandGrade() As String
            Get
                Return Me.m_LandGrade
            End Get
            Set(ByVal Value As String)
                Me.m_LandGrade = Value
            End Set
        End Property

        Public Property LandIrrigation() As Object
            Get
                Return Me.m_LandIrrigation
            End Get
            Set(ByVal Value As Object)
                Me.m_LandIrrigation = Value
            End Set
        End Property

        Public Property LandSlope() As Object
            Get
                Return Me.m_LandSlope
            End Get
            Set(ByVal Value As Object)
                Me.m_LandSlope = Value
            End Set
        End Property

        Public Property LandSoilDepth() As Nullable(Of Double)
            Get
                Return Me.m_LandSoilDepth
            End Get
            Set(ByVal Value As Nullable(Of Double))
                Me.m_LandSoilDepth = Value
            End Set
        End Property

        Public Property LandSoilType() As String
            Get
                Return Me.m_LandSoilType
            End Get
            Set(ByVal Value As String)
                Me.m_LandSoilType = Value
            End Set
        End Property

        Public Property LandTillage() As Object
            Get
                Return Me.m_LandTillage
            End Get
            Set(ByVal Value As Object)
                Me.m_LandTillage = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.m_Name
            End Get
            Set(ByVal Value As String)
                Me.m_Name = Value
            End Set
        End Property

        Public Property Notes() As String
            Get
                Return Me.m_Notes
            End Get
            Set(ByVal Value As String)
                Me.m_Notes = Value
            End Set
        End Property

        ''' <summary>
        ''' Loads the grower's paddocks ordered by name, links each back to the grower, and loads
        ''' its test reports at once. This way GetChildren and createNode find the list filled.
        ''' </summary>
        Public Shared Function GetAllChildren(ByVal Grower As GROWER) As List(Of NASEntity)
            Dim DataCollection As New List(Of NASEntity)
            For Each Entity As PADDOCK In GetAll("GrowerID = " & Grower.ID.ToString, "Name")
                Entity.Parent = Grower
                DataCollection.Add(Entity)
                Entity.Test_ReportCollection = TEST_REPORT.GetAllChildren(Entity)
            Next
            Return DataCollection
        End Function

        ''' <summary>
        ''' The order must match the cell order: node text first, then the action cell added by
        ''' createNode, then the status cell added in GetTreeNode.
        ''' </summary>
        Public Overrides Function GetColumnHeaders() As System.Collections.Generic.List(Of DevComponents.AdvTree.ColumnHeader)
            Dim headers As New List(Of DevComponents.AdvTree.ColumnHeader)
            headers.Add(GetColumnHeader("PaddockName", "Paddock Name", 150))
            headers.Add(GetColumnHeader("Action", "Action", 150))
            headers.Add(GetColumnHeader("MatchedPaddock", "Matched Paddock", 150))
            Return headers
        End Function

        Public Overrides Function GetTreeNode(ByVal Checked As Boolean) As DevComponents.AdvTree.Node
            ' True adds the Connect/Disconnect cell, so the status cell added below lands in the
            ' third column.
            createNode(Me.m_Name, Checked, g_iconPaddock, True)
            If Me.Paddock Is Nothing Then
                ' The cell is kept in m_statusCell so UpdateStatus can change its text in place
                ' after a connect or disconnect.
                Me.m_statusCell = New DevComponents.AdvTree.Cell("-")
            Else
                Me.m_statusCell = New DevComponents.AdvTree.Cell(Me.Paddock.PaddockName)
            End If
            Me.m_node.Cells.Add(Me.m_statusCell)
            Return Me.m_node
        End Function

        Public Overrides Function GetChildren() As List(Of NASEntity)
            Return Me.Test_ReportCollection
        End Function

        Public Overrides Sub processActionConnect()
            ' A paddock can only be matched inside the grower's organisation, so the grower's own
            ' connect runs first; if the grower is still unconnected, nothing happens.
            If Me.Parent.Organisation Is Nothing Then
                Me.Parent.processActionConnect()
                If Me.Parent.Organisation Is Nothing Then
                    Exit Sub
                End If
            End If
            Dim FarmSelection As frmListSelection = Nothing
            ' The current match's ID is handed to the paddock list dialog below, or Nothing when
            ' unmatched.
            Dim currentID As Object = Nothing
            If Not Me.Paddock Is Nothing Then
                currentID = Me.Paddock.PaddockID
            End If
            Dim FarmID As Integer
            ' Farm order: the current match's farm, else the grower's connected farm, else the
            ' organisation's farms. With three farms, for example, the farm list dialog opens;
            ' with one farm it is chosen without asking; with none the action ends.
            If Not Me.Paddock Is Nothing Then
                FarmID = Me.Paddock.FarmID
            Else
                If Me.Parent.Farm Is Nothing Then
                    Select Case Me.Parent.Organisation.Farms.Count
                        Case 0
                            Exit Sub
                        Case 1
                            FarmID = Me.Parent.Organisation.Farms(0).FarmID

                        Case Else
                            FarmSelection = New frmListSelection(New SoilMate.Data.Farm(SoilMate.Data.Farm.KeyCols.OrganisationID, Me.Parent.Organisation.OrganisationID), Nothing, Nothing, False)
                            ' Cancelling the farm choice ends the action before any paddock list
                            ' is shown.
                            If FarmSelection.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                                FarmSelection.Dispose()
                                Exit Sub
                            End If
                            FarmID = CInt(FarmSelection.ID)
                            FarmSelection.Dispose()
                    End Select
                Else
                    FarmID = Me.Parent.Farm.FarmID
                End If
            End If
            ' The same variable is reused for the paddock list; it is limited to paddocks of the
            ' resolved farm.
            FarmSelection = New frmListSelection(New SoilMate.Data.Paddock(SoilMate.Data.Paddock.KeyCols.FarmID, FarmID), currentID, Nothing, False)
            If FarmSelection.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim PaddockID As Integer = CInt(FarmSelection.ID)
                ' Picking the paddock already matched changes nothing and skips the database
                ' query.
                If Me.Paddock Is Nothing OrElse Me.Paddock.PaddockID <> PaddockID Then
                    Dim dc As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
                    ' FirstOrDefault yields Nothing when no paddock has that ID, which leaves the
                    ' current match unchanged.
                    Dim iPaddock As SoilMate.Linq.Paddock = (From Paddock In dc.Paddocks Where Paddock.PaddockID = PaddockID).FirstOrDefault()
                    If Not iPaddock Is Nothing Then
                        Me.Paddock = iPaddock
                        Me.UpdateStatus()
                    End If
                End If
            End If
            ' Disposes the paddock dialog whether it was accepted or cancelled.
            FarmSelection.Dispose()
        End Sub

        Public Overrides Sub processActionDisconnect()
            ' An unmatched paddock has nothing to disconnect, so no confirmation is shown.
            If Me.Paddock Is Nothing Then
                Exit Sub
            End If
            If MessageBox.Show("Are you sure you wish to disconnect Paddock """ & Me.Name & """ from Paddock """ & Me.Paddock.PaddockName & """?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Me.Paddock = Nothing
                Me.UpdateStatus()
            End If
        End Sub

        ''' <summary>
        ''' Before GetTreeNode has built the status cell there is nothing to update, so the call
        ''' returns quietly.
        ''' </summary>
        Public Sub UpdateStatus()
            If Me.m_statusCell Is Nothing Then
                Exit Sub
            End If
            If Me.Paddock Is Nothing Then
                Me.m_statusCell.Text = "-"
            Else
                Me.m_statusCell.Text = Me.Paddock.PaddockName
            End If
        End Sub
    End Class
End Namespace
