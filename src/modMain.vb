' Shared helpers for a Windows Forms MDI application. They cover global state (current user,
' preloaded icons, page margins and main forms), typed reads of per-user settings, saving and
' restoring form size and position, report margin setup, printer margin measurement through GDI,
' date-picker helpers and starting documents across platforms. RestoreFormSettings reads through
' the typed GetSetting readers and pairs with SaveFormSettings on the same section name and keys.
' Page margins are held in the g_*Margin fields in millimetres. SetPrinterMargins turns these into
' inches for an ActiveReports report, and GetPrinterMargins measures the printer's unprintable
' edges in the same unit.
#Region "SoilMate"
Imports System.Drawing.Printing

Module modMain

#Region " Global Declarations "

    ''' <summary>
    ''' Win32 GDI query of a device context's capabilities; GetPrinterMargins calls it with the
    ''' index constants below against the printer's measurement graphics.
    ''' </summary>
    Public Declare Function GetDeviceCaps Lib "gdi32.dll" (ByVal hDc As IntPtr, ByVal funct As Integer) As Integer

#End Region

#Region " Constants "
    ' Parameters being provided to the GetDeviceCaps Function
    Private Const LOGPIXELSX As Integer = 88
    Private Const LOGPIXELSY As Integer = 90
    Private Const PHYSICALOFFSETX As Integer = 112
    Private Const PHYSICALOFFSETY As Integer = 113
    Private Const HORZRES As Integer = 8
    Private Const VERTRES As Integer = 10
    Private Const PHYSICALWIDTH As Integer = 110
    Private Const PHYSICALHEIGHT As Integer = 111

    ''' <summary>
    ''' Integer marker for "no record"; -1 lies outside the positive identifiers used elsewhere,
    ''' such as the adviser ID that starts at 1.
    ''' </summary>
    Public Const NullID As Integer = -1

    Public Const g_invalidAnalyteValue As Double = 9999999

    Public Const g_twipsPerInch As Single = 1440 '1 inch = 1440 twips

    'Reports
    Public Const g_reportDateFormat As String = "dd MMM yyyy"

#End Region

#Region " Public properties "

    ''' <summary>
    ''' Identity and licence of the signed-in adviser; ShowForm and RefreshExplorer call ShowSMEA on
    ''' the licence, so it must be set before either runs.
    ''' </summary>
    Public g_currentUserAdviserName As String
    Public g_currentUserAdviserID As Integer = 1
    Public g_currentUserLimitedAccess As Boolean
    Public g_currentUserLicenceDetail As SoilMateWeb.LicenceDetail

    ''' <summary>Bitmaps Preloaded into an Imagelist</summary>
    Public g_imageMain As Bitmap

    Public g_iconSoilMateExplorer As Icon
    Public g_iconOrganisation As Icon
    Public g_iconFarm As Icon
    Public g_iconPaddock As Icon
    Public g_iconGrowingSeason As Icon
    Public g_iconManagementZone As Icon
    Public g_iconPaddockSection As Icon
    Public g_iconLabTestGroup As Icon
    Public g_iconGrowingSeasonCrop As Icon
    Public g_iconContact As Icon
    Public g_iconEvaluationModelParameter As Icon
    Public g_iconManagementFolder As Icon
    Public g_iconEvaluationModel As Icon
    Public g_iconExport As Icon
    Public g_iconPDF As Icon
    Public g_iconExcel As Icon
    Public g_iconEmail As Icon
    Public g_iconOK As Icon
    Public g_iconFont As Icon
    Public g_iconFavourite As Icon
    Public g_iconAdd As Icon
    Public g_iconEdit As Icon
    Public g_iconDelete As Icon
    Public g_iconPreview As Icon
    Public g_iconPrint As Icon
    Public g_iconReport As Icon
    Public g_iconRefresh As Icon
    Public g_iconExplorer As Icon
    Public g_iconCombine As Icon
    Public g_iconLabTestModify As Icon
    Public g_iconLabTestNew As Icon
    Public g_iconLink As Icon
    Public g_iconLinkbreak As Icon
    Public g_iconMove As Icon
    Public g_iconOrder As Icon
    Public g_iconRecommendation As Icon
    Public g_iconUser As Icon
    Public g_iconUserBlock As Icon
    Public g_iconUserInfo As Icon
    Public g_iconUserOk As Icon

    Public g_iconXml As Icon

    'System.Configuration Error on Startup
    ' -------------- System.Configuration Error fix --------------
    Public g_connectionString As String = ""

    ''' <summary>
    ''' Used as a plain prefix by getAdviserBitmapFilename, so it must end with a path separator or
    ''' the file name runs into the folder name.
    ''' </summary>
    Public g_appPath As String = ""
    Public g_lastLoginLabMate As System.Nullable(Of Boolean)

    Public g_ShowReferenceDataUpdate As Boolean

    ''' <summary>
    ''' Page margins in millimetres: SetPrinterMargins divides each by 10 to get centimetres before
    ''' converting to inches.
    ''' </summary>
    Public g_TopMargin As Integer
    Public g_BottomMargin As Integer
    Public g_LeftMargin As Integer
    Public g_RightMargin As Integer
    Public g_SuppressPageNumbers As Boolean

    Public g_UseWebService As Boolean
    Public g_maxRecommendationForm As Integer
    ''' <summary>
    ''' Starting font for the dialog in GetFont and the value SetDefaultAdviserFont replaces and
    ''' saves.
    ''' </summary>
    Public g_defaultAdviserCommentFont As Font

#End Region

#Region " Public methods "

    ''' <summary>
    ''' Two main forms are kept; ShowForm always parents children to g_frmMainRibbon, while
    ''' RefreshExplorer chooses between the two by licence.
    ''' </summary>
    Public g_frmMain As form_Main
    Public g_DotNetBarStyle As DevComponents.DotNetBar.eDotNetBarStyle
    Public g_ThemeAware As Boolean
    Public g_frmMainRibbon As form_MainRibbon
    Public g_frmWorkFlow As frmWorkflow

#End Region

    Public Function ApplicationTitle() As String
        Return Application.ProductName
    End Function

    Public Function GetConnection() As String
        Return g_connectionString
    End Function

    Public Function ApplicationPath() As String
        Return g_appPath
    End Function

    ''' <summary>
    ''' Reads a registry-backed VB setting as Integer. The default is passed through CStr as
    ''' GetSetting's own fallback, so a missing key parses back to the default, and unparsable text
    ''' or any exception also returns the default. For example, a stored "abc" gives [Default].
    ''' </summary>
    Public Function GetSettingInteger(ByVal AppName As String, ByVal Section As String, ByVal Key As String, Optional ByVal [Default] As Integer = 0) As Integer
        Try
            Dim returnValue As Integer
            If Int32.TryParse(GetSetting(AppName, Section, Key, CStr([Default])), returnValue) Then
                Return returnValue
            Else
                Return [Default]
            End If
        Catch ex As Exception
            Return [Default]
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as GetSettingInteger but parsed as Long; a missing key, bad text or an
    ''' exception all yield [Default].
    ''' </summary>
    Public Function GetSettingLong(ByVal AppName As String, ByVal Section As String, ByVal Key As String, Optional ByVal [Default] As Long = 0) As Long
        Try
            Dim returnValue As Long
            If Long.TryParse(GetSetting(AppName, Section, Key, CStr([Default])), returnValue) Then
                Return returnValue
            Else
                Return [Default]
            End If
        Catch ex As Exception
            Return [Default]
        End Try
    End Function

    ''' <summary>
    ''' Single variant; CStr and Single.TryParse both use the current culture, so a default written
    ''' this way parses back to the same value.
    ''' </summary>
    Public Function GetSettingSingle(ByVal AppName As String, ByVal Section As String, ByVal Key As String, Optional ByVal [Default] As Single = 0) As Single
        Try
            Dim returnValue As Single
            If Single.TryParse(GetSetting(AppName, Section, Key, CStr([Default])), returnValue) Then
                Return returnValue
            Else
                Return [Default]
            End If
        Catch ex As Exception
            Return [Default]
        End Try
    End Function

    ''' <summary>
    ''' Double variant with the same fallback rules as the other typed readers.
    ''' </summary>
    Public Function GetSettingDouble(ByVal AppName As String, ByVal Section As String, ByVal Key As String, Optional ByVal [Default] As Double = 0) As Double
        Try
            Dim returnValue As Double
            If Double.TryParse(GetSetting(AppName, Section, Key, CStr([Default])), returnValue) Then
                Return returnValue
            Else
                Return [Default]
            End If
        Catch ex As Exception
            Return [Default]
        End Try
    End Function

    ''' <summary>
    ''' Boolean variant; CStr(False) gives "False", which Boolean.TryParse accepts, so a missing key
    ''' round-trips to the default.
    ''' </summary>
    Public Function GetSettingBoolean(ByVal AppName As String, ByVal Section As String, ByVal Key As String, Optional ByVal [Default] As Boolean = False) As Boolean
        Try
            Dim returnValue As Boolean
            If Boolean.TryParse(GetSetting(AppName, Section, Key, CStr([Default])), returnValue) Then
                Return returnValue
            Else
                Return [Default]
            End If
        Catch ex As Exception
            Return [Default]
        End Try
    End Function

    ''' <summary>
    ''' Returns Object so that "no date" can be Nothing. With no default, a missing key reads as "",
    ''' the parse fails and Nothing is returned. With a default, a failed parse returns the default
    ''' only when IsDate accepts it, otherwise Nothing. Exceptions are swallowed and reach the same
    ''' fallback.
    ''' </summary>
    Public Function GetSettingDate(ByVal AppName As String, ByVal Section As String, ByVal Key As String, Optional ByVal [Default] As Object = Nothing) As Object
        Try
            Dim returnValue As Date
            If [Default] Is Nothing Then
                If Date.TryParse(GetSetting(AppName, Section, Key, ""), returnValue) Then
                    Return returnValue
                End If
            Else
                If Date.TryParse(GetSetting(AppName, Section, Key, [Default].ToString), returnValue) Then
                    Return returnValue
                End If
            End If
        Catch ex As Exception
            ' Do nothing
        End Try
        If [Default] IsNot Nothing AndAlso IsDate([Default]) Then
            Return [Default]
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens a form maximized as an MDI child of the ribbon main form.
    ''' </summary>
    Public Sub ShowForm(ByVal _form As Form)
        Dim primaryScreen As Screen = Screen.PrimaryScreen

        _form.WindowState = FormWindowState.Maximized
        _form.MdiParent = g_frmMainRibbon
        _form.Show()
        ' Under this licence, every open MDI child, including the new one, is cycled through
        ' minimized and back to maximized.
        If g_currentUserLicenceDetail.ShowSMEA() Then
            For Each frm As Form In g_frmMainRibbon.MdiChildren
                frm.WindowState = FormWindowState.Minimized
                frm.WindowState = FormWindowState.Maximized
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each stored value falls back to the form's current value, so a form with no saved settings
    ''' is left as it is. An empty formName uses frm.Name, matching the keys SaveFormSettings
    ''' writes. The window state is applied only on request, after the bounds.
    ''' </summary>
    Public Sub RestoreFormSettings(ByVal frm As Form, Optional ByVal formName As String = "", Optional ByVal RestoreWindowState As Boolean = False)
        If formName = "" Then
            formName = frm.Name
        End If
        Dim _left As Integer = GetSettingInteger(ApplicationTitle(), formName, "Left", frm.Left)
        Dim _top As Integer = GetSettingInteger(ApplicationTitle(), formName, "Top", frm.Top)
        Dim _height As Integer = GetSettingInteger(ApplicationTitle(), formName, "Height", frm.Height)
        Dim _width As Integer = GetSettingInteger(ApplicationTitle(), formName, "Width", frm.Width)
        frm.Left = _left
        frm.Top = _top
        frm.Height = _height
        frm.Width = _width
        If RestoreWindowState Then
            frm.WindowState = CType(GetSettingInteger(ApplicationTitle(), formName, "WindowState", CInt(frm.WindowState)), FormWindowState)
        End If
    End Sub

    ''' <summary>
    ''' Bounds are written only in the Normal state, so maximized or minimized geometry never
    ''' replaces the last normal size. The window state is always written.
    ''' </summary>
    Public Sub SaveFormSettings(ByVal frm As Form, Optional ByVal formName As String = "")
        If formName = "" Then
            formName = frm.Name
        End If
        If frm.WindowState = FormWindowState.Normal Then
            SaveSetting(ApplicationTitle(), formName, "Left", CStr(frm.Left))
            SaveSetting(ApplicationTitle(), formName, "Top", CStr(frm.Top))
            SaveSetting(ApplicationTitle(), formName, "Height", CStr(frm.Height))
            SaveSetting(ApplicationTitle(), formName, "Width", CStr(frm.Width))
        End If
        Dim windowState As FormWindowState = frm.WindowState
        ' A minimized form is stored as Normal, so RestoreFormSettings never reopens it minimized.
        If windowState = FormWindowState.Minimized Then
            windowState = FormWindowState.Normal
        End If
        SaveSetting(ApplicationTitle(), formName, "WindowState", CStr(CInt(windowState)))
    End Sub

    ''' <summary>
    ''' Writes only Left and Top under frm.Name, and only in the Normal state; the size and window
    ''' state keys are untouched.
    ''' </summary>
    Public Sub SaveFormPosition(ByVal frm As Form)
        If frm.WindowState = FormWindowState.Normal Then
            SaveSetting(ApplicationTitle(), frm.Name, "Left", CStr(frm.Left))
            SaveSetting(ApplicationTitle(), frm.Name, "Top", CStr(frm.Top))
        End If
    End Sub

    ''' <summary>
    ''' Opens a non-modal preview with the chosen toolbar buttons; any failure is shown to the user
    ''' with message and stack trace rather than thrown.
    ''' </summary>
    Public Sub printPreview(ByVal report As DataDynamics.ActiveReports.ActiveReport3, Optional ByVal AllowPrintButton As Boolean = True, Optional ByVal AllowExportButton As Boolean = True, Optional ByVal AllowEmailButton As Boolean = True)
        Try
            Dim frm As New frmPrintPreview(AllowPrintButton, AllowExportButton, AllowEmailButton)
            frm.SetReport(report)
            frm.Show()
        Catch ex As Exception
            MsgBox("Error with Preview - " & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file is absent or the bitmap cannot be loaded.
    ''' </summary>
    Public Function getAdviserBitmap(ByVal item As Integer) As Image
        Dim filename As String = getAdviserBitmapFilename(item)
        Dim returnValue As Image = Nothing
        Try
            If System.IO.File.Exists(filename) Then
                returnValue = New Bitmap(filename)
            End If
        Catch
            returnValue = Nothing
        End Try
        Return returnValue
    End Function

    ''' <summary>
    ''' Item 1 maps to "Adviser_&lt;db&gt;.bmp" and any other item adds a suffix, for example item 3
    ''' gives "Adviser_&lt;db&gt;_3.bmp", all under ApplicationPath().
    ''' </summary>
    Public Function getAdviserBitmapFilename(ByVal item As Integer) As String
        Select Case item
            Case 1
                Return ApplicationPath() & "Adviser_" & getDBName() & ".bmp"
            Case Else
                Return ApplicationPath() & "Adviser_" & getDBName() & "_" & item & ".bmp"
        End Select
    End Function

    ''' <summary>
    ''' In multi-user mode ("1") the name comes from DatabaseHelper, keyed by the upper-cased
    ''' Windows user name; otherwise a fixed name is used.
    ''' </summary>
    Public Function getDBName() As String
        Dim dbName As String = ""
        If DatabaseHelper.MultiUser = "1" Then
            dbName = DatabaseHelper.DatabaseFileNameMultiUser(Environment.UserName.ToUpper())
        Else
            dbName = "SoilMate2010"
        End If
        Return dbName
    End Function

    ''' <summary>
    ''' Decodes the bytes as UTF-8.
    ''' </summary>
    Public Function ByteArrayToString(ByVal byteArray() As Byte) As String
        Dim enc As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()
        Return enc.GetString(byteArray)
    End Function

    ''' <summary>
    ''' Applies the global margins (mm) to a report and narrows its print width to fit. A MaxMargin
    ''' other than -1 caps only the left and right margins; for example, MaxMargin 10 with
    ''' g_LeftMargin 20 uses 10. Top and bottom always use the globals unchanged.
    ''' </summary>
    Public Sub SetPrinterMargins(ByRef doc As DataDynamics.ActiveReports.ActiveReport3, Optional ByVal MaxMargin As Integer = -1)
        Dim LeftMargin As Integer = g_LeftMargin
        Dim RightMargin As Integer = g_RightMargin
        If MaxMargin <> -1 Then
            LeftMargin = Math.Min(MaxMargin, LeftMargin)
            RightMargin = Math.Min(MaxMargin, RightMargin)
        End If
        ' In landscape the printable width runs along the paper's height. Worked portrait example:
        ' PaperWidth 8.27 in with 20 mm each side gives 8.27 − 0.787 − 0.787 − 0.069 ≈ 6.62 in.
        Select Case doc.PageSettings.Orientation
            Case DataDynamics.ActiveReports.Document.PageOrientation.Portrait
                doc.PrintWidth = doc.PageSettings.PaperWidth - DataDynamics.ActiveReports.ActiveReport3.CmToInch(CSng(LeftMargin / 10)) - DataDynamics.ActiveReports.ActiveReport3.CmToInch(CSng(RightMargin / 10)) - 0.06944445F
            Case Else
                doc.PrintWidth = doc.PageSettings.PaperHeight - DataDynamics.ActiveReports.ActiveReport3.CmToInch(CSng(LeftMargin / 10)) - DataDynamics.ActiveReports.ActiveReport3.CmToInch(CSng(RightMargin / 10)) - 0.06944445F
        End Select
        doc.PageSettings.Margins.Top = DataDynamics.ActiveReports.ActiveReport3.CmToInch(CSng(g_TopMargin / 10))
        doc.PageSettings.Margins.Bottom = DataDynamics.ActiveReports.ActiveReport3.CmToInch(CSng(g_BottomMargin / 10))
        doc.PageSettings.Margins.Left = DataDynamics.ActiveReports.ActiveReport3.CmToInch(CSng(LeftMargin / 10))
        doc.PageSettings.Margins.Right = DataDynamics.ActiveReports.ActiveReport3.CmToInch(CSng(RightMargin / 10))
    End Sub

    ''' <summary>
    ''' Process.Start of a document or web address, which Windows' shell opens in the program that takes it.
    ''' Debian's Mono 6.8 finds xdg-open for a file it cannot run or an address, but returns before starting
    ''' it (a runtime fault mended in later Mono), so there a file that exists or an address is handed to
    ''' xdg-open, not waited for, as the shell does not wait; a missing file raises the error as before.
    ''' </summary>
    Public Function StartDocument(ByVal FileName As String) As Process
        Try
            Return Process.Start(FileName)
        Catch ex As System.ComponentModel.Win32Exception When Environment.OSVersion.Platform = PlatformID.Unix AndAlso (IO.File.Exists(FileName) OrElse FileName.Contains("://"))
            ' The path is wrapped in quotes so spaces stay one argument, and an existing file is
            ' made absolute, since xdg-open may resolve it from another working directory.
            Return Process.Start("xdg-open", """" & If(IO.File.Exists(FileName), IO.Path.GetFullPath(FileName), FileName) & """")
        End Try
    End Function

    Public Sub ProcessStart(ByVal FileName As String)
        Try
            If Environment.OSVersion.Version.Major > 5 OrElse (Environment.OSVersion.Version.Major = 5 AndAlso Environment.OSVersion.Version.Minor >= 1) Then
                StartDocument(FileName)
            Else
                If FileName.ToLower.StartsWith("http://") Then
                    Process.Start("explorer.exe", FileName)
                ElseIf FileName.ToLower.StartsWith("mailto:") Then
                    Process.Start("explorer.exe", FileName)
                Else
                    Process.Start(FileName)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error starting process - " & ex.Message & vbCrLf & "Process to start was: " & FileName, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the splash screen while the message box is up, then shows it again in Finally even if
    ''' the box throws, unless the splash has already been disposed.
    ''' </summary>
    Public Function SplashScreenMessageBox(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, Optional ByVal defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
        Try
            If My.Application.SplashScreen IsNot Nothing Then
                CType(My.Application.SplashScreen, SoilMate.frmSplash).HideForm()
            End If
            Return MessageBox.Show(text, caption, buttons, icon, defaultButton)
        Finally
            If My.Application.SplashScreen IsNot Nothing Then
                If My.Application.SplashScreen.IsDisposed = False Then
                    CType(My.Application.SplashScreen, SoilMate.frmSplash).ShowForm()
                End If
            End If
        End Try
    End Function

    Public Sub ChangeAdviserActiveStatus()
        ' Shown modally and disposed once closed.
        Dim frm As New frmAdviserStatus
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' A cancelled dialog returns Nothing and leaves the current font and saved settings as they
    ''' are. Otherwise the name, size and style (as an integer) are saved under the "System"
    ''' section.
    ''' </summary>
    Public Sub SetDefaultAdviserFont()
        Dim _Font As Font = GetFont(True)
        If _Font IsNot Nothing Then
            g_defaultAdviserCommentFont = _Font
            SaveSetting(ApplicationTitle, "System", "defaultAdviserCommentFont", g_defaultAdviserCommentFont.Name)
            SaveSetting(ApplicationTitle, "System", "defaultAdviserCommentFontSize", CStr(g_defaultAdviserCommentFont.Size))
            SaveSetting(ApplicationTitle, "System", "defaultAdviserCommentFontStyle", CStr(CInt(g_defaultAdviserCommentFont.Style)))
        End If
    End Sub

    ''' <summary>
    ''' Opens with the current default font. The limited mode hides colour, apply, effects and help
    ''' and caps the size at 12. Cancel returns Nothing.
    ''' </summary>
    Public Function GetFont(ByVal isLimited As Boolean) As Font
        Dim dlg As New FontDialog
        dlg.Font = g_defaultAdviserCommentFont
        If isLimited Then
            dlg.ShowColor = False
            dlg.ShowApply = False
            dlg.ShowEffects = False
            dlg.ShowHelp = False
            dlg.MaxSize = 12
        End If
        If dlg.ShowDialog() = DialogResult.OK Then
            Return dlg.Font
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds text such as "Arial - Bold - 10"; the size is formatted with the current culture.
    ''' </summary>
    Public Function GetFontText(ByVal Font As Font) As String
        Return Font.Name & " - " & Font.Style.ToString & " - " & Font.Size
    End Function

    ''' <summary>
    ''' Measures the printer's unprintable edges in millimetres, rounded up. For example, at 600 dpi
    ''' an offset of 100 pixels is 0.1667 in, or 4.23 mm, giving 5. Any failure sets all four to 5.
    ''' </summary>
    Public Sub GetPrinterMargins(ByRef LeftMargin As Double, ByRef RightMargin As Double, ByRef TopMargin As Double, ByRef BottomMargin As Double)
        Try
            Dim prtDoc As New PrintDocument() 'Instantiate  PrintDocument
            ' The device context belongs to the default printer's measurement graphics, so the
            ' "screen" per-inch values below are the printer's.
            Dim graphicsHandle As Graphics = prtDoc.PrinterSettings.CreateMeasurementGraphics()
            Dim hdc As IntPtr
            Try
                hdc = graphicsHandle.GetHdc() 'Get a handle to the device context.
                Dim screenPixelsPerInchX As Integer = GetDeviceCaps(hdc, LOGPIXELSX)
                Dim screenPixelsPerInchY As Integer = GetDeviceCaps(hdc, LOGPIXELSY)
                Dim printableAreaOffsetX As Integer = GetDeviceCaps(hdc, PHYSICALOFFSETX)
                Dim printableAreaOffsetY As Integer = GetDeviceCaps(hdc, PHYSICALOFFSETY)
                Dim printableAreaWidth As Integer = GetDeviceCaps(hdc, HORZRES)
                Dim printableAreaHeight As Integer = GetDeviceCaps(hdc, VERTRES)
                Dim physicalPageSizeWidth As Integer = GetDeviceCaps(hdc, PHYSICALWIDTH)
                Dim physicalPageSizeHeight As Integer = GetDeviceCaps(hdc, PHYSICALHEIGHT)
                ' The right and bottom margins are whatever the physical page leaves after the
                ' offset and printable area; for example, 5100 − 4800 − 100 = 200 pixels, which
                ' gives 9 mm at 600 dpi.
                Dim rightMarg As Integer = physicalPageSizeWidth - printableAreaWidth - printableAreaOffsetX
                Dim bottomMarg As Integer = physicalPageSizeHeight - printableAreaHeight - printableAreaOffsetY
                LeftMargin = CDbl(Math.Ceiling((printableAreaOffsetX / screenPixelsPerInchX) * 25.4))
                TopMargin = CDbl(Math.Ceiling((printableAreaOffsetY / screenPixelsPerInchY) * 25.4))
                RightMargin = CDbl(Math.Ceiling((rightMarg / screenPixelsPerInchX) * 25.4))
                BottomMargin = CDbl(Math.Ceiling((bottomMarg / screenPixelsPerInchY) * 25.4))
            Finally
                'NOTE: These values may get changed when using different country specific print drivers
                '      and/or changing default paper sizes in Windows
                graphicsHandle.ReleaseHdc(hdc)
                ' The handle is released before the graphics and document are disposed, and this
                ' runs whether or not the measurement succeeded.
                graphicsHandle.Dispose()
                prtDoc.Dispose()
            End Try
        Catch ex As Exception
            LeftMargin = 5
            TopMargin = 5
            RightMargin = 5
            BottomMargin = 5
        End Try
    End Sub

    ''' <summary>
    ''' A DateTimeInput with no value reports ValueObject as Nothing; this maps that to an empty
    ''' Date? instead of reading Value.
    ''' </summary>
    Public Function GetControlDate(ByVal Control As DevComponents.Editors.DateTimeAdv.DateTimeInput) As Date?
        If Control.ValueObject Is Nothing Then
            Return Nothing
        Else
            Return Control.Value
        End If
    End Function

    ''' <summary>
    ''' Precedence is the given value, then [Default] if IsDate accepts it, then an empty control.
    ''' </summary>
    Public Sub SetControlDate(ByVal Control As DevComponents.Editors.DateTimeAdv.DateTimeInput, ByVal Value As Date?, Optional ByVal [Default] As Object = Nothing)
        If Value.HasValue Then
            Control.Value = Value.Value
        Else
            If [Default] IsNot Nothing AndAlso IsDate([Default]) Then
                Control.ValueObject = [Default]
            Else
                Control.ValueObject = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Either empty control gets "No date selected" and the method stops, so neither existing error
    ''' is cleared in that case. Otherwise, date1 later than date2 puts the message on both
    ''' controls, and any other order clears both.
    ''' </summary>
    Public Sub CompareControlDate(ByVal date1 As DevComponents.Editors.DateTimeAdv.DateTimeInput, ByVal date2 As DevComponents.Editors.DateTimeAdv.DateTimeInput, ByVal ErrorProvider As System.Windows.Forms.ErrorProvider, ByVal message As String)
        Dim nullDates As Boolean = False
        If date1.ValueObject Is Nothing Then
            ErrorProvider.SetError(date1, "No date selected")
            nullDates = True
        End If
        If date2.ValueObject Is Nothing Then
            ErrorProvider.SetError(date2, "No date selected")
            nullDates = True
        End If
        If nullDates Then
            Exit Sub
        End If
        If Date.Compare(date1.Value, date2.Value) > 0 Then
            ErrorProvider.SetError(date1, message)
            ErrorProvider.SetError(date2, message)
        Else
            ErrorProvider.SetError(date1, "")
            ErrorProvider.SetError(date2, "")
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the ribbon form's explorers when the licence shows them and its default instance
    ''' exists; otherwise falls back to the other main form if it is set.
    ''' </summary>
    Public Sub RefreshExplorer()
        If g_currentUserLicenceDetail.ShowSMEA() AndAlso My.Forms.m_form_MainRibbon IsNot Nothing Then
            g_frmMainRibbon.refreshExplorers()
        ElseIf g_frmMain IsNot Nothing Then
            g_frmMain.refreshExplorers()
        End If
    End Sub

    ' Type.GetTypeFromProgID, and where the runtime has no COM (Mono throws NotImplementedException) the
    ' class of the program's own assemblies whose ProgId attribute or full name fits, as CreateObject finds it.
    Public Function GetTypeFromProgID(ByVal progID As String) As Type
        Try
            Return Type.GetTypeFromProgID(progID)
        Catch ex As NotImplementedException
            ' Only assemblies this one references are searched, not the executing assembly itself,
            ' and those in the global assembly cache are skipped. The first exported type matching
            ' by full name or ProgId wins, and Nothing is returned when none does.
            For Each name As System.Reflection.AssemblyName In System.Reflection.Assembly.GetExecutingAssembly().GetReferencedAssemblies()
                Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.Load(name)
                If asm.GlobalAssemblyCache Then Continue For
                For Each t As Type In asm.GetExportedTypes()
                    Dim progIdAttribute As System.Runtime.InteropServices.ProgIdAttribute = CType(Attribute.GetCustomAttribute(t, GetType(System.Runtime.InteropServices.ProgIdAttribute)), System.Runtime.InteropServices.ProgIdAttribute)
                    If t.FullName = progID OrElse (progIdAttribute IsNot Nothing AndAlso progIdAttribute.Value = progID) Then Return t
                Next
            Next
            Return Nothing
        End Try
    End Function

End Module
#End Region
