' Shows a dialog for adding, editing or deleting an evaluation model parameter, either for one
' record or for a group of records chosen by ID. Each constructor stores the parameter object and
' passes it to the embedded detail control. On load, the caption is set from the edit mode, and
' multiple mode is turned on when the ID list holds more than one entry. OK calls saveDetail. A
' single record is saved through the control and then the object's updateDetail. A group is loaded
' through a LINQ data context, each row is updated by the control, and all rows are committed
' together.
Imports SoilMate.Data

Public Class frmDetailEvaluationModelParameter
    Inherits System.Windows.Forms.Form

    Private m_evaluationModelParameter As EvaluationModelParameter = Nothing
    ''' <summary>
    ''' Stays Nothing when the single-record constructor is used, which always leads to single mode.
    ''' </summary>
    Private m_IDCollection As List(Of Integer) = Nothing
    ''' <summary>
    ''' Set only in the Load handler, so displayDetail and saveDetail depend on Load having run
    ''' first.
    ''' </summary>
    Private m_isMultiple As Boolean

    ' record the last error
    Private m_lastError As String

    ' data utilities 
    Private m_dataUtil As New DataUtil

    Public Sub New(ByVal EvaluationModelParameter As EvaluationModelParameter)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconEvaluationModelParameter

        m_evaluationModelParameter = EvaluationModelParameter
        m_IDCollection = Nothing

        Me.ctlDetailEvaluationModelParameter.EvaluationModelParameter = m_evaluationModelParameter

    End Sub

    Public Sub New(ByVal EvaluationModelParameter As EvaluationModelParameter, ByVal IDCollection As List(Of Integer))

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconEvaluationModelParameter

        m_evaluationModelParameter = EvaluationModelParameter
        m_IDCollection = IDCollection

        Me.ctlDetailEvaluationModelParameter.EvaluationModelParameter = m_evaluationModelParameter

    End Sub

    Private Sub frmDetailEvaluationModelParameter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' set form caption based on edit mode
        Select Case m_evaluationModelParameter.EditMode
            Case EditModes.Add
                Me.Text = "Add Evaluation Model Parameter"
            Case EditModes.Edit
                Me.Text = "Edit Evaluation Model Parameter"
            Case EditModes.Delete
                Me.Text = "Delete Evaluation Model Parameter"
            Case Else
                ' An unknown mode only shows a message, and loading still continues to display the
                ' detail.
                MsgBox("Invalid form initialisation mode")
        End Select

        ' note if we are editing a group of records
        If Not m_IDCollection Is Nothing AndAlso m_IDCollection.Count > 1 Then
            ' A list with one ID counts as single mode, so a count of 1 edits the passed object
            ' while a count of 3 takes the group path.
            Me.Text &= " (Multiple)"
            m_isMultiple = True
        Else
            m_isMultiple = False
        End If

        ' display detail
        displayDetail()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' update the Evaluation model parameter
        If saveDetail() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' Setting DialogResult closes a modal dialog by itself, so an explicit Close is needed
            ' only when the form is shown non-modally.
            If Not Me.Modal Then
                Me.Close()
            End If
        Else
            MsgBox("Error updating details" & vbCrLf & "Error: " & m_lastError)
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        If Not Me.Modal Then
            Me.Close()
        End If

    End Sub

    Private Sub displayDetail()

        ' display details
        Me.txtEvaluationModelParameterName.Text = m_evaluationModelParameter.EvaluationModelParameterName
        ' The name is read-only in multiple mode because the group path writes only what the
        ' control's updateDetail sets on each row.
        Me.txtEvaluationModelParameterName.ReadOnly = m_isMultiple

        ' display factor detail
        Me.ctlDetailEvaluationModelParameter.displayDetail(m_isMultiple)

    End Sub

    Private Function saveDetail() As Boolean

        ' The validation result is checked only on the single-record path and is not checked on
        ' the group path.
        Dim haveError As Boolean = False

        ' validate fields
        haveError = haveError Or Not validateEvaluationModelParameterName()

        ' save data
        If Not m_isMultiple Then

            ' save factor types
            If Not Me.ctlDetailEvaluationModelParameter.saveDetail Then
                ' The control is saved before the validation result is checked, so a control error
                ' is reported ahead of "Validation errors".
                m_lastError = Me.ctlDetailEvaluationModelParameter.LastError
                Return False
            ElseIf haveError Then
                m_lastError = "Validation errors"
                Return False
            End If

            ' save the data
            With m_evaluationModelParameter
                .EvaluationModelParameterName = txtEvaluationModelParameterName.Text
                Dim success As Boolean = .updateDetail(Nothing)
                ' Copies the object's LastError even when the update succeeds, so it is only
                ' meaningful when success is False.
                m_lastError = .LastError
                Return success
            End With

        Else

            ' multiple evaluation model parameters
            Dim dc As New Linq.SoilMate_LinqDataContext(g_connectionString)
            ' Rows are matched by ID, so an ID with no matching row simply adds no row to the
            ' list.
            Dim EvaluationModelParameters As List(Of Linq.EvaluationModelParameter) = (From EvaluationModelParameter In dc.EvaluationModelParameters Where m_IDCollection.Contains(EvaluationModelParameter.EvaluationModelParameterID)).ToList

            For Each parameter As Linq.EvaluationModelParameter In EvaluationModelParameters
                Me.ctlDetailEvaluationModelParameter.updateDetail(parameter)
            Next

            ' commit changes
            Try
                ' All changed rows are committed in one call, and any exception is turned into
                ' m_lastError with a False result.
                dc.SubmitChanges()
                Return True
            Catch ex As Exception
                m_lastError = "Error updating EvaluationModelParameters" & vbCrLf & "Error: " & ex.ToString
            End Try

            Return False

        End If

    End Function

    Private Sub txtEvaluationModelParameterName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEvaluationModelParameterName.Validating
        ' Marks the field through the error provider as the user leaves it, but does not set
        ' e.Cancel, so focus still moves on.
        validateEvaluationModelParameterName()
    End Sub

    Private Function validateEvaluationModelParameterName() As Boolean

        ' validate parameter name
        If Not DataUtil.validateString(Me.txtEvaluationModelParameterName.Text, False) Then
            ' Selects the whole text so the user can retype it at once.
            Me.txtEvaluationModelParameterName.Select(0, Me.txtEvaluationModelParameterName.Text.Length)
            Me.erpDetail.SetError(Me.txtEvaluationModelParameterName, "A Evaluation model parameter name must be entered" & vbCrLf & m_dataUtil.lastError)
            Return False
        Else
            ' An empty message clears any earlier error mark on the field.
            Me.erpDetail.SetError(Me.txtEvaluationModelParameterName, "")
            Return True
        End If

    End Function

End Class
