' Shows whether a barcode is matched to lab results and, for an attached barcode whose prelogged
' lab test has no recommendations, lets the user detach it. The constructor stores the barcode,
' the status text and an optional record ID. Load finds the record, decides whether it is
' detachable, and sets the label and the detach button. A confirmed detach calls the detach
' utility, sets detachBarcode and closes the dialog with OK.
Imports SoilMate.Linq

Public Class frmMatchStatus
    Private m_Barcode As String
    Private m_Status As String
    Private _smDB As New SoilMate_LinqDataContext(g_connectionString)
    Private m_detach As Boolean = False
    Private m_detachable As Boolean = False
    ''' <summary>
    ''' Holds the caller's record ID; Load overwrites it with the found record's ID when that record
    ''' is detachable, and the detach click acts only when it has a value.
    ''' </summary>
    Private m_labtestpreloggedID? As Integer = Nothing
    ''' <summary>
    ''' True only after the user confirmed and the detach call ran.
    ''' </summary>
    ReadOnly Property detachBarcode() As Boolean
        Get
            Return m_detach
        End Get
    End Property
    Public Sub New(ByVal pBarcode As String, ByVal pStatus As String, Optional ByVal pLabTestPreloggedID? As Integer = Nothing)
        InitializeComponent()
        Me.m_Barcode = pBarcode
        Me.m_Status = pStatus
        Me.m_labtestpreloggedID = pLabTestPreloggedID

    End Sub

    Private Sub frmMatchStatus_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        lblMatchStatus.Text = "Barcode '" & m_Barcode & "' is " & m_Status & "."


        Dim ltp = _smDB.LabTestPreloggeds.Where(Function(x) x.Barcode = m_Barcode).FirstOrDefault()
        ' An explicit record ID overrides the barcode lookup above, which still runs.
        If m_labtestpreloggedID.HasValue Then
            ltp = _smDB.LabTestPreloggeds.Where(Function(x) x.LabTestPreloggedID = m_labtestpreloggedID).FirstOrDefault()
        End If



        If Not ltp Is Nothing Then
            ' A record is detachable only with zero recommendations.
            If ltp.RecommendationSoilMates.Count = 0 Then
                m_detachable = True
                m_labtestpreloggedID = ltp.LabTestPreloggedID
            End If

        End If

        ' The comparison is case-insensitive, so "Attached" also matches.
        If Not m_detachable And m_Status.ToLower = "attached" Then
            lblMatchStatus.Text &= vbCrLf & "Recommendation(s) exist for barcode '" & m_Barcode & "' and hence it could not be detached from the lab results." & vbCrLf

            lblMatchStatus.Text &= "To detach the barcode from the result, manually delete the associated recommendations first."

        End If


        If m_Status.ToLower = "attached" Then
            btnXDetachBarcode.Visible = True

            If m_detachable = True Then
                btnXDetachBarcode.Enabled = True
            Else
                btnXDetachBarcode.Enabled = False
            End If
        Else
            btnXDetachBarcode.Visible = False
        End If


    End Sub
    Private Sub btnXDetachBarcode_Click(sender As System.Object, e As System.EventArgs) Handles btnXDetachBarcode.Click
        ' And does not short-circuit, so the prompt always appears; with no detachable record found,
        ' a Yes answer detaches nothing and leaves the dialog open.
        If MsgBox("Proceed to detach lab results from barcode '" & m_Barcode & "'?", MsgBoxStyle.YesNo, "Order") = MsgBoxResult.Yes And m_labtestpreloggedID.HasValue Then
            LabTest.LabTestPreloggedUtil.DetachLabTest(m_labtestpreloggedID.Value)
            m_detach = True
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If


    End Sub
    Private Sub btnXCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnXCancel.Click
        ' When the form is shown with ShowDialog, setting DialogResult closes it.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel


    End Sub

End Class
