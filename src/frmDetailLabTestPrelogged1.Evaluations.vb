' Builds "Name [ID]" display text for evaluations on this form. listEvaluations narrows the
' evaluation-enterprise links by licenced enterprise, the form's sample type and, when favourites
' is ticked, the adviser's saved evaluations. It then keeps only active, non-development
' evaluations, sorted by name. getEvaluation formats one evaluation fetched through m_dataUtil.
Imports SoilMate.Biz
Imports SoilMate.Linq
Imports System.Data.Linq


Partial Public Class frmDetailLabTestPrelogged1
    Inherits System.Windows.Forms.Form

#Region "Evaluation/Enterprise"

    Private Function listEvaluations(ByVal defaultValue As String, ByVal isSurface As Boolean) As String

        Dim lstReturn As String = ""

        ' Enterprise IDs are compared as text, so "3,7" matches EnterpriseID 3 and 7.
        Dim care() As String = Split(g_currentUserLicenceDetail.LicencedEnterprises, ",")

        Dim listEvals = From x In _smDB.EvaluationEnterprises _
                       Where care.Contains(x.EnterpriseID.ToString) _
                      Order By x.EvaluationID _
                      Select x.EvaluationID, x.EnterpriseID, x.Evaluation.SampleTypeID

        ' Each filter wraps the query; nothing runs against the database until the ToList below.
        If m_sampleTypeID IsNot Nothing Then
            listEvals = From x In listEvals Where x.SampleTypeID = m_sampleTypeID
        End If
        If chkFavorites.Checked = True Then
            Dim lstEvaluationID As List(Of Integer) = (From ae In _smDB.AdviserEvaluations Where ae.AdviserID = g_currentUserAdviserID Select ae.EvaluationID).ToList
            listEvals = From x In listEvals Where lstEvaluationID.Contains(x.EvaluationID) Select x
        End If

        For Each itm In (From e In _smDB.Evaluations
                     Join ev In listEvals On e.EvaluationID Equals ev.EvaluationID
                     Where e.Active = True And e.IsDevelopment = False
                     Order By e.EvaluationName
                     Select New With {Key e.EvaluationID, Key e.EvaluationName}).ToList

            ' For example, two matches give "Alpha [4]|Beta [9]", and no matches return "".
            If lstReturn = "" Then
                lstReturn = itm.EvaluationName & " [" & itm.EvaluationID.ToString & "]"
            Else
                lstReturn = lstReturn & "|" & itm.EvaluationName & " [" & itm.EvaluationID.ToString & "]"
            End If

        Next

        Return lstReturn

    End Function

    Private Function JoinString(ByVal lstInt As List(Of Integer)) As String
        Dim lstString As List(Of String) = lstInt.ConvertAll(Of String)(Function(i As Integer) i.ToString())
        ' For example, {1, 2} becomes "1,2", and an empty list gives "".
        Dim s As String = String.Join(",", lstString.ToArray())
        Return s
    End Function
    Private Function getEvaluation(ByVal EvaluationID As Integer?) As String
        Dim sReturn As String = ""
        If EvaluationID.HasValue Then
            ' A value of 0 yields "<No Evaluation> [0]", while Nothing skips both branches and
            ' returns "".
            If EvaluationID Then
                Dim dt As DataTable = m_dataUtil.getData("Evaluation", "EvaluationID", EvaluationID.Value)

                If dt IsNot Nothing Then
                    ' Takes the first row only, showing column 2 followed by column 0 in brackets.
                    sReturn = (dt.Rows(0).Item(2).ToString & " [" & dt.Rows(0).Item(0).ToString & "]")
                End If
            Else
                sReturn = "<No Evaluation> [0]"
            End If
        End If
        Return sReturn
    End Function


#End Region
End Class
