' Lets the user pick other-product records and either write them to an XML file or insert them
' from one into the database. The caller builds the form with a mode and calls LoadExportImport
' before showing it. That call fills m_otherBlendDoc from the database for export, or from a
' chosen file filtered against the database for import. Form load turns that document into checked
' list rows whose Tag holds each detail object. The OK button hands the checked rows to Export,
' which serializes them, or to Import, which inserts them in one SQL transaction.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports SoilMate.Data

Public Class frmOtherBlendExportImport

#Region " Export / Import Types "

  ''' <summary>
  ''' Values start at 1, so the constructor's IsDefined check rejects zero or any other undefined
  ''' value.
  ''' </summary>
  Public Enum ExportImportTypes
    [Export] = 1
    [Import] = 2
  End Enum

#End Region

#Region " Declarations "

  ''' <summary>
  ''' Fixed at construction; its name also becomes the form title, the OK button text and the first
  ''' column header.
  ''' </summary>
  Private m_exportImportType As ExportImportTypes
  ''' <summary>
  ''' Reads the existing products, and in Import it is reused as the record being added for each
  ''' checked row.
  ''' </summary>
  Private m_otherBlend As New OtherBlend
  ''' <summary>
  ''' Rows to display; stays Nothing if loading failed or the import file dialog was cancelled.
  ''' </summary>
  Private m_otherBlendDoc As OtherBlendDoc
  Private m_listViewItemComparer As ListViewItemComparer
  ''' <summary>
  ''' True while sorting, so ItemCheck events raised by the sort do not rewrite the status bar.
  ''' </summary>
  Private m_sorting As Boolean = False
  Private m_dataUtil As New DataUtil

#End Region

#Region " Constructors "

  ''' <summary>
  ''' Private, so every instance must go through the constructor that validates the mode.
  ''' </summary>
  Private Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub

  Public Sub New(ByVal ExportImportType As ExportImportTypes)
    Me.New()
    ' For example, CType(3, ExportImportTypes) throws with "(3)" in the message.
    If Not [Enum].IsDefined(GetType(ExportImportTypes), ExportImportType) Then
      Throw New System.Exception("Invalid Export/Import type (" & CInt(ExportImportType) & ")")
    End If
    m_exportImportType = ExportImportType
  End Sub

#End Region

#Region " Public Functions "

  ''' <summary>
  ''' Must run before the form loads, because Load builds the list from m_otherBlendDoc. False means
  ''' there is nothing to show, and the user has already seen a message except when the import
  ''' dialog was cancelled.
  ''' </summary>
  Public Function LoadExportImport() As Boolean

    Select Case m_exportImportType
      Case ExportImportTypes.Import
        loadImport()
        ' loadImport reports its own errors and leaves the document Nothing on error or cancel.
        If m_otherBlendDoc Is Nothing Then Return False
      Case Else
        m_otherBlendDoc = m_otherBlend.getOtherBlendDoc
        If m_otherBlendDoc Is Nothing Then
          MsgBox("Error loading Other Products - " & m_otherBlend.LastError, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
          Return False
        End If
        ' An empty product set gives nothing to export, so the form should not open.
        If m_otherBlendDoc.OtherBlendDetails Is Nothing OrElse m_otherBlendDoc.OtherBlendDetails.Length = 0 Then
          MsgBox("No Other Products to export", MsgBoxStyle.OkOnly)
          Return False
        End If
    End Select

    Return True

  End Function

#End Region

#Region " Form Load "

  Private Sub frmOtherBlendExportImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Me.Icon = My.Resources.SoilMate
    Text = "Other Product " & m_exportImportType.ToString
    cmdOK.Text = m_exportImportType.ToString

    ' Set up list view
    With lvwDetail
      .BeginUpdate()

      ' Sizes the list to fill the client area above the status bar.
      .Height = ClientSize.Height - sbrDetail.Height

      ' Create headers
      .Columns.Add(m_exportImportType.ToString, CInt(.Width * 0.075), HorizontalAlignment.Left)
      .Columns.Add("Name", CInt(.Width * 0.4), HorizontalAlignment.Left)
      .Columns.Add("Application Type", CInt(.Width * 0.4), HorizontalAlignment.Left)

      ' Create items
      If Not m_otherBlendDoc Is Nothing Then
        For Each OtherBlendDetail As OtherBlendDetail In m_otherBlendDoc.OtherBlendDetails
          With .Items.Add("")
            .SubItems.Add(OtherBlendDetail.OtherBlendName)
            .SubItems.Add(OtherBlendDetail.FPDApplicationType)
            .Checked = True
            ' Keeping the detail object in Tag lets Export and Import read the full record back
            ' from checked rows, not from the display text.
            .Tag = OtherBlendDetail
          End With
        Next
      End If

      .EndUpdate()
    End With

  End Sub

#End Region

#Region " Control Listeners "

  Private Sub lvwDetail_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwDetail.ColumnClick
    ' The comparer is created on the first header click; later clicks change only its column, and
    ' the sort order is taken from its Sorting property.
    If m_listViewItemComparer Is Nothing Then
      m_listViewItemComparer = New ListViewItemComparer(e.Column, True)
      lvwDetail.ListViewItemSorter = m_listViewItemComparer
    Else
      m_listViewItemComparer.Column = e.Column
    End If
    m_sorting = True
    lvwDetail.Sorting = m_listViewItemComparer.Sorting
    lvwDetail.Sort()
    ' Processes pending messages from the sort while m_sorting is still True.
    Application.DoEvents()
    m_sorting = False
  End Sub

  Private Sub lvwDetail_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwDetail.ItemCheck

    If m_sorting Then Return

    ' ItemCheck fires before the state changes, so CheckedItems still has the old count and is
    ' adjusted by one; with 3 of 5 checked, unchecking one shows 2 selected.
    Dim iSelected As Integer = lvwDetail.CheckedItems.Count
    If e.NewValue Then
      iSelected += 1
    Else
      iSelected -= 1
    End If
    sbrDetail.Text = lvwDetail.Items.Count & " Comment/s - " & iSelected & " selected"

  End Sub

  Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
    setChecked(True)
  End Sub

  Private Sub cmdClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClearAll.Click
    setChecked(False)
  End Sub

  ''' <summary>
  ''' Each item change raises ItemCheck, which keeps the status bar count current; BeginUpdate only
  ''' suspends repainting.
  ''' </summary>
  Private Sub setChecked(ByVal Checked As Boolean)

    Me.Cursor = Cursors.WaitCursor
    lvwDetail.BeginUpdate()
    For Each itm As ListViewItem In lvwDetail.Items
      itm.Checked = Checked
    Next
    lvwDetail.EndUpdate()
    Me.Cursor = Cursors.Default

  End Sub

#End Region

#Region " Cmd OK "

  Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

    If lvwDetail.CheckedItems.Count = 0 Then
      MsgBox("No items selected to " & m_exportImportType.ToString, MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
      Return
    End If

    Select Case m_exportImportType
      Case ExportImportTypes.Import
        Import()
      Case Else
        Export()
    End Select

    ' Import and Export set DialogResult to OK only on success, so failures and cancels show no
    ' completion message.
    If DialogResult = DialogResult.OK Then MsgBox(m_exportImportType.ToString & " completed.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

  End Sub

#End Region

#Region " Import "

  Private Sub loadImport()

    ' Loads the existing products first, so imported entries already in the database can be left
    ' out.
    Dim OtherBlendDoc As OtherBlendDoc = m_otherBlend.getOtherBlendDoc
    If OtherBlendDoc Is Nothing Then
      MsgBox("Error loading Other Products - " & m_otherBlend.LastError, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
      Return
    End If

    Dim OpenFileDialog As New OpenFileDialog
    With OpenFileDialog
      .Multiselect = False
      .AddExtension = True
      .CheckFileExists = True
      .CheckPathExists = True
      .DefaultExt = ".xml"
      .Filter = "Other Product Format|*.xml"
      .FilterIndex = 1
      .InitialDirectory = GetSetting(ApplicationTitle, "System", "OtherBlend", _
          System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments))
      .RestoreDirectory = True
      .ShowReadOnly = False
      .ShowHelp = False
      .Title = "SoilMate Other Product file selection"
    End With

    ' Reopens the dialog after an error or after a file with nothing new, until the user picks a
    ' file with new entries or cancels.
    While OpenFileDialog.ShowDialog = DialogResult.OK

      Cursor.Current = Cursors.WaitCursor
      Dim FileName As String = OpenFileDialog.FileName
      ' The folder is remembered before reading, so the next dialog starts there even if this file
      ' fails.
      SaveSetting(ApplicationTitle, "System", "OtherBlend", System.IO.Path.GetDirectoryName(FileName))
      Dim fs As FileStream = Nothing
      Try

        Dim newOtherBlendDoc As New OtherBlendDoc
        fs = New FileStream(FileName, FileMode.Open, FileAccess.Read)
        Dim s As New XmlSerializer(GetType(OtherBlendDoc))

        Dim readerSettings As New System.Xml.XmlReaderSettings
        ' Prohibits DTDs and sets no resolver, so the file cannot pull in external entities.
        readerSettings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
        readerSettings.XmlResolver = Nothing
        Dim importOtherBlendDoc As OtherBlendDoc = DirectCast(s.Deserialize(System.Xml.XmlReader.Create(fs, readerSettings)), OtherBlendDoc)

        For Each ImportOtherBlend As OtherBlendDetail In importOtherBlendDoc.OtherBlendDetails
          With ImportOtherBlend

            ' Add to new if not in existing
            If OtherBlendDoc.OtherBlendDetails Is Nothing OrElse OtherBlendDoc.OtherBlendDetails.Length = 0 Then
              newOtherBlendDoc.Add(ImportOtherBlend)
            Else
              Dim bAdd As Boolean = True
              For Each OtherBlend As OtherBlendDetail In OtherBlendDoc.OtherBlendDetails
                ' A duplicate needs the same name and the same application type ID; the same name
                ' under another type is imported.
                If OtherBlend.OtherBlendName = ImportOtherBlend.OtherBlendName And OtherBlend.FPDApplicationTypeID = ImportOtherBlend.FPDApplicationTypeID Then
                  bAdd = False
                  Exit For
                End If
              Next
              If bAdd Then
                newOtherBlendDoc.Add(ImportOtherBlend)
              End If
            End If
          End With
        Next

        ' No details array means every entry in the file matched an existing product.
        If newOtherBlendDoc.OtherBlendDetails Is Nothing Then
          MsgBox("No new Other Blends in import file", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
        Else
          m_otherBlendDoc = newOtherBlendDoc
          Exit While
        End If

      Catch ex As Exception
        MsgBox("Error reconstituting Other Product Details - " & ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
      Finally
        If Not fs Is Nothing Then
          fs.Close()
        End If
      End Try

    End While

    OpenFileDialog.Dispose()

  End Sub

  Private Sub Import()

    Dim errmsg As String = Nothing
    ' All inserts share one transaction, so a failure on any row rolls back every product and
    ' nutrient added before it.
    Dim trans As SqlTransaction = DataUtil.OpenTransaction(errmsg)

    If trans Is Nothing Then
      MessageBox.Show("Error creating transaction - " & errmsg, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return
    End If

    Try
      For Each itm As ListViewItem In lvwDetail.CheckedItems
        Dim OtherBlendDetail As OtherBlendDetail = DirectCast(itm.Tag, OtherBlendDetail)

        ' Resets to add mode with ID 0 before copying fields, since the same object is reused for
        ' every row.
        m_otherBlend.loadDetail(EditModes.Add, 0)
        m_otherBlend.OtherBlendName = OtherBlendDetail.OtherBlendName
        ' Missing fineness or neutralising values are skipped, leaving whatever loadDetail set.
        If Not OtherBlendDetail.FinenessPercent Is Nothing Then m_otherBlend.FinenessPercent = DataUtil.doubleToNull(OtherBlendDetail.FinenessPercent)
        If Not OtherBlendDetail.NeutralisingValue Is Nothing Then m_otherBlend.NeutralisingValue = DataUtil.doubleToNull(OtherBlendDetail.NeutralisingValue)
        m_otherBlend.FPDApplicationTypeID = OtherBlendDetail.FPDApplicationTypeID
        If Not m_otherBlend.updateDetail(trans) Then
          MsgBox("Error adding Other Product - " & m_otherBlend.LastError, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
          trans.Rollback()
          Return
        End If

        If Not OtherBlendDetail.OtherBlendNutrientDetails Is Nothing Then
          For Each OtherBlendNutrientDetail As OtherBlendNutrientDetail In OtherBlendDetail.OtherBlendNutrientDetails

            Dim OtherBlendNutrient As New OtherBlendNutrient
            OtherBlendNutrient.loadDetail(EditModes.Add, 0)
            ' Must follow updateDetail above, which gives m_otherBlend the ID that links this
            ' nutrient to the new product.
            OtherBlendNutrient.OtherBlendID = m_otherBlend.ID
            OtherBlendNutrient.NutrientID = OtherBlendNutrientDetail.NutrientID
            OtherBlendNutrient.NutrientPercent = OtherBlendNutrientDetail.NutrientPercent

            If Not OtherBlendNutrient.updateDetail(trans) Then
              MsgBox("Error adding Other Product Nutrient - " & OtherBlendNutrient.LastError, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
              trans.Rollback()
              Return
            End If

          Next
        End If

      Next


      ' Commits only after every row succeeds; the Finally block closes the transaction on this
      ' path and on the early returns.
      trans.Commit()
    Finally
      DataUtil.CloseTransaction(trans)
    End Try

    ' Reached only after commit, because the error paths return before this line.
    DialogResult = DialogResult.OK
  End Sub

#End Region

#Region " Export "

  Private Sub Export()

    Dim SaveFileDialog As New SaveFileDialog
    Dim result As DialogResult
    Dim FileName As String
    With SaveFileDialog
      .AddExtension = True
      .CheckFileExists = False
      .OverwritePrompt = True
      .CheckPathExists = True
      .DefaultExt = ".xml"
      .Filter = "Other Product Format|*.xml"
      .FilterIndex = 1
      .InitialDirectory = GetSetting(ApplicationTitle, "System", "OtherBlend", _
        System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments))
      .RestoreDirectory = True
      .ShowHelp = False
      .Title = "SoilMate Other Product file selection"
      result = .ShowDialog
      FileName = .FileName
      .Dispose()
    End With

    If result <> DialogResult.OK Then
      ' None keeps the form open so the user can choose again.
      DialogResult = DialogResult.None
      Return
    End If

    SaveSetting(ApplicationTitle, "System", "OtherBlend", System.IO.Path.GetDirectoryName(FileName))

    Dim dsOtherBlend As New OtherBlendDoc
    For Each itm As ListViewItem In lvwDetail.CheckedItems
      ' The Tag objects are added as they are, so the file holds the same details loaded from the
      ' database.
      dsOtherBlend.Add(itm.Tag)
    Next

    Dim fs As FileStream = Nothing
    Try
      ' FileMode.Create replaces an existing file; the dialog's overwrite prompt has already
      ' confirmed this.
      fs = New FileStream(FileName, FileMode.Create)
      Dim s As New XmlSerializer(GetType(OtherBlendDoc))

      s.Serialize(fs, dsOtherBlend)
      DialogResult = DialogResult.OK
    Catch ex As Exception
      MsgBox("Error saving Other Products to file " & FileName & ControlChars.NewLine & _
          "Error: " & ex.Message, MsgBoxStyle.OkOnly)
      DialogResult = DialogResult.None
      Return
    Finally
      ' Close stream (if open)
      If Not fs Is Nothing Then
        fs.Close()
      End If
    End Try

  End Sub

#End Region

End Class
