' Prints labels carrying one laboratory's name and address, looked up by the ID passed to the
' constructor. ReportStart loads the lab once into the private fields, and each Detail1 Format
' event copies those fields into the label text boxes while two counters choose the layout action.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.Linq
Public Class rptLabLabel

    Private _labID As Integer
    Private _labName As String = "" 
	Private _addr1 As String=""
	Private _addr2 As String=""
	Private _addr3 As String=""

	Private _lineCtr As Integer = 0
	Private MAXREPLINE As Integer = 8
	
    Sub New(ByVal LabID As Integer)

        InitializeComponent()
		_labID = LabID


    End Sub

	Private Sub rptLabLabel_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        'Set up the Lab name and address
        Using db As New SoilMate_LinqDataContext(g_connectionString)
        ' FirstOrDefault gives Nothing when no lab matches, so the fields keep their empty-string
        ' defaults.
        Dim result As Ref_Lab = (From x In db.Ref_Labs Where x.LabID = _labID).FirstOrDefault

        If Not result Is Nothing Then

            _labName = result.LabName

            _addr1 = result.Address
            _addr2 = result.City & " " & result.State
            _addr3 = result.PostCode & " " & result.Country


        End If
        End Using

	End Sub

	Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
		' Static keeps the count between Format events: it goes 1, 2, 3 and resets to 0 on the
		' third, so every third label adds one to _lineCtr.
		Static colCtr As Integer
		colCtr += 1
		'Based on 2"x3" labels, 3 across, 8 down
		If colCtr > 2 Then

			' PrintSection is added only after more than MAXREPLINE (eight) rows have been
			' counted.
			If _lineCtr > MAXREPLINE Then
				Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
			Else
				Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
			End If

			colCtr = 0
			_lineCtr += 1

		Else
			Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
		End If

		txtLaboratory.Text = _labName
		txtAddr1.Text = _addr1
		txtAddr2.Text = _addr2
		txtAddr3.Text = _addr3
	End Sub
End Class
