' Ribbon event handlers for the main window, grouped by tab. Margin presets write values into four
' margin spinners, and each spinner's change handler copies its value into a global margin field.
' The three GPS combos save their selection under a key built from the coordinate kind and the
' item type, and read it back when repopulated. The tool commands close child windows and clear
' SQL connection pools before opening database dialogs, then rebuild the UI. Upload to the central
' web service sends data changed since a per-adviser timestamp, then replays queued deletion
' files. Up to three adviser report bitmaps are copied into fixed slot files and shown as gallery
' thumbnails.
Imports System.Drawing.Printing
Imports System.IO
Imports SoilMate.Data
Imports SoilMate.Common
Imports SoilMate.Data.DataUtil
Imports SoilMate.Enums
Imports SoilMate.Wizard
Imports GPSHelper
Imports C1.Win.C1Ribbon
Imports C1.C1Zip
Imports SoilMate.Merge
Imports System.Configuration
Imports SoilMate.Report

Partial Public Class form_MainRibbon_old
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region " Margins toolbar handlers "

#Region " Draw item handlers "

    ''' <summary>
    ''' Draws the Moderate preset by passing index 2 to drawMargins; Wide and Large pass 3 and 4.
    ''' </summary>
    Private Sub rbbMarginModerate_DrawItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.DrawItemEventArgs)
        drawMargins(sender, e, 2)
    End Sub

    Private Sub rbbMarginModerate_MeasureItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.MeasureItemEventArgs)
        ' All three measured presets report the same 300 x 58 size, so the gallery lays them out
        ' in a uniform grid.
        e.ItemWidth = 300
        e.ItemHeight = 58
    End Sub

    Private Sub rbbMarginWide_DrawItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.DrawItemEventArgs)
        drawMargins(sender, e, 3)
    End Sub

    Private Sub rbbMarginWide_MeasureItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.MeasureItemEventArgs)
        e.ItemWidth = 300
        e.ItemHeight = 58
    End Sub

    Private Sub rbbMarginLarge_DrawItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.DrawItemEventArgs)
        drawMargins(sender, e, 4)
    End Sub

    Private Sub rbbMarginLarge_MeasureItem(ByVal sender As Object, ByVal e As C1.Win.C1Ribbon.MeasureItemEventArgs)
        e.ItemWidth = 300
        e.ItemHeight = 58
    End Sub

#End Region

#Region " Click handlers "

    Private Sub rbbMarginNormal_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The presets only set the ribbon spinners. The global margin fields are updated by the
        ' ValueChanged handlers below when the spinners raise that event.
        rbbFormatMarginsTop.Value = 12
        rbbFormatMarginsBottom.Value = 12
        rbbFormatMarginsLeft.Value = 12
        rbbFormatMarginsRight.Value = 12
    End Sub

    Private Sub rbbMarginNarrow_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        rbbFormatMarginsTop.Value = 5
        rbbFormatMarginsBottom.Value = 5
        rbbFormatMarginsLeft.Value = 5
        rbbFormatMarginsRight.Value = 5
    End Sub

    Private Sub rbbMarginModerate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Moderate keeps top and bottom at the Normal value of 12 and narrows only the sides to 9.
        rbbFormatMarginsTop.Value = 12
        rbbFormatMarginsBottom.Value = 12
        rbbFormatMarginsLeft.Value = 9
        rbbFormatMarginsRight.Value = 9

    End Sub

    Private Sub rbbMarginWide_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Wide keeps top and bottom at 12 and widens only the sides to 25. Large uses 25 on all
        ' four sides.
        rbbFormatMarginsTop.Value = 12
        rbbFormatMarginsBottom.Value = 12
        rbbFormatMarginsLeft.Value = 25
        rbbFormatMarginsRight.Value = 25
    End Sub

    Private Sub rbbMarginLarge_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        rbbFormatMarginsTop.Value = 25
        rbbFormatMarginsBottom.Value = 25
        rbbFormatMarginsLeft.Value = 25
        rbbFormatMarginsRight.Value = 25

    End Sub

    Private Sub rbbFormatMarginsTop_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each spinner writes only its own global, so a preset that changes all four values
        ' updates these fields through four separate events.
        g_TopMargin = rbbFormatMarginsTop.Value
    End Sub

    Private Sub rbbFormatMarginsBottom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        g_BottomMargin = rbbFormatMarginsBottom.Value
    End Sub

    Private Sub rbbFormatMarginsLeft_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        g_LeftMargin = rbbFormatMarginsLeft.Value
    End Sub

    Private Sub rbbFormatMarginsRight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        g_RightMargin = rbbFormatMarginsRight.Value
    End Sub

#End Region

#End Region

#Region " Page number events "

    Private Sub rbbPageNumberNo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only this flag changes. The Default button clears it and has no other effect on page
        ' numbering.
        g_SuppressPageNumbers = True
    End Sub

    Private Sub rbbPageNumberDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        g_SuppressPageNumbers = False
    End Sub

#End Region

#Region " Formatting handlers "

    Private Sub rbbFormatAdviserCommentFont_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetDefaultAdviserFont()
    End Sub

#Region " GPS Settings "

    Public Sub defaultGPSCombo(ByVal combo As C1.Win.C1Ribbon.RibbonComboBox, ByVal list As List(Of GPSItem), ByVal coordinate As GPSHelper.Coordinates)
        ' The saved-choice key is the coordinate kind, an underscore, then the runtime type name
        ' of the first list item, so format, datum and grid lists each get their own key. An empty
        ' list fails here because list(0) is read before anything else.
        Dim strKey As String = coordinate.ToString() & "_" & list(0).GetType().Name
        '//Get the last stored ID for the coordinate and format
        Dim nID As Integer = GetSettingInteger(ApplicationTitle, "GPS", strKey, -1)

        ' Uses the same key scheme as saveGPSDefault, so a value saved there is restored here.
        populateGPSCombo(combo, list, nID)
    End Sub


    Public Sub populateGPSCombo(ByVal combo As C1.Win.C1Ribbon.RibbonComboBox, ByVal list As List(Of GPSItem), ByVal nSelectID As Integer)
        ' -1 means no match found yet. It is resolved to a saved ID, then the first default item,
        ' then index 0.
        Dim nSelectIndex As Integer = -1
        Dim gps As GPSItem

        'clear the combo
        combo.Items.Clear()

        'populate the combo
        For Each gps In list
            combo.Items.Add(gps.Text)
            ' Each combo entry keeps its GPSItem in Tag. saveGPSDefault and updateGPSFormat read
            ' the ID and the format back from that Tag.
            combo.Items.Item(combo.Items.Count - 1).Tag = gps

            'check if the format is being reselected
            If nSelectID <> -1 AndAlso nSelectID = gps.ID Then
                ' A saved-ID match overwrites any default chosen earlier. Example: IDs 5, 7
                ' (default), 9 with nSelectID 9 gives index 1 after the second item, then index 2
                ' after the third.
                nSelectIndex = combo.Items.Count - 1
            ElseIf gps.Default Then
                'default to the GPS default
                If nSelectIndex = -1 Then nSelectIndex = combo.Items.Count - 1
            End If
        Next

        'select the last selection (or default)
        If nSelectIndex <> -1 Then
            combo.SelectedIndex = nSelectIndex
        Else
            ' When no saved ID matches and no item is a default, the first entry is selected.
            combo.SelectedIndex = 0
        End If
    End Sub

    Public Sub saveGPSDefault(ByVal Combo As C1.Win.C1Ribbon.RibbonComboBox, ByVal Coordinate As GPSHelper.Coordinates)
        '//GPS Format, Datum & Grid                                    
        Dim strKey As String = Coordinate.ToString & "_" & Combo.Items(0).Tag.GetType().Name
        If Combo.SelectedItem Is Nothing Then
            ' Stores -1 when nothing is selected. This is the same sentinel defaultGPSCombo uses
            ' for no saved choice, so the next populate falls back to the default item.
            SaveSetting(ApplicationTitle, "GPS", strKey, -1)
        Else
            SaveSetting(ApplicationTitle, "GPS", strKey, CType(Combo.SelectedItem.Tag, GPSItem).ID)
        End If

    End Sub

    Private Sub updateGPSFormat()
        ' With no format selected, both datum and grid stay enabled instead of guessing which one
        ' applies.
        If rbcFormatGPSFormat.SelectedItem Is Nothing Then
            rbcFormatGPSDatum.Enabled = True
            rbcFormatGPSGrid.Enabled = True
            Exit Sub
        End If

        Dim gpsFormat As GPSHelper.GPSFormats = CType(rbcFormatGPSFormat.SelectedItem.Tag, GPSFormatItem).GPSFormat
        Select Case gpsFormat
            ' Easting/northing output needs a grid but not a datum. Every other format needs a
            ' datum but not a grid, so exactly one of the two combos is enabled once a format is
            ' chosen.
            Case GPSHelper.GPSFormats.EastingNorthing
                rbcFormatGPSDatum.Enabled = False
                rbcFormatGPSGrid.Enabled = True

            Case Else
                rbcFormatGPSDatum.Enabled = True
                rbcFormatGPSGrid.Enabled = False
        End Select
    End Sub

    Private Sub rbcFormatGPSFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Saves the choice first, then enables or disables the datum and grid combos to match the
        ' new format.
        saveGPSDefault(rbcFormatGPSFormat, GPSHelper.Coordinates.System)
        updateGPSFormat()
    End Sub

    Private Sub rbcFormatGPSDatum_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        saveGPSDefault(rbcFormatGPSDatum, GPSHelper.Coordinates.System)
    End Sub

    Private Sub rbcFormatGPSGrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        saveGPSDefault(rbcFormatGPSGrid, GPSHelper.Coordinates.System)
    End Sub

    Private Sub rbbFormatDefaultGPSCoordinates_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'Grab the default GPS coordinates
        populateGPSCombo(rbcFormatGPSDatum, GPSHelper.getGPSDatumItems(), -1)
        ' Passing -1 ignores any saved choice, so each combo falls back to its default item or its
        ' first entry.
        populateGPSCombo(rbcFormatGPSGrid, GPSHelper.getGPSGridItems, -1)
        populateGPSCombo(rbcFormatGPSFormat, GPSHelper.getGPSFormatItems(), -1)

    End Sub

#End Region

#End Region

#Region " Tools Toolbar handlers "

    Private Sub rbbToolsDownloadBarcodes_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As frmDownloadBarcodes
        frm = New frmDownloadBarcodes()
        frm.Show()
    End Sub

    Private Sub rbbToolsBackupRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The No button is the default, so pressing Enter cancels instead of closing every open
        ' page.
        If MessageBox.Show("Backup and Restore will close all open pages, do you wish to continue?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            '//Close any child windows still open
            CloseChildWindows()

            '//Make sure all windows are closed!
            If My.Application.OpenForms.Count = m_nApplicationOpenFormsCount Then
                '//reset the connection pooling
                SqlClient.SqlConnection.ClearAllPools()

                '//Kill all the Application events
                Application.DoEvents()

                Dim bMForm As form_BackupRestore = Nothing
                Dim bRestore As Boolean = True
                ' Restore is offered only when neither the MultiUser nor the DisableRestore
                ' setting is "1".
                If System.Configuration.ConfigurationManager.AppSettings("MultiUser") = "1" Or System.Configuration.ConfigurationManager.AppSettings("DisableRestore") = "1" Then
                    bRestore = False
                End If
                '//Display the backup form to the user in restore mode
                bMForm = New SoilMate.form_BackupRestore(True, bRestore, True)
                ' An Abort result ends the process at once with End. Dispose and initUI are then
                ' never reached.
                If bMForm.ShowDialog() = System.Windows.Forms.DialogResult.Abort Then
                    '//Close the application
                    End
                End If
                ' initUI runs only after a normal close of the dialog, so the ribbon is rebuilt
                ' against whatever database is current afterwards.
                bMForm.Dispose()
                '//set up the UI
                initUI()
            Else
                MessageBox.Show("No all open pages were closed, please close open pages and try again." & vbNewLine & "Unable to invoke Backup and Restore!", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

    End Sub

    Private Sub rbbToolsUploadDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Follows the same confirm, close, count check, pool clear and modal dialog sequence as
        ' Backup and Restore. The constructor flag True selects upload here and False selects
        ' download in the next handler.
        If MessageBox.Show("Upload Database will close all open pages, do you wish to continue?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            '//Close any child windows still open
            CloseChildWindows()

            '//Make sure all windows are closed!
            If My.Application.OpenForms.Count = m_nApplicationOpenFormsCount Then
                SqlClient.SqlConnection.ClearAllPools()

                '//Kill any of the Application events
                Application.DoEvents()

                Dim bMFrom As SoilMate.form_UploadDownload = Nothing

                '//Display the upload form to the user
                bMFrom = New SoilMate.form_UploadDownload(True)
                If bMFrom.ShowDialog() = System.Windows.Forms.DialogResult.Abort Then
                    '//Close the application
                    End
                End If
                bMFrom.Dispose()

                '//Set up the UI
                initUI()
            Else
                MessageBox.Show("No all open pages were closed, please close open pages and try again." & vbNewLine & "Unable to invoke Upload and Download!", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub rbbToolsDownloadDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Mirrors the upload handler. The only difference is that form_UploadDownload is
        ' constructed with False.
        If MessageBox.Show("Download Database will close all open pages, do you wish to continue?", ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            '//Close any child windows still open
            CloseChildWindows()

            '//Make sure all windows are closed!
            If My.Application.OpenForms.Count = m_nApplicationOpenFormsCount Then
                SqlClient.SqlConnection.ClearAllPools()

                '//Kill any of the Application events
                Application.DoEvents()

                Dim bMFrom As SoilMate.form_UploadDownload = Nothing

                '//Display the download form to the user
                bMFrom = New SoilMate.form_UploadDownload(False)
                If bMFrom.ShowDialog() = System.Windows.Forms.DialogResult.Abort Then
                    '//Close the application
                    End
                End If
                bMFrom.Dispose()

                '//Set up the UI
                initUI()
            Else
                MessageBox.Show("No all open pages were closed, please close open pages and try again." & vbNewLine & "Unable to invoke Upload and Download!", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub rbbToolsChangePassword_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oAdviser As New SoilMate.Data.Adviser
        Dim nReturn As System.Windows.Forms.DialogResult

        '//Load the current advisers details and change password
        If oAdviser.loadDetail(SoilMate.Data.EditModes.Edit, g_currentUserAdviserID) = False Then
            MsgBox("Error loading adviser details." & vbNewLine & "Error: " & oAdviser.LastError)
        Else

            With New frmNewLogon(frmNewLogon.loadModes.ChangePassword, oAdviser.LoginName, oAdviser.Password)
                '//Update the password
                nReturn = .ShowDialog()
                ' The dialog's password is copied back even when the dialog is cancelled. It is
                ' only persisted when the result is OK.
                oAdviser.Password = .password
                .Dispose()

                '//Save the changes
                If nReturn = System.Windows.Forms.DialogResult.OK Then
                    ' updateDetail is given Nothing as its argument. On failure the adviser's
                    ' LastError is shown and nothing else is retried.
                    If oAdviser.updateDetail(Nothing) = False Then
                        MsgBox("Unable to update the adviser licence details" & vbNewLine & "Error: " & oAdviser.LastError)
                        Exit Sub
                    End If
                End If
            End With

        End If
    End Sub

    Private Sub rbbToolsUpdateLicence_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As frmAbout

        frm = New frmAbout()
        frm.Show()
    End Sub

#Region " Live Update "
    Private Sub rbbToolsLiveUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Shown modally and disposed right after it closes, so no reference to it survives the
        ' handler.
        Dim frmUpdate As New frmLiveUpdate
        frmUpdate.ShowDialog()
        frmUpdate.Dispose()
        frmUpdate = Nothing
    End Sub

    Private Sub rbbToolsWebImport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oWebUpdate As New SoilMate.WebUpdate.WebUpdateUtil
        oWebUpdate.webImport()
        oWebUpdate = Nothing
    End Sub

    Private Sub rbbToolsGetAppComments_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim parameter(0) As SqlClient.SqlParameter
        ' Both comment commands run their stored procedure for the signed-in adviser only. The
        ' completion message appears once executeSP returns, without checking its result.
        parameter(0) = New SqlClient.SqlParameter("@AdviserID", g_currentUserAdviserID)
        m_dataUtil.executeSP("sp_ApplicationComment_DefaultComments", parameter, Nothing)
        MsgBox("Get Application comments completed.", MsgBoxStyle.Information, "Application Comments")
    End Sub

    Private Sub rbbToolsGetTimingComments_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim parameter(0) As SqlClient.SqlParameter
        parameter(0) = New SqlClient.SqlParameter("@AdviserID", g_currentUserAdviserID)
        m_dataUtil.executeSP("sp_TimingComment_DefaultComments", parameter, Nothing)
        MsgBox("Get timing comments completed.", MsgBoxStyle.Information, "Timing Comments")
    End Sub

#End Region

    Private Sub rbcToolsUseWebServiceForBarcode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Copies the checkbox state into a global each time it toggles, so the barcode code reads
        ' the current choice rather than the ribbon control.
        g_UseWebService = rbcToolsUseWebServiceForBarcode.Checked
    End Sub

    Private Sub rbcToolsMaximiseRecommendationScreen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If rbcToolsMaximiseRecommendationScreen.Checked Then
            ' Stores a window state instead of a flag, so the recommendation form can apply it
            ' directly when it opens.
            g_maxRecommendationForm = System.Windows.Forms.FormWindowState.Maximized
        Else
            g_maxRecommendationForm = System.Windows.Forms.FormWindowState.Normal
        End If
    End Sub

#Region "Database handlers"
    Private Sub rbbDatabaseUpdater_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As New SoilMate.form_MultiDBUpdate

        frm.Show()
    End Sub

#End Region

#Region "SoilMate Web Service from version 4 "

    ''' <summary>Gets the date last uploaded to the webservice</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getLastUpload() As Nullable(Of Date)
        ' The key is a fixed prefix followed by the adviser ID, so each adviser on the machine
        ' keeps a separate upload timestamp. For example, adviser 42 gets the prefix plus "42".
        Dim strKey As String = ""
        '//Get the related key
        strKey = "CornerPost_LastUpload" & g_currentUserLicenceDetail.licenceAdviser.adviserID.ToString()

        '//Get the date from the save area
        getLastUpload = CDate("01-Jan-1970")
        Try
            getLastUpload = CDate(GetSetting(ApplicationTitle, "System", strKey, "01-Jan-1970"))
        Catch ex As Exception
            getLastUpload = CDate("01-Jan-1970")
        End Try
    End Function

    ''' <summary>Saves the date and time of the last update to CornerPost</summary>
    ''' <remarks></remarks>
    Private Sub setLastUpload()
        ' Builds the same per-adviser key as getLastUpload, so the value written here is the one
        ' read back on the next upload.
        Dim strKey As String = ""
        '//Get the related key
        strKey = "CornerPost_LastUpload" & g_currentUserLicenceDetail.licenceAdviser.adviserID.ToString()

        '//Save the date to the save area
        Try
            ' Stores UTC time. Any failure to save is ignored, which leaves the previous timestamp
            ' in place.
            SaveSetting(ApplicationTitle, "System", strKey, Date.UtcNow)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>Perform the upload of data to CornerPost</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rbbToolsUploadToCentralDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MsgBox("Proceed to upload your data to CornerPost?" & vbNewLine & "This process could take a few minutes.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "CornerPost") = MsgBoxResult.Yes Then
            ' Everything from here to the status message is inside the Try, so a failure anywhere
            ' skips setLastUpload. The next run then resends the same range.
            Me.Cursor = Cursors.WaitCursor
            Try
                Dim oSoilMateService As New SoilMate.SoilMateService.SoilMateService
                oSoilMateService.Url = My.Settings.SoilMate_SoilMateService_SoilMateService

                '//Get the last upload date
                Dim dLastUpload As Nullable(Of Date) = getLastUpload()
                If dLastUpload Is Nothing Then
                    ' Fallback start date used if no last-upload date is available.
                    dLastUpload = CDate("01-Jan-2000 12:00 AM")
                End If
                '//Produce a data file based on the last upload date
                Dim refUpdate As New ReferenceUpdate.ReferenceUpdate

                ' GenerateDataForCentralDB produces a byte payload covering data since
                ' dLastUpload. When it returns Nothing, nothing is sent, no deletions are replayed
                ' and strManifest stays empty.
                Dim ret As Byte() = refUpdate.GenerateDataForCentralDB(g_connectionString, dLastUpload.Value)
                Dim strManifest As String = ""
                '//Upload the data to the webservice
                If ret IsNot Nothing Then
                    ' The payload is named from the adviser's email plus ".zip". The returned
                    ' manifest text is shown in the status message.
                    strManifest = oSoilMateService.PushSMDesktopData(ret, g_currentUserLicenceDetail.licenceAdviser.email & ".zip")
                    ' Deletion files are sent only after a successful data push. A push exception
                    ' skips them.
                    pushDeletedData()
                End If
                Me.Cursor = Cursors.Default

                ' Reached even when no payload was generated, so the timestamp moves forward
                ' whenever no exception occurred.
                setLastUpload()

                MsgBox("Upload to CornerPost Status :" & strManifest, MsgBoxStyle.Information, "Upload")

            Catch ex As Exception
                MsgBox("An error occured trying to upload data to CornerPost." & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Upload")
            End Try
            ' Resets the cursor a second time so the exception path does not leave the wait cursor
            ' showing.
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>Manage any deleted data prior to uploading</summary>
    ''' <remarks></remarks>
    Private Sub pushDeletedData()
        '//Any data that has to be purged before uploading to the central database has been saved in the DeletedData folder
        '//Go through each file and process it
        '//resends whole file, reads filename and sends appropriate message
        Dim dataFolder As String = ""
        Dim strContents As String = ""
        ' Concatenated with no separator, so g_appPath must already end with one.
        dataFolder = g_appPath & "DeletedData"
        If IO.Directory.Exists(dataFolder) = False Then
            ' A missing folder is created, and nothing is sent on this call because there is
            ' nothing queued.
            IO.Directory.CreateDirectory(dataFolder)
        Else
            Dim sTmp As String = ""
            Dim dirInfo As New IO.DirectoryInfo(dataFolder)

            Dim oSoilMateService As New SoilMate.SoilMateService.SoilMateService
            oSoilMateService.Url = My.Settings.SoilMate_SoilMateService_SoilMateService

            If dirInfo.GetFileSystemInfos.Length > 0 Then
                Dim fsInfo As IO.FileSystemInfo
                Dim strFilename As String = ""

                '//sequence is important
                For Each fsInfo In dirInfo.GetFileSystemInfos
                    Try
                        strFilename = fsInfo.Name
                        ' Each entry's whole content is read and sent as one call, using the
                        ' adviser's email to identify the sender.
                        Dim sEntireFileName As String = dataFolder & "\" & strFilename
                        '//Grab file details (name, content)
                        strContents = SoilMate.Data.DataUtil.GetFileContents(sEntireFileName, "")

                        '//call delete service
                        oSoilMateService.pushSoilMateSamplerData(strContents, g_currentUserLicenceDetail.licenceAdviser.email)
                        '//delete file when done
                        IO.File.Delete(dataFolder & "\" & strFilename)
                    Catch exFS As Exception
                        ' Failures are reported one file at a time and the loop continues, so one
                        ' bad file does not block the rest.
                        MsgBox("Failed to synchronise deleted data to CornerPost (" & strFilename & ") : " & exFS.Message, MsgBoxStyle.Critical, "CornerPost")
                    End Try
                Next
            End If
        End If
    End Sub


    ''' <summary>Perform the download of data from CornerPost</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rbbToolsDownloadToCentralDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '//Get all the files required and import
        Dim frm As New frmDownloadFromCentralDB
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub rbbToolsOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As New frmListSoilMateDBs
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

#End Region

#End Region

#Region " Adviser Report bitmaps handlers "

    Private Function loadImageFromFile(ByVal strFilename As String) As Image
        If IO.File.Exists(strFilename) Then
            ' Image.FromFile keeps the file locked until the image is disposed. Callers that load
            ' here must dispose the result.
            Return Image.FromFile(strFilename)
        Else
            ' A missing file gives Nothing instead of an exception, and loadAdviserBitmaps then
            ' shows the placeholder.
            Return Nothing
        End If
    End Function

    Private Sub loadAdviserBitmaps(ByVal nIndex As Integer)
        '//try to populate the bitmap from the local file
        Dim img As Image = loadImageFromFile(getAdviserBitmapFilename(nIndex))

        ' A missing or zero-sized image falls through to the placeholder. nIndex is 1-based and
        ' maps to gallery item nIndex - 1.
        If img IsNot Nothing AndAlso img.Width > 0 AndAlso img.Height > 0 Then
            Try
                With rbgAdviserGraphics.Items(nIndex - 1)
                    ' The ribbon keeps the 48 and 16 pixel thumbnails, which are new images, so
                    ' the source can be disposed below and its file lock released. The tooltip
                    ' shows the source size, for example 640x480.
                    .LargeImage = img.GetThumbnailImage(48, 48, Nothing, Nothing)
                    .SmallImage = img.GetThumbnailImage(16, 16, Nothing, Nothing)
                    .ToolTip = CStr(img.Width) & "x" & CStr(img.Height)
                End With
                img.Dispose()
            Catch ex As Exception
            End Try
        Else
            clearAdviserBitmap(rbgAdviserGraphics.Items(nIndex - 1))
        End If

    End Sub

    Private Sub clearAdviserBitmap(ByVal rbbDealerBitmap As C1.Win.C1Ribbon.RibbonItem)
        With rbbDealerBitmap
            ' Copies the images and tooltip from the m_rbbReportsDealerBitmapNone item, so an
            ' empty slot looks like the placeholder.
            .LargeImage = m_rbbReportsDealerBitmapNone.LargeImage
            .SmallImage = m_rbbReportsDealerBitmapNone.SmallImage
            .ToolTip = m_rbbReportsDealerBitmapNone.ToolTip
        End With

    End Sub

    Private Sub rbbReportsDealerBitmap1Clear_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The clicked clear button's Parent is the gallery slot to reset. The slot's stored file
        ' is then deleted so the image does not return on the next load.
        clearAdviserBitmap(CType(sender, C1.Win.C1Ribbon.RibbonButton).Parent)
        Dim strFilename As String = getAdviserBitmapFilename(1)

        SoilMate.Data.DataUtil.DeleteFile(strFilename)
    End Sub

    Private Sub rbbReportsDealerBitmap2Clear_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        clearAdviserBitmap(CType(sender, C1.Win.C1Ribbon.RibbonButton).Parent)
        Dim strFilename As String = getAdviserBitmapFilename(2)
        SoilMate.Data.DataUtil.DeleteFile(strFilename)
    End Sub

    Private Sub rbbReportsDealerBitmap3Clear_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        clearAdviserBitmap(CType(sender, C1.Win.C1Ribbon.RibbonButton).Parent)
        Dim strFilename As String = getAdviserBitmapFilename(3)
        SoilMate.Data.DataUtil.DeleteFile(strFilename)
    End Sub

    ''' <summary>
    ''' nIndex selects slot 1 to 3. It is used both for the gallery item at nIndex - 1 and for the
    ''' slot's fixed filename.
    ''' </summary>
    Private Sub selectAdviserBitmap(ByVal nIndex As Integer)
        Dim dlg As OpenFileDialog
        Dim nReturn As DialogResult
        Dim selectedFileName As String

        dlg = New OpenFileDialog
        With dlg
            .Multiselect = False
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".bmp"
            .Filter = "Bitmap files (*.bmp)|*.bmp"
            .FilterIndex = 1
            ' The starting folder is remembered per primary enterprise ID and defaults to the
            ' user's Personal folder the first time.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "AdviserBitmapPath" & g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID, Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            .FileName = ""
            .RestoreDirectory = True
            .ShowReadOnly = False
            .ShowHelp = False
            .Title = "Adviser Bitmap File Selection"

            nReturn = .ShowDialog()
            selectedFileName = .FileName
            .Dispose()
        End With

        If nReturn = Windows.Forms.DialogResult.OK Then
            Try
                ' Constructing a Bitmap checks that the file really decodes as an image. It is
                ' disposed at once so the source file is not left locked.
                Dim test As New Bitmap(selectedFileName)
                test.Dispose()
            Catch ex As Exception
                MsgBox("Invalid bitmap file - " & ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End Try

            '//Save the directory the file is stored in
            SaveSetting(ApplicationTitle, "System", "AdviserBitmapPath" & g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID, IO.Path.GetDirectoryName(selectedFileName))


            Dim filename As String = getAdviserBitmapFilename(nIndex)
            '//Release the resource
            clearAdviserBitmap(rbgAdviserGraphics.Items(nIndex - 1))
            GC.Collect()

            '//check if file already exists and delete
            SoilMate.Data.DataUtil.DeleteFile(filename)

            '//Load the image
            Try
                ' Copies into the slot's fixed filename, which was deleted above, so the copy does
                ' not fail because a file already exists.
                System.IO.File.Copy(selectedFileName, filename)
            Catch ex As Exception
                MsgBox("Unable to copy adviser bitmap file." & vbNewLine & "Error: " & ex.Message, MsgBoxStyle.Exclamation)
            End Try

            '//Load the bitmap
            loadAdviserBitmaps(nIndex)
        End If

    End Sub

    Private Sub rbbReportsDealerBitmap1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        selectAdviserBitmap(1)
    End Sub
    Private Sub rbbReportsDealerBitmap2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        selectAdviserBitmap(2)
    End Sub
    Private Sub rbbReportsDealerBitmap3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        selectAdviserBitmap(3)
    End Sub

#End Region


#Region " Left Menu - Reports "

    Private Sub rbbReportsPrintBatchRecommendation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmBatchRec As New frmBatchRecommendationPrint

        ' Modal, then disposed. The same show-dispose-release pattern is used by the other dialogs
        ' in this menu.
        frmBatchRec.ShowDialog()
        frmBatchRec.Dispose()
        frmBatchRec = Nothing

    End Sub


    Private Sub rbbReportsFertilizerSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Both report calls pass -1 for every argument. What -1 selects is decided inside
        ' modReportUtils.
        Call modReportUtils.ReportFertilizerSummary(-1, -1)
    End Sub

    Private Sub rbbReportsPaddockPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ReportPaddockPlan(-1)
    End Sub

    Private Sub rbbReportsRecommendationLabTestCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As form_RecommendationLabTestCount

        frm = New form_RecommendationLabTestCount()
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

#End Region

#Region " Left Menu - Data Merge "

    Private Sub rbbDataMergeExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New frmSoilMateMergeExport

        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub rbbDataMergeImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oMergeUtil As New SoilMate.Merge.MergeUtil

        ' Hands this ribbon form to MergeUtil, which runs the whole import; this handler does
        ' nothing before or after the call.
        oMergeUtil.loadMergeImport(Me)
    End Sub

#End Region

End Class
