' Lists sync conflicts in a grid and applies the user's choice of local or CornerPost copy to each
' record in the local database, and shows barcode conflicts as text only. The constructor stores
' the conflict list and the barcode text, and Load then reads both to fill the grid and report
' box. On Fix, each grid row is matched to its local record, and that record's DateModified is set
' to the current time or to a fixed early date. The DialogResult tells the caller whether every
' row was applied.
Option Strict Off

Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common

Public Class frmDownloadFromCentralDBConflicts
    Private _server As Server = Nothing
    Private _conSvr As New ServerConnection

    ''' <summary>
    ''' An empty string means there are no barcode conflicts, and the report box then shows "NONE.".
    ''' </summary>
    Private m_barcodeIssues As String = ""

    ''' <summary>
    ''' Set by the constructor and read by Load without a null check, so it must hold a list before
    ''' the form is shown.
    ''' </summary>
    Public m_conflictList As List(Of WebUpdate.WebUpdateUtil.SyncIssue)

    Private Sub frmDownloadFromCentralDBConflicts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' There is one row per issue plus the header row; for example, 3 issues give 4 rows.
        grdConflict.Rows.Count = m_conflictList.Count + 1
        grdConflict.Cols(5).ComboList = "Keep Local Copy|Keep CornerPost Copy"

        Dim rowIndex As Integer = 0
        rowIndex = grdConflict.Rows.Fixed   'store the row after the last fixed row
        For Each item As WebUpdate.WebUpdateUtil.SyncIssue In m_conflictList
            With grdConflict.Rows(rowIndex)
                ' Keeps the server's DataRow on the grid row, so btnFix can read the record's ID
                ' from it.
                .UserData = item.ServerData
                .Item("tableDesc") = item.TableDescription
                .Item("colName") = item.ColName
                .Item("localDB") = item.DBValue
                .Item("serverData") = item.ColValue
                .Item("tableName") = item.TableName
                .Item("rowID") = item.ID
                ' Each conflict defaults to keeping the local copy until the user changes the
                ' combo.
                .Item("fixType") = "Keep Local Copy"
            End With
            rowIndex = rowIndex + 1
        Next

        If m_barcodeIssues <> "" Then
            txtBarcodeConflictReport.Text = "Please resolve the following barcode conflicts after synchronisation.  The application cannot fix these issues automatically : " & vbCrLf & vbCrLf & m_barcodeIssues
        Else
            txtBarcodeConflictReport.Text = "NONE."
        End If

        ' With no conflicts, Fix becomes a plain OK button; clicking it skips every row and
        ' returns OK.
        If m_conflictList.Count > 0 Then
        Else
            btnFix.Text = "OK"
            btnCancel.Visible = False
        End If

    End Sub

    Private Sub btnFix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFix.Click
        Try
            Dim local As Integer
            ' A single data context serves all rows.
            Dim linqDB As New SoilMate.Linq.SoilMate_LinqDataContext(modMain.g_connectionString)

            For Each r As C1.Win.C1FlexGrid.Row In grdConflict.Rows
                ' Index 0 is the header row, so it is skipped.
                If r.Index > 0 Then
                    Dim drServer As DataRow = CType(r.UserData, DataRow)
                    ' The table name is lowercased before matching, and a table not listed below
                    ' is left unchanged.
                    Select Case r.Item("tableName").ToString.ToLower
                        Case "contact"
                            ' The key is read from the server row's "<table>id" column and matched
                            ' against the local primary key.
                            local = drServer.Item("contactid")
                            ' If no local record matches, nx is Nothing and the assignment below
                            ' throws, which sends control to the Catch.
                            Dim nx = (From x In linqDB.Contacts Where x.ContactID = local).FirstOrDefault
                            ' The lowercased text matches the first ComboList option, so any other
                            ' value means the CornerPost copy.
                            If r.Item("fixType").ToString.ToLower = "keep local copy" Then
                                nx.DateModified = Now()
                            Else    'keep server copy
                                ' Option Strict Off lets this string convert implicitly to a date.
                                nx.DateModified = "01-Jan-1970"
                            End If
                            ' Changes are submitted per row, so rows handled before a failure stay
                            ' saved.
                            linqDB.SubmitChanges()

                        Case "adviser"
                            local = drServer.Item("adviserid")
                            Dim nx = (From x In linqDB.Advisers Where x.AdviserID = local).FirstOrDefault
                            If r.Item("fixType").ToString.ToLower = "keep local copy" Then
                                nx.DateModified = Now()
                            Else    'keep server copy
                                nx.DateModified = "01-Jan-1970"
                            End If
                            linqDB.SubmitChanges()

                        Case "organisation"
                            local = drServer.Item("organisationid")
                            Dim nx = (From x In linqDB.Organisations Where x.OrganisationID = local).FirstOrDefault
                            If r.Item("fixType").ToString.ToLower = "keep local copy" Then
                                nx.DateModified = Now()
                            Else    'keep server copy
                                nx.DateModified = "01-Jan-1970"
                            End If
                            linqDB.SubmitChanges()

                        Case "farm"
                            local = drServer.Item("farmid")
                            Dim nx = (From x In linqDB.Farms Where x.FarmID = local).FirstOrDefault
                            If r.Item("fixType").ToString.ToLower = "keep local copy" Then
                                nx.DateModified = Now()
                            Else    'keep server copy
                                nx.DateModified = "01-Jan-1970"
                            End If
                            linqDB.SubmitChanges()

                        Case "paddock"
                            local = drServer.Item("paddockid")
                            Dim nx = (From x In linqDB.Paddocks Where x.PaddockID = local).FirstOrDefault
                            If r.Item("fixType").ToString.ToLower = "keep local copy" Then
                                nx.DateModified = Now()
                            Else    'keep server copy
                                nx.DateModified = "01-Jan-1970"
                            End If
                            linqDB.SubmitChanges()


                        Case "managementzone"
                            local = drServer.Item("managementzoneid")
                            Dim nx = (From x In linqDB.ManagementZones Where x.ManagementZoneID = local).FirstOrDefault
                            If r.Item("fixType").ToString.ToLower = "keep local copy" Then
                                nx.DateModified = Now()
                            Else    'keep server copy
                                nx.DateModified = "01-Jan-1970"
                            End If
                            linqDB.SubmitChanges()

                        Case "labtestprelogged"
                            local = drServer.Item("labtestpreloggedid")
                            Dim nx = (From x In linqDB.LabTestPreloggeds Where x.LabTestPreloggedID = local).FirstOrDefault
                            If r.Item("fixType").ToString.ToLower = "keep local copy" Then
                                nx.DateModified = Now()
                            Else    'keep server copy
                                nx.DateModified = "01-Jan-1970"
                            End If
                            linqDB.SubmitChanges()

                    End Select

                End If
            Next

            linqDB = Nothing

        Catch ex As Exception
            ' Any failure stops the loop, reports the error and returns Cancel, even though
            ' earlier rows were already committed.
            MessageBox.Show("The conflicts could not all be resolved : " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End Try

        ' This runs only when the loop finished, so the caller gets OK from this button only
        ' after every conflict was handled.
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' The list and barcode text must be given here, because Load uses them as soon as the form
    ''' opens.
    ''' </summary>
    Public Sub New(ByVal pList As List(Of WebUpdate.WebUpdateUtil.SyncIssue), ByVal pBarcodeIssues As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_conflictList = pList
        m_barcodeIssues = pBarcodeIssues
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel changes no records.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
