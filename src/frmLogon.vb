Imports SoilMate.Data
Imports SoilMate.SoilMateWeb
Imports System.Configuration
Imports SoilMate.WebUpdate
Imports System.Threading.Thread
Imports SoilMate.Licence

Public Class frmLogon
  ''' <summary>
  ''' Original bounds of picture_Brand, captured on load before showLogos resizes the box; each logo
  ''' is scaled and centred within these bounds rather than within the last logo's size.
  ''' </summary>
  Dim m_brandLeft As Integer, m_brandWidth As Integer, m_brandHeight As Integer, m_brandTop As Integer
  Dim m_dataUtil As New DataUtil
  Private m_bCustomSplash As Boolean = False
  ''' <summary>
  ''' Releases the unmanaged icon handle created by Bitmap.GetHicon, which the garbage collector
  ''' does not free.
  ''' </summary>
  Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean
  Private _strSplash As String = ""
  ''' <summary>
  ''' Designer splash image saved before loadSplash can replace it, so changeSplashImage can put the
  ''' default back.
  ''' </summary>
  Private _defSplashImage As Image
  ''' <summary>
  ''' Status text handed from UpdateTableProgressOnly to the UI-thread method through this field,
  ''' because the delegate carries only the percentage.
  ''' </summary>
  Private m_Message As String
  Private Delegate Sub UpdateTableProgressOnlyDelegate(myPercentage As Decimal)

  Public Sub New()
    InitializeComponent()
    Me.Icon = My.Resources.SoilMate
  End Sub

#Region "Form Handlers"
  Private Sub frmLogon_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    'make the form appear on the top
    TopMost = True
    ' Turning TopMost on and then off raises the logon form above other windows without leaving it
    ' pinned on top.
    Focus()
    BringToFront()
    TopMost = False

    _defSplashImage = picture_Splash.Image
    loadSplash()

    m_brandLeft = picture_Brand.Left
    m_brandWidth = picture_Brand.Width
    m_brandHeight = picture_Brand.Height
    m_brandTop = picture_Brand.Top

    Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
    Dim copyright As System.Reflection.AssemblyCopyrightAttribute = _
        Attribute.GetCustomAttribute(assembly, GetType(System.Reflection.AssemblyCopyrightAttribute))
    label_Version.Text = Application.ProductVersion

    If m_bCustomSplash = False Then
      label_Copyright.Text = copyright.Copyright
    Else
      label_Copyright.Text = ""
      Label4.Text = ""
    End If
    ' 9 is the fallback when the setting has never been saved, so the write below only happens on
    ' the first run, and an existing value is kept.
    Dim vSpecialBehaviour As Integer? = CInt(GetSetting(ApplicationTitle, "frmDetailRecommendation", "WindowState", 9))
    If vSpecialBehaviour = 9 Then SaveSetting(ApplicationTitle, "frmDetailRecommendation", "WindowState", "2")

    ' Advisers are loaded before logos because showLogos reads the combo's selected value.
    showAdvisers()
    showLogos()
  End Sub

  Private Sub changeSplashImage()
    _strSplash = Application.StartupPath & "\splash.bmp"
    ' AndAlso skips the flag check when the file is missing. The flag is set during logon and is
    ' cleared when the user selection changes.
    If IO.File.Exists(_strSplash) = True AndAlso g_lastLoginLabMate Then
      ' The DirectCast assumes the application's splash screen is a frmSplash; any other splash
      ' form would throw here.
      DirectCast(My.Application.SplashScreen, frmSplash).ChangeSplashImage(Image.FromFile(_strSplash))
    Else
      DirectCast(My.Application.SplashScreen, frmSplash).ChangeSplashImage(_defSplashImage)
    End If
  End Sub

  Private Sub loadSplash()
    _strSplash = Application.StartupPath & "\splash.bmp"
    If IO.File.Exists(_strSplash) = True AndAlso g_lastLoginLabMate Then
      m_bCustomSplash = True
      With picture_Splash
        ' Image.FromFile keeps splash.bmp open for as long as the image is alive.
        .Image = Image.FromFile(_strSplash)
        .SizeMode = PictureBoxSizeMode.StretchImage
      End With
      Dim bm As Bitmap = New Bitmap(25, 15)
      Dim gr As Graphics = Graphics.FromImage(bm)
      gr.Dispose()
      bm.Dispose()

      Dim bm2 As Bitmap = New Bitmap(32, 32)
      Dim gr2 As Graphics = Graphics.FromImage(bm2)
      ' The splash is squashed to 32x32 so it can become the window icon.
      gr2.DrawImage(picture_Splash.Image, 0, 0, 32, 32)
      gr2.Dispose()

      Dim hIcon As IntPtr = bm2.GetHicon()
      ' The icon is cloned before DestroyIcon frees the handle, so the form does not keep a
      ' reference to a released handle.
      Me.Icon = CType(System.Drawing.Icon.FromHandle(hIcon).Clone(), System.Drawing.Icon)
      DestroyIcon(hIcon)
      bm2.Dispose()
    End If
  End Sub

  Private Sub button_OK_Click(sender As System.Object, e As System.EventArgs) Handles button_OK.Click
    Cursor.Current = Cursors.WaitCursor
    doLogon()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub doLogon()
    ' Stops when no user is selected; validateUser also shows the error marker on the combo.
    If validateUser() = False Then Exit Sub

    'Retain properties for future runs of the program and for access throughout the program
    g_currentUserAdviserID = CInt(combo_User.SelectedValue)
    ' Holds the combo's login name for now. The expiry check below reads this value, and it is
    ' replaced by the contact's full name after the licence is settled.
    g_currentUserAdviserName = combo_User.Text
    g_currentUserLimitedAccess = False

    'Load the Adviser details from the Database
    Dim adviser As New Adviser
    If adviser.loadDetail(EditModes.Edit, g_currentUserAdviserID) = False Then
      MsgBox("Error loading Adviser details." & vbNewLine & "Error: " & adviser.LastError)
      Exit Sub
    End If

    'load the licence from the licence server
    Dim LU As New LicenceUtil
    Dim licence As LicenceDetail = LU.getLicenceDetail(adviser.Licence)

    ' Without a stored licence the user goes straight to entry of a new licence, and the password,
    ' expiry and limited-access checks below are all skipped.
    If licence Is Nothing Then
      licence = newLicence(g_currentUserAdviserID)
      If licence Is Nothing Then Exit Sub
    Else
      'Confirm licence is complete and valid
      If LU.comparePassword(adviser.Password, LU.hashPassword(text_Password.Text)) = False Then
        Select Case MsgBox("The password entered is invalid for the selected Login User." & vbNewLine & _
               "Select CANCEL to re-enter the correct login user or password." & vbNewLine & _
               "Select Yes to enter SoilMate for view/print only (limited access)." & vbNewLine & _
               "Select No to re-enter your licence details.", _
               MsgBoxStyle.DefaultButton3 + MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question)
          Case MsgBoxResult.Yes
            'Ok to Continue, set the g_currentUserLimitedAccess to True
            g_currentUserLimitedAccess = True
          Case MsgBoxResult.No 'Get licence code so someone can enter licence code
            licence = newLicence(g_currentUserAdviserID)
            If licence Is Nothing Then Exit Sub
          Case MsgBoxResult.Cancel
            Exit Sub
        End Select
      End If


      'chk for expiring licence at startup
      If licence.licenceAdviser.dateValidTo < Today Then
        Dim ftpHelper As New form_UploadDownload.FtpHelper
        Dim uploaded As Boolean = ftpHelper.ftpHasUploadedBackup(modMain.g_currentUserAdviserName)
        ' An upload is required only when the licence has ShowRALTEVIA set and no backup is found
        ' for this login name.
        If licence.ShowRALTEVIA = True And uploaded = False Then
          'require user to bring their database up-to-date in order to proceed (if they want to renew the license)
          MsgBox("The license has expired for the selected Login User." & vbNewLine & vbNewLine & _
                 "Please upload a copy of your database to Greenfield Agronomics." & vbNewLine & _
                 "before renewing your license." & vbNewLine & vbNewLine & _
                 "SoilMate will open with `Read-Only` mode if database upload is cancelled.", MsgBoxStyle.Information)
          Dim formDownload As New form_UploadDownload(True)
          Dim uploadres As System.Windows.Forms.DialogResult = formDownload.ShowDialog
          ' Only Abort limits access; any other dialog result leaves the access flag as it was.
          If uploadres = Windows.Forms.DialogResult.Abort Then
            modMain.g_currentUserLimitedAccess = True
          End If
          formDownload.Dispose()
        Else
          Select Case MsgBox("The license has expired for the selected Login User." & vbNewLine & _
                   "Select CANCEL to re-enter a new license details." & vbNewLine & _
                   "Select OK to enter SoilMate for view/print only (limited access).", _
                   MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2)
            Case MsgBoxResult.Ok 'Ok to Continue, set the g_currentUserLimitedAccess to True
              modMain.g_currentUserLimitedAccess = True
            Case Else
              ' Cancel, or any answer other than OK, asks for a new licence; a failed entry
              ' abandons the logon.
              licence = newLicence(g_currentUserAdviserID)
              If licence Is Nothing Then Exit Sub
          End Select
        End If
      Else
        ' DateDiff counts whole days, and one is subtracted. For example, a licence valid to ten
        ' days from today gives 10 - 1 = 9, and the warning is shown because 9 <= 30.
        Dim daysToExpire = CInt(DateDiff("d", Today, licence.licenceAdviser.dateValidTo) - 1)
        If daysToExpire <= 30 Then
          MsgBox("Your current licencing arrangements are due to expire in " & daysToExpire & " days.  " & _
                 "Please ring Greenfield Agronomics on 1800 000 000 to renew your licencing arrangements.", MsgBoxStyle.Information)
        End If
      End If
      ' This is checked for every existing licence, including one just entered, and it can only
      ' turn limited access on, never off.
      If licence.licenceAdviser.primaryEnterpriseID = 13 Or
         licence.ShowLabMate Or
         licence.licenceAdviser.ProductID = 57 Then
        modMain.g_currentUserLimitedAccess = True
      End If
    End If
    g_currentUserLicenceDetail = licence

    SaveSetting(ApplicationTitle, "System", "LastAdviserID", g_currentUserAdviserID)
    ' The saved flag is True if the enterprise ID is 13 or 14, or if ShowLabMate or
    ' ShowLabMatePlus is set. This uses the same conditions as the g_lastLoginLabMate test below.
    SaveSetting(ApplicationTitle, "System", "LastLoginIsLabMate", (g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 13 Or g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14 Or g_currentUserLicenceDetail.ShowLabMate = True Or g_currentUserLicenceDetail.ShowLabMatePlus))
    ' The splash is only switched for SMEA licences. The flag must be set before
    ' changeSplashImage, which reads it.
    If g_currentUserLicenceDetail.ShowSMEA Then
      If g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 14 Or _
         g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 13 Or
         g_currentUserLicenceDetail.ShowLabMate Or g_currentUserLicenceDetail.ShowLabMatePlus Then
        g_lastLoginLabMate = True
      Else
        g_lastLoginLabMate = False
      End If
      changeSplashImage()
    End If
    ' This runs once the licence is final and before the schema upgrade, keyed on the licence
    ' email.
    DatabaseHelper.SetPrimaryKeyRange(g_currentUserLicenceDetail.licenceAdviser.email)

    g_currentUserAdviserName = adviser.Contact.FirstName & " " & adviser.Contact.Surname

    'apply database changes (if any)
    dbUpgradeUtil.ApplyDBChanges()

    Dim doAutoSync As Boolean = True
    ' Sync is skipped only when AutoSync is exactly "0". A missing key or any other value syncs.
    If Not ConfigurationManager.AppSettings("AutoSync") Is Nothing Then
      If ConfigurationManager.AppSettings("AutoSync").ToString = "0" Then
        doAutoSync = False
      End If
    End If

    If doAutoSync Then
      label_Status.Text = "Synchronising with CornerPost, please wait..."
      ' DoEvents repaints the status text before the synchronous sync call blocks the UI thread.
      ' Progress comes back through UpdateTableProgressOnly.
      Application.DoEvents()
      Cursor.Current = Cursors.WaitCursor
      progress_Update.Visible = True
      label_Status.Visible = True
      Dim UploadCP As New WebUpdateUtil
      UploadCP.autosyncCP(Me, 1)
      UploadCP = Nothing
    End If

    ' Setting DialogResult closes the form when it was opened with ShowDialog, returning OK to the
    ' caller.
    DialogResult = System.Windows.Forms.DialogResult.OK

  End Sub

  Private Function newLicence(ByVal adviserID As Long) As LicenceDetail
    'ask for the licence code for the existing user name (storing additional information about the version of the program, and registration details)
    '  this should be stored in registry and license file
    Dim LU As New LicenceUtil
    ' Prompts for licence entry in EditWithPassword mode for this adviser. A Nothing result is
    ' reported here, so callers only need to exit.
    Dim licence As LicenceDetail = LU.getLicence(getLicenceModes.EditWithPassword, adviserID)
    If licence Is Nothing Then
      MsgBox("Error loading new licence details" & vbNewLine & "Error: " & LU.lastError)
      Return Nothing
    Else
      Return licence
    End If
  End Function

  Private Sub combo_User_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles combo_User.Validating
    validateUser()
  End Sub

  Private Function validateUser() As Boolean
    ' Appending "" turns a Nothing SelectedValue into an empty string, so a null value also fails
    ' validation.
    If combo_User.SelectedIndex = -1 Or combo_User.SelectedValue & "" = "" Then
      erpDetail.SetError(combo_User, "A User must be selected")
      Return False
    Else
      erpDetail.SetError(combo_User, "")
      Return True
    End If
  End Function

  Private Sub button_NewUser_Click(sender As System.Object, e As System.EventArgs) Handles button_NewUser.Click
    ''opens a license page
    If MsgBox("Ok to Register online? To register offline, please supply the license file.", _
              MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "New User") = MsgBoxResult.Ok Then
      ' After online registration the adviser list and logos are refreshed, then the normal logon
      ' runs against whatever is selected.
      Dim frm As New frmAbout
      frm.ShowDialog()
      frm.Dispose()
      showAdvisers()
      showLogos()
      doLogon()
    Else
      Dim LU As New LicenceUtil
      ' Offline path: a licence is added with adviser ID 0, and no password or expiry checks are
      ' done before continuing.
      Dim licence As LicenceDetail = LU.getLicence(getLicenceModes.Add, 0)
      If licence Is Nothing Then
        MsgBox("Error loading new licence details" & vbNewLine & "Error: " & LU.lastError)
        Exit Sub
      End If

      'Retain properties for future runs of the program and for access throughout the program
      g_currentUserLicenceDetail = licence

      DatabaseHelper.SetPrimaryKeyRange(g_currentUserLicenceDetail.licenceAdviser.email)
      g_currentUserAdviserName = g_currentUserLicenceDetail.licenceAdviser.firstName & " " & g_currentUserLicenceDetail.licenceAdviser.lastName

      'apply database changes (if any)
      dbUpgradeUtil.ApplyDBChanges()

      ' Unlike doLogon, this path syncs without consulting the AutoSync setting.
      label_Status.Text = "Synchronising with CornerPost, please wait..."
      System.Windows.Forms.Application.DoEvents()
      Cursor.Current = Cursors.WaitCursor
      progress_Update.Visible = True
      label_Status.Visible = True
      Dim UploadCP As New WebUpdateUtil
      UploadCP.autosyncCP(Me, 1)
      UploadCP = Nothing

      DialogResult = System.Windows.Forms.DialogResult.OK
    End If
  End Sub

  Private Sub combo_User_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles combo_User.SelectionChangeCommitted
    ' Clears the flag so the splash logic does not carry over the previous user's last-login
    ' state.
    g_lastLoginLabMate = Nothing
    showLogos()
  End Sub

#End Region 'Form Handlers

#Region "Other Methods"
  Private Sub showLogos()
    ' With no valid selection, the brand box is hidden instead of showing the previous user's
    ' logo.
    If DataUtil.validateCombo(combo_User, False) = False Then
      'clear the logos panel (user hasn't been selected yet
      picture_Brand.Visible = False
    Else
      Dim adviser As New Adviser
      If adviser.loadDetail(EditModes.Edit, CLng(combo_User.SelectedValue)) = False Then
        'clear the logos panel (user hasn't been selected yet
        picture_Brand.Visible = False
      Else
        'load the licence - it has all of the reports and logos etc
        Dim LU As New LicenceUtil
        Dim licence As LicenceDetail = LU.getLicenceDetail(adviser.Licence)
        If licence Is Nothing Then
          'This is the first time the user has browsed the program
          picture_Brand.Visible = False
        Else
          picture_Brand.Visible = True
          ' The image comes from the licence. A missing image hides the box.
          Dim img = CType(GetReportImage(licence, True), Bitmap)
          If img Is Nothing Then
            picture_Brand.Visible = False
          Else
            picture_Brand.Image = img
            ' The logo is scaled by the smaller of the height and width ratios, so it fits inside
            ' the original box and keeps its aspect. For example, in a 200x100 box a 400x100 image
            ' gives min(1, 0.5) = 0.5, making it 200x50.
            picture_Brand.Width = CInt(img.Width * Math.Min(m_brandHeight / img.Height, m_brandWidth / img.Width))
            picture_Brand.Height = CInt(img.Height * Math.Min(m_brandHeight / img.Height, m_brandWidth / img.Width))
            ' The scaled image is centred in the original box; in the example above, Left is
            ' unchanged and Top moves down (100 - 50) / 2 = 25.
            picture_Brand.Left = CInt(m_brandLeft + (m_brandWidth - picture_Brand.Width) / 2)
            picture_Brand.Top = CInt(m_brandTop + (m_brandHeight - picture_Brand.Height) / 2)
          End If
        End If
      End If
    End If
  End Sub

  Private Sub button_ChangeAdviserActiveStatus_Click(sender As System.Object, e As System.EventArgs) Handles button_ChangeAdviserActiveStatus.Click
    ChangeAdviserActiveStatus()
    showAdvisers()
  End Sub

  Private Sub showAdvisers()
    'Populated Adviser combo
    If m_dataUtil.populateCombo(combo_User, "Adviser", "Active", 1, "AdviserID", "LoginName", "", SortSequences.Ascending, g_currentUserAdviserID, False) = False Then
      MsgBox("Unable to load user names" & vbNewLine & "Error: " & m_dataUtil.lastError)
    End If

    Dim LU As New LicenceUtil
    Dim licence As LicenceDetail
    Dim adviser As New Adviser
    Try
      ' Column 0 of each combo row is read as the adviser ID. Advisers that fail to load, or that
      ' have no licence yet, are skipped.
      For Each cItems As DataRowView In combo_User.Items
        adviser.loadDetail(EditModes.Edit, CLng(cItems.Item(0)))
        If adviser.loadDetail(EditModes.Edit, CLng(cItems.Item(0))) = False Then
          Continue For
        End If
        licence = LU.getLicenceDetail(adviser.Licence)
        If licence Is Nothing Then
          'This is the first time the user has browsed the program, so ignore
          Continue For
        End If
        ' Each match overwrites the label, so only the last adviser in the list with ShowSMEA off
        ' remains shown. An exception ends the scan but keeps the populated combo.
        If licence.licenceAdviser.ShowSMEA = False Then
          label_Status.Visible = True
          label_Status.Text = licence.licenceAdviser.email & " : WA"
        End If
      Next
    Catch ex As Exception

    End Try
  End Sub

  Public Sub UpdateTableProgressOnly(ByVal myPercentage As Decimal, Optional ByVal statMsg As String = "")
    ' The message is stored before any marshalling so the UI-thread method can read it. An empty
    ' message switches the label to the default downloading text.
    m_Message = statMsg
    If Me.InvokeRequired Then
      Dim d As New UpdateTableProgressOnlyDelegate(AddressOf UpdateTableProgressOnly_ThreadSafe)
      ' Invoke blocks the calling worker thread until the UI thread has applied the update.
      Me.Invoke(d, New Object() {myPercentage})
    Else
      UpdateTableProgressOnly_ThreadSafe(myPercentage)
    End If
  End Sub

  Private Sub UpdateTableProgressOnly_ThreadSafe(ByVal myPercentage As Decimal)
    ' Convert.ToInt32 rounds the decimal, and ProgressBar.Value throws if the result falls outside
    ' the bar's Minimum to Maximum range.
    progress_Update.Value = Convert.ToInt32(myPercentage)
    progress_Update.Text = myPercentage.ToString("0.0") & "%"
    If m_Message <> "" Then
      label_Status.Text = m_Message
    Else
      label_Status.Text = "Downloading " & myPercentage.ToString("0.0") & "%..."
    End If
    ' DoEvents lets the bar and label repaint while the sync is running on the UI thread.
    Application.DoEvents()
  End Sub

#End Region 'Other Methods

  Private Sub progress_Update_Click(sender As System.Object, e As System.EventArgs) Handles progress_Update.Click

  End Sub

  Private Sub label_Status_Click(sender As System.Object, e As System.EventArgs) Handles label_Status.Click

  End Sub
End Class
