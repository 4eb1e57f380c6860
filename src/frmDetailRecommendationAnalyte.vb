''' <summary>
''' A dialog that shows the actual and adjusted status and apply amount of one recommendation
''' evaluation analyte and lets the user edit the adjusted values. The constructor stores the
''' analyte and an edit flag, and Load fills the text boxes from that analyte. Each adjusted box is
''' checked when focus leaves it. OK runs both checks again and writes the parsed values back onto
''' the same analyte object only when both pass, then sets the dialog result; otherwise it shows the
''' stored error.
''' </summary>
Public Class frmDetailRecommendationAnalyte
    Private m_localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte
    ''' <summary>
    ''' Decides whether the adjusted apply amount box is editable when the form loads.
    ''' </summary>
    Private m_allowEditTY As Boolean
    ''' <summary>
    ''' Set by saveDetail when it fails and shown in the message box raised by the OK button.
    ''' </summary>
    Private m_lastError As String
    Private m_dataUtil As New Data.DataUtil
#Region "Class"
    Public Sub New( _
        ByVal localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte, _
        ByVal allowEditTY As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconRecommendation
        m_localRecommendationEvaluationAnalyte = localRecommendationEvaluationAnalyte
        m_allowEditTY = allowEditTY
    End Sub
#End Region
#Region "Form"
    Private Sub frmDetailRecommendationAnalyte_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        displayDetail()
    End Sub
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If saveDetail() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            ' A modal dialog closes once DialogResult is set, so Close is called only for a
            ' non-modal form.
            If Not Me.Modal Then
                Me.Close()
            End If
        Else
            ' On failure the form stays open with the error markers set by the validators.
            MsgBox("Error updating details" & vbCrLf & "Error: " & m_lastError)
        End If
    End Sub
    Private Sub displayDetail()
        With m_localRecommendationEvaluationAnalyte
            'Actual
            Me.txtActualAnalyteStatus.Text = .actualAnalyteStatus & ""
            Me.txtAdjustedAnalyteStatus.Text = .adjustedAnalyteStatus & ""
            ' The adjusted status can be typed in only when the analyte returns an enterprise
            ' analyte.
            Me.txtAdjustedAnalyteStatus.ReadOnly = (.getEnterpriseAnalyte Is Nothing)
            Me.txtActualAnalyteStatusDesc.Text = .actualAnalyteStatusDesc
            Me.txtActualAnalyteStatusDesc.BackColor = .actualAnalyteStatusColour
            Me.txtAdjustedAnalyteStatusDesc.Text = .adjustedAnalyteStatusDesc
            Me.txtAdjustedAnalyteStatusDesc.BackColor = .adjustedAnalyteStatusColour
            Me.txtActualApplyAmount.Text = .actualApplyAmount & ""
            Me.txtAdjustedApplyAmount.Text = .adjustedApplyAmount & ""
            Me.txtAdjustedApplyAmount.ReadOnly = Not m_allowEditTY
        End With
    End Sub
    Private Function saveDetail() As Boolean
        Dim hasErrors As Boolean = False
        ' VB's Or does not short-circuit, so both validators always run and each box gets its own
        ' error marker.
        hasErrors = hasErrors Or Not validateAdjustedAnalyteStatus()
        hasErrors = hasErrors Or Not validateAdjustedApplyAmount()
        If hasErrors Then
            m_lastError = "Validation errors"
            Return False
        End If
        ' Conversion happens only after both checks pass, so the analyte is never left half
        ' updated.
        m_localRecommendationEvaluationAnalyte.adjustedAnalyteStatus = Data.DataUtil.longToNull(txtAdjustedAnalyteStatus.Text)
        m_localRecommendationEvaluationAnalyte.adjustedApplyAmount = Data.DataUtil.doubleToNull(txtAdjustedApplyAmount.Text)
        Return True
    End Function
    Private Function validateAdjustedAnalyteStatus() As Boolean
        Dim lngValue As Long = 0
        If Data.DataUtil.isBlank(txtAdjustedAnalyteStatus.Text) Then
            'That's okay
            txtAdjustedAnalyteStatusDesc.Text = ""
            txtAdjustedAnalyteStatusDesc.BackColor = System.Drawing.Color.White
        Else
            ' Non-numeric text fails here with the same message as an out-of-range value.
            If Not m_dataUtil.validateLong(txtAdjustedAnalyteStatus.Text, False, True) Then
                erpDetail.SetError(Me.txtAdjustedAnalyteStatus, "Adjusted Status is a value between 0 and 50")
                Return False
            Else
                lngValue = CLng(txtAdjustedAnalyteStatus.Text)
            End If
            ' For example, 51 is rejected, while 50 passes and updates the description and colour.
            If lngValue > 50 Then
                erpDetail.SetError(Me.txtAdjustedAnalyteStatus, "Adjusted Status is a value between 0 and 50")
                Return False
            End If
            'Update the description
            With m_localRecommendationEvaluationAnalyte
                Me.txtAdjustedAnalyteStatusDesc.Text = .getAnalyteStatusDesc(lngValue)
                txtAdjustedAnalyteStatusDesc.BackColor = .getAnalyteStatusColour(lngValue)
            End With
        End If
        ' Reached for blank input too; a blank status clears the description and whitens its
        ' background.
        erpDetail.SetError(Me.txtAdjustedAnalyteStatus, "")
        Return True
    End Function
    Private Function validateAdjustedApplyAmount() As Boolean
        If Not m_dataUtil.validateDouble(txtAdjustedApplyAmount.Text, True, True) Then
            ' Appends the DataUtil error text to the marker so the user sees why the number was
            ' refused.
            erpDetail.SetError(Me.txtAdjustedApplyAmount, "Invalid adjusted amount." & vbCrLf & m_dataUtil.lastError)
            Return False
        End If
        erpDetail.SetError(Me.txtAdjustedApplyAmount, "")
        Return True
    End Function
    Private Sub txtAdjustedAnalyteStatus_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAdjustedAnalyteStatus.Validating
        ' The event's Cancel flag is not set, so focus can still leave an invalid box; only the
        ' error icon remains until OK re-checks.
        Call validateAdjustedAnalyteStatus()
    End Sub
    Private Sub txtAdjustedApplyAmount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAdjustedApplyAmount.Validating
        Call validateAdjustedApplyAmount()
    End Sub
#End Region
End Class
