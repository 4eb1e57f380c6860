' Lists a farm's season years in a grid and lets the user edit one rich-text comment for each.
' Comment objects are created only when a row is first selected. Each row change makes
' changeGrowingSeason write the editor's text into the previous row's object, then load or create
' the object for the new row. m_growingSeasonComment runs parallel to the rows of m_dtSeasonYear
' and sits one below the grid row, because grid row 0 is the header. OK makes saveDetail flush the
' current row and update every comment that was loaded.
Imports SoilMate.Data

Public Class frmDetailGrowingSeasonComment

    Private m_lastError As String
    Private m_seasonYear As Data.SeasonYear
    Private m_dtSeasonYear As DataTable

    ''' <summary>
    ''' Indexed like the rows of m_dtSeasonYear; an entry stays Nothing until its row is visited, so
    ''' only visited rows are saved.
    ''' </summary>
    Private m_growingSeasonComment() As Data.GrowingSeasonComment
    Private m_dataUtil As New DataUtil

    Public Sub New(ByVal SeasonYear As Data.SeasonYear)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Initialize the form icon
        Me.Icon = g_iconGrowingSeason

        m_seasonYear = SeasonYear

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If saveDetail() Then
            Me.DialogResult = DialogResult.OK
            'If not being shown Modal, it has to be close by programming
            If Not Me.Modal Then
                Me.Close()
            End If
        Else
            MsgBox("Error updating details" & vbCrLf & _
                   "Error: " & m_lastError)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.DialogResult = DialogResult.Cancel
        If Not Me.Modal Then
            Me.Close()
        End If
    End Sub

    '******************************************************************************

    'Form Load and Display Routines

    '******************************************************************************

    Private Sub frmDetailGrowingSeasonComment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Set Form Caption as appropriate
        Select Case m_seasonYear.EditMode
            Case EditModes.Add
                Me.Text = "Add Growing Season Comments"
            Case EditModes.Edit
                Me.Text = "Edit Growing Season Comments"
            Case EditModes.Delete
                Me.Text = "Delete Growing Season Comments"
            Case Else
                MsgBox("Invalid form initialisation mode")
        End Select

        displayDetail()
    End Sub

    Private Sub displayDetail()
        Dim dr As DataRow
        Dim intRow As Integer

        'Load records
        m_dtSeasonYear = m_seasonYear.getListRows(Nothing)

        If m_dtSeasonYear Is Nothing Then
            ' ReDim to -1 yields an empty array of Length 0, which makes changeGrowingSeason
            ' return at once.
            ReDim m_growingSeasonComment(-1)

            With grdGrowingSeason
                .Rows.Count = 1
            End With
        Else

            'Load array with loaded records
            ReDim m_growingSeasonComment(m_dtSeasonYear.Rows.Count - 1)

            With grdGrowingSeason
                ' The extra grid row is the header, so table row i shows at grid row i + 1.
                .Rows.Count = m_dtSeasonYear.Rows.Count + 1

                'Populate grid
                intRow = 1
                For Each dr In m_dtSeasonYear.Rows
                    .Item(intRow, "GrowingSeason") = dr.Item(m_seasonYear.getColumnName)
                    intRow += 1
                Next
            End With

            'Ensure list is synchronized with form
            changeGrowingSeason(-1, grdGrowingSeason.Row - 1)
        End If

        ' The editor is enabled only when at least one season year was loaded.
        If m_growingSeasonComment.Length > 0 Then
            rtfGrowingSeasonComment.Enabled = True
        Else
            rtfGrowingSeasonComment.Enabled = False
            lblPaddockPlanText.Text = ""
        End If

    End Sub

    Private Function saveDetail() As Boolean
        Dim retVal As Boolean

        retVal = False
        'check for validation errors
        If retVal Then
            m_lastError = "Validation errors"
            Return False
        End If

        'Ensure list is synchronized with form
        changeGrowingSeason(grdGrowingSeason.Row - 1, grdGrowingSeason.Row - 1)

        'Perform other data saving here - throw exception on any problems
        For Each gsc As GrowingSeasonComment In m_growingSeasonComment
            ' A failed update only shows a message and the loop moves on to the next comment;
            ' entries still Nothing are skipped.
            If gsc IsNot Nothing AndAlso Not gsc.updateDetail(Nothing) Then
                MsgBox("Error saving growing season comment" & vbCrLf & "Error: " & gsc.LastError, MsgBoxStyle.Exclamation)
            End If
        Next

        Return True

    End Function

    Private Sub grdGrowingSeason_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdGrowingSeason.AfterRowColChange

        Cursor.Current = Cursors.WaitCursor

        ' One is subtracted from each grid row to get the array index, so the header row becomes
        ' -1.
        changeGrowingSeason(e.OldRange.r1 - 1, e.NewRange.r1 - 1)

        rtfGrowingSeasonComment.Focus()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub changeGrowingSeason(ByVal oldRow As Integer, ByVal curRow As Integer)
        Dim dt As DataTable

        ' Without season years there is no array entry to read or write.
        If m_growingSeasonComment.Length = 0 Then
            Exit Sub
        End If

        'Save old record
        If oldRow >= 0 Then
            If m_growingSeasonComment(oldRow) IsNot Nothing Then
                m_growingSeasonComment(oldRow).Comments = rtfGrowingSeasonComment.rtf
            End If
        End If

        ' Selecting the same row needs no reload; the editor is cleared only when both indexes are
        ' -1.
        If oldRow = curRow Then
            If oldRow < 0 Then
                rtfGrowingSeasonComment.rtf = ""
                rtfGrowingSeasonComment.Enabled = False
                Me.lblPaddockPlanText.Text = ""
            End If

        Else
            'Get new record
            If curRow < 0 Then
                'Not on a record, so set details to nothing
                rtfGrowingSeasonComment.rtf = ""
                rtfGrowingSeasonComment.Enabled = False
                Me.lblPaddockPlanText.Text = ""
            Else
                ' Looks up any stored comment for this farm and the selected season year's ID.
                dt = m_dataUtil.getData("GrowingSeasonComment", "Farm = " & m_seasonYear.FarmID & " AND SeasonYearID = " & m_dtSeasonYear.Rows(curRow).Item(m_seasonYear.getColumnID))
                If dt Is Nothing Then
                    rtfGrowingSeasonComment.rtf = ""
                    rtfGrowingSeasonComment.Enabled = False
                    lblPaddockPlanText.Text = ""
                Else
                    ' Each object is created once and reused on later visits, so unsaved text
                    ' survives moving between rows.
                    If m_growingSeasonComment(curRow) Is Nothing Then
                        m_growingSeasonComment(curRow) = New Data.GrowingSeasonComment

                        ' With no stored row a new comment is added for this season year;
                        ' otherwise the first returned row's PaddockPlanID is loaded for editing.
                        If dt.Rows.Count = 0 Then
                            m_growingSeasonComment(curRow).loadDetail(EditModes.Add, 0)
                            m_growingSeasonComment(curRow).SeasonYearID = m_dtSeasonYear.Rows(curRow).Item(m_seasonYear.getColumnID)
                        Else
                            m_growingSeasonComment(curRow).loadDetail(EditModes.Edit, CLng(dt.Rows(0).Item("PaddockPlanID")))
                        End If
                    End If

                    rtfGrowingSeasonComment.rtf = m_growingSeasonComment(curRow).Comments
                    rtfGrowingSeasonComment.Enabled = True

                    lblPaddockPlanText.Text = "Paddock Plan Text for " & m_dtSeasonYear.Rows(curRow).Item(m_seasonYear.getColumnName)

                End If

            End If
        End If
    End Sub

End Class
