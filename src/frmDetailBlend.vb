Imports SoilMate.Data

''' <summary>
''' Shows one FPD blend and its analysis. Set BlendID (and BlendApplicationType when known) before
''' showing the form.
''' </summary>
Public Class frmDetailBlend

    Private m_blendID As Long
    ''' <summary>
    ''' Nullable so that Load can tell a type that was never set from a real enum value. When it is
    ''' unset, the blend keeps whatever ApplicationType it already had.
    ''' </summary>
    Private m_blendApplicationType As Recommendation.BlendApplicationTypes? = Nothing
    Private m_FPD_Blend As New FPD_Blend

    Public Property BlendID() As Long
        Get
            Return m_blendID
        End Get
        Set(ByVal value As Long)
            m_blendID = value
        End Set
    End Property

    Public Property BlendApplicationType() As Recommendation.BlendApplicationTypes
        Get
            ' Before the setter has run, this returns the enum's default value rather than
            ' Nothing.
            Return m_blendApplicationType.GetValueOrDefault
        End Get
        Set(ByVal value As Recommendation.BlendApplicationTypes)
            m_blendApplicationType = value
        End Set
    End Property

    Private Sub frmDetailBlend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.SoilMate
        If m_blendApplicationType.HasValue Then
            m_FPD_Blend.ApplicationType = m_blendApplicationType.Value
        End If
        ' A failed load only shows the message. The name label and analysis grid are still filled
        ' from whatever the blend object holds.
        If Not m_FPD_Blend.loadDetail(EditModes.Edit, m_blendID) Then
            MsgBox("Error loading blend details" & vbNewLine & "Error: " & m_FPD_Blend.LastError)
        End If
        lblBlendName.Text = m_FPD_Blend.BlendName
        ' The Long ID is narrowed here, and CInt throws OverflowException for an ID outside the
        ' Integer range.
        grdAnalysis.DataSource = m_FPD_Blend.getBlendAnalysis(CInt(m_blendID))
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
