' Builds a subreport grid with one row per reported item and one column per paddock section, with
' each paddock's name heading its sections. ReportStart sizes the layout and creates the heading
' and cell text boxes through AddFields. DataInitialize then registers a data field for each
' section column. FetchData acts as a state machine that walks misc results, then analytes, then
' nutrient requirements and nutrient rates, skipping items the summary lacks and emitting a bold
' heading row before each later group. m_reportMode, m_index, m_isHeader and m_itemWidth carry
' that state between fetches, and the format and print handlers size each band's controls so the
' cells of a row share one height.
Partial Public Class rptAnalyteSummaryAnalyte
  Inherits DataDynamics.ActiveReports.ActiveReport3

#Region " Private Constants "

  ''' <summary>
  ''' ReportHeader_BeforePrint picks out paddock headings by this prefix. The section prefix below
  ''' does not start with it, because "label_Paddock" is followed by "S" there rather than an
  ''' underscore.
  ''' </summary>
  Private Const c_labelPaddock As String = "label_Paddock_"
  Private Const c_labelPaddockSection As String = "label_PaddockSection_"

#End Region

#Region " Private Member Variables "

  Private m_analyteSummary As AnalyteSummary
  Private m_paddockCollection As List(Of AnalyteSummaryPaddock)

  Private m_reportMiscCollection As List(Of ReportMisc)
  Private m_reportMisc As ReportMisc
  Private m_reportAnalyteCollection As List(Of ReportAnalyte)
  Private m_reportAnalyte As ReportAnalyte
  Private m_reportNutrientCollection As List(Of ReportNutrient)
  Private m_reportNutrient As ReportNutrient

  Private m_printWidth As Single
  Private m_maxWidth As Single
  ''' <summary>
  ''' Every paddock section, flattened in paddock order by AddFields. Position N in this list is
  ''' column N, matching the field and the detail box whose names end in N.
  ''' </summary>
  Private m_paddockSectionCollection As ArrayList = New ArrayList
  Private m_reportMode As ReportModes
  ''' <summary>
  ''' Position in the current mode's collection. A value of -1 means the next fetch must emit that
  ''' group's heading row before any of its items.
  ''' </summary>
  Private m_index As Integer
  ''' <summary>
  ''' The width Detail_Format applies to text_Item: the designer width on item rows, and
  ''' m_itemFullWidth on heading rows.
  ''' </summary>
  Private m_itemWidth As Single
  Private m_itemInitialWidth As Single
  Private m_itemFullWidth As Single
  ''' <summary>
  ''' Set by HeaderFormat so that DetailFormat restores item styling only once, on the first item
  ''' after a heading.
  ''' </summary>
  Private m_isHeader As Boolean = False

  Private m_fontHeader As Font
  Private m_fontItem As Font

#End Region

#Region " Constructors "

  ''' <summary>
  ''' ParentPrintWidth becomes the report's print width in ReportStart, and MaxWidth caps each
  ''' section column's width in AddFields.
  ''' </summary>
  Public Sub New(ByVal AnalyteSummary As AnalyteSummary, ByVal PaddockCollection As List(Of AnalyteSummaryPaddock), ByVal ReportMiscCollection As List(Of ReportMisc), ByVal ReportAnalyteCollection As List(Of ReportAnalyte), ByVal ReportNutrientCollection As List(Of ReportNutrient), ByVal ParentPrintWidth As Single, ByVal MaxWidth As Single)
    MyBase.New()
    Me.InitializeComponent()

    m_analyteSummary = AnalyteSummary
    m_paddockCollection = PaddockCollection

    m_reportMiscCollection = ReportMiscCollection
    m_reportAnalyteCollection = ReportAnalyteCollection
    m_reportNutrientCollection = ReportNutrientCollection

    m_printWidth = ParentPrintWidth
    m_maxWidth = MaxWidth

  End Sub

#End Region

#Region " Private Enums "

  Private Enum ReportModes
    Header
    Analytes
    NutrientRequirements
    NutrientRates
  End Enum

#End Region

#Region " Public Instance Properties "

  ''' <summary>
  ''' This is the same box whose font and width the report switches between heading rows and item
  ''' rows.
  ''' </summary>
  Public ReadOnly Property TextBox_Analyte() As DataDynamics.ActiveReports.TextBox
    Get
      Return Me.text_Item
    End Get
  End Property

#End Region

#Region " Private Report Event Handlers "

  ''' <summary>
  ''' The layout is built here because DataInitialize counts the sections that AddFields collects.
  ''' The fonts are captured from the designer's box so item rows can return to the original font
  ''' after bold heading rows.
  ''' </summary>
  Private Sub rptAnalyteSummaryAnalyte_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
    Me.PrintWidth = m_printWidth
    m_itemInitialWidth = text_Item.Width
    m_itemWidth = m_itemInitialWidth
    m_fontItem = text_Item.Font
    m_fontHeader = New Font(text_Item.Font, Drawing.FontStyle.Bold)
    AddFields()

    ' Fetching starts with the misc results, which get no heading row of their own.
    m_reportMode = ReportModes.Header
    m_index = 0
  End Sub

  Private Sub rptAnalyteSummaryAnalyte_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd

  End Sub

#End Region

#Region " Private Detail Event Handlers "

  ''' <summary>
  ''' Adds one field per section column, named to match the DataField of the detail boxes, so values
  ''' set in FetchData reach their column.
  ''' </summary>
  Private Sub rptAnalyteSummaryAnalyte_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize
    Dim index As Integer = 0
    For Each paddockSection As AnalyteSummaryPaddockSection In m_paddockSectionCollection
      Me.Fields.Add("PaddockSection" + index.ToString)
      index += 1
    Next

  End Sub

  ''' <summary>
  ''' Each call yields one row: either a group heading or the next included item. A mode that runs
  ''' out switches to the next mode with m_index at -1 and falls through to the next block in the
  ''' same call, so no empty row appears between groups.
  ''' </summary>
  Private Sub rptAnalyteSummaryAnalyte_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData
    If m_reportMode = ReportModes.Header Then
      Dim include As Boolean
      Do
        m_reportMisc = Nothing
        include = False

        If m_index >= m_reportMiscCollection.Count Then
          ' Setting -1 makes the analytes block below emit its heading within this same call.
          m_reportMode = ReportModes.Analytes
          m_index = -1
          Exit Do
        End If

        m_reportMisc = m_reportMiscCollection.Item(m_index)
        Me.Item.Value = m_reportMisc.Description
        ' Misc types that the summary has nowhere are skipped; the description just set is
        ' overwritten on the next pass.
        include = m_analyteSummary.HasMisc(m_reportMisc.MiscType)
        If include Then
          Dim sectionIndex As Integer = 0
          For Each paddockSection As AnalyteSummaryPaddockSection In m_paddockSectionCollection
            Dim _value As String = Nothing
            Dim miscSummary As AnalyteSummaryMisc = paddockSection.GetMisc(m_reportMisc.MiscType)
            If miscSummary IsNot Nothing Then
              For Each result As String In miscSummary.ResultCollection
                ' Several results share one cell separated by line breaks, and the first gets no
                ' leading break: results A and B give "A", CRLF, "B". A section without this misc
                ' keeps Nothing, so its cell is blank.
                _value &= IIf(_value Is Nothing, "", vbCrLf) & result
              Next
            End If
            Me.Fields("PaddockSection" + sectionIndex.ToString).Value = _value
            sectionIndex += 1
          Next
        End If

        m_index += 1
      Loop Until include

    End If

    If m_reportMode = ReportModes.Analytes Then

      ' The first call in this mode only shows the heading, and the items start on the next fetch.
      If m_index = -1 Then
        m_index = 0
        HeaderFormat("Analytes")
      Else
        ' Undoes the heading styling left by the previous row; it does nothing if the previous row
        ' was already an item.
        DetailFormat()
        Dim include As Boolean
        Do
          ' Because this is cleared on each pass, it is Nothing once the analytes run out, which
          ' stops Detail_Format from applying analyte heights to later rows.
          m_reportAnalyte = Nothing
          include = False

          If m_index >= m_reportAnalyteCollection.Count Then

            m_reportMode = ReportModes.NutrientRequirements
            m_index = -1
            Exit Do
          End If

          m_reportAnalyte = m_reportAnalyteCollection.Item(m_index)
          Me.Item.Value = m_reportAnalyte.Analyte.Description
          include = m_analyteSummary.HasAnalyte(m_reportAnalyte.Analyte.AnalyteID)

          If include Then
            Dim sectionIndex As Integer = 0
            For Each paddockSection As AnalyteSummaryPaddockSection In m_paddockSectionCollection
              Dim _value As String = Nothing
              Dim analyteSummary As AnalyteSummaryAnalyte = paddockSection.GetAnalyte(m_reportAnalyte.Analyte.AnalyteID)
              If analyteSummary IsNot Nothing Then
                For Each analyte As SoilMate.Linq.LabTestAnalyte In analyteSummary.ResultCollection
                  Dim result As String
                  ' Numeric results use the analyte's decimal-place format, and results without a
                  ' number show their text instead.
                  If analyte.ResultValue IsNot Nothing Then
                    result = Format(analyte.ResultValue.Value, m_reportAnalyte.ReportDecimalPlacesFormat)
                  Else
                    result = analyte.ResultText
                  End If
                  _value &= IIf(_value Is Nothing, "", vbCrLf) & result
                Next
              End If
              Me.Fields("PaddockSection" + sectionIndex.ToString).Value = _value
              sectionIndex += 1
            Next
          End If
          m_index += 1
        Loop Until include
      End If
    End If

    If (m_reportMode = ReportModes.NutrientRequirements Or m_reportMode = ReportModes.NutrientRates) Then
      ' Without any nutrients, the report ends after the analytes and both nutrient groups are
      ' dropped.
      If m_analyteSummary.HasNutrients = False Then
        eArgs.EOF = True
        Exit Sub
      End If

      ' When requirements are excluded, the rates heading comes straight after the analytes, and
      ' with rates excluded too the report ends there.
      If m_reportMode = ReportModes.NutrientRequirements And m_analyteSummary.IncludeNutrientRequirements = False Then
        m_reportMode = ReportModes.NutrientRates
        If m_analyteSummary.IncludeNutrientRates = False Then
          eArgs.EOF = True
          Exit Sub
        End If
      End If
      Dim include As Boolean
      ' The outer loop lets a call go round again once requirements run out, so the rates heading
      ' is emitted in that same call.
      Do
        If m_index = -1 Then
          Select Case m_reportMode
            Case ReportModes.NutrientRequirements
              HeaderFormat("Nutrient Requirements (kg/ha)")
            Case Else
              HeaderFormat("Nutrient Rates in Product Recommendations (kg/ha)")
          End Select
          ' The heading is the whole row for this call, so the loop is left and the row is
          ' returned.
          m_index = 0
          Exit Do
        Else
          DetailFormat()
          Do
            m_reportNutrient = Nothing
            include = False

            ' The same nutrient list is walked twice: once for requirements, then from index 0
            ' again for rates.
            If m_index >= m_reportNutrientCollection.Count Then
              Select Case m_reportMode
                Case ReportModes.NutrientRequirements
                  m_reportMode = ReportModes.NutrientRates
                  m_index = -1
                  If m_analyteSummary.IncludeNutrientRates = False Then
                    eArgs.EOF = True
                    Exit Sub
                  End If
                  ' include is still False here, so the outer loop repeats with m_index at -1 and
                  ' emits the rates heading.
                  Exit Do

                Case Else
                  ' Running out of rates ends the report.
                  eArgs.EOF = True
                  Exit Sub
              End Select

            End If

            m_reportNutrient = m_reportNutrientCollection.Item(m_index)
            Me.Item.Value = m_reportNutrient.Nutrient.Description
            include = m_analyteSummary.HasNutrient(m_reportNutrient.Nutrient.AnalyteID)

            If include Then
              Dim sectionIndex As Integer = 0
              For Each paddockSection As AnalyteSummaryPaddockSection In m_paddockSectionCollection
                Dim _value As String = Nothing
                Dim nutrientSummary As AnalyteSummaryNutrient = paddockSection.GetNutrient(m_reportNutrient.Nutrient.AnalyteID)
                If nutrientSummary IsNot Nothing Then
                  ' Requirements show ApplyTotal and rates show ActualTotal, both with the
                  ' nutrient's decimal format. A section without this nutrient stays blank.
                  Select Case m_reportMode
                    Case ReportModes.NutrientRequirements
                      _value = Format(nutrientSummary.ApplyTotal, m_reportNutrient.ReportDecimalPlacesFormat)
                    Case Else
                      _value = Format(nutrientSummary.ActualTotal, m_reportNutrient.ReportDecimalPlacesFormat)
                  End Select
                End If
                Me.Fields("PaddockSection" + sectionIndex.ToString).Value = _value
                sectionIndex += 1
              Next
            End If
            m_index += 1
          Loop Until include
        End If
      Loop Until include
    End If

    ' This is reached only after a row has been filled, because every end-of-data path exits
    ' earlier.
    eArgs.EOF = False
  End Sub

#End Region

#Region " Private Methods "

  ''' <summary>
  ''' The columns are created at run time because their number depends on how many paddock sections
  ''' the data holds.
  ''' </summary>
  Private Sub AddFields()
    Dim paddockSectionCount As Integer = 0
    For Each _paddock As AnalyteSummaryPaddock In m_paddockCollection
      paddockSectionCount += _paddock.PaddockSectionCollection.Count
    Next

    Dim itemWidth As Single
    itemWidth = Me.text_Item.Left + Me.text_Item.Width
    Dim paddockSectionWidth As Single
    ' Sections share the space right of the item column equally, up to m_maxWidth. For example,
    ' print width 9, item right edge 3 and 4 sections give 6 / 4 = 1.5, and a cap of 1.2 cuts each
    ' column to 1.2, leaving the rest of the width empty.
    paddockSectionWidth = (m_printWidth - (Me.text_Item.Left + Me.text_Item.Width)) / paddockSectionCount
    paddockSectionWidth = Math.Min(paddockSectionWidth, m_maxWidth)

    Dim paddockIndex As Integer = 0
    Dim paddockSectionIndex As Integer = 0
    For Each _paddock As AnalyteSummaryPaddock In m_paddockCollection
      Dim _textBox As DataDynamics.ActiveReports.TextBox

      _textBox = New DataDynamics.ActiveReports.TextBox
      Me.ReportHeader.Controls.Add(_textBox)
      With _textBox
        .Name = c_labelPaddock + paddockIndex.ToString
        .Text = _paddock.Paddock.PaddockName
        ' Paddock headings sit at the top of the band, with section headings at label_item.Top
        ' below them. ReportHeader_BeforePrint sets the heights that keep the two rows stacked.
        .Top = 0
        ' itemWidth is still the left edge of this paddock's first section, so the heading spans
        ' exactly its own sections.
        .Left = itemWidth
        .Height = Me.label_item.Height
        .Width = paddockSectionWidth * _paddock.PaddockSectionCollection.Count
        .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        .CanGrow = True
        .CanShrink = False
        .MultiLine = True
        .Font = New Font(Me.text_Item.Font, Drawing.FontStyle.Bold)
        .Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      End With
      paddockIndex += 1

      _textBox = Nothing

      For Each _paddockSection As AnalyteSummaryPaddockSection In _paddock.PaddockSectionCollection

        _textBox = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader.Controls.Add(_textBox)
        With _textBox
          .Name = c_labelPaddockSection + paddockSectionIndex.ToString
          .Text = _paddockSection.PaddockSection.PaddockSectionName
          .Top = Me.label_item.Top
          .Left = itemWidth
          .Height = Me.label_item.Height
          .Width = paddockSectionWidth
          .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
          .CanGrow = True
          .CanShrink = False
          .MultiLine = True
          .Font = New Font(Me.text_Item.Font, Drawing.FontStyle.Bold)
          .Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
          .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
          .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
          .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        End With

        _textBox = Nothing

        _textBox = New DataDynamics.ActiveReports.TextBox
        Me.Detail.Controls.Add(_textBox)
        With _textBox
          ' HeaderFormat and DetailFormat find this box by name, and FetchData fills it by field
          ' name, so both names must use the same index.
          .Name = "text_PaddockSection" + paddockSectionIndex.ToString
          .Text = ""
          .DataField = "PaddockSection" + paddockSectionIndex.ToString
          .Top = Me.text_Item.Top
          .Left = itemWidth
          .Height = Me.text_Item.Height
          .Width = paddockSectionWidth
          .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
          .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
          .CanGrow = True
          .CanShrink = False
          .MultiLine = True
          .Font = New Font(Me.text_Item.Font, Drawing.FontStyle.Regular)
          .Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
          .Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
          .Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
          .Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        End With

        _textBox = Nothing

        m_paddockSectionCollection.Add(_paddockSection)

        paddockSectionIndex += 1
        ' Moves the x position right by one column for the next section box.
        itemWidth += paddockSectionWidth
      Next
    Next

    ' This is measured from text_Item.Left, so on heading rows text_Item spans the item column
    ' plus every section column.
    m_itemFullWidth = itemWidth - Me.text_Item.Left

  End Sub

  ''' <summary>
  ''' Turns the next row into a group heading: bold text across the full width, with the section
  ''' cells hidden and cleared. The new width takes effect in Detail_Format.
  ''' </summary>
  Private Sub HeaderFormat(ByVal ItemText As String)
    Me.text_Item.Font = m_fontHeader
    Me.Item.Value = ItemText
    m_itemWidth = m_itemFullWidth

    Dim index As Integer = 0
    For Each paddockSection As AnalyteSummaryPaddockSection In m_paddockSectionCollection
      Me.Detail.Controls("text_PaddockSection" + index.ToString).Visible = False
      Me.Fields("PaddockSection" + index.ToString).Value = ""
      index += 1
    Next

    m_isHeader = True

  End Sub

  ''' <summary>
  ''' Restores item font, width and visible section cells after a heading. The cleared fields are
  ''' refilled by FetchData for the row it is building.
  ''' </summary>
  Private Sub DetailFormat()
    If m_isHeader = False Then
      Exit Sub
    End If

    m_isHeader = False

    Me.text_Item.Font = m_fontItem
    m_itemWidth = m_itemInitialWidth

    Dim index As Integer = 0
    For Each paddockSection As AnalyteSummaryPaddockSection In m_paddockSectionCollection
      Me.Detail.Controls("text_PaddockSection" + index.ToString).Visible = True
      Me.Fields("PaddockSection" + index.ToString).Value = ""
      index += 1
    Next

  End Sub

#End Region

#Region " Private Page Event Handlers "

  ''' <summary>
  ''' Paddock headings fill from the top down to label_item.Top, and every other control fills from
  ''' there to the band's bottom, so both heading rows keep their borders aligned even if the band
  ''' grew.
  ''' </summary>
  Private Sub ReportHeader_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportHeader.BeforePrint
    For Each control As DataDynamics.ActiveReports.ARControl In Me.ReportHeader.Controls
      If control.Name.StartsWith(c_labelPaddock) Then
        control.Height = Me.label_item.Top
      Else
        control.Height = Me.ReportHeader.Height - Me.label_item.Top
      End If
    Next

  End Sub

  ''' <summary>
  ''' Analyte rows take that analyte's MaxHeight, and every cell is stretched to it; for other rows
  ''' the height is left as it stands. text_Item's width is reset on every row because heading rows
  ''' and item rows differ.
  ''' </summary>
  Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
    If m_reportAnalyte IsNot Nothing Then
      Me.Detail.Height = m_reportAnalyte.MaxHeight
      For Each control As DataDynamics.ActiveReports.ARControl In Me.Detail.Controls
        control.Height = Me.Detail.Height
      Next
    End If
    Me.text_Item.Width = m_itemWidth

  End Sub
  ''' <summary>
  ''' Makes every control as tall as the band at print time, so the borders of a row line up even
  ''' when one cell grew.
  ''' </summary>
  Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
    For Each control As DataDynamics.ActiveReports.ARControl In Me.Detail.Controls
      control.Height = Me.Detail.Height
    Next
  End Sub


#End Region

End Class
