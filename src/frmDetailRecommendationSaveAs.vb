''' <summary>
''' Prompts for a recommendation name, prefilled from the constructor's value, and exposes the
''' accepted name through RecommendationName once OK is clicked with non-blank text.
''' </summary>
Public Class frmDetailRecommendationSaveAs

    Private m_recommendationName As String

    Public Sub New(ByVal RecommendationName As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = g_iconRecommendation

        m_recommendationName = RecommendationName
    End Sub

    ''' <summary>
    ''' If the dialog is cancelled, this still returns the name passed to the constructor.
    ''' </summary>
    Public ReadOnly Property RecommendationName() As String
        Get
            Return m_recommendationName
        End Get
    End Property

    Private Sub frmDetailRecommendationSaveAs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtRecommendationName.Text = m_recommendationName 'Assign the given name as the default
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Whitespace-only input leaves DialogResult unset so the form stays open; accepted text is
        ' stored untrimmed.
        If txtRecommendationName.Text.Trim().Length = 0 Then
            erpDetail.SetError(txtRecommendationName, "A Recommendation Name must be entered")
        Else
            erpDetail.SetError(txtRecommendationName, "")
            m_recommendationName = txtRecommendationName.Text
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
