' Builds the "|"-delimited lists that fill combo boxes on this form from the _smDB context.
' Evaluations come back as "Name [ID]" entries, filtered by the user's licensed enterprises, the
' form's sample type and, if the favourites box is ticked, the adviser's favourites. Test type
' codes come from the laboratory selected in cboLaboratory, with an optional default entry placed
' first.
Imports SoilMate.Linq
Imports DevComponents.Editors
Imports DevComponents.AdvTree

Partial Public Class frmDetailLabTestPrelogged3
    Inherits System.Windows.Forms.Form

#Region "Private Members"

#End Region

#Region "Functions"

    Private Function listEvaluations(ByVal defaultValue As String, ByVal isSurface As Boolean) As String

        Dim result As String = "" 'List of strings delimited by "|"
        ' Enterprise IDs arrive as one comma-separated string, so EnterpriseID is turned into a
        ' string with CStr to compare with them.
        Dim enterprises() As String = Split(g_currentUserLicenceDetail.LicencedEnterprises, ",")

        Dim en = From x In Me._smDB.EvaluationEnterprises Where enterprises.Contains(CStr(x.EnterpriseID)) Order By x.EvaluationID Select x.EvaluationID, x.EnterpriseID, x.Evaluation.SampleTypeID
        If Me.m_sampleTypeID.HasValue Then 'Filter treatments (i.e., EvaluationIDs) matching selected sampletype control
            en = en.Where(Function(x) x.SampleTypeID = Me.m_sampleTypeID)
        End If
        If chkFavorites.Checked Then 'Filter favorites
            Dim favs As List(Of Integer)
            ' ToList loads the favourite IDs into memory before the Contains test.
            favs = (From x In Me._smDB.AdviserEvaluations Where x.AdviserID = g_currentUserAdviserID Select x.EvaluationID).ToList
            en = From x In en Where favs.Contains(x.EvaluationID) Select x
        End If

        ' The join keeps only active, non-development evaluations, and the result is sorted by
        ' name, not by ID.
        Dim ee = (From x In Me._smDB.Evaluations _
                Join y In en On x.EvaluationID Equals y.EvaluationID _
                Where x.Active = True And x.IsDevelopment = False _
                Order By x.EvaluationName _
                Select x.EvaluationID, x.EvaluationName).ToList
        For Each e In ee
            If result = "" Then
                result = e.EvaluationName & " [" & e.EvaluationID.ToString & "]"
            Else
                result = result & "|" & e.EvaluationName & " [" & e.EvaluationID.ToString & "]"
            End If
        Next

        Return result

    End Function

    Private Function listAssociatedProducts(ByVal defaultValue As String) As String

        Dim result As String = ""

        If Not Me.cboLaboratory.SelectedValue Is DBNull.Value And Not Me.cboLaboratory.SelectedValue Is Nothing Then
            Try
                Dim tts = (From x In Me._smDB.TestTypes Where x.LabID = CInt(Me.cboLaboratory.SelectedValue) And x.Active = True Order By x.Code Select x.TestTypeID, x.Code).ToList
                If tts.Count > 0 Then
                    For Each tt In tts
                        If result = "" Then
                            ' A leading Nothing code is skipped because result stays empty, so the
                            ' next code becomes the first entry.
                            If Not tt.Code Is Nothing Then result = tt.Code.ToString
                        Else
                            result = result & "|" & tt.Code.ToString
                        End If
                    Next
                End If
            Catch ex As Exception
                ' Any codes added before an error are still returned.
                MsgBox(ex.Message)
            End Try
        End If

        ' With default "Any" and codes A and B, the result is "Any|A|B"; with no codes it is
        ' "Any|".
        If defaultValue <> "" Then
            If result <> "" Then
                result = defaultValue & "|" & result
            Else
                result = defaultValue & "|"
            End If
        End If

        Return result

    End Function

#End Region

End Class
