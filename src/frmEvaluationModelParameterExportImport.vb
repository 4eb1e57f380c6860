' Lets the user pick evaluation model parameter records from a checked list and either write them
' to an XML file or read an XML file and save its records to the database. The constructor fixes
' the mode, and LoadExportImport must run before the form loads, because it fills
' m_evaluationModelParameterDoc: from the database for export, or from a chosen file for import,
' keeping only lines that are new or changed. The Load handler turns that document into list rows
' and tags each row with its line object. The OK button passes the tagged lines of the checked
' rows to Export or Import, and those methods set DialogResult to report success.
Imports System.IO
Imports System.Xml.Serialization
Imports SoilMate.Data

Public Class frmEvaluationModelParameterExportImport

  ''' <summary>
  ''' Set once in the constructor; it decides the window title, the OK button text, the first column
  ''' heading and which branch each Select Case takes.
  ''' </summary>
  Private m_exportImportType As ExportImportTypes
  ''' <summary>
  ''' One data object serves every database step: it fetches the export document, gives import its
  ''' list of existing rows, and loads and saves each imported line. Its LastError is read after any
  ''' of these fails.
  ''' </summary>
  Private m_evaluationModelParameter As New EvaluationModelParameter
  ''' <summary>
  ''' Filled by LoadExportImport and read by the Load handler; while it is Nothing the list shows
  ''' only its headings.
  ''' </summary>
  Private m_evaluationModelParameterDoc As EvaluationModelParameterDoc
  ''' <summary>
  ''' Created on the first column click and reused afterwards, so the comparer's state carries over
  ''' between clicks.
  ''' </summary>
  Private m_listViewItemComparer As ListViewItemComparer
  ''' <summary>
  ''' Set while a sort runs so that ItemCheck events raised by sorting do not rewrite the status
  ''' text.
  ''' </summary>
  Private m_sorting As Boolean = False

  ''' <summary>
  ''' The explicit values 1 and 2 are the only ones the constructor accepts; for example, passing 0
  ''' or 3 throws.
  ''' </summary>
  Public Enum ExportImportTypes
    [Export] = 1
    [Import] = 2
  End Enum

  ''' <summary>
  ''' Private, so the form can only be built through the constructor that takes a mode.
  ''' </summary>
  Private Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  Public Sub New(ByVal ExportImportType As ExportImportTypes)
    Me.New()
    ' Enum parameters accept any integer, so this check is the only place out-of-range modes are
    ' rejected.
    If Not [Enum].IsDefined(GetType(ExportImportTypes), ExportImportType) Then
      Throw New Exception("Invalid Export/Import type (" & ExportImportType & ")")
    End If

    m_exportImportType = ExportImportType
  End Sub

  ''' <summary>
  ''' Returns False when there is nothing to show. For export, that means a load error or no lines.
  ''' For import, it means loadImport left the document Nothing, either because the database query
  ''' failed or because the user cancelled the file dialog before any file gave usable lines.
  ''' </summary>
  Public Function LoadExportImport() As Boolean
    Select Case m_exportImportType
      Case ExportImportTypes.Export
        m_evaluationModelParameterDoc = m_evaluationModelParameter.getEvaluationModelParameterDoc()
        If m_evaluationModelParameterDoc Is Nothing Then
          MsgBox("Error loading Evaluation Model Parameters - " & m_evaluationModelParameter.LastError, MsgBoxStyle.Exclamation)
          Return False
        End If

        If m_evaluationModelParameterDoc.EvaluationModelParameterLines Is Nothing OrElse m_evaluationModelParameterDoc.EvaluationModelParameterLines.Length = 0 Then
          MsgBox("No Evaluation Model Parameters to export")
          Return False
        End If

      Case ExportImportTypes.Import
        loadImport()
        If m_evaluationModelParameterDoc Is Nothing Then Return False
    End Select
    Return True
  End Function

  ''' <summary>
  ''' Relies on LoadExportImport having already set the document; if it has not, the list is built
  ''' with headings only.
  ''' </summary>
  Private Sub frmEvaluationModelParameterExportImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Icon = My.Resources.SoilMate

    Me.Text = "Evaluation Model Parameter " & m_exportImportType.ToString()
    cmdOK.Text = m_exportImportType.ToString()

    With Me.lvwDetail
      .BeginUpdate()

      ' Sizes the list to fill the client area above the status bar.
      .Height = Me.ClientSize.Height - sbrDetail.Height
      ' add the column headings and set the relevant properties of the listview control
      .Columns.Add(m_exportImportType.ToString, CInt(.Width * 0.075), HorizontalAlignment.Left)
      .Columns.Add("Name", CInt(.Width * 0.2), HorizontalAlignment.Left)
      .Columns.Add("NkgCost", CInt(.Width * 0.1), HorizontalAlignment.Left)
      .Columns.Add("PkgCost", CInt(.Width * 0.1), HorizontalAlignment.Left)
      .Columns.Add("KkgCost", CInt(.Width * 0.1), HorizontalAlignment.Left)
      .Columns.Add("Price", CInt(.Width * 0.1), HorizontalAlignment.Left)
      .Columns.Add("InterestRate", CInt(.Width * 0.1), HorizontalAlignment.Left)
      .Columns.Add("LoanMonths", CInt(.Width * 0.1), HorizontalAlignment.Left)
      .Columns.Add("OverheadCost", CInt(.Width * 0.1), HorizontalAlignment.Left)
      .Columns.Add("GrainGrade", CInt(.Width * 0.1), HorizontalAlignment.Left)
      .Columns.Add("Update", CInt(.Width * 0.1), HorizontalAlignment.Left)

      If m_evaluationModelParameterDoc IsNot Nothing Then
        For Each parameterLine In m_evaluationModelParameterDoc.EvaluationModelParameterLines
          Dim lvwItem As ListViewItem
          ' The first column has no text and carries only the checkbox; the sub-items are added in
          ' the same order as the headings above.
          lvwItem = lvwDetail.Items.Add("")
          lvwItem.SubItems.Add(parameterLine.EvaluationModelParameterName)
          lvwItem.SubItems.Add(parameterLine.NkgCost)
          lvwItem.SubItems.Add(parameterLine.PkgCost)
          lvwItem.SubItems.Add(parameterLine.KkgCost)
          lvwItem.SubItems.Add(parameterLine.Price)
          lvwItem.SubItems.Add(parameterLine.InterestRate)
          lvwItem.SubItems.Add(parameterLine.LoanMonths)
          lvwItem.SubItems.Add(parameterLine.OverheadCosts)
          lvwItem.SubItems.Add(parameterLine.GrainGrade)
          lvwItem.SubItems.Add(parameterLine.UpdateItem)
          ' Every row starts checked, so by default the whole document is exported or imported.
          ' The Tag keeps the line object that Export and Import read later.
          lvwItem.Checked = True
          lvwItem.Tag = parameterLine
        Next
      End If

      .EndUpdate()
    End With
  End Sub

  Private Sub lvwDetail_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwDetail.ColumnClick
    If m_listViewItemComparer Is Nothing Then
      ' Later clicks only change the comparer's Column; the list takes its sort order from the
      ' comparer's own Sorting property.
      m_listViewItemComparer = New ListViewItemComparer(e.Column, True)
      lvwDetail.ListViewItemSorter = m_listViewItemComparer
    Else
      m_listViewItemComparer.Column = e.Column
    End If

    m_sorting = True
    lvwDetail.Sorting = m_listViewItemComparer.Sorting
    lvwDetail.Sort()
    ' DoEvents runs pending messages while m_sorting is still True, so any check events queued by
    ' the sort are ignored as well.
    Application.DoEvents()
    m_sorting = False
  End Sub

  ''' <summary>
  ''' ItemCheck fires before the change takes effect, so CheckedItems.Count still holds the old
  ''' count. The new state is added to it: with 5 checked, unchecking one gives 4. CBool treats
  ''' Checked and Indeterminate as True and Unchecked as False.
  ''' </summary>
  Private Sub lvwDetail_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwDetail.ItemCheck
    If m_sorting Then Return

    Dim totalChecked As Integer = lvwDetail.CheckedItems.Count
    If CBool(e.NewValue) Then
      totalChecked += 1
    Else
      totalChecked -= 1
    End If

    sbrDetail.Text = lvwDetail.Items.Count & " Comment/s - " & totalChecked & " selected"
  End Sub

  Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
    setChecked(True)
  End Sub

  Private Sub cmdClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClearAll.Click
    setChecked(False)
  End Sub

  ''' <summary>
  ''' Each assignment raises ItemCheck, which keeps the status text current. BeginUpdate and
  ''' EndUpdate hold back repainting until the loop ends.
  ''' </summary>
  Private Sub setChecked(ByVal Checked As Boolean)
    Me.Cursor = Cursors.WaitCursor
    lvwDetail.BeginUpdate()
    For Each item As ListViewItem In lvwDetail.Items
      item.Checked = Checked
    Next
    lvwDetail.EndUpdate()
    Me.Cursor = Cursors.Default
  End Sub

  Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
    ' With nothing checked, the form stays open and no action runs.
    If lvwDetail.CheckedItems.Count = 0 Then
      MsgBox("No items selected to " & m_exportImportType.ToString(), MsgBoxStyle.Information)
      Return
    End If

    Select Case m_exportImportType
      Case ExportImportTypes.Export
        Export()
      Case ExportImportTypes.Import
        Import()
    End Select

    ' Export and Import set DialogResult themselves; only OK produces the completion message, and
    ' None keeps the form open.
    If DialogResult = Windows.Forms.DialogResult.OK Then
      MsgBox(m_exportImportType.ToString() & " completed.", MsgBoxStyle.Information)
    End If
  End Sub

  Private Sub loadImport()
    ' Existing rows are fetched before the file dialog opens because every imported line is
    ' compared with them; if the query fails, the method returns and the document stays Nothing.
    Dim evaluationModelParameterTable As DataTable = m_evaluationModelParameter.getListRows(Nothing)
    If evaluationModelParameterTable Is Nothing Then
      MsgBox("Error loading Evaluation Model Parameters - " & m_evaluationModelParameter.LastError, MsgBoxStyle.Exclamation)
      Return
    End If

    Dim odd As New OpenFileDialog
    With odd
      .Multiselect = False
      .AddExtension = True
      .CheckFileExists = True
      .CheckPathExists = True
      .DefaultExt = ".xml"
      Dim extraFilter As String = "Evaluation Model Parameter Format|*.xml"
      .Filter = extraFilter
      .FilterIndex = 1
      ' The folder last used is kept with SaveSetting under the application title, and My
      ' Documents is the default.
      .InitialDirectory = GetSetting(ApplicationTitle(), "System", "EvaluationModelParameter", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
      .RestoreDirectory = True
      .ShowReadOnly = False
      .ShowHelp = False
      .Title = "SoilMate Evaluation Model Parameter file selection"
    End With

    ' The dialog reopens after a file that fails to read or holds nothing new, and the loop ends
    ' only when a file yields lines or the user cancels.
    Do While odd.ShowDialog() = DialogResult.OK
      Cursor.Current = Cursors.WaitCursor
      Dim fileName As String = odd.FileName
      SaveSetting(ApplicationTitle(), "System", "EvaluationModelParameter", IO.Path.GetDirectoryName(fileName))

      Dim evaluationModelParameterStream As FileStream = Nothing
      Try
        ' A new document is built for each attempt, so lines from a failed or empty file never
        ' carry over.
        Dim newEvaluationModelParameterDoc As New EvaluationModelParameterDoc
        evaluationModelParameterStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
        Dim evaluationModelParameterSerializer As XmlSerializer = New XmlSerializer(GetType(EvaluationModelParameterDoc))
        Dim importedDoc As EvaluationModelParameterDoc = CType(evaluationModelParameterSerializer.Deserialize(evaluationModelParameterStream), EvaluationModelParameterDoc)

        For Each parameterLine As EvaluationModelParameterLine In importedDoc.EvaluationModelParameterLines
          ' Flags read from the file are discarded; only the matching below may set them.
          parameterLine.UpdateItem = False
          parameterLine.UpdateID = 0
          ' With no existing rows, every imported line is treated as new.
          If evaluationModelParameterTable.Rows.Count() = 0 Then
            newEvaluationModelParameterDoc.Add(parameterLine)
          Else
            Dim newLine As Boolean = True
            For Each evaluationModelParameterRow As DataRow In evaluationModelParameterTable.Rows()
              ' Lines are matched by name, and the first row with that name decides the outcome.
              ' If every compared field is equal, including SummerRain, which the list does not
              ' show, the line is dropped. Otherwise it becomes an update of that row's ID; for
              ' example, the same name with a different Price becomes an update.
              If evaluationModelParameterRow("EvaluationModelParameterName") = parameterLine.EvaluationModelParameterName Then
                If evaluationModelParameterRow("NkgCost") = parameterLine.NkgCost And _
                   evaluationModelParameterRow("PkgCost") = parameterLine.PkgCost And _
                   evaluationModelParameterRow("KkgCost") = parameterLine.KkgCost And _
                   evaluationModelParameterRow("Price") = parameterLine.Price And _
                   evaluationModelParameterRow("InterestRate") = parameterLine.InterestRate And _
                   evaluationModelParameterRow("LoanMonths") = parameterLine.LoanMonths And _
                   evaluationModelParameterRow("OverheadCosts") = parameterLine.OverheadCosts And _
                   evaluationModelParameterRow("SummerRain") = parameterLine.SummerRain And _
                   compareNull(evaluationModelParameterRow("GrainGradeID"), parameterLine.GrainGradeID, parameterLine.GrainGradeIDSpecified) Then
                  newLine = False
                Else
                  parameterLine.UpdateItem = True
                  parameterLine.UpdateID = evaluationModelParameterRow("EvaluationModelParameterID")
                End If
                Exit For
              End If
            Next

            ' Both new and changed lines are kept; a line identical to its row is skipped.
            If newLine Then newEvaluationModelParameterDoc.Add(parameterLine)
          End If
        Next parameterLine

        ' The array is still Nothing only when Add was never called, which means the file had
        ' nothing new to import.
        If newEvaluationModelParameterDoc.EvaluationModelParameterLines Is Nothing Then
          MsgBox("No new Evaluation Model Parameters in import file", MsgBoxStyle.Information)
        Else
          m_evaluationModelParameterDoc = newEvaluationModelParameterDoc
          Exit Do
        End If

      Catch ex As Exception
        MsgBox("Error reconstituting Evaluation Model Parameter Details - " & ex.Message, MsgBoxStyle.Exclamation)
      Finally
        ' Runs after a successful Exit Do as well as after an error, so the file is always closed.
        If evaluationModelParameterStream IsNot Nothing Then evaluationModelParameterStream.Close()
      End Try
    Loop

    odd.Dispose()
  End Sub

  ''' <summary>
  ''' Returns True when both sides are absent, or when both are present and equal as text. For
  ''' example, a database value of 3 with a specified value of 3 compares "3" to "3" and gives True,
  ''' while DBNull with a specified value gives False.
  ''' </summary>
  Private Function compareNull(ByVal dbValue As Object, ByVal Value As Integer, ByVal ValueSpecified As Boolean) As Boolean
    If IsDBNull(dbValue) Then
      If Not ValueSpecified Then Return True
    Else
      If ValueSpecified And dbValue & "" = Value & "" Then Return True
    End If
    Return False
  End Function

  ''' <summary>
  ''' For each checked line, the data object loads the row given by UpdateID for editing, or starts
  ''' a new record, then takes the line's fields and saves them. A failed save shows a message and
  ''' the loop moves on; DialogResult is set to OK even when some saves fail.
  ''' </summary>
  Private Sub Import()
    For Each lvwItem As ListViewItem In lvwDetail.CheckedItems
      Dim parameterLine As EvaluationModelParameterLine = lvwItem.Tag
      If parameterLine.UpdateItem Then
        m_evaluationModelParameter.loadDetail(EditModes.Edit, parameterLine.UpdateID)
      Else
        m_evaluationModelParameter.loadDetail(EditModes.Add, 0)
      End If

      m_evaluationModelParameter.EvaluationModelParameterName = parameterLine.EvaluationModelParameterName
      m_evaluationModelParameter.NkgCost = parameterLine.NkgCost
      m_evaluationModelParameter.PkgCost = parameterLine.PkgCost
      m_evaluationModelParameter.KkgCost = parameterLine.KkgCost
      m_evaluationModelParameter.Price = parameterLine.Price
      m_evaluationModelParameter.InterestRate = parameterLine.InterestRate
      m_evaluationModelParameter.LoanMonths = parameterLine.LoanMonths
      m_evaluationModelParameter.OverheadCosts = parameterLine.OverheadCosts
      m_evaluationModelParameter.SummerRain = parameterLine.SummerRain
      ' When no grain grade was specified in the file, DBNull is stored instead of a number.
      If parameterLine.GrainGradeIDSpecified Then
        m_evaluationModelParameter.GrainGradeID = parameterLine.GrainGradeID
      Else
        m_evaluationModelParameter.GrainGradeID = DBNull.Value
      End If

      If Not m_evaluationModelParameter.updateDetail(Nothing) Then
        MsgBox("Error adding or updating Evaluation Model Parameter " & """" & parameterLine.EvaluationModelParameterName & """" & vbCrLf & _
               "Error: " & m_evaluationModelParameter.LastError, MsgBoxStyle.Exclamation)
      End If

    Next

    DialogResult = Windows.Forms.DialogResult.OK
  End Sub

  Private Sub Export()
    Dim sfd As New SaveFileDialog
    With sfd
      .AddExtension = True
      .CheckFileExists = False
      .OverwritePrompt = True
      .CheckPathExists = True
      .DefaultExt = ".xml"
      Dim extraFilter As String = "Evaluation Model Parameter Format|*.xml"
      .Filter = extraFilter
      .FilterIndex = 1
      .InitialDirectory = GetSetting(ApplicationTitle(), "System", "EvaluationModelParameter", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
      .RestoreDirectory = True
      .ShowHelp = False
      .Title = "SoilMate Evaluation Model Parameter file selection"
    End With
    ' FileName is read before Dispose so that the dialog can be released straight away.
    Dim dr As DialogResult = sfd.ShowDialog
    Dim fileName As String = sfd.FileName
    sfd.Dispose()
    sfd = Nothing
    If dr <> DialogResult.OK Then
      ' Setting None on cancel keeps the form open and stops cmdOK_Click from reporting
      ' completion.
      DialogResult = Windows.Forms.DialogResult.None
      Return
    End If
    SaveSetting(ApplicationTitle(), "System", "EvaluationModelParameter", IO.Path.GetDirectoryName(fileName))

    Dim exportEvaluationModelParameterDoc As New EvaluationModelParameterDoc
    For Each lvwItem As ListViewItem In lvwDetail.CheckedItems
      ' Only checked rows are written, each one using the line object stored in its Tag during
      ' Load.
      exportEvaluationModelParameterDoc.Add(lvwItem.Tag)
    Next

    Dim evaluationModelParameterStream As FileStream = Nothing
    Try
      ' FileMode.Create replaces any existing file; OverwritePrompt has already asked the user to
      ' confirm that.
      evaluationModelParameterStream = New FileStream(fileName, FileMode.Create)
      Dim evaluationModelParameterSerializer As XmlSerializer = New XmlSerializer(GetType(EvaluationModelParameterDoc))
      evaluationModelParameterSerializer.Serialize(evaluationModelParameterStream, exportEvaluationModelParameterDoc)
      DialogResult = Windows.Forms.DialogResult.OK
    Catch ex As Exception
      MsgBox("Error saving Evaluation Model Parameters to file " & fileName & vbCrLf & _
             "Error: " & ex.Message)
      DialogResult = Windows.Forms.DialogResult.None
      Return
    Finally
      If evaluationModelParameterStream IsNot Nothing Then evaluationModelParameterStream.Close()
    End Try

  End Sub
End Class
