Imports System.Xml
Imports SoilMate.SoilMateWeb
Imports SoilMate.Data
Imports C1.C1Zip
Imports System.IO

Public Class frmAbout
    ''' <summary>
    ''' The icon is assigned after InitializeComponent, so it replaces any icon set by the designer
    ''' code.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.SoilMate

    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim myAsm As System.Reflection.Assembly

        ' Mono takes the caption that Text adds after ControlBox = False out of the designed client
        ' area, cutting off the Close button; .NET keeps the designed client size.
        Me.ClientSize = New Size(Me.ClientSize.Width, Me.pnlLogon.Bottom + 12)

        ' Any exception in the steps below is swallowed and only resets the cursor, so a failure
        ' part-way leaves the remaining labels and the update link as designed.
        Try
            ' The splash image is loaded first so the picture is in place before the captions are
            ' chosen.
            loadSplash()

            myAsm = System.Reflection.Assembly.GetExecutingAssembly()

            Dim asmDesc As System.Reflection.AssemblyDescriptionAttribute = CType(Attribute.GetCustomAttribute(myAsm, GetType(System.Reflection.AssemblyDescriptionAttribute)), System.Reflection.AssemblyDescriptionAttribute)
            Dim asmCopy As System.Reflection.AssemblyCopyrightAttribute = CType(Attribute.GetCustomAttribute(myAsm, GetType(System.Reflection.AssemblyCopyrightAttribute)), System.Reflection.AssemblyCopyrightAttribute)

            Dim objDBVersion As New DBVersion
            ' The version row identified by 1 supplies both update timestamps shown in the labels
            ' below.
            objDBVersion.loadDetail(EditModes.Edit, 1)

            lblProductCopyright.Text = asmCopy.Copyright.ToString
            lblLastScriptUpdate.Text = objDBVersion.LastUpdateScript
            lblLastReferenceUpdate.Text = objDBVersion.LastUpdateReferenceData

            ' This reads back the key that btnRegister_Click saves with SaveSetting; the
            ' registered panel appears only when a key is stored and the global licence detail is
            ' loaded, otherwise the entry panel is shown.
            Dim strProductKey As String = GetSetting(Application.ProductName, "System", "SoilMateProductKey", "")
            If strProductKey <> "" Then
                If Not g_currentUserLicenceDetail Is Nothing Then
                    txtProductKey.Text = strProductKey
                    txtEmail.Text = g_currentUserLicenceDetail.licenceAdviser.email
                    showRegisteredLicense(True)
                Else
                    showRegisteredLicense(False)
                End If
            Else
                showRegisteredLicense(False)
            End If

            ' The presence of splash.bmp in the startup folder selects between two caption
            ' branches; with the file, the licence flags pick one of three captions and a fixed
            ' description.
            If File.Exists(Application.StartupPath + "\splash.bmp") Then
                If g_currentUserLicenceDetail.ShowLabMate Then
                    Me.Text = "About LabMate"
                    lblProductName.Text = "LabMate " + Application.ProductVersion
                Else
                    If g_currentUserLicenceDetail.ShowLabMatePlus Then
                        Me.Text = "About LabMatePlus"
                        lblProductName.Text = "LabMatePlus " + Application.ProductVersion
                    Else
                        Me.Text = "About SoilMate"
                        lblProductName.Text = "SoilMate " + Application.ProductVersion
                    End If
                End If
                lblProductDescription.Text = "Farm Nutrient and Soil Health management software"
            Else
                ' Without the splash file and without a loaded licence detail, the caption and
                ' labels keep their designer values.
                If Not g_currentUserLicenceDetail Is Nothing Then
                    If g_currentUserLicenceDetail.ShowLabMate Then
                        Me.Text = "About LabMatePlus"
                        lblProductName.Text = "LabMatePlus " + Application.ProductVersion
                        lblProductDescription.Text = "Farm Nutrient and Soil Health management software"
                    Else
                        If g_currentUserLicenceDetail.ShowLabMatePlus Then
                            Me.Text = "About LabMate"
                            lblProductName.Text = "LabMate " + Application.ProductVersion
                            lblProductDescription.Text = "Farm Nutrient and Soil Health management software"
                        Else
                            Me.Text = "About SoilMate"
                            lblProductName.Text = ApplicationTitle() + " " + Application.ProductVersion
                            lblProductDescription.Text = asmDesc.Description.ToString
                        End If
                    End If
                End If
            End If

            lnkUpdateRefData.Visible = True

        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only for an authenticated user in the Administrators role; an unauthenticated
    ''' user returns False without a role check.
    ''' </summary>
    Public Function isAdministrator() As Boolean
        If My.User.IsAuthenticated Then
            If My.User.IsInRole("Administrators") Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Switches between the key-entry group (GroupBox1) and the registered-details group
    ''' (GroupBox2), moving the latter to a fixed position with a white background. The registered
    ''' panel copies its key from txtProductKey, so callers must fill that text box before passing
    ''' True.
    ''' </summary>
    Private Sub showRegisteredLicense(ByVal ShowLicense As Boolean)
        If ShowLicense Then
            GroupBox1.Visible = False
            GroupBox2.Visible = True
            GroupBox2.Location = New Point(9, 198)
            GroupBox2.BackColor = Color.White
            lblRegisteredName.Text = g_currentUserAdviserName
            lblProductKey.Text = txtProductKey.Text
        Else
            GroupBox1.Visible = True
            GroupBox2.Visible = False
            ' Focus places the cursor in the key box so the user can type straight away.
            txtProductKey.Focus()
        End If
    End Sub

    Private Sub lnkNutrientMS_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNutrientMS.LinkClicked
        Dim strURL As String

        lnkNutrientMS.LinkVisited = True
        ' The scheme is prefixed to the label text, so the label must hold an address without one.
        strURL = "http://" + lnkNutrientMS.Text
        ProcessStart(strURL)

    End Sub

    Private Sub lnkMailTo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMailTo.LinkClicked
        Dim strURL As String

        lnkMailTo.LinkVisited = True
        ' Any exception from ProcessStart is caught and shown as a warning naming the address,
        ' rather than ending the handler.
        strURL = "mailto:" + lnkMailTo.Text
        Try
            ProcessStart(strURL)
        Catch ex As Exception
            MessageBox.Show("Unable to send email to " + lnkMailTo.Text, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub btnRemoteSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoteSupport.Click
        ' Launches the remote-support executable from a fixed absolute path and then closes this
        ' dialog.
        ProcessStart("C:\SoilMate\BELRELIOSupport.exe")
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Returns to the key-entry panel so a different key can be entered.
        showRegisteredLicense(False)
    End Sub

    ''' <summary>
    ''' Registration calls CheckLicence and then VerifyLicense, each first with the code 42 and,
    ''' when that does not succeed, with 57; only the byte array returned by VerifyLicense decides
    ''' whether registration goes on.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Me.Cursor = Cursors.WaitCursor

        ' The service URL comes from application settings and the proxy from SM_Proxy, so the
        ' calls follow the configured network setup.
        Dim objWebService As New VerifyLicense.Service1
        objWebService.Url = My.Settings.SoilMate_VerifyLicense_Service1
        objWebService.Proxy = SM_Proxy.GetServiceProxy

        Dim myLicenceUtil As New Licence.LicenceUtil
        Dim appHIDKey As String = myLicenceUtil.getMachineKey()
        ' A null machine key stops registration before any service call is made.
        If appHIDKey Is Nothing Then
            MsgBox("Failed to call bpsadmin2.dll" + vbCrLf + "Registration failed.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim strResult As String = ""
        strResult = objWebService.CheckLicence(txtEmail.Text, 42, txtProductKey.Text(), appHIDKey)
        ' The reply is compared case-insensitively; any other reply, including an error text,
        ' leads to the second attempt with 57.
        If strResult.ToLower() <> "unlock key saved." Then
            strResult = objWebService.CheckLicence(txtEmail.Text, 57, txtProductKey.Text(), appHIDKey)
        End If

        Dim x() As Byte
        Try
            ' A thrown exception and a Nothing result both lead to an attempt with 57; if the
            ' attempt in the Catch also returns Nothing, the check below calls it once more with
            ' the same arguments.
            x = objWebService.VerifyLicense(txtEmail.Text, 42, txtProductKey.Text(), appHIDKey)
        Catch ex As Exception
            x = objWebService.VerifyLicense(txtEmail.Text, 57, txtProductKey.Text(), appHIDKey)
        End Try
        If x Is Nothing Then
            x = objWebService.VerifyLicense(txtEmail.Text, 57, txtProductKey.Text(), appHIDKey)
        End If

        Me.Cursor = Cursors.Default

        If Not x Is Nothing Then
            ' getLicenceDetail turns the raw licence bytes into the detail object that the
            ' agreement dialog shows.
            Dim ld As SoilMateWeb.LicenceDetail = myLicenceUtil.getLicenceDetail(x)

            'Display licence agreement
            Dim frmLicence As New frmLicenceAgreement(ld)
            Dim result As DialogResult = frmLicence.ShowDialog()
            frmLicence.Dispose()
            ' Declining the agreement leaves the stored key, the machine-key file and the licence
            ' file untouched.
            If result <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            Else
                'save the user settings
                SaveSetting(Application.ProductName, "System", "SoilMateProductKey", txtProductKey.Text)

                'backup the existing App.HID file and write a new one
                If File.Exists(g_appPath + "BELRELIOApp.HID") Then
                    ' The existing machine-key file is renamed with a timestamp suffix rather than
                    ' overwritten, so earlier files stay on disk.
                    File.Move(g_appPath + "BELRELIOApp.HID", g_appPath + "BELRELIOApp_" + Format(Now, "ddmmyyhhmmss") + ".HID")
                End If
                ' When writing the encrypted machine key fails, the licence file is not written,
                ' no message is shown and the form stays open.
                If myLicenceUtil.WriteEncryptedMachineKey(g_appPath + "BELRELIOApp.HID", txtProductKey.Text, appHIDKey) = True Then

                    'write license as file and read as v5
                    Dim compFile As System.IO.FileStream
                    ' The licence file name uses the first four characters of the product key,
                    ' e.g. key ABCD-1234 gives a name ending in _ABCD.lic; a key shorter than four
                    ' characters makes Substring throw.
                    Dim flName As String = g_appPath + "SoilMate_" + txtProductKey.Text.ToString().Substring(0, 4) + ".lic"
                    compFile = System.IO.File.Create(flName)
                    ' The service bytes are written unchanged, and SaveLicenceV5 then reads that
                    ' file back to store the licence.
                    compFile.Write(x, 0, x.Length)
                    compFile.Close()
                    'Licence key retrieved
                    If myLicenceUtil.SaveLicenceV5(flName) = False Then
                        MessageBox.Show("Unable to save license details.", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Me.Close()
                    Else
                        'send user details to central database
                        Try
                            ' A failed upload must not undo a completed registration, so its
                            ' errors are ignored here as well as inside uploadToCP.
                            uploadToCP(txtEmail.Text())
                        Catch ExS As Exception
                            'ignore any errors and continue
                        End Try
                        Me.Hide()
                    End If
                End If
            End If
        Else
            MessageBox.Show("Registration failed.  Please check email and product key details.", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Builds a data package from the local database with GenerateDataForCentralDB, passing a fixed
    ''' last-update date, and pushes it to the central service under the e-mail address plus .zip.
    ''' Nothing is sent when the package is Nothing, and all errors are ignored.
    ''' </summary>
    Private Sub uploadToCP(ByVal emailAddr As String)
        Dim objWebService As SoilMateService.SoilMateService
        Dim bdat() As Byte
        Me.Cursor = Cursors.WaitCursor
        Try
            objWebService = New SoilMateService.SoilMateService
            objWebService.Url = My.Settings.SoilMate_SoilMateService_SoilMateService

            Dim udtLastUpdate As Date?
            udtLastUpdate = #1/1/2000#

            Dim objUpdate As New ReferenceUpdate.ReferenceUpdate
            bdat = objUpdate.GenerateDataForCentralDB(g_connectionString, udtLastUpdate)
            Dim strResult As String = ""
            If Not bdat Is Nothing Then
                strResult = objWebService.PushSMDesktopData(bdat, emailAddr + ".zip")
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            'ignore
        End Try
        ' The cursor is reset after the Try block as well, so the failure path also restores it.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub lblProductKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblProductKey.Click

    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click

    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click

    End Sub
    Private Sub lblRegisteredName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRegisteredName.Click

    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    ''' <summary>
    ''' Loads splash.bmp, stretched to fit, only when g_lastLoginLabMate is set and the file exists;
    ''' Image.FromFile keeps the file locked while the image is in use.
    ''' </summary>
    Private Sub loadSplash()
        Dim strSplash As String = Application.StartupPath + "\splash.bmp"
        If g_lastLoginLabMate And File.Exists(strSplash) Then
            With PictureBox1
                .Image = System.Drawing.Image.FromFile(strSplash)
                .SizeMode = PictureBoxSizeMode.StretchImage
            End With
        End If
    End Sub
    ''' <summary>
    ''' Fetches a fresh licence in Add mode; on success it replaces the global licence detail and
    ''' sets DialogResult to OK, which closes the dialog when it was shown modally. On failure the
    ''' utility's lastError is shown and the global detail is unchanged.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim newLicenceDetail As SoilMateWeb.LicenceDetail
        Dim myLicenceUtil As New Licence.LicenceUtil
        newLicenceDetail = myLicenceUtil.getLicence(Licence.getLicenceModes.Add, 0)
        If newLicenceDetail Is Nothing Then
            MsgBox("Error loading new licence details" + vbCrLf + "Error: " + myLicenceUtil.lastError)
            Exit Sub
        Else
            g_currentUserLicenceDetail = newLicenceDetail
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Runs the automatic web import and then a full live update staged in the Documents folder;
    ''' the trailing backslash is needed because doLiveUpdate joins paths by plain concatenation.
    ''' </summary>
    Private Sub lnkUpdateRefData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkUpdateRefData.Click
        Dim upd As New WebUpdate.WebUpdateUtil
        upd.UpdateSplash = False
        upd.webImportAuto()
        upd = Nothing
        doLiveUpdate(True, Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\")
    End Sub
    ''' <summary>
    ''' Downloads reference data as one zip, saves it under targetPath (g_appPath when empty), and
    ''' imports the contained XML table by table. Any exception outside the per-table import is
    ''' swallowed and only resets the cursor.
    ''' </summary>
    Private Sub doLiveUpdate(ByVal _bFullUpdate As Boolean, Optional ByVal targetPath As String = "")
        Dim udt As WebUpdate.WebUpdateUtil
        Dim ruDat As ReferenceUpdate.ReferenceUpdate
        Dim bData() As Byte

        Dim dtTables As List(Of String)
        Dim objVersion As DBVersion
        Dim strLogFile As String
        Dim strMsg As String
        Dim strOldPath As String
        Dim strExportFile As String

        Try
            pbrStatus.Visible = True
            Me.Cursor = Cursors.WaitCursor

            udt = New WebUpdate.WebUpdateUtil
            ruDat = New ReferenceUpdate.ReferenceUpdate

            'Set the FullUpdate flag
            udt.FullUpdate = _bFullUpdate

            'Load table list
            dtTables = New List(Of String)
            ' The order of this list drives the import loop below.
            dtTables = ruDat.getReferenceTablesList

            'Call new web service
            updateStatus(1, "Retrieving Reference data")
            ' DoEvents lets the form repaint the status before the blocking service calls.
            Application.DoEvents()

            'Get any records that need to be deleted first
            udt.ProcessDeletedData()
            ' When getTableData yields Nothing, the extract-and-import block is skipped, but the
            ' version row is still stamped with the current time below.
            bData = udt.getTableData

            If targetPath = "" Then
                targetPath = g_appPath
            End If

            If Not bData Is Nothing Then
                'Save this zip file to the executing path
                strExportFile = g_appPath & "SoilMateExport.zip"

                If targetPath <> "" Then
                    strExportFile = targetPath & "SoilMateExport.zip"
                End If
                If File.Exists(strExportFile) Then
                    ' An existing export zip is renamed with a ddMMyyHHmmss suffix so the new
                    ' download does not collide with it.
                    strOldPath = targetPath & "SoilMateExport_" & Format(Now, "ddMMyyHHmmss") & ".zip"
                    File.Move(strExportFile, strOldPath)
                End If
                Dim compFile As System.IO.FileStream
                compFile = System.IO.File.Create(strExportFile)
                compFile.Write(bData, 0, bData.Length)
                compFile.Close()

                'Extract the archive file
                Dim cpZipFile As C1.C1Zip.C1ZipFile

                Dim xmlSchema As String = ""
                Dim xmlData As String = ""
                Dim data As DataSet = New DataSet
                cpZipFile = New C1.C1Zip.C1ZipFile(strExportFile)

                'We need to import in the correct order to ensure relationships are maintained

                Dim currItem As Integer = 0
                For Each tableName As String In dtTables
                    currItem += 1
                    ' Each table maps to two entry names, e.g. tableName Soil gives
                    ' V3_Soil_Schema.xml and V3_Soil_Data.xml; only the schema entry is checked,
                    ' and the data entry is extracted alongside it.
                    xmlSchema = "V3_" & tableName & "_Schema.xml"
                    xmlData = "V3_" & tableName & "_Data.xml"

                    ' Progress is the 1-based position over the table count as a percentage, e.g.
                    ' the 3rd of 8 tables gives 37.5, which converts to 38 for the Integer
                    ' parameter.
                    updateStatus(currItem / dtTables.Count * 100, "Updating " & tableName & "...")
                    Application.DoEvents()

                    'Remove any previous versions of these files
                    File.Delete(targetPath & xmlSchema)
                    ' Deleting first clears leftovers from a previous run so Extract writes fresh
                    ' copies; File.Delete does not throw when the file is missing.
                    File.Delete(targetPath & xmlData)

                    ' A new DataSet for each table keeps one table's schema from mixing with the
                    ' next.
                    data = New DataSet
                    'Check to see if the entry exists
                    If cpZipFile.Entries.Contains(xmlSchema) Then
                        'Extract the files
                        cpZipFile.Entries.Extract(xmlSchema, targetPath & xmlSchema)
                        cpZipFile.Entries.Extract(xmlData, targetPath & xmlData)

                        'Load the schema and data
                        data.ReadXmlSchema(targetPath & xmlSchema)
                        ' The schema is read before the data, so column types come from the schema
                        ' rather than being inferred by ReadXml.
                        data.ReadXml(targetPath & xmlData)

                        'Import this data into the database
                        Try
                            ' A failed import of one table is swallowed so the remaining tables
                            ' still load; the final message depends only on udt.LastError.
                            udt.importTableData(data, True, False, Nothing)
                        Catch ex As Exception

                        End Try

                        'Tidy up
                        File.Delete(targetPath & xmlSchema)
                        File.Delete(targetPath & xmlData)
                    End If
                Next
                'Delete the archive file
                File.Delete(strExportFile)
            End If

            'Update the DBVersion table
            objVersion = New DBVersion
            objVersion.loadDetail(EditModes.Edit, 1)
            ' The reference-data timestamp is set to the current time whether or not any table was
            ' imported.
            objVersion.LastUpdateReferenceData = Now()

            strLogFile = ""
            Try
                ' The log is a daily file in My Documents named with yyyyMMdd, falling back to
                ' targetPath when that folder cannot be resolved.
                strLogFile = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\RefDataLog_" + Format(Now(), "yyyyMMdd") & ".log"
            Catch ex As Exception
                strLogFile = targetPath & "RefDataLog_" & Format(Now(), "yyyyMMdd") & ".log"
            End Try

            ' A failed version update is logged only when it left a LastError message, and it does
            ' not change the final message.
            If Not objVersion.updateDetail(Nothing) Then
                If objVersion.LastError <> "" Then
                    DataUtil.writeToLog(strLogFile, Format(Now(), "yyyy-MM-dd HH:mm:ss") & " - " & objVersion.LastError & vbCrLf)
                End If
            End If

            updateStatus(100, "Live Update Complete.")

            strMsg = ""
            ' A non-empty udt.LastError still reports completion, but the message points to the
            ' log, where the error is appended.
            If udt.LastError <> "" Then
                'Write msg to log file
                strMsg = "Reference data update completed.  To check the details," & _
                         "  please see the log file " & strLogFile & "."
                DataUtil.writeToLog(strLogFile, Format(Now(), "yyyy-MM-dd HH:mm:ss") & " - " & udt.LastError & vbCrLf)
            Else
                strMsg = "Reference data update completed successfully."
            End If

            MsgBox(strMsg)

            pbrStatus.Visible = False
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Sets the progress bar and forces an immediate repaint; the value must lie between the bar's
    ''' Minimum and Maximum, or the setter throws.
    ''' </summary>
    Private Sub updateStatus(ByVal value As Integer, ByVal status As String)
        pbrStatus.Value = value
        Me.Update()
    End Sub
End Class
