' Builds the evaluation choices for this form as one pipe-separated string of "name [id]" entries,
' and formats a single evaluation the same way. listEvaluations queries _smDB and filters by
' licensed enterprise, the form's sample type, the adviser's favorites when chkFavorites is
' ticked, and active, non-development status. getEvaluation reads through m_dataUtil instead.
Imports System.Data.SqlTypes
Imports C1.Win.C1FlexGrid
Imports SoilMate.Web.DataAccess
Imports SoilMate.Data
Imports SoilMate.Common
Imports SoilMate.Web


Partial Public Class frmDetailLabTestPrelogged2
    Inherits System.Windows.Forms.Form

#Region " Possible Evalutations "

    Private Function listEvaluations(ByVal defaultValue As String, ByVal isSurface As Boolean) As String
        Dim properEvaluations As String = ""

        ' LicencedEnterprises is split on commas, and each EnterpriseID is matched as a string
        ' against the parts.
        Dim enterpriseNames() = Split(g_currentUserLicenceDetail.LicencedEnterprises, ",")

        Dim query2 = From x In _smDB.EvaluationEnterprises
                     Where enterpriseNames.Contains(CStr(x.EnterpriseID))
                     Order By x.EvaluationID
                     Select x.EvaluationID, x.EnterpriseID, x.Evaluation.SampleTypeID


        ' Filters by sample type only when one is set; otherwise evaluations of every sample type
        ' remain.
        If m_sampleTypeID IsNot Nothing Then
            query2 = query2.Where(Function(x) x.SampleTypeID = m_sampleTypeID)
        End If

        If chkFavorites.Checked = True Then
            Dim evaluations = (From ae In _smDB.AdviserEvaluations
                               Where ae.AdviserID = g_currentUserAdviserID
                               Select ae.EvaluationID).ToList

            query2 = From x In query2
                     Where evaluations.Contains(x.EvaluationID)

        End If


        ' An evaluation linked to several licensed enterprises matches several query2 rows, so it
        ' can appear more than once.
        Dim scriptEvaluations = (From n In _smDB.Evaluations
                                 Join r In query2 On n.EvaluationID Equals r.EvaluationID
                                 Where n.Active = True And n.IsDevelopment = False
                                 Order By n.EvaluationName
                                 Select n.EvaluationID, n.EvaluationName).ToList

        ' The list always starts with the "<No Evaluation> [0]" entry, so one match such as ID 5
        ' named Soil gives "<No Evaluation> [0]|Soil [5]".
        properEvaluations = "<No Evaluation> [0]"
        For Each e In scriptEvaluations
            If properEvaluations = "" Then
                properEvaluations = e.EvaluationName & " [" & e.EvaluationID.ToString & "]"
            Else
                properEvaluations = properEvaluations & "|" & e.EvaluationName & " [" & e.EvaluationID.ToString & "]"
            End If
        Next

        Return properEvaluations

    End Function


#End Region


    Private Function JoinString(ByVal lstInt As List(Of Integer)) As String
        ' A list such as 1, 2, 3 becomes "1,2,3", and an empty list gives "".
        Dim converted As List(Of String) = lstInt.ConvertAll(Function(i) i.ToString())
        Return String.Join(",", converted.ToArray())

    End Function

    Private Function getEvaluation(ByVal EvaluationID? As Integer) As String
        Dim strEvaluation As String = ""
        If EvaluationID.HasValue Then
            Dim dt As DataTable = m_dataUtil.getData("Evaluation", "EvaluationID", EvaluationID)
            If dt IsNot Nothing Then
                ' Column 2 supplies the name and column 0 the ID, giving for example "Soil [5]". A
                ' missing ID returns "".
                strEvaluation = dt.Rows(0).Item(2).ToString & " [" & dt.Rows(0).Item(0).ToString & "]"
            End If
        End If
        Return strEvaluation
    End Function


End Class
