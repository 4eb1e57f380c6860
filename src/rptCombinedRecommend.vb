''' <summary>
''' Holds the pages of several recommendation reports so they can be exported as one file. It is
''' never run: frmBatchRecommendationPrint adds each run report's pages to Document.
''' </summary>
Partial Public Class rptCombinedRecommend

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
