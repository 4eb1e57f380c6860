' Handles the format and tools ribbon commands on the main window: colour pickers and their reset
' buttons, owner-drawn page-margin presets, GPS display combos, and buttons that open maintenance
' dialogs or sync with a central web service. Margin presets write the four margin spinners, and
' each spinner's ValueChanged handler copies its value into a global, so the globals change only
' through the spinners. The GPS combos are filled by populateGPSCombo and saved by saveGPSDefault
' under one shared key per combo; the format combo also enables either the datum or the grid
' combo. The upload command reads and updates a per-adviser last-upload time kept in the
' application settings.
Imports System.IO
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports System.Xml.Linq
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Input


Partial Public Class form_MainRibbon
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'Enterprise Analyte Collection for setting the default colour options.

    Private Sub rbbFormatNutrient1_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbFormatNutrient1.SelectedColorChanged
        ' Each nutrient picker passes its own slot number, 1 to 5, so the five pickers save to
        ' five separate colour slots.
        Call saveNutrientColor(1)
    End Sub

    Private Sub rbbFormatNutrient2_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbFormatNutrient2.SelectedColorChanged
        Call saveNutrientColor(2)
    End Sub

    Private Sub rbbFormatNutrient3_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbFormatNutrient3.SelectedColorChanged
        Call saveNutrientColor(3)
    End Sub

    Private Sub rbbFormatNutrient4_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbFormatNutrient4.SelectedColorChanged
        Call saveNutrientColor(4)
    End Sub

    Private Sub rbbFormatNutrient5_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbFormatNutrient5.SelectedColorChanged
        Call saveNutrientColor(5)
    End Sub

    Private Sub rbbFormatAnalyteStatus1_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbFormatAnalyteStatus1.SelectedColorChanged
        ' Pickers 1 to 5 map in order from VeryHigh down to VeryLow importance.
        Call saveAnalyteStatusColor(Recommendation.AnalyteStatusColor.enmImportance.VeryHigh)
    End Sub

    Private Sub rbbFormatAnalyteStatus2_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbFormatAnalyteStatus2.SelectedColorChanged
        Call saveAnalyteStatusColor(Recommendation.AnalyteStatusColor.enmImportance.High)
    End Sub

    Private Sub rbbFormatAnalyteStatus3_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbFormatAnalyteStatus3.SelectedColorChanged
        Call saveAnalyteStatusColor(Recommendation.AnalyteStatusColor.enmImportance.Normal)
    End Sub

    Private Sub rbbFormatAnalyteStatus4_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbFormatAnalyteStatus4.SelectedColorChanged
        Call saveAnalyteStatusColor(Recommendation.AnalyteStatusColor.enmImportance.Low)
    End Sub

    Private Sub rbbFormatAnalyteStatus5_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbFormatAnalyteStatus5.SelectedColorChanged
        Call saveAnalyteStatusColor(Recommendation.AnalyteStatusColor.enmImportance.VeryLow)
    End Sub

    ''' <summary>
    ''' Resets every colour picker directly inside the given menu to its automatic colour, setting
    ''' both the current and the default colour so a later reset agrees with what is shown. Items of
    ''' any other type, such as the reset button itself, are skipped.
    ''' </summary>
    Private Sub setDefaultColor(ByVal ribbonMenu As C1.Win.C1Ribbon.RibbonMenu)
        For Each itm As Object In ribbonMenu.Items
            If TypeOf itm Is C1.Win.C1Ribbon.RibbonColorPicker Then
                With CType(itm, C1.Win.C1Ribbon.RibbonColorPicker)
                    .Color = .AutomaticColor
                    .DefaultColor = .AutomaticColor
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' The sender must be a button sitting directly in a RibbonMenu, because its Parent is cast to
    ''' that type to find the sibling pickers.
    ''' </summary>
    Private Sub rbbFormatSoilHealthDefaultColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbFormatSoilHealthDefaultColor.Click
        'Set all the SoilHealth colour items to the system default value.
        Call setDefaultColor(CType(CType(sender, C1.Win.C1Ribbon.RibbonButton).Parent, C1.Win.C1Ribbon.RibbonMenu))
        ' The reset is saved through the shared analyte collection in one call rather than per
        ' picker.
        m_enterpriseAnalyteCollection.saveColours()
    End Sub

    Private Sub rbbFormatNutrientDefaultColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbFormatNutrientDefaultColor.Click
        'Set all the Nutrient colour items to the system default value.
        Call setDefaultColor(CType(CType(sender, C1.Win.C1Ribbon.RibbonButton).Parent, C1.Win.C1Ribbon.RibbonMenu))
        m_enterpriseAnalyteCollection.saveColours()
    End Sub

    Private Sub rbbFormatAnalyteStatusDefaultColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbbFormatAnalyteStatusDefaultColor.Click
        'Set all the analyte status colour items to the system default value.
        Call setDefaultColor(CType(CType(sender, C1.Win.C1Ribbon.RibbonButton).Parent, C1.Win.C1Ribbon.RibbonMenu))
        ' Integers 1 to 5 are passed where an importance level is expected and are converted
        ' implicitly, so which level each one saves depends on that enumeration's underlying
        ' values.
        For nLoop As Integer = 1 To 5
            Call saveAnalyteStatusColor(nLoop)
        Next
    End Sub

    ''' <summary>
    ''' Owner-draws one margin preset: the button's image on the left, its text in bold beside it
    ''' and, when the Tag holds four comma-separated values, a Top/Bottom row and a Left/Right row
    ''' with each value shown as-is plus " mm".
    ''' </summary>
    Private Sub drawMargins(ByVal sender As RibbonButton, ByVal e As C1.Win.C1Ribbon.DrawItemEventArgs, ByVal nIndex As Integer)
        Dim myImage As Image = Nothing
        Dim myFont As Font
        Dim y As Integer

        ' The large image is preferred; the small one is used only when no large image is set.
        If sender.LargeImage IsNot Nothing Then
            myImage = sender.LargeImage
        Else
            myImage = sender.SmallImage
        End If

        e.DrawBackground()

        ' Each preset occupies a 58-pixel slot, matching the height set in the MeasureItem
        ' handlers, so nIndex picks the slot; for example, index 2 gives y = 2 * 58 + 5 = 121.
        y = nIndex * 58 + 5
        If myImage IsNot Nothing Then
            ' The image is always scaled to 48 by 48 at x = 5, leaving the text to start at x =
            ' 52.
            e.Graphics.DrawImage(myImage, 5, y, 48, 48)
        End If

        ' A bold copy of the form font is made for the title only and is disposed at the end of
        ' the method.
        myFont = New Font(Me.Font, FontStyle.Bold)
        If sender.Text IsNot Nothing AndAlso sender.Text.Length > 0 Then
            e.Graphics.DrawString(sender.Text, myFont, System.Drawing.SystemBrushes.ControlText, 52, y)
        End If
        If sender.Tag IsNot Nothing AndAlso TypeOf sender.Tag Is String Then
            Dim tagString As String = CType(sender.Tag, String)
            If tagString.Length > 0 Then
                Dim items As String() = tagString.Split(","c)
                ' Any Tag that does not split into exactly four parts draws just the title, with
                ' no margin rows.
                If items.Count = 4 Then
                    'Draw Top : Bottom
                    y = y + Me.Font.Height + 5
                    e.Graphics.DrawString("Top:", Me.Font, System.Drawing.SystemBrushes.ControlText, 52, y)
                    e.Graphics.DrawString(items(0) & " mm", Me.Font, System.Drawing.SystemBrushes.ControlText, 114, y)
                    e.Graphics.DrawString("Bottom:", Me.Font, System.Drawing.SystemBrushes.ControlText, 176, y)
                    e.Graphics.DrawString(items(1) & " mm", Me.Font, System.Drawing.SystemBrushes.ControlText, 238, y)
                    'Draw Left : Right
                    y = y + Me.Font.Height + 5
                    e.Graphics.DrawString("Left:", Me.Font, System.Drawing.SystemBrushes.ControlText, 52, y)
                    e.Graphics.DrawString(items(2) & " mm", Me.Font, System.Drawing.SystemBrushes.ControlText, 114, y)
                    e.Graphics.DrawString("Right:", Me.Font, System.Drawing.SystemBrushes.ControlText, 176, y)
                    e.Graphics.DrawString(items(3) & " mm", Me.Font, System.Drawing.SystemBrushes.ControlText, 238, y)
                End If
            End If
        End If
        myFont.Dispose()
    End Sub

    Private Sub rbbMarginNormal_DrawItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.DrawItemEventArgs) Handles rbbMarginNormal.DrawItem
        drawMargins(CType(sender, RibbonButton), e, 0)
    End Sub

    Private Sub rbbMarginNormal_MeasureItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.MeasureItemEventArgs) Handles rbbMarginNormal.MeasureItem
        ' Every preset is measured 300 by 58 so that drawMargins can compute its vertical position
        ' from the index alone.
        e.ItemWidth = 300
        e.ItemHeight = 58
    End Sub

    Private Sub rbbMarginNarrow_DrawItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.DrawItemEventArgs) Handles rbbMarginNarrow.DrawItem
        drawMargins(CType(sender, RibbonButton), e, 1)
    End Sub

    Private Sub rbbMarginNarrow_MeasureItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.MeasureItemEventArgs) Handles rbbMarginNarrow.MeasureItem
        e.ItemWidth = 300
        e.ItemHeight = 58
    End Sub

    Private Sub rbbMarginModerate_DrawItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.DrawItemEventArgs) Handles rbbMarginModerate.DrawItem
        drawMargins(CType(sender, RibbonButton), e, 2)
    End Sub

    Private Sub rbbMarginModerate_MeasureItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.MeasureItemEventArgs) Handles rbbMarginModerate.MeasureItem
        e.ItemWidth = 300
        e.ItemHeight = 58
    End Sub

    Private Sub rbbMarginWide_DrawItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.DrawItemEventArgs) Handles rbbMarginWide.DrawItem
        drawMargins(CType(sender, RibbonButton), e, 3)
    End Sub

    Private Sub rbbMarginWide_MeasureItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.MeasureItemEventArgs) Handles rbbMarginWide.MeasureItem
        e.ItemWidth = 300
        e.ItemHeight = 58
    End Sub

    Private Sub rbbMarginLarge_DrawItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.DrawItemEventArgs) Handles rbbMarginLarge.DrawItem
        drawMargins(CType(sender, RibbonButton), e, 4)
    End Sub

    Private Sub rbbMarginLarge_MeasureItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.MeasureItemEventArgs) Handles rbbMarginLarge.MeasureItem
        e.ItemWidth = 300
        e.ItemHeight = 58
    End Sub

    Private Sub rbbMarginNormal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbMarginNormal.Click
        ' Spinner values are the preset figures times ten, for example 1.2 becomes 12 and 0.5
        ' becomes 5.
        rbbFormatMarginsTop.Value = CDec(1.2) * 10
        rbbFormatMarginsBottom.Value = CDec(1.2) * 10
        rbbFormatMarginsLeft.Value = CDec(1.2) * 10
        rbbFormatMarginsRight.Value = CDec(1.2) * 10
    End Sub

    Private Sub rbbMarginNarrow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbMarginNarrow.Click
        rbbFormatMarginsTop.Value = CDec(0.5) * 10
        rbbFormatMarginsBottom.Value = CDec(0.5) * 10
        rbbFormatMarginsLeft.Value = CDec(0.5) * 10
        rbbFormatMarginsRight.Value = CDec(0.5) * 10
    End Sub

    Private Sub rbbMarginModerate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbMarginModerate.Click
        ' Moderate keeps top and bottom at 12 and narrows left and right to 9.
        rbbFormatMarginsTop.Value = CDec(1.2) * 10
        rbbFormatMarginsBottom.Value = CDec(1.2) * 10
        rbbFormatMarginsLeft.Value = CDec(0.9) * 10
        rbbFormatMarginsRight.Value = CDec(0.9) * 10
    End Sub

    Private Sub rbbMarginWide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbMarginWide.Click
        ' Wide keeps top and bottom at 12 and widens left and right to 25.
        rbbFormatMarginsTop.Value = CDec(1.2) * 10
        rbbFormatMarginsBottom.Value = CDec(1.2) * 10
        rbbFormatMarginsLeft.Value = CDec(2.5) * 10
        rbbFormatMarginsRight.Value = CDec(2.5) * 10
    End Sub

    Private Sub rbbMarginLarge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbMarginLarge.Click
        ' Large uses 25 on all four sides.
        rbbFormatMarginsTop.Value = CDec(2.5) * 10
        rbbFormatMarginsBottom.Value = CDec(2.5) * 10
        rbbFormatMarginsLeft.Value = CDec(2.5) * 10
        rbbFormatMarginsRight.Value = CDec(2.5) * 10
    End Sub

    Private Sub rbbFormatMarginsTop_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbFormatMarginsTop.ValueChanged
        ' Setting a spinner's value, either by hand or from a preset, reaches the global only
        ' through this handler; the decimal is converted to Integer, which rounds any fraction.
        g_TopMargin = CType(rbbFormatMarginsTop.Value, Integer)
    End Sub

    Private Sub rbbFormatMarginsBottom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbFormatMarginsBottom.ValueChanged
        g_BottomMargin = CType(rbbFormatMarginsBottom.Value, Integer)
    End Sub

    Private Sub rbbFormatMarginsLeft_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbFormatMarginsLeft.ValueChanged
        g_LeftMargin = CType(rbbFormatMarginsLeft.Value, Integer)
    End Sub

    Private Sub rbbFormatMarginsRight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbFormatMarginsRight.ValueChanged
        g_RightMargin = CType(rbbFormatMarginsRight.Value, Integer)
    End Sub

    Private Sub rbbPageNumberNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbPageNumberNo.Click
        ' Only the global flag is changed here; page numbering is applied wherever the flag is
        ' read.
        g_SuppressPageNumbers = True
    End Sub

    Private Sub rbbPageNumberDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbPageNumberDefault.Click
        g_SuppressPageNumbers = False
    End Sub

    Private Sub rbbFormatAdviserCommentFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbFormatAdviserCommentFont.Click
        SetDefaultAdviserFont()
    End Sub

    'Populate and set default GPS combo for Format/GPS tools.
    Public Sub defaultGPSCombo(ByVal combo As RibbonComboBox, ByVal list As System.Collections.Generic.List(Of GPSItem), ByVal coordinate As GPSHelper.Coordinates)
        ' Builds the settings key from the coordinate system name and the runtime type name of the
        ' list's first item, the same pattern saveGPSDefault builds from the combo's first Tag.
        ' The list must therefore hold at least one item.
        Dim strSetting As String
        Dim nSelectID As Integer
        strSetting = coordinate.ToString & "_" & list(0).GetType.Name
        ' -1 is returned when no ID has been saved, which tells populateGPSCombo to fall back to
        ' the list's default item.
        nSelectID = GetSettingInteger(ApplicationTitle, "GPS", strSetting, -1)
        Call populateGPSCombo(combo, list, nSelectID)
    End Sub

    ''' <summary>
    ''' Refills the combo from the list, storing each GPSItem in its entry's Tag so that later code
    ''' can read the ID and the format back from the selection.
    ''' </summary>
    Public Sub populateGPSCombo(ByVal combo As RibbonComboBox, ByVal list As System.Collections.Generic.List(Of GPSItem), ByVal nSelectID As Integer)
        Dim nTagSelectedIndex As Integer = -1
        combo.Items.Clear()
        For Each item As GPSItem In list
            combo.Items.Add(item.Text)
            combo.Items(combo.Items.Count - 1).Tag = item

            ' A saved ID match always wins, even over a default item seen earlier, because this
            ' branch overwrites any index already chosen.
            If nSelectID <> -1 AndAlso nSelectID = item.ID Then
                nTagSelectedIndex = combo.Items.Count - 1
            ElseIf item.Default AndAlso nTagSelectedIndex = -1 Then
                nTagSelectedIndex = combo.Items.Count - 1
            End If
        Next
        If nTagSelectedIndex <> -1 Then
            combo.SelectedIndex = nTagSelectedIndex
        Else
            ' With no ID match and no default item, the first entry is selected.
            combo.SelectedIndex = 0
        End If
    End Sub

    'Save the ID from the Recommendation Format/GPS tools ribbon combo
    Public Sub saveGPSDefault(ByVal Combo As RibbonComboBox, ByVal Coordinate As GPSHelper.Coordinates)
        Dim strSetting As String
        ' The key's type name comes from the first entry's Tag, so the combo must have been filled
        ' by populateGPSCombo before this runs.
        strSetting = Coordinate.ToString & "_" & Combo.Items(0).Tag.GetType.Name
        If Combo.SelectedItem Is Nothing Then
            ' With nothing selected, -1 is stored, which the next load treats as "use the default
            ' item".
            SaveSetting( _
                ApplicationTitle, _
                "GPS", _
                strSetting, _
                CStr(-1) _
            )
        Else
            SaveSetting( _
                ApplicationTitle, _
                "GPS", _
                strSetting, _
                CStr(CType(CType(Combo.SelectedItem, C1.Win.C1Ribbon.RibbonItem).Tag, GPSItem).ID) _
            )
        End If
    End Sub

    ''' <summary>
    ''' Enables the combos that apply to the chosen GPS format: easting/northing uses the grid but
    ''' not the datum, and any other format uses the datum but not the grid. With no format selected
    ''' both stay enabled.
    ''' </summary>
    Private Sub updateGPSFormat()
        If rbcFormatGPSFormat.SelectedItem Is Nothing Then
            rbcFormatGPSDatum.Enabled = True
            rbcFormatGPSGrid.Enabled = True
        Else
            'Enable/disable the specified GPS item based on the value stored in the tag of the selected GPS Format.
            Select Case CType(CType(rbcFormatGPSFormat.SelectedItem, C1.Win.C1Ribbon.RibbonItem).Tag, GPSFormatItem).GPSFormat
                Case GPSHelper.GPSFormats.EastingNorthing
                    rbcFormatGPSDatum.Enabled = False
                    rbcFormatGPSGrid.Enabled = True
                Case Else
                    rbcFormatGPSDatum.Enabled = True
                    rbcFormatGPSGrid.Enabled = False
            End Select
        End If
    End Sub

    Private Sub rbcFormatGPSFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcFormatGPSFormat.SelectedIndexChanged
        ' The selection is saved before the dependent combos are enabled or disabled.
        Call saveGPSDefault(rbcFormatGPSFormat, GPSHelper.Coordinates.System)
        'Update the format/Datum/grid representation.
        Call updateGPSFormat()
    End Sub

    Private Sub rbcFormatGPSDatum_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcFormatGPSDatum.SelectedIndexChanged
        Call saveGPSDefault(rbcFormatGPSDatum, GPSHelper.Coordinates.System)
    End Sub

    Private Sub rbcFormatGPSGrid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcFormatGPSGrid.SelectedIndexChanged
        Call saveGPSDefault(rbcFormatGPSGrid, GPSHelper.Coordinates.System)
    End Sub

    Private Sub rbbFormatDefaultGPSCoordinates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbFormatDefaultGPSCoordinates.Click
        ' Passing -1 ignores any saved ID, so each combo returns to its default item or, failing
        ' that, its first entry.
        Call populateGPSCombo(rbcFormatGPSDatum, GPSHelper.getGPSDatumItems(), -1)
        Call populateGPSCombo(rbcFormatGPSGrid, GPSHelper.getGPSGridItems(), -1)
        'Set default GPS value.
        Call populateGPSCombo(rbcFormatGPSFormat, GPSHelper.getGPSFormatItems(), -1)
    End Sub

    Private Sub rbbToolsDownloadBarcodes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbToolsDownloadBarcodes.Click
        Dim ff As frmDownloadBarcodes = New frmDownloadBarcodes
        ff.Show()
    End Sub

    Private Sub rbbToolsBackupRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbToolsBackupRestore.Click
        'Open the backup/restore form.
        Dim frm As form_BackupRestore
        Dim allowRestore As Boolean
        Dim nResult As DialogResult

        ' Answering No leaves without touching the connection pools or opening the form.
        If MsgBox("Proceed with launching backup/restore procedure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, ApplicationTitle) = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Pooled SQL connections are cleared so the backup/restore form does not meet connections
        ' this application still holds open, and pending window messages are processed before the
        ' modal form opens.
        System.Data.SqlClient.SqlConnection.ClearAllPools()
        System.Windows.Forms.Application.DoEvents()

        ' Restore stays allowed unless either the MultiUser or the DisableRestore application
        ' setting is exactly "1".
        allowRestore = True
        'Check if MultiUser enabled, if so set AllowRestore to False.
        If ConfigurationManager.AppSettings("MultiUser") = "1" Or
            ConfigurationManager.AppSettings("DisableRestore") = "1" Then
            allowRestore = False
        End If

        'Default to BackupRestoreMode = Restore if not logged in remotely.
        'Set BackupRestoreMode = Restore if strUserName is blank.
        frm = New form_BackupRestore(True, allowRestore, True)

        ' An Abort result ends the whole process at once through End; any other result carries on
        ' to dispose the form and refresh the UI.
        nResult = frm.ShowDialog
        If nResult = Windows.Forms.DialogResult.Abort Then
            'Force the application to exit if the mandatory form_BackupRestore is closed.
            End
        End If

        frm.Dispose()

        'Update any changes after the restore/backup screen is visible.
        Call initUI()
    End Sub

    Private Sub rbbToolsUploadDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbToolsUploadDatabase.Click
        'Added check to verify if all forms were closed.
        Dim frm As form_UploadDownload
        Dim nResult As System.Windows.Forms.DialogResult

        ' The No button is the default, so pressing Enter cancels.
        nResult = MessageBox.Show("Upload Database will close all open pages, do you wish to continue?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If nResult <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        'Close all child windows
        Call CloseChildWindows()
        ' m_nApplicationOpenFormsCount is the open-form count expected once every child page is
        ' closed; any difference means a page stayed open, and the upload is refused.
        If My.Application.OpenForms.Count <> m_nApplicationOpenFormsCount Then
            MessageBox.Show("No all open pages were closed, please close open pages and try again." & vbNewLine & "Unable to invoke Upload and Download!", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            SqlConnection.ClearAllPools()
            System.Windows.Forms.Application.DoEvents()

            ' True opens the shared upload/download form in upload mode.
            frm = New form_UploadDownload(True)
            nResult = frm.ShowDialog()
            If nResult = Windows.Forms.DialogResult.Abort Then
                'Force the application to exit if the mandatory form is closed.
                End
            End If
            frm.Dispose()

            'Update any changes after the upload/download screen is visible.
            Call initUI()
        End If
    End Sub

    Private Sub rbbToolsDownloadDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbToolsDownloadDatabase.Click
        'Added check to verify if all forms were closed.
        Dim frm As form_UploadDownload
        Dim nResult As DialogResult

        nResult = MessageBox.Show("Download Database will close all open pages, do you wish to continue?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If nResult <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        'Close all child windows
        Call CloseChildWindows()
        If My.Application.OpenForms.Count <> m_nApplicationOpenFormsCount Then
            MessageBox.Show("No all open pages were closed, please close open pages and try again." & vbNewLine & "Unable to invoke Upload and Download!", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            SqlConnection.ClearAllPools()
            System.Windows.Forms.Application.DoEvents()

            ' False opens the shared upload/download form in download mode; apart from that and
            ' the prompt text, the steps match the upload handler.
            frm = New form_UploadDownload(False)
            nResult = frm.ShowDialog()
            If nResult = Windows.Forms.DialogResult.Abort Then
                'Force the application to exit if the mandatory form is closed.
                End
            End If
            frm.Dispose()
            'Update any changes after the upload/download screen is visible.
            Call initUI()
        End If
    End Sub

    Private Sub rbbToolsChangePassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbToolsChangePassword.Click
        'Open a modal change password form.
        Dim adviser As New Data.Adviser
        Dim frm As frmNewLogon
        Dim frmResult As System.Windows.Forms.DialogResult

        ' The current adviser's record is loaded in edit mode so it can be written back with the
        ' new password.
        If adviser.loadDetail(Data.EditModes.Edit, g_currentUserAdviserID) = False Then
            MsgBox("Error loading adviser details." & vbCrLf & "Error: " & adviser.LastError)
            Exit Sub
        End If

        frm = New frmNewLogon(frmNewLogon.loadModes.ChangePassword, adviser.LoginName, adviser.Password)
        With frm
            frmResult = .ShowDialog
            ' The password is read from the dialog whatever its result, but it is saved only when
            ' the dialog returns OK.
            adviser.Password = .password
            .Dispose()
            If frmResult = Windows.Forms.DialogResult.OK Then
                ' A failed update shows the adviser's LastError, and the password is left unsaved.
                If adviser.updateDetail(Nothing) = False Then
                    MsgBox("Unable to update the adviser licence details" & vbNewLine & "Error: " & adviser.LastError)
                    Exit Sub
                End If
            End If
        End With
    End Sub

    Private Sub rbbToolsUpdateLicence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbToolsUpdateLicence.Click
        Dim ff As frmAbout = New frmAbout
        ff.Show()
    End Sub

    Private Sub rbbToolsLiveUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbToolsLiveUpdate.Click
        Dim liveUpdate As frmLiveUpdate
        liveUpdate = New frmLiveUpdate
        liveUpdate.ShowDialog()
        liveUpdate.Dispose()
        liveUpdate = Nothing
    End Sub

    Private Sub rbbToolsWebImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbToolsWebImport.Click
        'Import from web
        Dim webUtil As New WebUpdate.WebUpdateUtil
        webUtil.webImport()
        webUtil = Nothing
    End Sub

    Private Sub rbbToolsGetAppComments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbToolsGetAppComments.Click
        Dim parameters(0) As SqlParameter

        parameters(0) = New SqlParameter("@AdviserID", g_currentUserAdviserID)
        ' The stored procedure is run for the current adviser only; the completion message follows
        ' the call.
        Call m_dataUtil.executeSP("sp_ApplicationComment_DefaultComments", parameters, Nothing)
        MsgBox("Get Application comments completed.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Application Comments")
    End Sub

    Private Sub rbbToolsGetTimingComments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbToolsGetTimingComments.Click
        Dim parameters(0) As SqlParameter

        parameters(0) = New SqlParameter("@AdviserID", g_currentUserAdviserID)
        ' Same pattern as the application comments button, using the timing-comment procedure.
        Call m_dataUtil.executeSP("sp_TimingComment_DefaultComments", parameters, Nothing)
        MsgBox("Get timing comments completed.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Timing Comments")
    End Sub

    Private Sub rbcToolsUseWebServiceForBarcode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbcToolsUseWebServiceForBarcode.CheckedChanged
        'Decision lives in modMain.g_UseWebService, based on network and/or user option.
        g_UseWebService = rbcToolsUseWebServiceForBarcode.Checked
    End Sub

    Private Sub rbcToolsMaximiseRecommendationScreen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbcToolsMaximiseRecommendationScreen.CheckedChanged
        'Option to maximise recommendation form.
        If rbcToolsMaximiseRecommendationScreen.Checked Then
            ' The global holds 2 when the option is checked and 0 when it is not.
            g_maxRecommendationForm = 2
        Else
            g_maxRecommendationForm = 0
        End If
    End Sub

    Private Sub rbbDatabaseUpdater_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbDatabaseUpdater.Click
        'Open the multi update database form.
        Dim frm As form_MultiDBUpdate
        frm = New form_MultiDBUpdate
        frm.Show()
    End Sub

    ''' <summary>
    ''' Returns the time of the adviser's last central upload from the "System" settings section,
    ''' under a key that ends with the adviser ID. A missing or unparsable value falls back to 1
    ''' January 1970, so every record is treated as new.
    ''' </summary>
    Private Function getLastUpload() As DateTime?
        Dim strSetting As String = ""
        strSetting = "CornerPost_LastUpload" & g_currentUserLicenceDetail.licenceAdviser.adviserID.ToString
        Dim value As DateTime? = CDate("01-Jan-1970")
        Try
            ' CDate parses the stored text in the current culture, the same culture CType used to
            ' write it in setLastUpload.
            value = CDate(GetSetting(ApplicationTitle(), "System", strSetting, "01-Jan-1970"))
        Catch ex As Exception
            value = CDate("01-Jan-1970")
        End Try
        Return value
    End Function

    Private Sub setLastUpload()
        Dim strSetting As String = ""
        ' The key must match the one in getLastUpload exactly, or the next upload would not see
        ' this time.
        strSetting = "CornerPost_LastUpload" & g_currentUserLicenceDetail.licenceAdviser.adviserID.ToString
        Try
            ' The time is stored in UTC; any failure to save is ignored, so the next upload would
            ' reuse the older time.
            SaveSetting(ApplicationTitle(), "System", strSetting, CType(Date.UtcNow, String))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub rbbToolsUploadToCentralDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbToolsUploadToCentralDB.Click
        If MsgBox("Proceed to upload your data to CornerPost?" & vbCrLf &
                  "This process could take a few minutes.", vbYesNo Or vbQuestion, "CornerPost") = vbYes Then
            Me.Cursor = Cursors.WaitCursor
            Try
                'Upload data to central database.
                Dim oService As New SoilMateService.SoilMateService
                ' The service address comes from the application settings rather than from the
                ' generated proxy's default.
                oService.Url = My.Settings.SoilMate_SoilMateService_SoilMateService

                Dim lastUpload As DateTime? = getLastUpload()

                If Not lastUpload.HasValue Then
                    lastUpload = CDate("01-Jan-2000 12:00 AM")
                End If
                Dim generator As New ReferenceUpdate.ReferenceUpdate()
                ' Only data changed since lastUpload is packaged; a result of Nothing means there
                ' is nothing to send and no push is made.
                Dim data As Byte() = generator.GenerateDataForCentralDB(g_connectionString, lastUpload.Value)
                Dim sts As String = ""
                If data IsNot Nothing Then
                    ' The upload is named after the adviser's email address plus ".zip", and the
                    ' sts reply is shown to the user afterwards.
                    sts = oService.PushSMDesktopData(data, g_currentUserLicenceDetail.licenceAdviser.email + ".zip")
                    ' Deletion files are pushed only after the main data has been sent in the same
                    ' run.
                    pushDeletedData()
                End If
                Me.Cursor = Cursors.Default
                ' The upload time is recorded even when no data was generated, but not when an
                ' exception occurs, because the Catch skips this line.
                setLastUpload()
                MsgBox("Upload to CornerPost Status :" & sts, vbOKOnly Or vbInformation, "Upload")
            Catch ex As Exception
                MsgBox("An error occured trying to upload data to CornerPost." & vbCrLf & ex.Message, vbOKOnly Or vbCritical, "Upload")
            End Try
            ' The cursor is reset here as well so that an error path also restores it.
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Sends each file in the DeletedData folder under the application path to the service, then
    ''' deletes it, so every file is sent once. If the folder does not exist it is created and
    ''' nothing is sent on this run.
    ''' </summary>
    Private Sub pushDeletedData()
        Dim folder As String = ""
        Dim fileContent As String = ""
        ' g_appPath is concatenated directly, so it must already end with a path separator.
        folder = g_appPath + "DeletedData"
        If Not Directory.Exists(folder) Then
            Directory.CreateDirectory(folder)
        Else
            Dim sDeletedFile As String = ""
            Dim dirInfo As New DirectoryInfo(folder)
            Dim oService As New SoilMateService.SoilMateService
            oService.Url = My.Settings.SoilMate_SoilMateService_SoilMateService
            If dirInfo.GetFileSystemInfos.Length > 0 Then
                Dim fsInfo As System.IO.FileSystemInfo
                Dim filename As String = ""
                For Each fsInfo In dirInfo.GetFileSystemInfos
                    Try
                        filename = fsInfo.Name
                        Dim filenameIncomplete As String = folder + "\" + filename
                        Dim filenameProcessing As String = ""
                        ' filenameProcessing is passed in empty; the file's text is what is sent.
                        fileContent = Data.DataUtil.GetFileContents(filenameIncomplete, filenameProcessing)
                        oService.pushSoilMateSamplerData(fileContent, g_currentUserLicenceDetail.licenceAdviser.email)
                        ' The file is deleted only after a successful push; if reading or pushing
                        ' fails, the file stays for the next run and the loop goes on to the next
                        ' one.
                        File.Delete(folder + "\" + filename)
                    Catch ex As Exception
                        MsgBox("Failed to synchronise deleted data to CornerPost (" & filename & ") : " & ex.Message, vbOKOnly Or vbCritical, "CornerPost")
                    End Try
                Next
            End If
        End If
    End Sub

    Private Sub rbbToolsDownloadToCentralDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbToolsDownloadToCentralDB.Click
        Dim oFrm As New frmDownloadFromCentralDB
        oFrm.ShowDialog()
        oFrm.Dispose()
        oFrm = Nothing
    End Sub

    Private Sub rbbToolsOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbbToolsOpen.Click
        Dim oFrm As New frmListSoilMateDBs
        oFrm.ShowDialog()
        oFrm.Dispose()
        oFrm = Nothing
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file does not exist, so callers must check the result.
    ''' </summary>
    Private Function loadImageFromFile(ByVal strFilename As String) As Image
        If File.Exists(strFilename) Then
            ' Mono hands Image.FromFile's path to the native library without mapping the backslashes
            ' of the program's paths, so the file is not found there; read through a managed stream.
            Return Image.FromStream(New MemoryStream(File.ReadAllBytes(strFilename)))
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' nIndex is 1-based: it picks the adviser bitmap file and maps to gallery item nIndex - 1.
    ''' </summary>
    Private Sub loadAdviserBitmaps(ByVal nIndex As Integer)
        Dim oImg As Image = loadImageFromFile(modMain.getAdviserBitmapFilename(nIndex))

        ' A missing image, or one with zero width or height, clears the gallery item instead of
        ' loading it.
        If oImg IsNot Nothing AndAlso oImg.Width > 0 AndAlso oImg.Height > 0 Then
            Try
                With rbgAdviserGraphics.Items(nIndex - 1)
                    ' Independent 48- and 16-pixel thumbnails are made, so the source image can be
                    ' disposed afterwards; the tooltip shows the source size, for example
                    ' "800x600".
                    .LargeImage = oImg.GetThumbnailImage(48, 48, Nothing, IntPtr.Zero)
                    .SmallImage = oImg.GetThumbnailImage(16, 16, Nothing, IntPtr.Zero)
                    .ToolTip = CStr(oImg.Width) & "x" & CStr(oImg.Height)
                End With
                ' Any exception while building thumbnails is swallowed, leaving the gallery item
                ' as it was.
                oImg.Dispose()
            Catch ex As Exception

            End Try
        Else
            Call clearAdviserBitmap(rbgAdviserGraphics.Items(nIndex - 1))
        End If
    End Sub

End Class
