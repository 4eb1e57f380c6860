' Builds a grid that compares paddock sections under one evaluation model for one scenario, with
' one column per section and one row per caption-and-member pair. On load, the form keeps only the
' tested entries whose evaluation has the model and sizes the columns. displayRecommendation then
' loads and calculates each section's model object and writes values through
' displayRecommendationRow. That method reads a named property, method or field by reflection. It
' shares m_rows, which maps each row key to its grid row, so all sections write into the same
' rows, which appear in the order they are first met.
Imports SoilMate.Recommendation
Imports SoilMate.Targeting
Imports SoilMate.EvalModel
Imports SoilMate.Data
Imports SoilMate.Common

Public Class frmEvalModelCSBPPT
    Private m_evalModel As Recommendation.EvalModels
    Private m_localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection
    ''' <summary>
    ''' Index passed to each entry's scenario, both to load the model object and to read the crop
    ''' text.
    ''' </summary>
    Private m_scenario As Integer
    ''' <summary>
    ''' The entries kept by the load filter; their order sets the column order, with the first entry
    ''' in column 1.
    ''' </summary>
    Private m_recommendationEvaluationCollection As New ArrayList
    ''' <summary>
    ''' Maps "caption|member" keys to grid row numbers; this keeps the row layout shared across all
    ''' columns.
    ''' </summary>
    Private m_rows As New Hashtable
    Private m_dataUtil As New DataUtil

    ''' <summary>
    ''' Only stores the arguments; the grid is built later in the Load handler from these fields.
    ''' </summary>
    Public Sub New(ByVal evalModel As Recommendation.EvalModels, _
                    ByVal localRecommendationEvaluationCollection As Recommendation.localRecommendationEvaluationCollection, _
                    ByVal scenario As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconRecommendation

        m_evalModel = evalModel
        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
    End Sub

    Private Sub frmEvalModelCSBPPT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Me.Text = "Evaluation Model: " & m_dataUtil.getRefText("Ref_EvalModel", m_evalModel)

        ' Entries flagged otherNonTested, or whose evaluation lacks this model, get no column at
        ' all.
        For Each ev As localRecommendationEvaluation In m_localRecommendationEvaluationCollection
            If ev.otherNonTested = False Then
                If ev.Evaluation.EvalModelExists(m_evalModel) = True Then
                    m_recommendationEvaluationCollection.Add(ev)
                End If
            End If
        Next

        ' Column 0 holds captions, so three kept sections give four columns.
        grdModel.Cols.Count = m_recommendationEvaluationCollection.Count + 1
        ' Rows start empty because displayRecommendationRow creates each row the first time its
        ' key is seen.
        grdModel.Rows.Count = 0

        displayRecommendation()

        ' Runs after every caption is written, so the caption column fits the longest one.
        grdModel.AutoSizeCol(0)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub displayRecommendation()
        ' Used as the grid column, so the first section lands in column 1, next to the captions.
        Dim counter As Integer = 0
        Dim evalObj As Object
        For Each localRE As localRecommendationEvaluation In m_recommendationEvaluationCollection

            counter = counter + 1
            'Do not display all the parameters / properties here - Only model specific in the grid
            '*** Use EvalModelXX.vb to include the specific properties that are to be generated
            'A - Common properties across all EM 

            With localRE.scenario(m_scenario)
                ' When this gives Nothing, the section fills only the PadSect, Area and Crop rows,
                ' and its cells in the other rows stay empty.
                evalObj = .loadEvaluationModel(m_evalModel)

                ' ToString is found as a method by reflection, so the section's own text fills
                ' this row.
                displayRecommendationRow("PadSect", counter, localRE, "ToString")
                displayRecommendationRow("Area", counter, localRE.PaddockSection, "area")
                displayRecommendationRow("Crop", counter, localRE.scenario(m_scenario), "CropText")

                If evalObj IsNot Nothing Then

                    Dim ieval As IEvaluationModel = evalObj
                    ' The status and index members read below come from ObjectEvalModel, so the
                    ' calculation must run first.
                    ieval.CalculateModel()

                    ' A caption-only call, which makes a heading row with no values in it.
                    displayRecommendationRow("Status", counter, Nothing, "")

                    displayRecommendationRow("StatusN", counter, ieval.ObjectEvalModel, "N_STATUS")
                    ' This shares the caption with the line above but has a different member, so
                    ' it is a second row; after the prefix is stripped, both rows read "N".
                    displayRecommendationRow("StatusN", counter, ieval.ObjectEvalModel, "N_INDEX")

                    displayRecommendationRow("StatusP", counter, ieval.ObjectEvalModel, "P_STATUS")
                    displayRecommendationRow("StatusP", counter, ieval.ObjectEvalModel, "P_INDEX")

                    displayRecommendationRow("StatusK", counter, ieval.ObjectEvalModel, "K_STATUS")
                    displayRecommendationRow("StatusK", counter, ieval.ObjectEvalModel, "K_INDEX")

                    displayRecommendationRow("StatusS", counter, ieval.ObjectEvalModel, "S_STATUS")
                    displayRecommendationRow("StatusS", counter, ieval.ObjectEvalModel, "S_INDEX")

                    displayRecommendationRow("StatusCa", counter, ieval.ObjectEvalModel, "Ca_STATUS")
                    displayRecommendationRow("StatusCa", counter, ieval.ObjectEvalModel, "Ca_INDEX")

                    displayRecommendationRow("StatusMg", counter, ieval.ObjectEvalModel, "Mg_STATUS")
                    displayRecommendationRow("StatusMg", counter, ieval.ObjectEvalModel, "Mg_INDEX")

                    displayRecommendationRow("StatusNa", counter, ieval.ObjectEvalModel, "Na_STATUS")
                    displayRecommendationRow("StatusNa", counter, ieval.ObjectEvalModel, "Na_INDEX")

                    displayRecommendationRow("StatusCl", counter, ieval.ObjectEvalModel, "Cl_STATUS")
                    displayRecommendationRow("StatusCl", counter, ieval.ObjectEvalModel, "Cl_INDEX")

                    displayRecommendationRow("StatusCu", counter, ieval.ObjectEvalModel, "Cu_STATUS")
                    displayRecommendationRow("StatusCu", counter, ieval.ObjectEvalModel, "Cu_INDEX")

                    displayRecommendationRow("StatusZn", counter, ieval.ObjectEvalModel, "Zn_STATUS")
                    displayRecommendationRow("StatusZn", counter, ieval.ObjectEvalModel, "Zn_INDEX")

                    displayRecommendationRow("StatusMn", counter, ieval.ObjectEvalModel, "Mn_STATUS")
                    displayRecommendationRow("StatusMn", counter, ieval.ObjectEvalModel, "Mn_INDEX")

                    displayRecommendationRow("StatusFe", counter, ieval.ObjectEvalModel, "Fe_STATUS")
                    displayRecommendationRow("StatusFe", counter, ieval.ObjectEvalModel, "Fe_INDEX")

                    displayRecommendationRow("StatusB", counter, ieval.ObjectEvalModel, "B_STATUS")
                    displayRecommendationRow("StatusB", counter, ieval.ObjectEvalModel, "B_INDEX")

                    displayRecommendationRow("StatusNO3", counter, ieval.ObjectEvalModel, "NO3_STATUS")
                    displayRecommendationRow("StatusNO3", counter, ieval.ObjectEvalModel, "NO3_INDEX")

                    displayRecommendationRow("StatusNSRatio", counter, ieval.ObjectEvalModel, "NS_Ratio_STATUS")

                    displayRecommendationRow("Results", counter, Nothing, "")
                    displayRecommendationRow("SampleMonth", counter, evalObj, "SampleMonthText")
                    displayRecommendationRow("Zone", counter, evalObj, "ZoneText")
                    displayRecommendationRow("PlantWeight", counter, evalObj, "PlantWeight")
                    displayRecommendationRow("EmergenceDaySince", counter, evalObj, "EmergenceDaySince")
                    displayRecommendationRow("EmergenceDay", counter, evalObj, "EmergenceDay")

                    displayRecommendationRow("N", counter, evalObj, "AnalyteResultN")
                    displayRecommendationRow("P", counter, evalObj, "AnalyteResultP")
                    displayRecommendationRow("K", counter, evalObj, "AnalyteResultK")
                    displayRecommendationRow("S", counter, evalObj, "AnalyteResultS")
                    displayRecommendationRow("Ca", counter, evalObj, "AnalyteResultCa")
                    displayRecommendationRow("Mg", counter, evalObj, "AnalyteResultMg")
                    displayRecommendationRow("Na", counter, evalObj, "AnalyteResultNa")
                    displayRecommendationRow("Cl", counter, evalObj, "AnalyteResultCl")
                    displayRecommendationRow("Cu", counter, evalObj, "AnalyteResultCu")
                    displayRecommendationRow("Zn", counter, evalObj, "AnalyteResultZn")
                    displayRecommendationRow("Mn", counter, evalObj, "AnalyteResultMn")
                    displayRecommendationRow("Fe", counter, evalObj, "AnalyteResultFe")
                    displayRecommendationRow("B", counter, evalObj, "AnalyteResultB")
                    displayRecommendationRow("NO3", counter, evalObj, "AnalyteResultNO3")

                    ' Unlike the analyte results above, this ratio is read from ObjectEvalModel
                    ' rather than from the loaded model object.
                    displayRecommendationRow("NSRatio", counter, ieval.ObjectEvalModel, "NS_Ratio")

                End If

            End With
        Next
    End Sub

    ''' <summary>
    ''' Finds or creates the row for the caption and member, then writes the member's value for obj
    ''' into column col.
    ''' </summary>
    Private Sub displayRecommendationRow(ByVal row As String, ByVal col As Integer, _
                                        ByVal obj As Object, ByVal prop As String)
        Dim lRow As Integer

        Dim oType As Type = Nothing
        Dim mbrs() As System.Reflection.MemberInfo = Nothing

        'If not setting row caption then must be main property - make sure it exists
        If prop <> "" AndAlso obj IsNot Nothing Then
            oType = obj.GetType
            mbrs = oType.GetMember(prop)
            ' A member the object lacks ends the call before any row is made, so that row is
            ' only made by a section whose object has the member.
            If mbrs Is Nothing OrElse mbrs.Length = 0 Then
                Exit Sub
            End If
        End If

        ' A row is created by the first section that writes it, keyed by caption and member,
        ' and later sections write into that same row.
        Dim key As String = row & "|" & prop
        ' The first section to write a key adds its row at the bottom. If the first section has no
        ' model object, its three common rows come first and the Status block is added when a
        ' later section has one.
        If m_rows.ContainsKey(key) = False Then
            lRow = grdModel.Rows.Count
            grdModel.Rows.Count += 1
            ' The caption drops a leading "Status", so "StatusCa" shows as "Ca".
            grdModel.Item(lRow, 0) = removeDescriptor(row, "Status")
            m_rows.Add(key, lRow)
        Else
            lRow = m_rows(key)
        End If

        If prop = "" Then Exit Sub
        If obj Is Nothing Then Exit Sub

        If mbrs Is Nothing OrElse mbrs.Length = 0 Then Exit Sub
        ' Only the first member found for the name decides how the value is read.
        Select Case mbrs(0).MemberType
            Case System.Reflection.MemberTypes.Property
                Dim pi As System.Reflection.PropertyInfo
                pi = oType.GetProperty(prop)
                ' The getter is called twice when its value is numeric. IsNumeric also accepts
                ' numeric strings, which are rounded too. Round uses round-half-to-even here, so
                ' 0.125 shows as 0.12.
                If IsNumeric(pi.GetValue(obj, Nothing)) Then
                    grdModel.Item(lRow, col) = System.Math.Round(pi.GetValue(obj, Nothing), 2)
                Else
                    grdModel.Item(lRow, col) = pi.GetValue(obj, Nothing)
                End If
            Case System.Reflection.MemberTypes.Method
                Dim mi As System.Reflection.MethodInfo
                mi = oType.GetMethod(prop)
                ' The method is likewise invoked twice when its result is numeric.
                If IsNumeric(mi.Invoke(obj, Nothing)) Then
                    grdModel.Item(lRow, col) = System.Math.Round(mi.Invoke(obj, Nothing), 2)
                Else
                    grdModel.Item(lRow, col) = mi.Invoke(obj, Nothing)
                End If
            Case System.Reflection.MemberTypes.Field
                Dim fi As System.Reflection.FieldInfo
                fi = oType.GetField(prop)
                ' Field values are written as they are, without rounding.
                grdModel.Item(lRow, col) = fi.GetValue(obj)
        End Select
    End Sub

    ''' <summary>
    ''' Strips descriptor from the start of caption, ignoring case. "StatusNSRatio" becomes
    ''' "NSRatio", a caption equal to the descriptor such as "Status" is kept whole so the heading
    ''' keeps its text, and "Crop" is returned unchanged.
    ''' </summary>
    Private Function removeDescriptor(ByVal caption As String, ByVal descriptor As String) As String
        If caption.ToLower = descriptor.ToLower Then
            Return caption
        ElseIf caption.ToLower.StartsWith(descriptor.ToLower) = False Then
            Return caption
        Else
            ' Because the prefix matched, removing descriptor.Length characters removes exactly
            ' that prefix.
            Return caption.Remove(0, descriptor.Length)
        End If
    End Function
End Class
