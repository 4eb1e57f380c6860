''' <summary>
''' Shows the model comment for one analyte and lets it be added to the evaluation comments or to
''' the recommendation comments. On OK the caller reads EvaluationComments back; the recommendation
''' comments are written to localRecommendation.Recommendation.
''' </summary>
Public Class frmDetailEvaluationComments

    ''' <summary>
    ''' Must be set before the form is shown, because Load and OK both reach into its
    ''' Recommendation. OK writes the recommendation comments straight into that object instead of
    ''' returning them through a property of this form.
    ''' </summary>
    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_analyteID As Integer
    Private m_analyteName As String = ""
    Private m_evaluationID As Integer
    Private m_evaluationComments As String = ""
    ''' <summary>
    ''' Plain text that each Add button appends, to the evaluation box or to the recommendation box.
    ''' </summary>
    Private m_depthComments As String = ""

    Public Property localRecommendation() As Recommendation.localRecommendation
        Get
            Return m_localRecommendation
        End Get
        Set(ByVal value As Recommendation.localRecommendation)
            m_localRecommendation = value
        End Set
    End Property

    Public Property AnalyteID() As Integer
        Get
            Return m_analyteID
        End Get
        Set(ByVal value As Integer)
            m_analyteID = value
        End Set
    End Property

    Public Property AnalyteName() As String
        Get
            Return m_analyteName
        End Get
        Set(ByVal value As String)
            m_analyteName = value
        End Set
    End Property

    Public Property EvaluationID() As Integer
        Get
            Return m_evaluationID
        End Get
        Set(ByVal value As Integer)
            m_evaluationID = value
        End Set
    End Property

    ''' <summary>
    ''' Rich text of the evaluation comments.
    ''' </summary>
    Public Property EvaluationComments() As String
        Get
            Return m_evaluationComments
        End Get
        Set(ByVal value As String)
            m_evaluationComments = value
        End Set
    End Property

    ''' <summary>
    ''' Plain text: the sample depth, the evaluation name and the analyte's comment.
    ''' </summary>
    Public Property DepthComments() As String
        Get
            Return m_depthComments
        End Get
        Set(ByVal value As String)
            m_depthComments = value
        End Set
    End Property

    Private Sub frmDetailEvaluationComments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = g_iconRecommendation
        Me.Text = "Comment: " & m_analyteName
        txtDepthComments.Text = m_depthComments
        setRtf(rtbEvaluationComments, m_evaluationComments)
        ' The recommendation comments go through the same fallback, so either stored format
        ' displays.
        setRtf(rtbRecommendationComments, m_localRecommendation.Recommendation.RecommendationComments)
    End Sub

    ''' <summary>
    ''' Stored comments may be plain text rather than rich text.
    ''' </summary>
    Private Sub setRtf(ByVal rtb As RichTextBox, ByVal value As String)
        Try
            ' Setting Rtf throws ArgumentException when the string is not valid rich text, and the
            ' fallback then shows it unchanged as plain text.
            rtb.Rtf = value
        Catch ex As ArgumentException
            rtb.Text = value
        End Try
    End Sub

    Private Sub cmdAddEvaluation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddEvaluation.Click
        ' A line break goes in only when the box already holds text. An empty box gets just the
        ' comment, while a box holding "A" becomes "A", a line break, then the comment.
        rtbEvaluationComments.AppendText(If(rtbEvaluationComments.TextLength > 0, vbCrLf, "") & m_depthComments)
    End Sub

    Private Sub cmdAddRecommendation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddRecommendation.Click
        rtbRecommendationComments.AppendText(If(rtbRecommendationComments.TextLength > 0, vbCrLf, "") & m_depthComments)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Reading Rtf back means comments loaded as plain text are handed back as rich text from
        ' now on.
        m_evaluationComments = rtbEvaluationComments.Rtf
        ' Only OK writes here. After Cancel the recommendation is untouched and EvaluationComments
        ' still holds the value the caller passed in.
        m_localRecommendation.Recommendation.RecommendationComments = rtbRecommendationComments.Rtf
        ' Setting DialogResult is what closes the form when it is shown modally.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
