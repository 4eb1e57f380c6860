''' <summary>
''' Lists purchase orders from prelogged lab tests and prints a report for the orders the user
''' ticks. Each row holds an order number and laboratory, with its test count and latest creation
''' date. Load fills the grid from one grouped query. OK reads the tick from grid column 0 and the
''' order number from column 1, then passes the list and the chkSIF state to rptSOF for print
''' preview. The query's four fields appear at grid columns 1 to 4, after the tick column.
''' </summary>
Public Class frmPreLogPO

    Dim m_explorerIconCollection As New Hashtable
    Dim m_selectedExplorer As SoilMate.Data.Explorer
    Dim m_selectedID As Long
    Dim m_dataUtil As New SoilMate.Data.DataUtil()

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Ok.Click

        Dim dataGridviewRow As DataGridViewRow

        Dim SOFList As New List(Of String)
        Dim sofRPT As rptSOF

        For Each dataGridviewRow In Me.DataGridViewX1.Rows

            If Not dataGridviewRow.Cells(0).Value Is Nothing Then
                ' Upper-casing matches a Boolean True cell, whose text is True, as well as a TRUE
                ' string; empty or unticked cells are skipped.
                If UCase(dataGridviewRow.Cells(0).Value.ToString()) = "TRUE" Then
                    SOFList.Add(dataGridviewRow.Cells(1).Value.ToString)
                End If
            End If
        Next

        If SOFList.Count > 0 Then
            sofRPT = New rptSOF(SOFList, Me.chkSIF.Checked)

            Try
                ' Any error from the preview is discarded; Finally still restores the default
                ' cursor.
                SoilMate.modMain.printPreview(sofRPT, True, True, True)
            Catch ex As Exception

            Finally
                Cursor.Current = Cursors.Default
                sofRPT = Nothing
            End Try

        Else
            MsgBox("No Purchase Order was selected. Please select at least one by checking on the Purchase Order.", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub frmPreLogPO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim sqlQuery As String
        Dim dataTable As DataTable

        sqlQuery = ""
        sqlQuery = "SELECT a.PurchaseOrderNo, b.LabName," & _
        "count(a.LabTestPreloggedID) Qty, c.DateCreated "
        ' Join c picks, for each order number, the prelogged row with the newest DateCreated, so
        ' each row shows the order's latest date, newest first. Grouping also by LabName gives one
        ' row per laboratory when an order spans several, and Qty counts the tests in each group.
        sqlQuery &= "FROM LabTestPrelogged a " & _
                "LEFT JOIN Ref_Lab b ON b.LabID = a.LabID " & _
                "LEFT JOIN LabTestPrelogged c on c.PurchaseOrderNo = a.PurchaseOrderNo " & _
                "and c.LabTestPreloggedID = (select top 1 d.labtestpreloggedid " & _
                                                "from LabTestPrelogged d " & _
                                                "where(d.PurchaseOrderNo = a.PurchaseOrderNo) " & _
                                                "order by d.DateCreated desc) " &
                "WHERE a.PurchaseOrderNo IS NOT NULL " & _
                "GROUP BY a.PurchaseOrderNo,b.LabName,c.DateCreated ORDER BY c.DateCreated DESC"

        dataTable = m_dataUtil.getData(sqlQuery)

        ' With no rows, the grid is left unbound and unformatted.
        If dataTable.Rows.Count > 0 Then
            With DataGridViewX1
                .DataSource = dataTable
                .Columns(0).Resizable = DataGridViewTriState.False

                .Columns(1).Width = 80
                .Columns(1).HeaderText = "PO No."
                .Columns(1).ReadOnly = True
                .Columns(1).Resizable = DataGridViewTriState.False


                .Columns(2).Width = 200
                .Columns(2).HeaderText = "Laboratory"
                .Columns(2).ReadOnly = True
                .Columns(2).Resizable = DataGridViewTriState.False

                .Columns(3).Width = 40
                .Columns(3).HeaderText = "Qty"
                .Columns(3).ReadOnly = True
                .Columns(3).Resizable = DataGridViewTriState.False

                .Columns(4).Width = 100
                .Columns(4).HeaderText = "Date Created"
                .Columns(4).ReadOnly = True
                .Columns(4).Resizable = DataGridViewTriState.False
                ' Dates show day first, with a four-digit year.
                .Columns(4).DefaultCellStyle.Format = "dd/MM/yyyy"

            End With
        End If

    End Sub

    Private Sub button_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles button_Cancel.Click
        Me.Close()
    End Sub
End Class
