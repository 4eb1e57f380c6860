' A WinForms user control that edits one evaluation model parameter: cost, price, interest, loan
' and overhead text boxes, a summer-rain flag and a grain grade picked from a list dialog.
' displayDetail copies the bound EvaluationModelParameter into the controls and clears the
' per-field change check boxes. saveDetail validates the numeric boxes and writes every field
' back, while updateDetail writes only the fields whose change box is ticked into a Linq entity.
' TextChanged and CheckedChanged handlers tick those boxes, and the read-only properties parse the
' controls into values. The selected grade lives in m_RALTEVIA_GrainGrade, which display,
' selection, clearing and GrainGreadeID all share.
Imports System.ComponentModel

Public Class ctlDetailEvaluationModelParameter

    ''' <summary>
    ''' Must be assigned before displayDetail or saveDetail run, since both dereference it without a
    ''' null check.
    ''' </summary>
    Public EvaluationModelParameter As Data.EvaluationModelParameter
    ''' <summary>
    ''' Set to a fixed message only when validateDetail fails; it is never cleared on success.
    ''' </summary>
    Public LastError As String

    ''' <summary>
    ''' The selected grade record, or Nothing when none is chosen; GrainGreadeID reads its ID, so
    ''' the saved grade follows this field rather than the text box.
    ''' </summary>
    Private m_RALTEVIA_GrainGrade As Data.RALTEVIA_GrainGrade = Nothing

    ''' <summary>
    ''' Captured on Load so that changePriceCaption("") can restore the designer caption.
    ''' </summary>
    Private m_originalPriceCaption As String = ""
    ''' <summary>
    ''' When True, the per-field change check boxes are shown.
    ''' </summary>
    Private m_isMultiple As Boolean

    Private m_dataUtil As New Data.DataUtil

    Public Sub New()
        InitializeComponent()
    End Sub
    Private Sub ctlDetailEvaluationModelParameter_Load(sender As Object, e As EventArgs) Handles Me.Load
        m_originalPriceCaption = label_Price.Text
    End Sub

    ''' <summary>
    ''' Before Load has run the saved caption is still empty, so passing "" then blanks the label.
    ''' </summary>
    Public Sub changePriceCaption(newCaption As String)
        If newCaption = "" Then
            label_Price.Text = m_originalPriceCaption
        Else
            label_Price.Text = newCaption
        End If
    End Sub
    ''' <summary>
    ''' Fills the controls from EvaluationModelParameter, reloads the grain grade, then resets and
    ''' shows or hides the change boxes according to isMultiple.
    ''' </summary>
    Public Sub displayDetail(isMultiple As Boolean)

        m_isMultiple = isMultiple

        ' Concatenating with an empty string turns the value into text, giving an empty box when
        ' the value is Nothing.
        text_NkgCost.Text = EvaluationModelParameter.NkgCost & ""
        text_PkgCost.Text = EvaluationModelParameter.PkgCost & ""
        text_KkgCost.Text = EvaluationModelParameter.KkgCost & ""
        text_Price.Text = EvaluationModelParameter.Price & ""
        text_InterestRate.Text = EvaluationModelParameter.InterestRate & ""
        text_LoanMonths.Text = EvaluationModelParameter.LoanMonths & ""
        text_OverheadCosts.Text = EvaluationModelParameter.OverheadCosts & ""

        check_SummerRain.Checked = EvaluationModelParameter.SummerRain

        ' GrainGrade
        text_GrainGrade.Text = ""
        m_RALTEVIA_GrainGrade = Nothing
        ' The grade is loaded only when an ID is present; if loadDetail fails, the box stays empty
        ' and GrainGreadeID returns Nothing, so a later save writes no grade.
        If Data.DataUtil.isBlank(EvaluationModelParameter.GrainGradeID) = False Then
            Dim RALTEVIA_GrainGrade As New Data.RALTEVIA_GrainGrade
            If RALTEVIA_GrainGrade.loadDetail(Data.EditModes.Edit, CLng(EvaluationModelParameter.GrainGradeID)) = True Then
                m_RALTEVIA_GrainGrade = RALTEVIA_GrainGrade
                text_GrainGrade.Text = m_RALTEVIA_GrainGrade.Description
            End If
        End If
        ' ---

        check_NkgCost.Checked = False
        ' The change boxes are cleared only after every field is filled, because filling raises
        ' the TextChanged and CheckedChanged handlers that tick them; clearing earlier would mark
        ' every field as changed.
        check_PkgCost.Checked = False
        check_KkgCost.Checked = False
        check_Price.Checked = False
        check_InterestRate.Checked = False
        check_LoanMonths.Checked = False
        check_OverheadCosts.Checked = False
        check_SummerRainChanged.Checked = False
        check_GrainGrade.Checked = False


        ' The change boxes are visible only in multiple mode; otherwise they are still ticked by
        ' edits but hidden.
        check_NkgCost.Visible = m_isMultiple
        check_PkgCost.Visible = m_isMultiple
        check_KkgCost.Visible = m_isMultiple
        check_Price.Visible = m_isMultiple
        check_InterestRate.Visible = m_isMultiple
        check_LoanMonths.Visible = m_isMultiple
        check_OverheadCosts.Visible = m_isMultiple
        check_SummerRainChanged.Visible = m_isMultiple
        check_GrainGrade.Visible = m_isMultiple

    End Sub
    ''' <summary>
    ''' Only the seven numeric boxes are checked; the summer-rain flag and grain grade need no
    ''' validation.
    ''' </summary>
    Public Function validateDetail() As Boolean

        Dim error_ As Boolean = False

        ' Or does not short-circuit, so validateNumber runs for every box and each invalid one
        ' gets its own error icon instead of stopping at the first failure.
        error_ = error_ Or Not validateNumber(text_NkgCost, "NKgCost")
        error_ = error_ Or Not validateNumber(text_PkgCost, "PKgCost")
        error_ = error_ Or Not validateNumber(text_KkgCost, "KKgCost")
        error_ = error_ Or Not validateNumber(text_Price, "Price")
        error_ = error_ Or Not validateNumber(text_InterestRate, "InterestRate")
        error_ = error_ Or Not validateNumber(text_LoanMonths, "LoanMonths")
        error_ = error_ Or Not validateNumber(text_OverheadCosts, "OverheadCosts")

        If error_ = True Then
            LastError = "Validation errors"
            Return False ' cancel
        End If

        Return True

    End Function
    ''' <summary>
    ''' Writes all fields unconditionally, ignoring the change boxes; on a validation failure it
    ''' returns False before touching the record.
    ''' </summary>
    Public Function saveDetail() As Boolean

        If validateDetail() = False Then
            Return False
        End If

        EvaluationModelParameter.NkgCost = NkgCost
        EvaluationModelParameter.PkgCost = PkgCost
        EvaluationModelParameter.KkgCost = KkgCost
        EvaluationModelParameter.Price = Price
        EvaluationModelParameter.InterestRate = InterestRate
        EvaluationModelParameter.LoanMonths = text_LoanMonths.Text
        EvaluationModelParameter.OverheadCosts = text_OverheadCosts.Text
        EvaluationModelParameter.SummerRain = SummerRain
        ' The grade comes from the selected record, not from the text box, so clearing or failing
        ' to load a grade stores no ID.
        EvaluationModelParameter.GrainGradeID = Data.DataUtil.NullableIntToNull(GrainGreadeID)

        Return True

    End Function
    ''' <summary>
    ''' The parameter shadows the field of the same name, so these writes go to the passed entity.
    ''' This method does not call validateDetail itself; the values come from the parsing
    ''' properties.
    ''' </summary>
    Public Sub updateDetail(ByVal EvaluationModelParameter As Linq.EvaluationModelParameter)

        If check_NkgCost.Checked = True Then
            EvaluationModelParameter.NkgCost = NkgCost
        End If
        If check_PkgCost.Checked = True Then
            EvaluationModelParameter.PkgCost = PkgCost
        End If
        If check_KkgCost.Checked = True Then
            EvaluationModelParameter.KkgCost = KkgCost
        End If
        If check_Price.Checked = True Then
            EvaluationModelParameter.Price = Price
        End If
        If check_InterestRate.Checked = True Then
            EvaluationModelParameter.InterestRate = InterestRate
        End If
        If check_LoanMonths.Checked = True Then
            EvaluationModelParameter.LoanMonths = text_LoanMonths.Text
        End If
        If check_OverheadCosts.Checked = True Then
            EvaluationModelParameter.OverheadCosts = text_OverheadCosts.Text
        End If
        If check_SummerRainChanged.Checked = True Then
            EvaluationModelParameter.SummerRain = SummerRain
        End If

        ' This box is ticked whenever the grade text changes, which happens on both selecting and
        ' clearing a grade.
        If check_GrainGrade.Checked = True Then
            EvaluationModelParameter.GrainGradeID = Data.DataUtil.NullableIntToNull(GrainGreadeID)
        End If
    End Sub
    ''' <summary>
    ''' Parses the box text with Data.DataUtil.convDouble, passing 0 as the default.
    ''' </summary>
    Public ReadOnly Property NkgCost() As Double
        Get
            Return Data.DataUtil.convDouble(text_NkgCost.Text, 0)
        End Get
    End Property
    Public ReadOnly Property KkgCost() As Double
        Get
            Return Data.DataUtil.convDouble(text_KkgCost.Text, 0)
        End Get
    End Property

    Public ReadOnly Property PkgCost() As Double
        Get
            Return Data.DataUtil.convDouble(text_PkgCost.Text, 0)
        End Get
    End Property
    Public ReadOnly Property Price() As Double
        Get
            Return Data.DataUtil.convDouble(text_Price.Text, 0)
        End Get
    End Property
    Public ReadOnly Property InterestRate() As Double
        Get
            Return Data.DataUtil.convDouble(text_InterestRate.Text, 0)
        End Get
    End Property
    Public ReadOnly Property LoanMonths() As Double
        Get
            Return Data.DataUtil.convDouble(text_LoanMonths.Text, 0)
        End Get
    End Property
    Public ReadOnly Property OverheadCosts() As Double
        Get
            Return Data.DataUtil.convDouble(text_OverheadCosts.Text, 0)
        End Get
    End Property
    ''' <summary>
    ''' Routes the check box state through convDouble and treats any non-zero result as True.
    ''' </summary>
    Public ReadOnly Property SummerRain() As Boolean
        Get
            Return Data.DataUtil.convDouble(check_SummerRain.Checked, 0) <> 0
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing when no grade is selected, otherwise the record's ID as a nullable Integer.
    ''' </summary>
    Public ReadOnly Property GrainGreadeID() As Integer?
        Get
            If m_RALTEVIA_GrainGrade Is Nothing Then
                Return Nothing
            End If

            Return CType(m_RALTEVIA_GrainGrade.ID, Integer?)
        End Get
    End Property


    ' ===================================================================
    ' validation
    ' ===================================================================
#Region "validation"
    ''' <summary>
    ''' These handlers show or clear the error icon but never set e.Cancel, so focus may leave an
    ''' invalid box; saveDetail still refuses to save through validateDetail.
    ''' </summary>
    Private Sub txtNKgCost_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_NkgCost.Validating
        validateNumber(text_NkgCost, "NKgCost")
    End Sub
    Private Sub txtPKgCost_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_PkgCost.Validating
        validateNumber(text_PkgCost, "PKgCost")
    End Sub
    Private Sub txtKKgCost_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_KkgCost.Validating
        validateNumber(text_KkgCost, "KKgCost")
    End Sub
    Private Sub txtPrice_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_Price.Validating
        validateNumber(text_Price, "Price")
    End Sub
    Private Sub txtInterestRate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_InterestRate.Validating
        validateNumber(text_InterestRate, "InterestRate")
    End Sub
    Private Sub txtLoanMonths_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_LoanMonths.Validating
        validateNumber(text_LoanMonths, "LoanMonths")
    End Sub
    Private Sub txtOverheadCosts_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles text_OverheadCosts.Validating
        validateNumber(text_OverheadCosts, "OverheadCosts")
    End Sub
    ''' <summary>
    ''' On failure the whole text is selected so the user can retype it, and the error provider
    ''' shows the field name plus m_dataUtil.lastError; on success the icon is cleared.
    ''' </summary>
    Private Function validateNumber(ByVal txtNumber As TextBox, ByVal field As String) As Boolean
        If m_dataUtil.validateDouble(txtNumber.Text, False, True) = False Then
            txtNumber.Select(0, txtNumber.Text.Length)
            erpDetail.SetError(txtNumber, field & " entered is invalid" & vbCrLf & m_dataUtil.lastError)
            Return False
        End If
        erpDetail.SetError(txtNumber, "")
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Opens the selection dialog with the current grade preselected, and on OK reloads the chosen
    ''' ID into the same record object before adopting it.
    ''' </summary>
    Private Sub button_selectGrainGrade_Click(sender As System.Object, e As System.EventArgs) Handles button_selectGrainGrade.Click
        Dim selectID As Object = Nothing

        Dim RALTEVIA_GrainGrade As New Data.RALTEVIA_GrainGrade
        If m_RALTEVIA_GrainGrade IsNot Nothing Then
            ' If the current grade can no longer be loaded, a fresh object is passed and nothing
            ' is preselected.
            If RALTEVIA_GrainGrade.loadDetail(Data.EditModes.Edit, m_RALTEVIA_GrainGrade.ID) = True Then
                selectID = m_RALTEVIA_GrainGrade.ID
            Else
                RALTEVIA_GrainGrade = New Data.RALTEVIA_GrainGrade
            End If
        End If

        Dim frmSelection As New frmListSelection(RALTEVIA_GrainGrade, selectID, Nothing, False)
        Dim ret As System.Windows.Forms.DialogResult = frmSelection.ShowDialog()
        ' The chosen ID is read before Dispose releases the form.
        Dim ID As Integer = frmSelection.ID
        frmSelection.Dispose()

        ' Cancelling leaves the existing selection and text untouched.
        If ret <> System.Windows.Forms.DialogResult.OK Then
            Return
        End If
        ' If the chosen ID fails to load, the previous selection is kept.
        If RALTEVIA_GrainGrade.loadDetail(Data.EditModes.Edit, ID) = True Then
            m_RALTEVIA_GrainGrade = RALTEVIA_GrainGrade
            text_GrainGrade.Text = m_RALTEVIA_GrainGrade.Description
        End If

    End Sub

    ''' <summary>
    ''' Clearing a non-empty text box raises TextChanged, which ticks check_GrainGrade, so
    ''' updateDetail will then write an empty grade.
    ''' </summary>
    Private Sub button_clearGrainGrain_Click(sender As System.Object, e As System.EventArgs) Handles button_clearGrainGrain.Click
        m_RALTEVIA_GrainGrade = Nothing
        text_GrainGrade.Text = ""
    End Sub

    ''' <summary>
    ''' Each text change, whether typed or set by displayDetail, ticks the matching change box;
    ''' displayDetail resets them after filling for that reason.
    ''' </summary>
    Private Sub text_NkgCost_TextChanged(sender As Object, e As EventArgs) Handles text_NkgCost.TextChanged
        check_NkgCost.Checked = True
    End Sub
    Private Sub text_PkgCost_TextChanged(sender As Object, e As EventArgs) Handles text_PkgCost.TextChanged
        check_PkgCost.Checked = True
    End Sub
    Private Sub text_KkgCost_TextChanged(sender As Object, e As EventArgs) Handles text_KkgCost.TextChanged
        check_KkgCost.Checked = True
    End Sub
    Private Sub text_Price_TextChanged(sender As Object, e As EventArgs) Handles text_Price.TextChanged
        check_Price.Checked = True
    End Sub
    Private Sub text_InterestRate_TextChanged(sender As Object, e As EventArgs) Handles text_InterestRate.TextChanged
        check_InterestRate.Checked = True
    End Sub
    Private Sub text_LoanMonths_TextChanged(sender As Object, e As EventArgs) Handles text_LoanMonths.TextChanged
        check_LoanMonths.Checked = True
    End Sub
    Private Sub text_OverheadCosts_TextChanged(sender As Object, e As EventArgs) Handles text_OverheadCosts.TextChanged
        check_OverheadCosts.Checked = True
    End Sub
    ''' <summary>
    ''' The flag has its own separate change box because the flag itself is a check box.
    ''' </summary>
    Private Sub check_SummerRain_CheckedChanged(sender As Object, e As EventArgs) Handles check_SummerRain.CheckedChanged
        check_SummerRainChanged.Checked = True
    End Sub
    Private Sub text_GrainGrade_TextChanged(sender As Object, e As EventArgs) Handles text_GrainGrade.TextChanged
        check_GrainGrade.Checked = True
    End Sub
End Class
