' Provides the application's options dialog, covering graph and analyte status colours, print
' margins, advanced switches, adviser bitmaps and GPS defaults. Load copies global settings into
' the controls, and most edits then live only in those controls until OK. Picked colours are held
' in each text box's BackColor. On OK, cmdOK_Click writes the values back to the globals, the
' registry (through SaveSetting) and the colour stores. Adviser bitmap changes and the toolbar
' theme checkbox act at once, without waiting for OK.
Imports System.IO
Imports SoilMate.Recommendation
Imports SoilMate.Data
Imports SoilMate.WebUpdate
Imports DevComponents.DotNetBar

''' <summary>
''' Dialog for user preferences; the caller picks which tab opens first by passing an Options value
''' to the constructor.
''' </summary>
Public Class frmOptions

    ''' <summary>
    ''' Each value maps to one tab page in frmOptions_Load; an unmatched value falls back to the
    ''' graph colours tab.
    ''' </summary>
    Enum Options
        GraphColours
        AnalyteStatusColours
        Printing
        Advanced
        AdviserGraphics
        GPS
    End Enum

    ''' <summary>
    ''' Source of the five graph ranges; colours read from it at load are written back to it, and
    ''' persisted, only when OK is pressed.
    ''' </summary>
    Private m_enterpriseAnalyteCollection As New EnterpriseAnalyteCollection
    ''' <summary>
    ''' Set by CheckKeys on KeyDown and read by SetKeys on the KeyPress that follows; all four
    ''' margin boxes share this one flag.
    ''' </summary>
    Private m_nonNumberEntered As Boolean = False
    ''' <summary>
    ''' Tab to select at load, captured in the constructor.
    ''' </summary>
    Private m_options As Options

    ''' <summary>
    ''' Stores the requested tab for later; the tab is selected in the Load handler rather than
    ''' here.
    ''' </summary>
    Public Sub New(ByVal Options As Options)
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate
        m_options = Options
    End Sub

    ''' <summary>
    ''' Fills every tab from the globals before the user sees the form; nothing is written back
    ''' until cmdOK_Click.
    ''' </summary>
    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.chkShowUpdate.Checked = g_ShowReferenceDataUpdate
        Me.chkSuppressPageNumbers.Checked = g_SuppressPageNumbers
        Me.chkUseWebService.Checked = g_UseWebService

        ' The checkbox is ticked only when the stored state is exactly Maximized; Minimized or
        ' Normal leave it clear.
        If g_maxRecommendationForm = FormWindowState.Maximized Then
            Me.chkMaxRecommendations.Checked = True
        Else
            Me.chkMaxRecommendations.Checked = False
        End If

        loadMarginSettings()

        'Tab setting to show first
        Select Case m_options
            Case Options.GraphColours
                Me.TabControl_Main.SelectedTab = Me.TabItem_GraphColours
            Case Options.AnalyteStatusColours
                Me.TabControl_Main.SelectedTab = Me.TabItem_AnalyteStatusColours
            Case Options.Printing
                Me.TabControl_Main.SelectedTab = Me.TabItem_Printing
            Case Options.Advanced
                Me.TabControl_Main.SelectedTab = Me.TabItem_Advanced
            Case Options.AdviserGraphics
                Me.TabControl_Main.SelectedTab = Me.TabItem_AdviserGraphics
            Case Options.GPS
                Me.TabControl_Main.SelectedTab = Me.TabItem_GPS
            Case Else
                Me.TabControl_Main.SelectedTab = Me.TabItem_GraphColours
        End Select

        showGraphColours()
        ' False means current colours, not defaults, are shown.
        showAnalyteStatusColours(False)
        showAdviserBitmaps()
        showGPSCoordinateSystem()
        ' Fills the toolbar style combo from the enum, using OfficeXP as the starting value.
        Me.m_dataUtil.populateComboEnum(Me.cboToolbarStyle, eDotNetBarStyle.OfficeXP)
        Me.text_DefaultAdviserCommentFont.Text = GetFontText(g_defaultAdviserCommentFont)

        ' The analyte status tab shows only when the current licence allows it, but its colours
        ' are still loaded and still saved on OK.
        Me.TabItem_AnalyteStatusColours.Visible = g_currentUserLicenceDetail.ShowSMEA()
    End Sub

    Private Sub loadMarginSettings()
        Me.txtTopMargin.Text = g_TopMargin
        Me.txtBottomMargin.Text = g_BottomMargin
        Me.txtLeftMargin.Text = g_LeftMargin
        Me.txtRightMargin.Text = g_RightMargin
    End Sub

    Private Sub showGraphColours()
        Call showGraphColour(1, Me.text_SoilHealthColour1, Me.text_NutrientColour1)
        Call showGraphColour(2, Me.text_SoilHealthColour2, Me.text_NutrientColour2)
        Call showGraphColour(3, Me.text_SoilHealthColour3, Me.text_NutrientColour3)
        Call showGraphColour(4, Me.text_SoilHealthColour4, Me.text_NutrientColour4)
        Call showGraphColour(5, Me.text_SoilHealthColour5, Me.text_NutrientColour5)
    End Sub

    ''' <summary>
    ''' Shows one graph range's description and colour for both soil health and nutrient. A range
    ''' the collection does not return is shown as blank text on white.
    ''' </summary>
    Private Sub showGraphColour(ByVal GraphRangeID As Integer, _
                                ByVal text_SoilHealth As TextBox, _
                                ByVal text_Nutrient As TextBox)

        Dim graphRange As GraphRange = Me.m_enterpriseAnalyteCollection.getGraphRange(GraphRangeID)
        If (graphRange Is Nothing) Then
            text_SoilHealth.Text = ""
            text_SoilHealth.BackColor = Color.White
            text_Nutrient.Text = ""
            text_Nutrient.BackColor = Color.White
        Else
            text_SoilHealth.Text = graphRange.SoilHealthDescription
            text_SoilHealth.BackColor = graphRange.SoilHealthColour
            text_Nutrient.Text = graphRange.NutrientDescription
            text_Nutrient.BackColor = graphRange.NutrientColour
        End If
    End Sub

    ''' <summary>
    ''' True shows the default colours without saving them; they reach storage only if OK is pressed
    ''' afterwards.
    ''' </summary>
    Private Sub showAnalyteStatusColours(ByVal isDefault As Boolean)
        Call showAnalyteStatusColour(-2, Me.text_AnalyteStatusColourM2, isDefault)
        Call showAnalyteStatusColour(-1, Me.text_AnalyteStatusColourM1, isDefault)
        Call showAnalyteStatusColour(0, Me.text_AnalyteStatusColour0, isDefault)
        Call showAnalyteStatusColour(1, Me.text_AnalyteStatusColourP1, isDefault)
        Call showAnalyteStatusColour(2, Me.text_AnalyteStatusColourP2, isDefault)
    End Sub

    ''' <summary>
    ''' Status IDs run from -2 to 2. The label text always comes from the same lookup, and only the
    ''' colour source depends on isDefault.
    ''' </summary>
    Private Sub showAnalyteStatusColour(ByVal ColourStatusID As Integer, _
                                        ByVal text_AnalyteStatus As TextBox, _
                                        ByVal isDefault As Boolean)

        If isDefault Then
            text_AnalyteStatus.BackColor = AnalyteStatus.getDefaultColour(ColourStatusID)
        Else
            text_AnalyteStatus.BackColor = AnalyteStatus.getColour(ColourStatusID)
        End If
        text_AnalyteStatus.Text = AnalyteStatus.getText(ColourStatusID)
    End Sub

    ''' <summary>
    ''' Globals and registry are updated in this order: system flags, recommendation window state,
    ''' graph colours, analyte status colours, GPS defaults, and margins last. If margin validation
    ''' fails, everything before it has already been saved, yet DialogResult is not set and the
    ''' dialog stays open.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        g_ShowReferenceDataUpdate = Me.chkShowUpdate.Checked
        g_SuppressPageNumbers = Me.chkSuppressPageNumbers.Checked
        g_UseWebService = Me.chkUseWebService.Checked

        ' Persisted under the "System" section of the ApplicationTitle registry key, matching the
        ' globals set just above.
        SaveSetting(ApplicationTitle, "System", "ShowReferenceDataUpdate", g_ShowReferenceDataUpdate)
        SaveSetting(ApplicationTitle, "System", "SuppressPageNumbers", g_SuppressPageNumbers)
        SaveSetting(ApplicationTitle, "System", "UseWebService", g_UseWebService)

        'Screen settings
        Dim frmDetailSizing As New frmDetailRecommendation(New Data.Recommendation)

        ' A throwaway detail form is created only to read its Name, which serves as the registry
        ' section for its window state; it is disposed straight after.
        If Me.chkMaxRecommendations.Checked Then
            SaveSetting(ApplicationTitle, frmDetailSizing.Name, "WindowState", CStr(FormWindowState.Maximized))
            g_maxRecommendationForm = FormWindowState.Maximized
        Else
            SaveSetting(ApplicationTitle, frmDetailSizing.Name, "WindowState", CStr(FormWindowState.Normal))
            g_maxRecommendationForm = FormWindowState.Normal
        End If

        frmDetailSizing.Dispose()
        frmDetailSizing = Nothing

        Call saveGraphColours()

        Call saveAnalyteStatusColours()

        Call saveGPSCoordinateSystem()

        ' Margins are saved and the dialog closed only when all four pass the numeric check.
        If Me.validateMargins Then
            Call Me.SaveMargins()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Uses And rather than AndAlso so every margin is checked and each invalid box gets its own
    ''' error icon, not just the first one.
    ''' </summary>
    Private Function validateMargins() As Boolean
        Dim validated As Boolean = True
        validated = validated And Me.validateMargin(Me.txtTopMargin, "Top")
        validated = validated And Me.validateMargin(Me.txtBottomMargin, "Bottom")
        validated = validated And Me.validateMargin(Me.txtLeftMargin, "Left")
        validated = validated And Me.validateMargin(Me.txtRightMargin, "Right")
        If Not validated Then MessageBox.Show("All margins must be numeric values.", "Options", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return validated
    End Function

    ''' <summary>
    ''' Sets or clears the error provider icon beside the box. IsNumeric also accepts decimals such
    ''' as "12.5", so this check is wider than a plain digits-only test.
    ''' </summary>
    Private Function validateMargin(ByVal txtMargin As TextBox, ByVal margin As String) As Boolean
        If Not IsNumeric(txtMargin.Text) Then
            Me.errDetail.SetError(txtMargin, margin & " margin must be numeric")
            Return False
        Else
            Me.errDetail.SetError(txtMargin, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' Converts with 0 as the fallback value, then saves the converted globals to the registry
    ''' under "System".
    ''' </summary>
    Private Sub SaveMargins()
        g_TopMargin = DataUtil.convInteger(Me.txtTopMargin.Text, 0)
        g_BottomMargin = DataUtil.convInteger(Me.txtBottomMargin.Text, 0)
        g_LeftMargin = DataUtil.convInteger(Me.txtLeftMargin.Text, 0)
        g_RightMargin = DataUtil.convInteger(Me.txtRightMargin.Text, 0)
        SaveSetting(ApplicationTitle, "System", "TopMargin", g_TopMargin)
        SaveSetting(ApplicationTitle, "System", "BottomMargin", g_BottomMargin)
        SaveSetting(ApplicationTitle, "System", "LeftMargin", g_LeftMargin)
        SaveSetting(ApplicationTitle, "System", "RightMargin", g_RightMargin)
    End Sub


    ''' <summary>
    ''' Copies the BackColor of each text box into the matching graph range, then persists the whole
    ''' collection in one call.
    ''' </summary>
    Private Sub saveGraphColours()
        Call saveGraphColour(1, Me.text_SoilHealthColour1, Me.text_NutrientColour1)
        Call saveGraphColour(2, Me.text_SoilHealthColour2, Me.text_NutrientColour2)
        Call saveGraphColour(3, Me.text_SoilHealthColour3, Me.text_NutrientColour3)
        Call saveGraphColour(4, Me.text_SoilHealthColour4, Me.text_NutrientColour4)
        Call saveGraphColour(5, Me.text_SoilHealthColour5, Me.text_NutrientColour5)

        Me.m_enterpriseAnalyteCollection.saveColours()
    End Sub

    ''' <summary>
    ''' Only colours are written back; descriptions are display only. A missing range is skipped
    ''' silently.
    ''' </summary>
    Private Sub saveGraphColour(ByVal GraphRangeID As Integer, _
                                    ByVal text_SoilHealth As TextBox, _
                                    ByVal text_Nutrient As TextBox)

        Dim graphRange As GraphRange = Me.m_enterpriseAnalyteCollection.getGraphRange(GraphRangeID)
        If (Not graphRange Is Nothing) Then
            graphRange.SoilHealthColour = text_SoilHealth.BackColor
            graphRange.NutrientColour = text_Nutrient.BackColor
        End If
    End Sub

    ''' <summary>
    ''' Saves the colour currently shown in each box for IDs -2 to 2, whether it came from storage,
    ''' the defaults button or a colour pick.
    ''' </summary>
    Private Sub saveAnalyteStatusColours()
        AnalyteStatus.saveColour(-2, Me.text_AnalyteStatusColourM2.BackColor)
        AnalyteStatus.saveColour(-1, Me.text_AnalyteStatusColourM1.BackColor)
        AnalyteStatus.saveColour(0, Me.text_AnalyteStatusColour0.BackColor)
        AnalyteStatus.saveColour(1, Me.text_AnalyteStatusColourP1.BackColor)
        AnalyteStatus.saveColour(2, Me.text_AnalyteStatusColourP2.BackColor)
    End Sub

    ''' <summary>
    ''' Modal; the form is disposed once it closes.
    ''' </summary>
    Private Sub cmdLiveUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLiveUpdate.Click

        Dim liveUpdate As New frmLiveUpdate()
        liveUpdate.ShowDialog()
        liveUpdate.Dispose()
        liveUpdate = Nothing
    End Sub

    Private Sub cmdWebUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWebUpdate.Click
        Dim webUpdate As New WebUpdateUtil
        webUpdate.webImport()
        webUpdate = Nothing
    End Sub

    ''' <summary>
    ''' Resets the collection's colours and refreshes the boxes; as with picked colours, they are
    ''' persisted only through saveGraphColours on OK.
    ''' </summary>
    Private Sub button_SoilHealthNutrientDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SoilHealthNutrientDefaults.Click
        'Set the default colours
        Me.m_enterpriseAnalyteCollection.setDefaultColours()
        Me.showGraphColours()
    End Sub

    Private Sub button_SoilHealthColour1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SoilHealthColour1.Click
        Call selectColour(Me.text_SoilHealthColour1)
    End Sub

    Private Sub button_SoilHealthColour2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SoilHealthColour2.Click
        Call selectColour(Me.text_SoilHealthColour2)
    End Sub

    Private Sub button_SoilHealthColour3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SoilHealthColour3.Click
        Call selectColour(Me.text_SoilHealthColour3)
    End Sub

    Private Sub button_SoilHealthColour4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SoilHealthColour4.Click
        Call selectColour(Me.text_SoilHealthColour4)
    End Sub

    Private Sub button_SoilHealthColour5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SoilHealthColour5.Click
        Call selectColour(Me.text_SoilHealthColour5)
    End Sub

    Private Sub button_NutrientColour1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_NutrientColour1.Click
        Call selectColour(Me.text_NutrientColour1)
    End Sub

    Private Sub button_NutrientColour2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_NutrientColour2.Click
        Call selectColour(Me.text_NutrientColour2)
    End Sub

    Private Sub button_NutrientColour3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_NutrientColour3.Click
        Call selectColour(Me.text_NutrientColour3)
    End Sub

    Private Sub button_NutrientColour4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_NutrientColour4.Click
        Call selectColour(Me.text_NutrientColour4)
    End Sub

    Private Sub button_NutrientColour5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_NutrientColour5.Click
        Call selectColour(Me.text_NutrientColour5)
    End Sub

    ''' <summary>
    ''' Shared by all ten graph colour buttons and the five analyte status buttons. The dialog opens
    ''' on the box's current colour, and the box is changed only on OK, so Cancel keeps the old
    ''' colour.
    ''' </summary>
    Private Sub selectColour(ByVal txt As TextBox)
        Dim dlgColour As New ColorDialog()

        dlgColour.Color = txt.BackColor
        dlgColour.AllowFullOpen = True

        If dlgColour.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt.BackColor = dlgColour.Color
        End If

        dlgColour.Dispose()
    End Sub

    ''' <summary>
    ''' These Validating handlers never set e.Cancel, so focus can still leave a box with invalid
    ''' text; they only update the error icon.
    ''' </summary>
    Private Sub txtBottomMargin_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtBottomMargin.Validating
        Call Me.validateMargin(Me.txtBottomMargin, "Bottom")
    End Sub

    Private Sub txtTopMargin_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTopMargin.Validating
        Call Me.validateMargin(Me.txtTopMargin, "Top")
    End Sub

    Private Sub txtLeftMargin_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLeftMargin.Validating
        Call Me.validateMargin(Me.txtLeftMargin, "Left")
    End Sub

    Private Sub txtRightMargin_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRightMargin.Validating
        Call Me.validateMargin(Me.txtRightMargin, "Right")
    End Sub

    ''' <summary>
    ''' Selecting the whole value on focus means the next digit typed replaces it rather than
    ''' appending.
    ''' </summary>
    Private Sub txtBottomMargin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBottomMargin.GotFocus
        'Select the bottom margin text
        Me.txtBottomMargin.Select(0, Me.txtBottomMargin.Text.Length)
    End Sub

    Private Sub txtLeftMargin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLeftMargin.GotFocus
        'Select the left margin text
        Me.txtLeftMargin.Select(0, Me.txtLeftMargin.Text.Length)
    End Sub

    Private Sub txtRightMargin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRightMargin.GotFocus
        'Select the right margin text
        Me.txtRightMargin.Select(0, Me.txtRightMargin.Text.Length)
    End Sub

    Private Sub txtTopMargin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTopMargin.GotFocus
        'Select the top margin text
        Me.txtTopMargin.Select(0, Me.txtTopMargin.Text.Length)
    End Sub

    ''' <summary>
    ''' KeyDown decides whether a key is allowed and KeyPress suppresses it, so each key pair must
    ''' reach CheckKeys before SetKeys.
    ''' </summary>
    Private Sub txtBottomMargin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBottomMargin.KeyDown
        Call CheckKeys(e)
    End Sub

    Private Sub txtBottomMargin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBottomMargin.KeyPress
        Call SetKeys(e)
    End Sub

    Private Sub txtTopMargin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTopMargin.KeyDown
        Call CheckKeys(e)
    End Sub

    Private Sub txtTopMargin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTopMargin.KeyPress
        Call SetKeys(e)
    End Sub

    Private Sub txtRightMargin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRightMargin.KeyDown
        Call CheckKeys(e)
    End Sub

    Private Sub txtRightMargin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRightMargin.KeyPress
        Call SetKeys(e)
    End Sub

    Private Sub txtLeftMargin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLeftMargin.KeyDown
        Call CheckKeys(e)
    End Sub

    Private Sub txtLeftMargin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLeftMargin.KeyPress
        Call SetKeys(e)
    End Sub

    ''' <summary>
    ''' Marking the KeyPress as handled stops the character reaching the box when the last KeyDown
    ''' flagged it.
    ''' </summary>
    Private Sub SetKeys(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Me.m_nonNumberEntered Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Allows top-row and keypad digits plus Backspace, and flags any key pressed with Shift except
    ''' Backspace. For example, Shift+5 has KeyCode D5 yet is blocked, while NumPad3 passes. Keys
    ''' that raise no KeyPress, such as arrows and Delete, are unaffected because only KeyPress is
    ''' suppressed.
    ''' </summary>
    Private Sub CheckKeys(ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.m_nonNumberEntered = False
        ' If not number and not backspace, stop processing input
        If ((e.KeyCode < Keys.D0 OrElse e.KeyCode > Keys.D9) AndAlso (e.KeyCode < Keys.NumPad0 OrElse e.KeyCode > Keys.NumPad9) AndAlso e.KeyCode <> Keys.Back) OrElse (e.Shift AndAlso e.KeyCode <> Keys.Back) Then
            Me.m_nonNumberEntered = True
        End If
    End Sub

    Private Sub pagPrinting_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'Select the top control
        Me.txtTopMargin.Focus()
    End Sub

    ''' <summary>
    ''' Fills the four margin boxes from GetPrinterMargins; the values only take effect if they pass
    ''' validation on OK.
    ''' </summary>
    Private Sub button_SmallMargins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SmallMargins.Click
        Dim leftMargin As Double
        Dim rightMargin As Double
        Dim topMargin As Double
        Dim bottomMargin As Double
        GetPrinterMargins(leftMargin, rightMargin, topMargin, bottomMargin)
        Me.txtLeftMargin.Text = leftMargin
        Me.txtTopMargin.Text = topMargin
        Me.txtRightMargin.Text = rightMargin
        Me.txtBottomMargin.Text = bottomMargin
    End Sub

    ''' <summary>
    ''' Fixed preset of 25 for every side, saved only when OK is pressed.
    ''' </summary>
    Private Sub button_LargeMargins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_LargeMargins.Click
        Me.txtLeftMargin.Text = 25
        Me.txtTopMargin.Text = 25
        Me.txtRightMargin.Text = 25
        Me.txtBottomMargin.Text = 25
    End Sub

    ''' <summary>
    ''' Applies the chosen style and theme to the main form straight away; this is neither deferred
    ''' to OK nor undone by Cancel.
    ''' </summary>
    Private Sub chkToolbarTheme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkToolbarTheme.Click
        g_frmMain.setStyleThemeAware(CType(Me.cboToolbarStyle.SelectedValue, eDotNetBarStyle), Me.chkToolbarTheme.Checked)
    End Sub

    Private Sub cboToolbarStyle_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboToolbarStyle.SelectionChangeCommitted
    End Sub

#Region "Adviser graphic"
    ''' <summary>
    ''' Size limits for the preview boxes, taken from the first picture box's designer size in
    ''' showAdviserBitmaps and shared by all three.
    ''' </summary>
    Private m_adviserBitmapWidthMax As Integer
    Private m_adviserBitmapHeightMax As Integer
    ''' <summary>
    ''' Sized (3) so entries 1 to 3 match the bitmap numbers used by the buttons; entry 0 is never
    ''' set.
    ''' </summary>
    Private m_picAdviserBitmap(3) As PictureBox
    Private m_lblAdviserBitmap(3) As Label
    ''' <summary>
    ''' Field initialisers run before the constructor body, so this is ready by the time
    ''' frmOptions_Load uses it.
    ''' </summary>
    Private m_dataUtil As New DataUtil

    Private Sub buttonBitmapChange1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonBitmapChange1.Click
        Call selectAdviserBitmap(1)
    End Sub

    Private Sub buttonBitmapChange2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonBitmapChange2.Click
        Call selectAdviserBitmap(2)
    End Sub

    Private Sub buttonBitmapChange3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonBitmapChange3.Click
        Call selectAdviserBitmap(3)
    End Sub

    Private Sub buttonBitmapClear1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonBitmapClear1.Click
        Call clearAdviserBitmap(1)
    End Sub

    Private Sub buttonBitmapClear2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonBitmapClear2.Click
        Call clearAdviserBitmap(2)
    End Sub

    Private Sub buttonBitmapClear3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonBitmapClear3.Click
        Call clearAdviserBitmap(3)
    End Sub

    ''' <summary>
    ''' The maximum size must be captured before any displayAdviserBitmap call, because that call
    ''' resizes the boxes.
    ''' </summary>
    Private Sub showAdviserBitmaps()
        Me.m_adviserBitmapWidthMax = Me.picAdviserBitmap1.Width
        Me.m_adviserBitmapHeightMax = Me.picAdviserBitmap1.Height

        Me.m_picAdviserBitmap(1) = Me.picAdviserBitmap1
        Me.m_picAdviserBitmap(2) = Me.picAdviserBitmap2
        Me.m_picAdviserBitmap(3) = Me.picAdviserBitmap3

        Me.m_lblAdviserBitmap(1) = Me.lblAdviserBitmap1
        Me.m_lblAdviserBitmap(2) = Me.lblAdviserBitmap2
        Me.m_lblAdviserBitmap(3) = Me.lblAdviserBitmap3

        Call displayAdviserBitmap(1)
        Call displayAdviserBitmap(2)
        Call displayAdviserBitmap(3)
    End Sub

    ''' <summary>
    ''' Reads the file fully into memory and builds the image from a MemoryStream. The file handle
    ''' is released once the reader closes, so the file can later be deleted or replaced, while the
    ''' memory stream stays alive for the image. A missing file leaves the picture box unchanged. A
    ''' read or decode error shows a message and also leaves it unchanged.
    ''' </summary>
    Private Sub LoadImageFromStream(ByVal Filename As String, ByVal pb As PictureBox)
        'Load the bitmap file - if the file is a valid bitmap file.
        If IO.File.Exists(Filename) Then
            Try
                Dim stream As New FileStream(Filename, FileMode.Open, FileAccess.Read)
                ' Create a BinaryReader instance.
                Dim r As New BinaryReader(stream)
                ' Set initial buffer size.
                Dim img() As Byte = New Byte() {}

                ' Fill buffer and close binary reader.
                img = r.ReadBytes(stream.Length)
                ' Closing the reader also closes the underlying FileStream.
                r.Close()
                ' Create memory stream and bitmap.
                Dim m As New MemoryStream(img)

                Dim bm As Image = Image.FromStream(m)
                If Not bm Is Nothing Then
                    pb.Image = bm
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Info")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the stored bitmap and resizes the picture box to fit the maximum size while keeping
    ''' the image's aspect ratio. Width is first set to the height-limited value, then capped at the
    ''' maximum, then height is recomputed from it. For example, with a 200 x 100 maximum, a 400 x
    ''' 100 image gives width 400, capped to 200, so height becomes 100 x 200 / 400 = 50. A 50 x 100
    ''' image keeps width 50 and height 100.
    ''' </summary>
    Private Sub displayAdviserBitmap(ByVal item As Integer)
        Call LoadImageFromStream(getAdviserBitmapFilename(item), Me.m_picAdviserBitmap(item))

        Dim img As Image = Me.m_picAdviserBitmap(item).Image
        Dim width As Integer = Me.m_adviserBitmapWidthMax
        Dim height As Integer = Me.m_adviserBitmapHeightMax

        ' With no image the box returns to the full maximum size and the label reads "NONE".
        If img Is Nothing Then
            Me.m_lblAdviserBitmap(item).Text = "NONE"
        Else
            Me.m_lblAdviserBitmap(item).Text = img.Width & " x " & img.Height

            width = img.Width * (height / img.Height)

            If width > Me.m_adviserBitmapWidthMax Then
                width = Me.m_adviserBitmapWidthMax
            End If

            height = img.Height * (width / img.Width)
        End If

        Me.m_picAdviserBitmap(item).Width = width
        Me.m_picAdviserBitmap(item).Height = height
    End Sub

    ''' <summary>
    ''' Copies a user-chosen .bmp over this slot's stored adviser bitmap, then refreshes the
    ''' preview. The last-used folder is remembered per primary enterprise ID, so different
    ''' enterprises keep separate starting folders.
    ''' </summary>
    Private Sub selectAdviserBitmap(ByVal item As Integer)
        Dim dlg As New System.Windows.Forms.OpenFileDialog

        With dlg
            .Multiselect = False
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".bmp"
            .Filter = "Bitmap files (*.bmp)|*.bmp"
            .FilterIndex = 1
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "AdviserBitmapPath" & g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID, Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            .FileName = ""
            .RestoreDirectory = True
            .ShowReadOnly = False
            .ShowHelp = False
            .Title = "Adviser Bitmap File Selection"
        End With

        ' The file name is read before the dialog is disposed, because it cannot be used
        ' afterwards.
        Dim dr As DialogResult = dlg.ShowDialog()
        Dim bitmapFile As String = dlg.FileName
        dlg.Dispose()
        dlg = Nothing

        If dr = DialogResult.OK Then
            SaveSetting(ApplicationTitle, "System", "AdviserBitmapPath" & g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID, Path.GetDirectoryName(bitmapFile))

            'Validate the file selected.
            Try
                ' Opening the file as a Bitmap confirms it decodes; it is disposed at once so the
                ' file is not held open. A failure leaves the existing stored bitmap untouched.
                Dim bitmap As New Bitmap(bitmapFile)
                bitmap.Dispose()
            Catch ex As Exception
                MsgBox("Invalid bitmap file - " & ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End Try

            Dim adviserBitmapFilename As String = getAdviserBitmapFilename(item)

            'Clear the current image
            clearImage(item)

            'Delete the current picture file
            DataUtil.DeleteFile(adviserBitmapFilename)

            System.GC.Collect()

            'Copy the dealer bitmap to the other file
            Try
                IO.File.Copy(bitmapFile, adviserBitmapFilename)
            Catch ex As Exception
                MsgBox("Unable to copy adviser bitmap file." & vbCrLf & "Error: " & ex.Message, MsgBoxStyle.Exclamation)
            End Try

            Call displayAdviserBitmap(item)
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation, defaulting to No, then removes both the preview and the stored file;
    ''' the deletion happens at once, not on OK.
    ''' </summary>
    Private Sub clearAdviserBitmap(ByVal item As Integer)
        If MsgBox("Are you sure you wish to clear the Adviser Bitmap " & item & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            Dim adviserBitmapFilename As String = getAdviserBitmapFilename(item)
            Call clearImage(item)
            DataUtil.DeleteFile(adviserBitmapFilename)
            Call displayAdviserBitmap(item)
        End If
    End Sub

    ''' <summary>
    ''' Disposes the displayed image before dropping the reference, so its resources are released at
    ''' once rather than waiting for collection.
    ''' </summary>
    Private Sub clearImage(ByVal item As Integer)
        If Not Me.m_picAdviserBitmap(item).Image Is Nothing Then
            Me.m_picAdviserBitmap(item).Image.Dispose()
        End If
        Me.m_picAdviserBitmap(item).Image = Nothing
    End Sub

    Private Sub clearImage(ByVal item As Integer, ByVal picturefile As String)
        If Not Me.m_picAdviserBitmap(item).Image Is Nothing Then
            Me.m_picAdviserBitmap(item).Image.Dispose()
            Me.m_picAdviserBitmap(item).Image = Nothing

            'Delete the current picture file
            DataUtil.DeleteFile(picturefile)

            Call displayAdviserBitmap(item)
        End If
    End Sub

#End Region


#Region "Analyte Status Colour"
    ''' <summary>
    ''' Shows the default colours only; they are saved on OK like any other pick.
    ''' </summary>
    Private Sub button_AnalyteStatusColourDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_AnalyteStatusColourDefaults.Click
        'SHOW the defaults
        Call showAnalyteStatusColours(True)
    End Sub

    Private Sub button_AnalyteStatusColourM2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_AnalyteStatusColourM2.Click
        Call selectColour(Me.text_AnalyteStatusColourM2)
    End Sub

    Private Sub button_AnalyteStatusColourM1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_AnalyteStatusColourM1.Click
        Call selectColour(Me.text_AnalyteStatusColourM1)
    End Sub

    Private Sub button_AnalyteStatusColour0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_AnalyteStatusColour0.Click
        Call selectColour(Me.text_AnalyteStatusColour0)
    End Sub

    Private Sub button_AnalyteStatusColourP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_AnalyteStatusColourP1.Click
        Call selectColour(Me.text_AnalyteStatusColourP1)
    End Sub

    Private Sub button_AnalyteStatusColourP2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_AnalyteStatusColourP2.Click
        Call selectColour(Me.text_AnalyteStatusColourP2)
    End Sub
#End Region

#Region "GPS Coordinate System"

    ''' <summary>
    ''' Each combo is filled and set to the saved system default. The datum and grid combos' enabled
    ''' state is then worked out from the selected format.
    ''' </summary>
    Private Sub showGPSCoordinateSystem()
        'Datum combo
        Call GPSHelper.DefaultGPSCombo(Me.combo_GPSDatum, GPSHelper.getGPSDatumItems, GPSHelper.Coordinates.System)

        'Grid combo
        Call GPSHelper.DefaultGPSCombo(Me.combo_GPSGrid, GPSHelper.getGPSGridItems, GPSHelper.Coordinates.System)

        'Format combo
        Call GPSHelper.DefaultGPSCombo(Me.combo_GPSFormat, GPSHelper.getGPSFormatItems, GPSHelper.Coordinates.System)

        Call Me.UpdateGPSFormat()
    End Sub

    ''' <summary>
    ''' Called only from cmdOK_Click, so GPS choices made on this tab are discarded when the dialog
    ''' is cancelled.
    ''' </summary>
    Private Sub saveGPSCoordinateSystem()
        Call GPSHelper.SaveGPSDefault(Me.combo_GPSDatum, GPSHelper.Coordinates.System)
        Call GPSHelper.SaveGPSDefault(Me.combo_GPSGrid, GPSHelper.Coordinates.System)
        Call GPSHelper.SaveGPSDefault(Me.combo_GPSFormat, GPSHelper.Coordinates.System)
    End Sub

    ''' <summary>
    ''' Refills the three combos, passing -1 as the selection argument. UpdateGPSFormat is not
    ''' called here, so the enabled state of datum and grid stays as it was until the format
    ''' selection is committed again.
    ''' </summary>
    Private Sub button_GPSDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_GPSDefaults.Click
        Call GPSHelper.PopulateGPSCombo(Me.combo_GPSDatum, GPSHelper.getGPSDatumItems, -1)
        Call GPSHelper.PopulateGPSCombo(Me.combo_GPSGrid, GPSHelper.getGPSGridItems, -1)
        Call GPSHelper.PopulateGPSCombo(Me.combo_GPSFormat, GPSHelper.getGPSFormatItems, -1)
    End Sub

    Private Sub combo_GPSFormat_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo_GPSFormat.SelectionChangeCommitted
        Call UpdateGPSFormat()
    End Sub

    ''' <summary>
    ''' Easting/northing format enables grid and disables datum; any other format does the reverse.
    ''' With no format selected, both stay enabled.
    ''' </summary>
    Private Sub UpdateGPSFormat()
        If Me.combo_GPSFormat.SelectedItem Is Nothing Then
            Me.combo_GPSDatum.Enabled = True
            Me.combo_GPSGrid.Enabled = True
        Else
            ' The cast assumes every item in the format combo is a GPSFormatItem; any other item
            ' type throws here.
            Select Case DirectCast(Me.combo_GPSFormat.SelectedItem, GPSFormatItem).GPSFormat
                Case GPSHelper.GPSFormats.EastingNorthing
                    Me.combo_GPSDatum.Enabled = False
                    Me.combo_GPSGrid.Enabled = True
                Case Else
                    Me.combo_GPSDatum.Enabled = True
                    Me.combo_GPSGrid.Enabled = False
            End Select
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Lets SetDefaultAdviserFont update the global font, then shows the result; the text box is
    ''' display only, and the font is not saved through cmdOK_Click.
    ''' </summary>
    Private Sub button_DefaultAdviserCommentFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_DefaultAdviserCommentFont.Click
        SetDefaultAdviserFont()
        Me.text_DefaultAdviserCommentFont.Text = GetFontText(g_defaultAdviserCommentFont)
    End Sub

End Class
