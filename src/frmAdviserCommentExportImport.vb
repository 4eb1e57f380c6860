Imports SoilMate.Data
Imports System.Xml.Serialization
Imports System.IO
Imports System.Windows.Forms

Public Class frmAdviserCommentExportImport

    Public Enum ExportImportTypes As Integer
        [Export] = 1
        Import = 2
    End Enum

    Dim m_exportImportType As ExportImportTypes

    Private m_adviserComment As New Data.AdviserComment(AdviserComment.KeyCols.AdviserID, g_currentUserAdviserID)
    Private m_adviserCommentDoc As AdviserCommentDoc
    Private rtbComment As New RichTextBox
    Private rtbComment2 As New RichTextBox

    Private Sub New()

        'This call is required by the designer.
        InitializeComponent()

    End Sub

    Sub New(ByVal ExportImportType As ExportImportTypes)
        Me.New()

        ' Add any initialization after the InitializeComponent() call.
        If Not [Enum].IsDefined(GetType(ExportImportTypes), ExportImportType) Then
            Throw New System.Exception("Invalid Export/Import type (" & CInt(ExportImportType) & ")")

        End If
        m_exportImportType = ExportImportType

    End Sub

    Public Function LoadExportImport() As Boolean
        Select Case m_exportImportType
            Case ExportImportTypes.Export
                m_adviserCommentDoc = m_adviserComment.getAdviserCommentDoc()
                If m_adviserCommentDoc Is Nothing Then
                    MsgBox("Error loading Adviser Comments - " & m_adviserComment.LastError, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                    Return False
                ElseIf m_adviserCommentDoc.AdviserCommentLines Is Nothing OrElse _
                       m_adviserCommentDoc.AdviserCommentLines.Length = 0 Then
                    MsgBox("No Adviser Comments to export", MsgBoxStyle.OkOnly)
                    Return False
                End If

            Case ExportImportTypes.Import
                loadImport()
                If m_adviserCommentDoc Is Nothing Then
                    Return False
                End If

        End Select

        Return True

    End Function

    Private m_listViewItemComparer As ListViewItemComparer
    Private m_sorting As Boolean = False

    Private Sub frmAdviserCommentExportImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.SoilMate
        Me.Text = "Adviser Comment " & m_exportImportType.ToString
        Me.cmdOK.Text = m_exportImportType.ToString

        With Me.lvwDetail
            .BeginUpdate()

            .Height = Me.ClientSize.Height - Me.sbrDetail.Height

            .Columns.Add(Me.m_exportImportType.ToString, CInt(.Width * 0.075), HorizontalAlignment.Left)
            .Columns.Add("Category", CInt(.Width * 0.2), HorizontalAlignment.Left)
            .Columns.Add("Name", CInt(.Width * 0.2), HorizontalAlignment.Left)
            .Columns.Add("Comment", CInt(.Width * 0.475), HorizontalAlignment.Left)

            If m_adviserCommentDoc IsNot Nothing Then

                For Each acl As AdviserCommentLine In m_adviserCommentDoc.AdviserCommentLines
                    Dim it As ListViewItem = Me.lvwDetail.Items.Add("")
                    it.SubItems.Add(acl.Category)
                    it.SubItems.Add(acl.AdviserCommentName)

                    Me.rtbComment.Rtf = acl.Comment
                    it.SubItems.Add(Me.rtbComment.Text)

                    it.Checked = True
                    it.Tag = acl
                Next

            End If

            .EndUpdate()
        End With

    End Sub

    Private Sub lvwDetail_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwDetail.ColumnClick

        If Me.m_listViewItemComparer Is Nothing Then
            Me.m_listViewItemComparer = New ListViewItemComparer(e.Column, True)
            Me.lvwDetail.ListViewItemSorter = Me.m_listViewItemComparer
        Else
            Me.m_listViewItemComparer.Column = e.Column
        End If

        m_sorting = True

        Me.lvwDetail.Sorting = Me.m_listViewItemComparer.Sorting
        Me.lvwDetail.Sort()
        Application.DoEvents()

        m_sorting = False

    End Sub

    Private Sub lvwDetail_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwDetail.ItemCheck
        If m_sorting Then Exit Sub

        Dim sel As Integer = Me.lvwDetail.CheckedItems.Count
        If e.NewValue <> 0 Then
            sel = sel + 1
        Else
            sel = sel - 1
        End If

        Me.sbrDetail.Text = Me.lvwDetail.Items.Count & " Comment/s - " & CStr(sel) & " selected"

    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        setChecked(True)

    End Sub

    Private Sub cmdClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearAll.Click
        setChecked(False)

    End Sub

    Private Sub setChecked(ByVal Checked As Boolean)
        Me.Cursor = Cursors.WaitCursor
        Me.lvwDetail.BeginUpdate()

        For Each lvi As ListViewItem In Me.lvwDetail.Items
            lvi.Checked = Checked
        Next

        Me.lvwDetail.EndUpdate()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.lvwDetail.CheckedItems.Count = 0 Then
            MsgBox("No items selected to " & Me.m_exportImportType.ToString, _
                   MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

            Exit Sub

        End If

        Select Case Me.m_exportImportType
            Case ExportImportTypes.Export
                Export()

            Case ExportImportTypes.Import
                Import()

        End Select

        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            MsgBox(Me.m_exportImportType.ToString & " completed.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
        End If

    End Sub

    Private Sub loadImport()

        Dim ac As AdviserCommentDoc = Me.m_adviserComment.getAdviserCommentDoc()
        If ac Is Nothing Then
            MsgBox("Error loading Adviser Comments - " & m_adviserComment.LastError, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)

        Else

            Dim dlg As New OpenFileDialog

            With dlg
                .Multiselect = False
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = ".xml"
                .Filter = "Adviser Comment Format|*.xml"
                .FilterIndex = 1
                .InitialDirectory = GetSetting(ApplicationTitle, "System", "AdviserComment", _
                                               System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments))
                .RestoreDirectory = True
                .ShowReadOnly = False
                .ShowHelp = False
                .Title = "SoilMate Adviser Comment file selection"
            End With

            While 0 = 0
                If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    Dim sFileName As String = dlg.FileName
                    SaveSetting(ApplicationTitle, "System", "AdviserComment", System.IO.Path.GetDirectoryName(sFileName))

                    Dim fsAdviserCommentDoc As FileStream = Nothing

                    Try
                        Dim acNew As AdviserCommentDoc = New Data.AdviserCommentDoc

                        fsAdviserCommentDoc = New FileStream(sFileName, FileMode.Open, FileAccess.Read)
                        Dim xmlAdviserCommentDoc As XmlSerializer
                        xmlAdviserCommentDoc = New XmlSerializer(GetType(AdviserCommentDoc))

                        Dim newAdviserCommentDoc As AdviserCommentDoc
                        newAdviserCommentDoc = CType(xmlAdviserCommentDoc.Deserialize(fsAdviserCommentDoc), AdviserCommentDoc)

                        ' add each line of the imported adviser comment document to the
                        ' database if it is not already there
                        For Each acNewLine As AdviserCommentLine In newAdviserCommentDoc.AdviserCommentLines
                            If ac.AdviserCommentLines Is Nothing OrElse ac.AdviserCommentLines.Length = 0 Then
                                ' no adviser comments so just add it
                                acNew.Add(acNewLine)

                            Else
                                ' adviser comments exist - check for match
                                Dim add As Boolean = True
                                For Each acl As AdviserCommentLine In ac.AdviserCommentLines
                                    Me.rtbComment.Rtf = acl.Comment
                                    Me.rtbComment2.Rtf = acNewLine.Comment
                                    If Me.rtbComment.Text = Me.rtbComment2.Text Then
                                        ' comment exists - don't import new
                                        add = False
                                        Exit For
                                    End If
                                Next

                                If add Then acNew.Add(acNewLine)

                            End If

                        Next

                        If acNew.AdviserCommentLines Is Nothing Then
                            MsgBox("No new Adviser Comments in import file", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

                        Else
                            ' OK complete
                            Me.m_adviserCommentDoc = acNew
                            Exit While

                        End If

                    Catch ex As Exception
                        MsgBox("Error reconstituting Adviser Comment Details - " & ex.Message, MsgBoxStyle.Exclamation)
                        Exit Try

                    Finally
                        If Not fsAdviserCommentDoc Is Nothing Then
                            fsAdviserCommentDoc.Close()
                        End If

                    End Try

                Else
                    Exit While

                End If

            End While

            dlg.Dispose()

        End If

    End Sub

    Private Sub Import()

        For Each lvi As ListViewItem In Me.lvwDetail.CheckedItems
            Dim added As AdviserCommentLine = CType(lvi.Tag, AdviserCommentLine)

            Me.m_adviserComment.loadDetail(EditModes.Add, 0)
            m_adviserComment.Category = added.Category
            m_adviserComment.AdviserCommentName = added.AdviserCommentName
            m_adviserComment.Comment = added.Comment

            If Not m_adviserComment.updateDetail(Nothing) Then
                MsgBox("Error adding adviser comment - " & Me.m_adviserComment.LastError, _
                       MsgBoxStyle.Exclamation)

            End If

        Next

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub Export()
        Dim dlg As New SaveFileDialog

        With dlg
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "Adviser Comment Format|*.xml"
            .FilterIndex = 1
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "AdviserComment", _
                                           System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "SoilMate Adviser Comment file selection"
        End With

        Dim dRes As DialogResult = dlg.ShowDialog()
        Dim sFileName As String = dlg.FileName
        dlg.Dispose()
        dlg = Nothing

        If Not dRes = Windows.Forms.DialogResult.OK Then
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub

        End If

        SaveSetting(ApplicationTitle, "System", "AdviserComment", System.IO.Path.GetDirectoryName(sFileName))

        Dim acd As New AdviserCommentDoc
        For Each lvi As ListViewItem In Me.lvwDetail.CheckedItems
            Dim aclNew As AdviserCommentLine = CType(lvi.Tag, AdviserCommentLine)
            acd.Add(aclNew)

        Next

        Dim fsAdviserCommentDoc As FileStream = Nothing

        Try
            fsAdviserCommentDoc = New FileStream(sFileName, FileMode.Create)

            Dim xmlAdviserCommentDoc As XmlSerializer
            xmlAdviserCommentDoc = New XmlSerializer(GetType(AdviserCommentDoc))

            xmlAdviserCommentDoc.Serialize(fsAdviserCommentDoc, acd)
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MsgBox("Error saving Adviser Comments to file " & sFileName & Chr(13) & Chr(10) & "Error: " & ex.Message)
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub

        Finally
            If Not fsAdviserCommentDoc Is Nothing Then
                fsAdviserCommentDoc.Close()
            End If

        End Try

    End Sub

End Class
