' Loads rows from an imported OLE DB database into objects and matches each imported grower, and
' its paddocks, to organisations, farms and paddocks in a LINQ-mapped target database.
' DB_VERSION_IMPORT and GROWER each build a SELECT from optional WHERE and ORDER BY text, run it
' through SqlHelperAccess on the import connection string, and turn each returned row into an
' object through their DataRow constructor. GROWER.GetAllChildren loads every grower with its
' paddocks, then links test reports to lab tests by report number. From those lab tests it derives
' the paddock, farm and organisation matches, and falls back to matching the organisation by
' trading name. The tree-node, connect and disconnect members show that match and let the user
' change it. Each change re-matches the grower's paddocks by name through MatchGrowerPaddocks,
' which needs PaddockCollection to be filled first.
Imports System.Data.OleDb

Namespace NASImport

    Public Class DB_VERSION_IMPORT
        ''' <summary>
        ''' Holds Nothing when the source column is DBNull, so callers must check HasValue before
        ''' using the revision number.
        ''' </summary>
        Private m_Revision As Short?


        Public Sub New()
        End Sub

        Public Sub New(ByVal Revision As Short?)
            m_Revision = Revision
        End Sub

        ''' <summary>
        ''' The row must contain a "Revision" column, because the DataRow indexer throws for an
        ''' unknown column name; DBNull becomes Nothing rather than zero.
        ''' </summary>
        Public Sub New(ByVal Data As DataRow)

            If Not TypeOf Data("Revision") Is DBNull Then m_Revision = CType(Data("Revision"), Short?) Else m_Revision = Nothing


        End Sub

        ''' <summary>
        ''' With no filter and no sort, this returns every row in whatever order the provider yields
        ''' them.
        ''' </summary>
        Public Shared Function GetAll() As List(Of DB_VERSION_IMPORT)
            Return GetAll("", "")
        End Function

        Public Shared Function GetAll(ByVal WhereClause As String) As List(Of DB_VERSION_IMPORT)
            Return GetAll(WhereClause, "")
        End Function

        ''' <summary>
        ''' Both clauses are appended as raw SQL text after trimming. OLE DB parameters are
        ''' positional "?" markers, so commandParameters must follow their order in WhereClause. For
        ''' example, ("Revision &gt; ?", "Revision", p) runs "SELECT * FROM DB_VERSION_IMPORT WHERE
        ''' Revision &gt; ? Order By Revision".
        ''' </summary>
        Public Shared Function GetAll(ByVal WhereClause As String, ByVal OrderByClause As String, ByVal ParamArray commandParameters() As OleDbParameter) As List(Of DB_VERSION_IMPORT)
            Dim ReturnList As New List(Of DB_VERSION_IMPORT)
            Dim ExecStr As String = "SELECT * FROM DB_VERSION_IMPORT"

            ' A Nothing clause compares equal to "" in Visual Basic, so it is skipped just like an
            ' empty one.
            If WhereClause <> "" Then
                ExecStr &= " WHERE " & WhereClause.Trim
            End If

            If OrderByClause <> "" Then
                ExecStr &= " Order By " & OrderByClause.Trim
            End If


            Dim ds As DataSet


            Try
                ' Only the first table of the result is read; a query with no rows gives an empty
                ' list, and any failure reaches the caller instead of a partial list.
                ds = SqlHelperAccess.ExecuteDataset(NASImportHelper.ConnectionString, CommandType.Text, ExecStr, commandParameters)

                For Each dr As DataRow In ds.Tables(0).Rows
                    ReturnList.Add(New DB_VERSION_IMPORT(dr))
                Next

                Return ReturnList
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Property Revision() As Short?
            Get
                Return m_Revision
            End Get
            Set(ByVal Revision As Short?)
                m_Revision = Revision
            End Set
        End Property

    End Class

    Public Class GROWER
        Inherits NASEntity
        ''' <summary>
        ''' New growers start with empty strings, but the DataRow constructor stores Nothing for
        ''' DBNull columns, so loaded growers can hold Nothing in any text field.
        ''' </summary>
        Private m_Address As String = ""
        Private m_City As String = ""
        Private m_ContactName As String = ""
        Private m_Country As String = ""
        Private m_Email As String = ""
        Private m_Fax As String = ""
        Private m_ID As Integer?
        Private m_Nearest_Town_Code As Integer?
        Private m_Notes As String = ""
        Private m_PhoneHome As String = ""
        Private m_PhoneMobile As String = ""
        Private m_PhoneWork As String = ""
        Private m_PostCode As String = ""
        Private m_State As String = ""
        Private m_TradingName As String = ""
        Private m_UniqueReference As String = ""

        ''' <summary>
        ''' Stays Nothing until GetAllChildren fills it from PADDOCK.GetAllChildren; GetChildren and
        ''' MatchGrowerPaddocks both enumerate it.
        ''' </summary>
        Public PaddockCollection As List(Of NASEntity)
        ''' <summary>
        ''' Organisation and Farm are the matched target-database records, and Nothing means
        ''' unmatched. Farm is only ever set from a lab test, and connect and disconnect clear it.
        ''' </summary>
        Public Organisation As SoilMate.Linq.Organisation = Nothing
        Public Farm As SoilMate.Linq.Farm = Nothing

        ''' <summary>
        ''' Raised once per grower while GetAllChildren loads paddocks, with a whole-number
        ''' percentage of growers done.
        ''' </summary>
        Public Event GetAllProgress(ByVal Percentage As Integer)

        Public Sub New()
        End Sub

        Public Sub New(ByVal Address As String, ByVal City As String, ByVal ContactName As String, ByVal Country As String, ByVal Email As String, ByVal Fax As String, ByVal ID As Integer?, ByVal Nearest_Town_Code As Integer?, ByVal Notes As String, ByVal PhoneHome As String, ByVal PhoneMobile As String, ByVal PhoneWork As String, ByVal PostCode As String, ByVal State As String, ByVal TradingName As String, ByVal UniqueReference As String)
            Me.m_Address = Address
            Me.m_City = City
            Me.m_ContactName = ContactName
            Me.m_Country = Country
            Me.m_Email = Email
            Me.m_Fax = Fax
            Me.m_ID = ID
            Me.m_Nearest_Town_Code = Nearest_Town_Code
            Me.m_Notes = Notes
            Me.m_PhoneHome = PhoneHome
            Me.m_PhoneMobile = PhoneMobile
            Me.m_PhoneWork = PhoneWork
            Me.m_PostCode = PostCode
            Me.m_State = State
            Me.m_TradingName = TradingName
            Me.m_UniqueReference = UniqueReference
        End Sub

        ''' <summary>
        ''' The row must carry all sixteen columns read below, or the indexer throws part way
        ''' through construction.
        ''' </summary>
        Public Sub New(ByVal Data As DataRow)

            If Not TypeOf Data("Address") Is DBNull Then m_Address = CType(Data("Address"), String) Else m_Address = Nothing
            If Not TypeOf Data("City") Is DBNull Then m_City = CType(Data("City"), String) Else m_City = Nothing
            If Not TypeOf Data("ContactName") Is DBNull Then m_ContactName = CType(Data("ContactName"), String) Else m_ContactName = Nothing
            If Not TypeOf Data("Country") Is DBNull Then m_Country = CType(Data("Country"), String) Else m_Country = Nothing
            If Not TypeOf Data("Email") Is DBNull Then m_Email = CType(Data("Email"), String) Else m_Email = Nothing
            If Not TypeOf Data("Fax") Is DBNull Then m_Fax = CType(Data("Fax"), String) Else m_Fax = Nothing
            If Not TypeOf Data("ID") Is DBNull Then m_ID = CType(Data("ID"), Integer?) Else m_ID = Nothing
            If Not TypeOf Data("Nearest_Town_Code") Is DBNull Then m_Nearest_Town_Code = CType(Data("Nearest_Town_Code"), Integer?) Else m_Nearest_Town_Code = Nothing
            If Not TypeOf Data("Notes") Is DBNull Then m_Notes = CType(Data("Notes"), String) Else m_Notes = Nothing
            If Not TypeOf Data("PhoneHome") Is DBNull Then m_PhoneHome = CType(Data("PhoneHome"), String) Else m_PhoneHome = Nothing
            If Not TypeOf Data("PhoneMobile") Is DBNull Then m_PhoneMobile = CType(Data("PhoneMobile"), String) Else m_PhoneMobile = Nothing
            If Not TypeOf Data("PhoneWork") Is DBNull Then m_PhoneWork = CType(Data("PhoneWork"), String) Else m_PhoneWork = Nothing
            If Not TypeOf Data("PostCode") Is DBNull Then m_PostCode = CType(Data("PostCode"), String) Else m_PostCode = Nothing
            If Not TypeOf Data("State") Is DBNull Then m_State = CType(Data("State"), String) Else m_State = Nothing
            If Not TypeOf Data("TradingName") Is DBNull Then m_TradingName = CType(Data("TradingName"), String) Else m_TradingName = Nothing
            If Not TypeOf Data("UniqueReference") Is DBNull Then m_UniqueReference = CType(Data("UniqueReference"), String) Else m_UniqueReference = Nothing

        End Sub

        Public Shared Function GetAll() As List(Of GROWER)
            Return GetAll("", "")
        End Function

        Public Shared Function GetAll(ByVal WhereClause As String) As List(Of GROWER)
            Return GetAll(WhereClause, "")
        End Function

        ''' <summary>
        ''' Works exactly like DB_VERSION_IMPORT.GetAll, but over the GROWER table.
        ''' </summary>
        Public Shared Function GetAll(ByVal WhereClause As String, ByVal OrderByClause As String, ByVal ParamArray commandParameters() As OleDbParameter) As List(Of GROWER)
            Dim ReturnList As New List(Of GROWER)
            Dim ExecStr As String = "SELECT * FROM GROWER"

            If WhereClause <> "" Then
                ExecStr &= " WHERE " & WhereClause.Trim
            End If

            If OrderByClause <> "" Then
                ExecStr &= " Order By " & OrderByClause.Trim
            End If


            Dim ds As DataSet


            Try
                ds = SqlHelperAccess.ExecuteDataset(NASImportHelper.ConnectionString, CommandType.Text, ExecStr, commandParameters)

                For Each dr As DataRow In ds.Tables(0).Rows
                    ReturnList.Add(New GROWER(dr))
                Next

                Return ReturnList
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Property Address() As String
            Get
                Return m_Address
            End Get
            Set(ByVal Address As String)
                m_Address = Address
            End Set
        End Property

        Public Property City() As String
            Get
                Return m_City
            End Get
            Set(ByVal City As String)
                m_City = City
            End Set
        End Property

        Public Property ContactName() As String
            Get
                Return m_ContactName
            End Get
            Set(ByVal ContactName As String)
                m_ContactName = ContactName
            End Set
        End Property

        Public Property Country() As String
            Get
                Return m_Country
            End Get
            Set(ByVal Country As String)
                m_Country = Country
            End Set
        End Property

        Public Property Email() As String
            Get
                Return m_Email
            End Get
            Set(ByVal Email As String)
                m_Email = Email
            End Set
        End Property

        Public Property Fax() As String
            Get
                Return m_Fax
            End Get
            Set(ByVal Fax As String)
                m_Fax = Fax
            End Set
        End Property

        Public Property ID() As Integer?
            Get
                Return m_ID
            End Get
            Set(ByVal ID As Integer?)
                m_ID = ID
            End Set
        End Property

        Public Property Nearest_Town_Code() As Integer?
            Get
                Return m_Nearest_Town_Code
            End Get
            Set(ByVal Nearest_Town_Code As Integer?)
                m_Nearest_Town_Code = Nearest_Town_Code
            End Set
        End Property

        Public Property Notes() As String
            Get
                Return m_Notes
            End Get
            Set(ByVal Notes As String)
                m_Notes = Notes
            End Set
        End Property

        Public Property PhoneHome() As String
            Get
                Return m_PhoneHome
            End Get
            Set(ByVal PhoneHome As String)
                m_PhoneHome = PhoneHome
            End Set
        End Property

        Public Property PhoneMobile() As String
            Get
                Return m_PhoneMobile
            End Get
            Set(ByVal PhoneMobile As String)
                m_PhoneMobile = PhoneMobile
            End Set
        End Property

        Public Property PhoneWork() As String
            Get
                Return m_PhoneWork
            End Get
            Set(ByVal PhoneWork As String)
                m_PhoneWork = PhoneWork
            End Set
        End Property

        Public Property PostCode() As String
            Get
                Return m_PostCode
            End Get
            Set(ByVal PostCode As String)
                m_PostCode = PostCode
            End Set
        End Property

        Public Property State() As String
            Get
                Return m_State
            End Get
            Set(ByVal State As String)
                m_State = State
            End Set
        End Property

        Public Property TradingName() As String
            Get
                Return m_TradingName
            End Get
            Set(ByVal TradingName As String)
                m_TradingName = TradingName
            End Set
        End Property

        Public Property UniqueReference() As String
            Get
                Return m_UniqueReference
            End Get
            Set(ByVal UniqueReference As String)
                m_UniqueReference = UniqueReference
            End Set
        End Property

        ''' <summary>
        ''' This instance only raises progress events; the growers returned are freshly loaded, and
        ''' this object's own fields are left untouched.
        ''' </summary>
        Public Function GetAllChildren() As List(Of NASEntity)
            Dim ReturnList As New List(Of NASEntity)
            Dim currentCount As Integer = 0
            ' Growers are sorted by TradingName, so both the list and the progress events follow
            ' that order.
            Dim AllGrowers As List(Of GROWER) = GROWER.GetAll("", "TradingName")
            For Each row In AllGrowers
                ReturnList.Add(row)
                row.PaddockCollection = PADDOCK.GetAllChildren(row)
                currentCount += 1
                ' The division is floating point before the Integer conversion, which rounds to
                ' even. For 3 growers this reports 33, 67 and then 100. With no growers the loop
                ' never runs, so nothing divides by zero.
                RaiseEvent GetAllProgress((currentCount / AllGrowers.Count) * 100)
            Next

            ' One data context serves every lookup below, so entities from different queries can
            ' be navigated together.
            Dim b As New SoilMate.Linq.SoilMate_LinqDataContext(SoilMate.g_connectionString)
            For Each CurrentGrower As GROWER In ReturnList
                For Each P As PADDOCK In CurrentGrower.PaddockCollection
                    For Each R As TEST_REPORT In P.Test_ReportCollection
                        ' Only the first lab test whose ReportRef equals the report number is
                        ' taken, with one query per test report.
                        Dim T As SoilMate.Linq.LabTest = (From lt In b.LabTests Where lt.ReportRef = R.TestReportNo).FirstOrDefault()
                        If Not T Is Nothing Then
                            R.LabTest = T
                            ' The first report that finds a lab test decides the paddock's match;
                            ' later reports for the same paddock leave it as it is.
                            If P.Paddock Is Nothing Then
                                P.Paddock = T.PaddockSection.ManagementZone.Paddock
                                ' The farm and organisation come from the first paddock matched
                                ' for this grower; paddocks matched later on other farms do not
                                ' change them.
                                If CurrentGrower.Organisation Is Nothing Then
                                    CurrentGrower.Farm = P.Paddock.Farm
                                    CurrentGrower.Organisation = CurrentGrower.Farm.Organisation
                                End If
                            End If
                        End If
                    Next
                Next

                ' If no lab test supplied an organisation, an exact trading-name match is tried
                ' instead, and the paddocks are then matched by name within it.
                If CurrentGrower.Organisation Is Nothing Then
                    Dim Org As SoilMate.Linq.Organisation = (From Org1 In b.Organisations Where Org1.OrganisationName = CurrentGrower.TradingName).FirstOrDefault()
                    If Not Org Is Nothing Then
                        CurrentGrower.Organisation = Org
                        MatchGrowerPaddocks(CurrentGrower)

                    End If
                End If
            Next
            Return ReturnList

        End Function

        ''' <summary>
        ''' Three columns, each 150 wide, in the order the tree shows them.
        ''' </summary>
        Public Overrides Function GetColumnHeaders() As System.Collections.Generic.List(Of DevComponents.AdvTree.ColumnHeader)
            Dim ReturnList As New List(Of DevComponents.AdvTree.ColumnHeader)
            ReturnList.Add(GetColumnHeader("GrowerName", "Grower Name", 150))
            ReturnList.Add(GetColumnHeader("Action", "Action", 150))
            ReturnList.Add(GetColumnHeader("MatchedGrower", "Matched Grower", 150))
            Return ReturnList
        End Function



        ''' <summary>
        ''' createNode builds m_node in the base class. The status cell created here is the one that
        ''' processActionConnect and processActionDisconnect later rewrite, so this must run before
        ''' either.
        ''' </summary>
        Public Overrides Function GetTreeNode(ByVal Checked As Boolean) As DevComponents.AdvTree.Node
            createNode(m_TradingName, Checked, g_iconFarm, True)
            If Organisation Is Nothing Then
                m_statusCell = New DevComponents.AdvTree.Cell("-")
            Else
                m_statusCell = New DevComponents.AdvTree.Cell(Organisation.OrganisationName)
            End If

            m_node.Cells.Add(m_statusCell)


            Return m_node
        End Function

        ''' <summary>
        ''' Returns Nothing for a grower whose paddocks were never loaded by GetAllChildren.
        ''' </summary>
        Public Overrides Function GetChildren() As List(Of NASEntity)
            Return PaddockCollection
        End Function

        ''' <summary>
        ''' The current organisation ID preselects the list. Choosing a different organisation
        ''' replaces the match and re-matches paddocks by name. If the chosen ID is not found,
        ''' nothing changes.
        ''' </summary>
        Public Overrides Sub processActionConnect()
            'prompt the user to find the matching grower
            Dim ID As Object = Nothing
            If Not Organisation Is Nothing Then
                ID = Organisation.OrganisationID
            End If

            Using selectorForm As New frmListSelection(New Data.Organisation, ID, Nothing, False)
            If selectorForm.ShowDialog() = DialogResult.OK Then
                Dim OrganisationID As Integer = selectorForm.ID
                ' Choosing the organisation already matched does nothing, so paddock links found
                ' through lab tests are not replaced by name matching.
                If Not Organisation Is Nothing AndAlso Organisation.OrganisationID = OrganisationID Then

                Else
                    Dim b As New SoilMate.Linq.SoilMate_LinqDataContext(SoilMate.g_connectionString)
                    Dim Org As SoilMate.Linq.Organisation = (From Org1 In b.Organisations Where Org1.OrganisationID = OrganisationID).FirstOrDefault()
                    If Not Org Is Nothing Then
                        Organisation = Org
                        ' Farm is cleared because the newly chosen organisation may not own the
                        ' farm derived earlier.
                        Farm = Nothing
                        m_statusCell.Text = Organisation.OrganisationName
                        MatchGrowerPaddocks(Me)
                    End If
                End If
            End If
            End Using

        End Sub

        ''' <summary>
        ''' Does nothing for an unmatched grower or when the user declines. Otherwise it clears the
        ''' match, and MatchGrowerPaddocks then clears every paddock link.
        ''' </summary>
        Public Overrides Sub processActionDisconnect()
            If Organisation Is Nothing Then Exit Sub

            Dim result As DialogResult = MessageBox.Show("Are you sure you wish to disconnect Grower """ & Me.TradingName & """ from Trading Name """ & Organisation.OrganisationName & """?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result <> Windows.Forms.DialogResult.Yes Then Exit Sub


            Organisation = Nothing
            Farm = Nothing
            m_statusCell.Text = "-"
            MatchGrowerPaddocks(Me)

        End Sub

        ''' <summary>
        ''' Takes the grower as an argument because GetAllChildren calls it for growers other than
        ''' Me. A Nothing organisation unlinks every paddock. Otherwise each paddock is linked by
        ''' exact name, and any earlier link is overwritten.
        ''' </summary>
        Private Sub MatchGrowerPaddocks(ByVal TargetGrower As GROWER)
            Dim b As New SoilMate.Linq.SoilMate_LinqDataContext(SoilMate.g_connectionString)
            If TargetGrower.Organisation Is Nothing Then
                For Each GrowerPaddock As PADDOCK In TargetGrower.PaddockCollection
                    GrowerPaddock.Paddock = Nothing
                    GrowerPaddock.UpdateStatus()
                Next

            Else
                ' This query is deferred: each per-paddock lookup below adds to it and runs one
                ' database query, limited to paddocks on farms of the grower's organisation.
                Dim Paddocks = From LinqPaddock In b.Paddocks Where LinqPaddock.Farm.OrganisationID = TargetGrower.Organisation.OrganisationID

                For Each GrowerPaddock As PADDOCK In TargetGrower.PaddockCollection
                    ' For example, a grower paddock named "North" links to the first target
                    ' paddock named "North" on any of the organisation's farms.
                    Dim P As SoilMate.Linq.Paddock = (From Paddock1 In Paddocks Where Paddock1.PaddockName = GrowerPaddock.Name).FirstOrDefault()
                    If P Is Nothing Then
                        GrowerPaddock.Paddock = Nothing
                    Else
                        GrowerPaddock.Paddock = P


                    End If

                    ' Runs for every paddock, matched or not, so each row's displayed status
                    ' follows the link just set.
                    GrowerPaddock.UpdateStatus()
                Next


            End If

        End Sub
    End Class
End Namespace
