''' <summary>
''' Report type of the recommendation wizard's m_rptRecommendation field, which nothing assigns or
''' runs.
''' </summary>
Partial Public Class rptRecommendation

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
