Public Class rptLabLabel1
    Private _labID As Integer
    Private _labName As String = ""
    Private _addr1 As String = ""
    Private _addr2 As String = ""
    Private _addr3 As String = ""
    Private _lineCtr As Integer = 0
    Private MAXREPLINE As Integer = 9

    Public Sub New(ByVal LabID As Integer)
        MyBase.New()

        'This call is required by the ActiveReports Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        _labID = LabID
    End Sub

    Private Sub rptLabLabel_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Using db As New Linq.SoilMate_LinqDataContext(g_connectionString)
        Dim l As Linq.Ref_Lab

        l = (From x As Linq.Ref_Lab In db.Ref_Labs Where x.LabID = _labID).FirstOrDefault

        ' With no matching lab the fields stay empty and labels print blank.
        If l Is Nothing = False Then
            _labName = l.LabName
            _addr1 = l.Address
            _addr2 = l.City & " " & l.State
            _addr3 = l.PostCode & " " & l.Country
        End If
        End Using

    End Sub

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
        ' Static keeps the count between Format calls.
        Static i As Integer
        i += 1
        ' Leaving out PrintSection uses up the label space without printing it, so the label stays
        ' blank. i counts labels across a row of three.
        If Not i > 2 Then
            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
        Else
            ' _lineCtr counts finished rows, so with MAXREPLINE at 9, rows one to ten (checked at
            ' 0 to 9) stay blank.
            If _lineCtr > MAXREPLINE Then
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            Else
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
            End If
            i = 0
            _lineCtr += 1
        End If
        txtLaboratory.Text = _labName
        txtAddr1.Text = _addr1
        txtAddr2.text = _addr2
        txtAddr3.text = _addr3
    End Sub
End Class
