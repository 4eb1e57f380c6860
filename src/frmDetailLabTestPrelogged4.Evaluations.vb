' Builds and checks the evaluation choices for the sample grid. Evaluation lists are
' pipe-separated "Name [ID]" strings used as grid ComboList values. They are limited to
' evaluations linked to the current user's licensed enterprises and, when m_sampleTypeID has a
' value, to that sample type. validateEvaluation requires a non-zero evaluation on every barcoded
' row, setSelectedEvaluation puts a row's chosen evaluation first in its list, and
' autoReorderSamples orders rows by SampleDepthFrom.
Imports SoilMate.Linq
Imports SoilMate.Data

Partial Public Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

#Region "Evaluation"
    Private Function listEvaluations(ByVal defaultValue As String, ByVal isSurface As Boolean) As String
        Dim rtnString As String
        Dim sList As String = ""
        Dim arrLicencedEnterprises() As String
        arrLicencedEnterprises = Split(g_currentUserLicenceDetail.LicencedEnterprises, ",")

        ' Enterprise IDs are matched as strings, so "3,7" gives {"3","7"} and EnterpriseID 7
        ' matches through CStr. A token with a leading space, such as " 7", would not match.
        Dim qResult = (From x In _smDB.EvaluationEnterprises Where arrLicencedEnterprises.Contains(CStr(x.EnterpriseID)) Order By x.EvaluationID Select x.EvaluationID, x.EnterpriseID, x.Evaluation.SampleTypeID)
        If m_sampleTypeID.HasValue Then
            ' The sample-type filter is applied before the join, so only evaluations for that
            ' sample type reach the list.
            qResult = (From x In qResult Where x.SampleTypeID = m_sampleTypeID)
        End If


        ' Only evaluations that are active and not marked as development are kept, sorted by name.
        Dim lstEvaluations = (From x In _smDB.Evaluations Join y In qResult On x.EvaluationID Equals y.EvaluationID Where x.Active = True And x.IsDevelopment = False Order By x.EvaluationName Select x.EvaluationID, x.EvaluationName).ToList

        ' The placeholder always comes first, and its "[0]" is what validateEvaluation treats as
        ' no selection.
        sList = "<No Evaluation> [0]"
        For Each item In lstEvaluations
            If sList = "" Then
                sList = item.EvaluationName & " [" & item.EvaluationID.ToString & "]".ToString
            Else
                sList = sList & "|" & item.EvaluationName & " [" & item.EvaluationID.ToString & "]".ToString
            End If
        Next

        rtnString = sList

        Return rtnString

    End Function

    ''' <summary>
    ''' Turns {3,7} into "3,7"; an empty list gives "".
    ''' </summary>
    Private Function JoinString(ByVal lstInt As List(Of Integer)) As String
        Dim l_IntList As List(Of Integer) = lstInt
        Dim l_StrList As List(Of String) = l_IntList.ConvertAll(Function(i As Integer) i.ToString())
        Dim s As String = String.Join(",", l_StrList.ToArray())
        Return s
    End Function
    ''' <summary>
    ''' Returns "" when no ID is given or getData returns Nothing. Otherwise it reads column 2 as
    ''' the name and column 0 as the ID from the first row.
    ''' </summary>
    Private Function getEvaluation(ByVal EvaluationID As Integer?) As String
        Dim rtnString As String = ""
        Dim dt As DataTable
        If EvaluationID.HasValue Then
            dt = m_dataUtil.getData("Evaluation", "EvaluationID", EvaluationID)
            If Not dt Is Nothing Then
                rtnString = dt.Rows(0).Item(2).ToString & " [" & dt.Rows(0).Item(0).ToString & "]"
            End If
        End If

        Return rtnString
    End Function
    ''' <summary>
    ''' Unlike listEvaluations, this list has no placeholder and does not exclude development
    ''' evaluations. The sample-type filter runs in memory after the query.
    ''' </summary>
    Private Function listAssociatedEvaluations(ByVal defaultValue As String) As String
        Dim rtnString As String
        Dim sList As String = ""
        Dim arrLicencedEnterprises() As String
        arrLicencedEnterprises = Split(g_currentUserLicenceDetail.LicencedEnterprises, ",")

        Dim lstAssociated As List(Of Integer) = (From x In _smDB.EvaluationEnterprises Where arrLicencedEnterprises.Contains(CStr(x.EnterpriseID)) Select x.EvaluationID).ToList

        Dim lstEvaluations = (From x In _smDB.Evaluations Where x.Active = True And lstAssociated.Contains(x.EvaluationID) Order By x.EvaluationName Select x.EvaluationID, x.EvaluationName, x.SampleTypeID).ToList

        If m_sampleTypeID.HasValue Then
            lstEvaluations = (lstEvaluations.Where(Function(x) x.SampleTypeID = m_sampleTypeID)).ToList
        End If

        For Each item In lstEvaluations
            If sList = "" Then
                sList = item.EvaluationName & " [" & item.EvaluationID.ToString & "]".ToString
            Else
                sList = sList & "|" & item.EvaluationName & " [" & item.EvaluationID.ToString & "]".ToString
            End If
        Next

        ' The default is put in front, so "Wheat [12]" with "A [1]" gives "Wheat [12]|A [1]", and
        ' with no matches it gives "Wheat [12]|".
        If defaultValue <> "" Then
            If sList <> "" Then
                sList = defaultValue & "|" & sList
            Else
                sList = defaultValue & "|"
            End If
        End If

        rtnString = sList

        Return rtnString
    End Function
    Private Function validateEvaluation() As Boolean
        Dim i As Integer
        ' Only data rows are checked, starting after the fixed header rows. Rows without a barcode
        ' are skipped.
        For i = Me.grid_Samples.Rows.Fixed To Me.grid_Samples.Rows.Count - 1
            Dim row As C1.Win.C1FlexGrid.Row = Me.grid_Samples.Rows(i)
            If row("Barcode") <> "" Then
                If row("Evaluation") = "" OrElse row("evaluation") = "<No Evaluation> [0]" OrElse row("Evaluation").ToString.Contains("[0]") Then
                    ' Stops at the first failing row, so the grid error names only that barcode.
                    Me.error_Detail.SetError(grid_Samples, "An evaluation must be selected for barcode " & row("Barcode") & ".")
                    Return False
                End If
            End If
        Next
        ' Clears any earlier error once every barcoded row passes.
        Me.error_Detail.SetError(grid_Samples, "")
        Return True
    End Function
    Private Sub setSelectedEvaluation(ByVal EvaluationID As Integer, ByVal Row As C1.Win.C1FlexGrid.Row)
        Dim str As String = ""
        Dim dt As New DataTable
        dt = m_dataUtil.getData("Evaluation", "EvaluationID", EvaluationID)
        If Not dt Is Nothing Then
            str = dt.Rows(0).Item(2).ToString & " [" & dt.Rows(0).Item(0).ToString & "]"
        End If
        ' If no evaluation row was found, str stays "" and no default is put in front of the list.
        Row("Evaluation").ComboList = listAssociatedEvaluations(str)
    End Sub
    Private Sub autoReorderSamples()
        ' Commits any cell still being edited, so the depths read below are current.
        Me.grid_Samples.FinishEditing()
        Dim i, j As Integer
        i = 0

        Dim l_decDepth As Decimal?
        l_decDepth = Nothing
        Dim row, rowNextDepth As C1.Win.C1FlexGrid.Row
        For i = Me.grid_Samples.Rows.Fixed To Me.grid_Samples.Rows.Count - 1
            row = Me.grid_Samples.Rows(i)
            ' A row whose depth is empty is left where it is.
            l_decDepth = row("SampleDepthFrom")
            If l_decDepth.HasValue Then
                If (i + 1) <= (Me.grid_Samples.Rows.Count - 1) Then
                    ' Each time a later row is shallower, it moves up to position i and becomes
                    ' the new value to compare against, so position i ends up holding the
                    ' shallowest remaining depth. For example, depths 30,10,20 become 10,30,20 and
                    ' then 10,20,30.
                    For j = (i + 1) To Me.grid_Samples.Rows.Count - 1
                        rowNextDepth = Me.grid_Samples.Rows(j)
                        If Not rowNextDepth("SampleDepthFrom") Is Nothing Then
                            If l_decDepth > rowNextDepth("SampleDepthFrom") Then
                                ' Moves the shallower row j up to position i.
                                Me.grid_Samples.Rows.MoveRange(j, 1, i)
                                l_decDepth = rowNextDepth("SampleDepthFrom")
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub
#End Region

End Class
