' Stands in for ActiveReports 3 (Data Dynamics, ActiveReports3.dll): the report base class. Run raises the
' report events, takes its records from the bound DataSource or from FetchData, fills bound controls,
' raises each section's Format and BeforePrint, breaks groups on GroupHeader.DataField, runs sub-reports
' and lays the sections out into Document.Pages.
Imports System.ComponentModel
Imports DataDynamics.ActiveReports.Document

Namespace Global.DataDynamics.ActiveReports

    ''' <summary>What one section (or a whole sub-report) draws: items relative to its top left, and its height.</summary>
    Friend Class Band
        Public ReadOnly Items As New List(Of PageItem)
        Public Height As Single
    End Class

    Public Class ActiveReport3
        Inherits Component
        Implements ISupportInitialize

        Public Class FetchEventArgs
            Inherits EventArgs
            Public Property EOF As Boolean
        End Class

        Private m_document As New Global.DataDynamics.ActiveReports.Document.Document()

        Public ReadOnly Property Fields As New FieldCollection
        Public ReadOnly Property CalculatedFields As New FieldCollection
        Public ReadOnly Property PageSettings As New PageSettings
        Public ReadOnly Property StyleSheet As New Global.DDCssLib.StyleSheet
        Public ReadOnly Property Sections As New SectionCollection
        Public Property PrintWidth As Single = 6.5!
        Public Property MasterReport As Boolean = True
        Public Property Name As String = ""
        Public Property DataSource As Object
        Public Property DataMember As String = ""
        ''' <summary>Set in Detail.Format: whether the section is printed, moves the layout on, and goes to the next record.</summary>
        Public Property LayoutAction As LayoutAction = LayoutAction.MoveLayout Or LayoutAction.NextRecord Or LayoutAction.PrintSection

        Public Event ReportStart As EventHandler
        Public Event DataInitialize As EventHandler
        Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)
        Public Event ReportEnd As EventHandler
        Public Event PageEnd As EventHandler

        Friend RunDateTime As DateTime = DateTime.Now

        ' Run state
        Private m_rows As List(Of Dictionary(Of String, Object))
        Private m_rowIndex As Integer
        Private m_unboundCount As Integer
        Private m_bandMode As Boolean
        Private m_band As Band
        Private m_width As Single
        Private m_page As Page
        Private m_pageNumber As Integer
        Private m_y As Single
        Private m_bodyTop As Single
        Private m_pageBottom As Single
        Private m_col As Integer
        Private m_rowHeight As Single
        Private m_pageHeader As PageHeader
        Private m_pageFooter As PageFooter
        Private ReadOnly m_sums As New Dictionary(Of TextBox, Double)

        Public ReadOnly Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return m_document
            End Get
        End Property

        ''' <summary>Number of the page being laid out.</summary>
        Public ReadOnly Property PageNumber As Integer
            Get
                Return m_pageNumber
            End Get
        End Property

        Public Shared Function CmToInch(ByVal cm As Single) As Single
            Return cm / 2.54!
        End Function

        Public Sub Run()
            Run(False)
        End Sub

        ''' <summary>Runs the report into Document.Pages (syncDocument: the pages are complete on return either way).</summary>
        Public Sub Run(ByVal syncDocument As Boolean)
            m_document.Pages.Clear()
            m_bandMode = False
            m_width = PrintWidth
            Execute()
        End Sub

        ''' <summary>Runs the report and shows its pages in a preview window, as the Viewer shows them.</summary>
        Public Sub Show()
            Run()
            Dim frm As New Form() With {.Text = Name, .Size = New Size(900, 700), .StartPosition = FormStartPosition.CenterScreen}
            Dim v As New Global.DataDynamics.ActiveReports.Viewer.Viewer() With {.Dock = DockStyle.Fill}
            frm.Controls.Add(v)
            v.Document = Document
            frm.Show()
        End Sub

        ''' <summary>Runs the report as a sub-report: every section below the one before, with no pages.</summary>
        Friend Function RunAsBand(ByVal width As Single) As Band
            m_bandMode = True
            m_band = New Band()
            m_width = width
            Execute()
            Return m_band
        End Function

        Friend Function FindField(ByVal name As String) As Field
            Dim f As Field = Fields.Find(name)
            If f Is Nothing Then f = CalculatedFields.Find(name)
            Return f
        End Function

        Private Sub Execute()
            RunDateTime = DateTime.Now
            m_page = Nothing
            m_pageNumber = 0
            m_col = 0
            m_rowHeight = 0
            m_unboundCount = 0
            RaiseEvent ReportStart(Me, EventArgs.Empty)
            If Not m_bandMode Then m_width = PrintWidth
            OpenDataSource()
            RaiseEvent DataInitialize(Me, EventArgs.Empty)

            Dim reportHeader As ReportHeader = Nothing, reportFooter As ReportFooter = Nothing
            Dim detail As Detail = Nothing
            Dim groupHeaders As New List(Of GroupHeader), groupFooters As New List(Of GroupFooter)
            m_pageHeader = Nothing
            m_pageFooter = Nothing
            For Each s As Section In Sections
                If TypeOf s Is ReportHeader Then reportHeader = DirectCast(s, ReportHeader)
                If TypeOf s Is ReportFooter Then reportFooter = DirectCast(s, ReportFooter)
                If TypeOf s Is PageHeader Then m_pageHeader = DirectCast(s, PageHeader)
                If TypeOf s Is PageFooter Then m_pageFooter = DirectCast(s, PageFooter)
                If TypeOf s Is Detail Then detail = DirectCast(s, Detail)
                If TypeOf s Is GroupHeader Then groupHeaders.Add(DirectCast(s, GroupHeader))
                If TypeOf s Is GroupFooter Then groupFooters.Insert(0, DirectCast(s, GroupFooter))
            Next
            ' A sub-report prints no page header or footer.
            If m_bandMode Then
                m_pageHeader = Nothing
                m_pageFooter = Nothing
            Else
                StartPage()
            End If

            m_sums.Clear()
            For Each s As Section In Sections
                For Each c As ARControl In s.Controls
                    Dim tb As TextBox = TryCast(c, TextBox)
                    If tb IsNot Nothing AndAlso tb.DataField <> "" AndAlso (tb.SummaryType = SummaryType.SubTotal OrElse tb.SummaryType = SummaryType.GrandTotal OrElse tb.SummaryType = SummaryType.PageTotal) Then m_sums(tb) = 0
                Next
            Next

            PrintSection(reportHeader)
            Dim groupValues(groupHeaders.Count - 1) As Object
            Dim first As Boolean = True
            Dim guard As Integer = 0
            While FetchNext()
                Dim breakLevel As Integer = If(first, 0, -1)
                If Not first Then
                    For i As Integer = 0 To groupHeaders.Count - 1
                        If groupHeaders(i).DataField <> "" AndAlso Not Object.Equals(GroupValue(groupHeaders(i)), groupValues(i)) Then
                            breakLevel = i
                            Exit For
                        End If
                    Next
                    If breakLevel >= 0 Then
                        For i As Integer = groupHeaders.Count - 1 To breakLevel Step -1
                            If i < groupFooters.Count Then PrintSection(groupFooters(i))
                        Next
                    End If
                End If
                If breakLevel >= 0 Then
                    For i As Integer = breakLevel To groupHeaders.Count - 1
                        groupValues(i) = GroupValue(groupHeaders(i))
                        ResetSums(groupHeaders(i).Name)
                        PrintSection(groupHeaders(i))
                    Next
                End If
                AddSums()
                first = False
                If detail IsNot Nothing Then
                    ' The same record is formatted again until Format keeps NextRecord in LayoutAction.
                    Do
                        LayoutAction = LayoutAction.MoveLayout Or LayoutAction.NextRecord Or LayoutAction.PrintSection
                        PrintSection(detail)
                        ' The guard counts detail passes over the whole run, not per record. Once
                        ' the guard passes 100000, each later record is formatted only once,
                        ' whatever Format leaves in LayoutAction. ActiveReports sets no such cap.
                        guard += 1
                    Loop Until (LayoutAction And LayoutAction.NextRecord) <> 0 OrElse guard > 100000
                End If
            End While
            If Not first Then
                For i As Integer = groupHeaders.Count - 1 To 0 Step -1
                    If i < groupFooters.Count Then PrintSection(groupFooters(i))
                Next
            End If
            PrintSection(reportFooter)
            If Not m_bandMode Then
                FinishPage()
            Else
                EndColumns()
            End If
            RaiseEvent ReportEnd(Me, EventArgs.Empty)
            If Not m_bandMode Then ResolvePageTokens()
        End Sub

        ''' <summary>Starts the sub-totals that sum over the group of that header again.</summary>
        Private Sub ResetSums(ByVal groupName As String)
            For Each tb As TextBox In m_sums.Keys.ToList()
                If tb.SummaryType = SummaryType.SubTotal AndAlso tb.SummaryRunning <> SummaryRunning.All AndAlso
                   String.Equals(tb.SummaryGroup, groupName, StringComparison.OrdinalIgnoreCase) Then m_sums(tb) = 0
            Next
        End Sub

        ''' <summary>Adds the current record to every summary text box.</summary>
        Private Sub AddSums()
            For Each tb As TextBox In m_sums.Keys.ToList()
                Dim f As Field = FindField(tb.DataField)
                If f IsNot Nothing AndAlso f.Value IsNot Nothing AndAlso Not IsDBNull(f.Value) AndAlso IsNumeric(f.Value) Then m_sums(tb) += CDbl(f.Value)
            Next
        End Sub

        ''' <summary>The running sum of a summary text box, or Nothing when it is not one.</summary>
        Friend Function SummaryValue(ByVal tb As TextBox) As Object
            If m_sums.ContainsKey(tb) Then Return m_sums(tb)
            Return Nothing
        End Function

        Private Function GroupValue(ByVal g As GroupHeader) As Object
            Dim f As Field = FindField(g.DataField)
            If f Is Nothing OrElse f.Value Is Nothing OrElse IsDBNull(f.Value) Then Return Nothing
            Return f.Value
        End Function

        ' ---- data ----

        ''' <summary>Reads the bound DataSource (DataTable, DataView, DataSet with DataMember, or a list) into records.</summary>
        Private Sub OpenDataSource()
            m_rows = Nothing
            m_rowIndex = 0
            Dim src As Object = DataSource
            If src Is Nothing Then Return
            If TypeOf src Is DataSet Then
                Dim ds As DataSet = DirectCast(src, DataSet)
                src = If(DataMember <> "" AndAlso ds.Tables.Contains(DataMember), ds.Tables(DataMember), If(ds.Tables.Count > 0, ds.Tables(0), Nothing))
            End If
            If TypeOf src Is DataTable Then src = DirectCast(src, DataTable).DefaultView
            m_rows = New List(Of Dictionary(Of String, Object))
            If TypeOf src Is DataView Then
                Dim dv As DataView = DirectCast(src, DataView)
                For Each rv As DataRowView In dv
                    Dim rec As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                    For Each c As DataColumn In dv.Table.Columns
                        rec(c.ColumnName) = rv(c.ColumnName)
                    Next
                    m_rows.Add(rec)
                Next
            ElseIf TypeOf src Is IDataReader Then
                Dim rd As IDataReader = DirectCast(src, IDataReader)
                While rd.Read()
                    Dim rec As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                    For i As Integer = 0 To rd.FieldCount - 1
                        rec(rd.GetName(i)) = rd.GetValue(i)
                    Next
                    m_rows.Add(rec)
                End While
            ElseIf TypeOf src Is IEnumerable Then
                For Each o As Object In DirectCast(src, IEnumerable)
                    Dim rec As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                    For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(o)
                        rec(pd.Name) = pd.GetValue(o)
                    Next
                    m_rows.Add(rec)
                Next
            End If
        End Sub

        ''' <summary>Moves to the next record; False at the end of the data.</summary>
        Private Function FetchNext() As Boolean
            Dim e As New FetchEventArgs()
            If m_rows IsNot Nothing Then
                If m_rowIndex >= m_rows.Count Then Return False
                For Each kv As KeyValuePair(Of String, Object) In m_rows(m_rowIndex)
                    Dim f As Field = Fields.Find(kv.Key)
                    If f Is Nothing Then f = Fields.Add(kv.Key)
                    f.Value = kv.Value
                Next
                m_rowIndex += 1
                e.EOF = False
                RaiseEvent FetchData(Me, e)
                Return Not e.EOF
            End If
            If FetchDataEvent Is Nothing Then
                ' Neither data nor FetchData: the detail prints once.
                m_unboundCount += 1
                Return m_unboundCount = 1
            End If
            e.EOF = True
            RaiseEvent FetchData(Me, e)
            Return Not e.EOF
        End Function

        ' ---- layout ----

        Private ReadOnly Property PageSize As SizeF
            Get
                Dim w As Single = PageSettings.PaperWidth, h As Single = PageSettings.PaperHeight
                If PageSettings.Orientation = Global.DataDynamics.ActiveReports.Document.PageOrientation.Landscape Then
                    Return New SizeF(Math.Max(w, h), Math.Min(w, h))
                End If
                If PageSettings.Orientation = Global.DataDynamics.ActiveReports.Document.PageOrientation.Portrait Then
                    Return New SizeF(Math.Min(w, h), Math.Max(w, h))
                End If
                Return New SizeF(w, h)
            End Get
        End Property

        ''' <summary>Fills the section's bound controls, raises Format and BeforePrint and lays it out.</summary>
        Private Sub PrintSection(ByVal s As Section)
            If s Is Nothing Then Return
            For Each c As ARControl In s.Controls
                c.Bind(Me)
            Next
            s.OnFormat()
            Dim action As LayoutAction = LayoutAction
            If Not s.Visible Then Return
            s.OnBeforePrint()
            Dim band As Band = RenderSection(s)
            If Not TypeOf s Is Detail Then action = LayoutAction.MoveLayout Or LayoutAction.PrintSection
            If (action And LayoutAction.PrintSection) = 0 Then band.Items.Clear()
            If (action And LayoutAction.MoveLayout) = 0 Then band.Height = 0
            If (s.NewPage = NewPage.Before OrElse s.NewPage = NewPage.BeforeAfter) Then BreakPage()
            Dim d As Detail = TryCast(s, Detail)
            If d IsNot Nothing AndAlso d.ColumnCount > 1 Then
                PlaceColumn(band, d, (action And LayoutAction.MoveLayout) <> 0)
            Else
                EndColumns()
                PlaceBand(band, s.KeepTogether)
            End If
            If (s.NewPage = NewPage.After OrElse s.NewPage = NewPage.BeforeAfter) Then BreakPage()
        End Sub

        Private Function RenderSection(ByVal s As Section) As Band
            Dim band As New Band()
            Dim bottom As Single = 0
            For Each c As ARControl In s.Controls
                If c.Visible Then bottom = Math.Max(bottom, c.Render(band.Items, Me))
            Next
            band.Height = s.Height
            If s.CanGrow AndAlso bottom > band.Height Then band.Height = bottom
            If s.CanShrink AndAlso bottom < band.Height Then band.Height = bottom
            If Not s.BackColor.IsEmpty AndAlso s.BackColor.A > 0 AndAlso s.BackColor <> Color.Transparent Then
                band.Items.Insert(0, New FillItem() With {.Rect = New RectangleF(0, 0, m_width, band.Height), .Color = s.BackColor})
            End If
            Return band
        End Function

        Private Sub StartPage()
            Dim size As SizeF = PageSize
            m_page = New Page() With {.Width = size.Width, .Height = size.Height}
            m_document.Pages.Add(m_page)
            m_pageNumber += 1
            m_y = PageSettings.Margins.Top
            m_pageBottom = size.Height - PageSettings.Margins.Bottom
            If m_pageFooter IsNot Nothing AndAlso m_pageFooter.Visible Then m_pageBottom -= m_pageFooter.Height
            If m_pageHeader IsNot Nothing Then
                For Each c As ARControl In m_pageHeader.Controls
                    c.Bind(Me)
                Next
                m_pageHeader.OnFormat()
                If m_pageHeader.Visible Then
                    m_pageHeader.OnBeforePrint()
                    Dim band As Band = RenderSection(m_pageHeader)
                    PutItems(band.Items, PageSettings.Margins.Left, m_y)
                    m_y += band.Height
                End If
            End If
            m_bodyTop = m_y
            For Each tb As TextBox In m_sums.Keys.ToList()
                If tb.SummaryType = SummaryType.PageTotal Then m_sums(tb) = 0
            Next
        End Sub

        Private Sub FinishPage()
            If m_page Is Nothing Then Return
            EndColumns()
            If m_pageFooter IsNot Nothing Then
                For Each c As ARControl In m_pageFooter.Controls
                    c.Bind(Me)
                Next
                m_pageFooter.OnFormat()
                If m_pageFooter.Visible Then
                    m_pageFooter.OnBeforePrint()
                    Dim band As Band = RenderSection(m_pageFooter)
                    PutItems(band.Items, PageSettings.Margins.Left, m_page.Height - PageSettings.Margins.Bottom - band.Height)
                End If
            End If
            RaiseEvent PageEnd(Me, EventArgs.Empty)
        End Sub

        Private Sub BreakPage()
            If m_bandMode Then Return
            EndColumns()
            If m_y <= m_bodyTop + 0.001! Then Return
            FinishPage()
            StartPage()
        End Sub

        Private Sub PutItems(ByVal items As IEnumerable(Of PageItem), ByVal dx As Single, ByVal dy As Single)
            For Each it As PageItem In items
                it.Offset(dx, dy)
                m_page.Items.Add(it)
            Next
        End Sub

        ''' <summary>Puts a band below the last one, starting a page when it does not fit and splitting it when it is taller than a page.</summary>
        Private Sub PlaceBand(ByVal band As Band, ByVal keepTogether As Boolean)
            If m_bandMode Then
                For Each it As PageItem In band.Items
                    it.Offset(0, m_band.Height)
                    m_band.Items.Add(it)
                Next
                m_band.Height += band.Height
                Return
            End If
            If m_y + band.Height > m_pageBottom + 0.001! AndAlso m_y > m_bodyTop + 0.001! Then
                FinishPage()
                StartPage()
            End If
            Dim rest As List(Of PageItem) = band.Items
            Dim bandTop As Single = 0
            While bandTop + (m_pageBottom - m_y) < band.Height - 0.001!
                Dim cut As Single = bandTop + Math.Max(m_pageBottom - m_y, 0.5!)
                Dim here As New List(Of PageItem), later As New List(Of PageItem)
                For Each it As PageItem In rest
                    If it.Top < cut Then here.Add(it) Else later.Add(it)
                Next
                PutItems(here, PageSettings.Margins.Left, m_y - bandTop)
                rest = later
                bandTop = cut
                FinishPage()
                StartPage()
            End While
            PutItems(rest, PageSettings.Margins.Left, m_y - bandTop)
            m_y += band.Height - bandTop
        End Sub

        ''' <summary>Lays detail records side by side when the detail has more than one column.</summary>
        Private Sub PlaceColumn(ByVal band As Band, ByVal d As Detail, ByVal moveLayout As Boolean)
            ' Records fill one row of columns from left to right, then move down. The detail's
            ' column direction is not looked at. In ActiveReports the default, DownAcross, fills
            ' each column down the page first.
            Dim colWidth As Single = (m_width + d.ColumnSpacing) / d.ColumnCount
            If m_col = 0 AndAlso Not m_bandMode AndAlso m_y + band.Height > m_pageBottom + 0.001! AndAlso m_y > m_bodyTop + 0.001! Then
                FinishPage()
                StartPage()
            End If
            If m_bandMode Then
                For Each it As PageItem In band.Items
                    it.Offset(m_col * colWidth, m_band.Height)
                    m_band.Items.Add(it)
                Next
            Else
                PutItems(band.Items, PageSettings.Margins.Left + m_col * colWidth, m_y)
            End If
            m_rowHeight = Math.Max(m_rowHeight, band.Height)
            ' Without MoveLayout the next record is laid out in the same column place.
            If Not moveLayout Then Return
            m_col += 1
            If m_col >= d.ColumnCount Then EndColumns()
        End Sub

        Private Sub EndColumns()
            If m_col = 0 Then Return
            If m_bandMode Then m_band.Height += m_rowHeight Else m_y += m_rowHeight
            m_col = 0
            m_rowHeight = 0
        End Sub

        ''' <summary>Puts the page numbers and the page count into the texts that ask for them.</summary>
        Private Sub ResolvePageTokens()
            Dim count As String = m_document.Pages.Count.ToString()
            For p As Integer = 0 To m_document.Pages.Count - 1
                For Each it As PageItem In m_document.Pages(p).Items
                    Dim ti As TextItem = TryCast(it, TextItem)
                    If ti Is Nothing Then Continue For
                    For i As Integer = 0 To ti.Lines.Length - 1
                        If ti.Lines(i).Contains("{Page") Then
                            ti.Lines(i) = ti.Lines(i).Replace("{PageNumber}", (p + 1).ToString()).Replace("{PageCount}", count)
                        End If
                    Next
                Next
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
