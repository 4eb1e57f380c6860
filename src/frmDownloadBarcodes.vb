' Prints sheets of Code 128 barcode labels obtained from a licensing server, either through a SOAP
' proxy or by loading a web page in the embedded browser and parsing XML out of it. The Print
' button validates the printer and page count, then DownloadBarcodes picks the route from
' g_UseWebService; both routes fill m_barcode and end in PrintBarcodes, then restore the cursor
' and close the form. Printing shares m_barcodeIndex and m_pageIndex across PrintPage events, so
' PrintBarcodes must reset them before each job.
Imports SoilMate.BarcodesProxy.BarcodeDataset

Imports C1.Win.C1BarCode
Imports eWiz.ProxyHelper

Public Class frmDownloadBarcodes

    Private m_loggedIn As Boolean = False

    Private m_formedURL As String

    Private m_barcode As BarcodesProxy.BarcodeDataset
    Private m_barcodeIndex As Integer

    Private m_pageIndex As Integer

    'Page sizes
    Private Const c_imageHeight As Double = 149.8
    ''' <summary>
    ''' Horizontal pitch of each of the three label columns, in document units.
    ''' </summary>
    Private Const c_imageWidth As Double = 602.3622047
    ''' <summary>
    ''' Gap subtracted from the column width when centring a barcode inside its column.
    ''' </summary>
    Private Const c_columnWidth As Double = 59.05511811
    Private Const c_xOffset As Double = 0.0
    Private Const c_yOffset As Double = 130.3

    'Converted values (750%)
    Private Const c_imageHeightInMM As Double = 123.1102362

    Private Const c_defaultURL As String = "http://www.daltarex.com.au/SoilMate.LabService/default.aspx"
    ''' <summary>
    ''' Must match the 21 rows drawn per page in printBarcodePage, since each row consumes one
    ''' barcode.
    ''' </summary>
    Private Const c_BarcodesPerPage As Integer = 21

    'Page Max.
    Private Const c_PageMax As Integer = 10

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.SoilMate
    End Sub

    Private Sub frmDownloadBarcodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Initialize Print Page Count Maximum
        UpDown_PageCount.Maximum = c_PageMax
        ' populate the printer combobox with the list of installed printers.
        InitializePrinters()

    End Sub

    Private Sub button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Print.Click
        ' SelectedIndex is -1 when InitializePrinters could not select the default printer or no
        ' valid printer was found.
        If Me.combo_Printer.SelectedIndex = -1 Then
            MessageBox.Show("No printer selected", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Not valuedatePageCount() Then
            Exit Sub
        End If
        DownloadBarcodes()
    End Sub

    Private Sub webBrowser_DocumentComplete()
        Try
            Dim WBDocument As HtmlDocument
            Dim WBMainPanel As HtmlElement

            'Read Document From webBrowser Control
            WBDocument = Me.webBrowser.Document

            'Set DIV Panel Container
            WBMainPanel = WBDocument.All.Item("pnlMain")

            ' Upper-case tag names are rewritten so they match the Barcode table and column names
            ' the dataset schema expects.
            Dim XMLContent As String = WBMainPanel.InnerHtml.Replace("BARCODE", "Barcode")

            'Remove WSDL Info
            XMLContent = Replace(XMLContent, "<?XML:NAMESPACE PREFIX = [default] http://tempuri.org/BarcodeDataset.xsd NS = ""http://tempuri.org/BarcodeDataset.xsd"" />", "<?xml version=""1.0"" encoding=""utf-8""?>")

            'Read XML into the Dataset
            Dim XMLReader As New BarcodesProxy.BarcodeDataset
            ' Any malformed markup, or a missing pnlMain element, throws and lands in the catch
            ' below.
            XMLReader.ReadXml(New IO.StringReader(XMLContent))
            m_barcode = XMLReader

            If m_barcode IsNot Nothing Then
                PrintBarcodes()
            Else
                MessageBox.Show("It appears that SoilMate did not correctly download the Barcodes." & vbCrLf & vbCrLf & _
                "Please contact ZalriRa Customer Support for help regarding this issue.", _
                "An Error has occurred", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            End If


        Catch ex As Exception
            MessageBox.Show("It appears that SoilMate did not correctly download the Barcodes." & vbCrLf & vbCrLf & _
                "Please contact ZalriRa Customer Support for help regarding this issue.", _
                "An Error has occurred", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try

        ' Runs on both success and failure so the wait cursor set in DownloadBarcodes is always
        ' cleared before the form closes.
        Me.Cursor = Cursors.Default


        'Close Form
        Me.Close()
    End Sub

    Private Function valuedatePageCount() As Boolean


        ' The spinner maximum is already c_PageMax from Load, so this mainly rejects zero, e.g. a
        ' value of 0 sets the error text and blocks printing.
        If Me.UpDown_PageCount.Value < 1 Or Me.UpDown_PageCount.Value > c_PageMax Then
            Me.erpDetail.SetError(UpDown_PageCount, "The page count can only be a number between 1 and " & c_PageMax)
            Return False
        End If

        ' Clears any error left by an earlier failed attempt.
        Me.erpDetail.SetError(UpDown_PageCount, "")

        Return True
    End Function

    Private Sub InitializePrinters()
        ' One PrinterSettings object is reused: its PrinterName starts as the system default and
        ' is then overwritten to test each installed printer.
        Dim settings As New Printing.PrinterSettings, saveName As String

        saveName = settings.PrinterName ' Save the current printer setting, to restore later

        ' Iterate over the list of installed printers and add the *valid* ones
        ' to the list. Note the check for validity.
        For Each s As String In Printing.PrinterSettings.InstalledPrinters
            settings.PrinterName = s
            If settings.IsValid Then
                combo_Printer.Items.Add(s)
            End If
        Next

        ' If the default printer was not added as valid, no item matches and the selection stays
        ' empty.
        combo_Printer.SelectedItem = saveName ' Restore the current printer setting.
    End Sub

    Private Sub DownloadBarcodes()
        Me.Cursor = Cursors.WaitCursor
        Me.button_Print.Enabled = False

        ' The web-service path finishes and closes the form here, whereas CallWebSite finishes
        ' through webBrowser_DocumentComplete.
        If g_UseWebService Then
            CallWebService()
            If m_barcode IsNot Nothing Then
                PrintBarcodes()
            Else
                MessageBox.Show("It appears that SoilMate did not correctly download the Barcodes." & vbCrLf & vbCrLf & _
                                "Please contact DaltaRex Company Customer Support for help regarding this issue.", _
                                "An Error has occurred", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End If
            Me.Cursor = Cursors.Default

            'Close Form
            Me.Close()
        Else
            CallWebSite()
        End If

    End Sub

    Private Sub CallWebService()
        Dim barcodeService As BarcodesProxy.Barcodes = New BarcodesProxy.Barcodes

        ' The endpoint comes from the app settings key, so the proxy's built-in URL is not used.
        barcodeService.Url = System.Configuration.ConfigurationManager.AppSettings("SoilMate.BarcodesProxy.Barcodes")

        Dim service As New ProxyHelper(barcodeService)

        Dim retryCount As Integer
        ' Three attempts at most. Each proxy error prompts for proxy settings and retries, and
        ' other errors let the user retry or cancel. If all three fail, m_barcode keeps its
        ' earlier value and the caller reports the failure when it is Nothing.
        For retryCount = 0 To 2
            Try
                m_barcode = barcodeService.GetBarcodes(getBarcodeCount(), g_currentUserLicenceDetail.licenceAdviser.uniqueRef, g_currentUserLicenceDetail.licenceAdviser.adviserID, g_currentUserLicenceDetail.licenceAdviser.firstName, g_currentUserLicenceDetail.licenceAdviser.lastName)
            Catch exp1 As ProxyHelper.CouldNotFindProxyException
                ProxyHelper.GetProxyConfigFromUser()
                Continue For
            Catch exp2 As ProxyHelper.ProxyAuthenticationRequiredException
                ProxyHelper.GetProxyConfigFromUser()
                Continue For
            Catch exp3 As Exception
                exp3.ToString()

                If MessageBox.Show("An Unexpected error occured." & vbCrLf & vbCrLf & exp3.Message, "An Unexpected error occured", MessageBoxButtons.RetryCancel, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                ProxyHelper.GetProxyConfigFromUser()
                Continue For
            End Try

            ' Reached only after GetBarcodes returns without throwing, so a success ends the retry
            ' loop.
            Exit Sub
        Next
    End Sub

    Private Sub CallWebSite()
        Dim baseURL As String = c_defaultURL
        Dim appSettingsValue As String = System.Configuration.ConfigurationManager.AppSettings("BarcodeWebsite")
        ' A non-empty setting overrides c_defaultURL.
        If appSettingsValue.Length > 0 Then
            baseURL = appSettingsValue
        End If

        button_Print.Visible = False
        webBrowser.Visible = True

        ' The adviser's licence details are passed as query values. The SALT GUID makes every
        ' request URL differ.
        m_formedURL = baseURL & "?BarcodeCount=" & getBarcodeCount().ToString & _
        "&UniqueRef=" & g_currentUserLicenceDetail.licenceAdviser.uniqueRef.ToString & _
        "&AdviserID=" & g_currentUserLicenceDetail.licenceAdviser.adviserID.ToString & _
        "&FirstName=" & g_currentUserLicenceDetail.licenceAdviser.firstName & _
        "&LastName=" & g_currentUserLicenceDetail.licenceAdviser.lastName & _
        "&SALT=" & Guid.NewGuid.ToString

        webBrowser.Navigate(m_formedURL)


        ' Polls once a second while pumping messages so the browser can load. After 120 polls,
        ' about two minutes, it gives up and parses whatever document is present.
        Dim intHitCount As Integer = 0
        Do
            If Not webBrowser.IsBusy And Not webBrowser.Document Is Nothing Then
                Exit Do
            End If

            Application.DoEvents()
            System.Threading.Thread.Sleep(New TimeSpan(0, 0, 1))
            intHitCount += 1
            If intHitCount > 120 Then
                Exit Do
            End If
        Loop

        ' Called directly after the wait instead of from a browser event, so parsing happens even
        ' on timeout.
        webBrowser_DocumentComplete()
    End Sub

    Private Function getBarcodeCount() As Integer
        ' For example, 3 pages × 21 = 63 barcodes are requested.
        Return UpDown_PageCount.Value * c_BarcodesPerPage
    End Function

    Private Sub PrintBarcodes()
        ' The page index starts at 1 so the HasMorePages test compares it against the page count
        ' directly.
        m_pageIndex = 1
        m_barcodeIndex = 0

        Dim pd As New System.Drawing.Printing.PrintDocument
        pd.PrinterSettings.PrinterName = CStr(combo_Printer.SelectedItem)


        ' adjust for printer margins. 
        pd.DefaultPageSettings.Margins.Left = 0
        ' The top margin becomes e.MarginBounds.Top in printBarcodePage, where it is added
        ' unchanged to coordinates drawn in document units.
        pd.DefaultPageSettings.Margins.Top = 130
        AddHandler pd.PrintPage, AddressOf printBarcodePage

        ' get the document set up to print
        ' add a handler to the PrintPage document.  This handler fires when each
        ' page is printed.
        pd.Print()
        ' Print runs printBarcodePage once per page before returning, so disposing here follows
        ' the whole job.
        pd.Dispose()
    End Sub


    ''' <summary>
    ''' Draws 21 rows per page. Each row takes one barcode and draws it three times across the
    ''' columns, then advances m_barcodeIndex, so the index carries over between pages.
    ''' </summary>
    Private Sub printBarcodePage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        'Center Printing
        e.Graphics.PageUnit = Drawing.GraphicsUnit.Document

        'Init Position X and Y
        Dim BC_Y As Double = 0.0
        ' GraphicsUnit.Document is 1/300 inch, and every offset below is in that unit.
        Dim BC_X As Double = e.MarginBounds.Left
        Dim BC_IncrementY As Double = e.MarginBounds.Top

        'Loop Through Page Rows
        For PageY As Integer = 0 To 20

            'Increment Y Pos
            BC_Y = BC_IncrementY + (PageY * c_imageHeight)

            Try
                For PageX As Integer = 0 To 2

                    'Read Image From Barcode
                    Dim BC_Image As System.Drawing.Image = GetBarcode(m_barcode.Barcode(m_barcodeIndex))

                    'Scale Image
                    Dim BC_Width As Integer = (c_imageHeightInMM * BC_Image.Width) / BC_Image.Height
                    ' Centres the image in its column after removing the gap. For a 246-wide image
                    ' in column 1 with a left bound of 0: 602.36 + (602.36 − 246 − 59.06) / 2 ≈
                    ' 751.
                    Dim BC_cX As Integer = (CInt(PageX * c_imageWidth + BC_X + (c_imageWidth - BC_Width - c_columnWidth) / 2))
                    Dim BC_cY As Integer = CInt(BC_Y)

                    Dim padd_y As Double = BC_IncrementY + (PageY * c_imageHeight)


                    'Print Barcode
                    e.Graphics.DrawImage(BC_Image, BC_cX, BC_cY, BC_Width, CSng(c_imageHeightInMM))
                Next
            Catch ex As Exception
                ' This also catches running past the end of the dataset rows, which stops the
                ' whole job rather than printing a partial row.
                MessageBox.Show("Error Printing Barcodes: - " & ex.Message, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.HasMorePages = False
                Exit Sub
            End Try

            'Increment Label
            m_barcodeIndex += 1

        Next

        ' next page, please
        m_pageIndex += 1
        ' With 3 pages, the index is 2 and then 3 after the first two pages, so more pages follow.
        ' After the third page it is 4, which ends the job.
        e.HasMorePages = (m_pageIndex <= UpDown_PageCount.Value)

    End Sub

    Private Function GetBarcode(ByVal bcr As BarcodesProxy.BarcodeDataset.BarcodeRow) As System.Drawing.Image
        Using C1Barcode As New C1.Win.C1BarCode.C1BarCode

            ' Code 128 is the only one that contains the full set of chars (128!), but
            ' only A max length of 80 characters
            C1Barcode.CodeType = CodeTypeEnum.Code128
            ' The barcode value is printed as readable text beneath the bars.
            C1Barcode.ShowText = True

            ' give it an interesting font
            C1Barcode.Font = New Drawing.Font("Verdana", 9)

            C1Barcode.Text = bcr.Barcode

            ' The image is taken while the control is still inside the Using block.
            Return C1Barcode.Image
        End Using
    End Function

End Class
