' Lays out and fills an ActiveReports table with one row per entry in the nutrient balance link's
' ReportRowCollection, with an item text column followed by one column per nutrient translation.
' At report start the print width is applied and setupReportFields builds a header box and a bound
' detail box for each translation. DataInitialize then registers one report field per balance
' nutrient, under the same names the detail boxes bind to. FetchData walks the rows through the
' m_row cursor, fills those fields and sets top border weights. Detail_Format applies the current
' row's bold flag.
Partial Public Class rptNutrientBalanceLinkNutrientBalance
    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region "Private Members"
    Private m_nutrientBalanceLink As SoilMate.Link.NutrientBalanceLink
    Private m_printWidth As Single
    ''' <summary>
    ''' Index of the next row FetchData reads from ReportRowCollection; reset to zero at
    ''' ReportStart.
    ''' </summary>
    Private m_row As Integer
    ''' <summary>
    ''' Row currently being printed, or Nothing once the rows run out, in which case Detail_Format
    ''' skips formatting.
    ''' </summary>
    Private m_nutrientBalanceRow As SoilMate.Link.NutrientBalanceRow = Nothing
    Private m_dataUtil As SoilMate.Data.DataUtil = New SoilMate.Data.DataUtil
#End Region

#Region "Constructor and Dispose functions"

    Public Sub New(ByVal NutrientBalanceLink As SoilMate.Link.NutrientBalanceLink, ByVal PrintWidth As Single)

        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()

        Me.m_nutrientBalanceLink = NutrientBalanceLink
        Me.m_printWidth = PrintWidth
    End Sub

#End Region

#Region "Report events"

    ' Report Start
    Private Sub rptNutrientBalanceLinkNutrientBalance_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        ' The column layout in setupReportFields is worked out from m_printWidth before any row is
        ' fetched.
        Me.PrintWidth = m_printWidth
        setupReportFields()
        m_row = 0

    End Sub

    Private Sub rptNutrientBalanceLinkNutrientBalance_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd

        Me.m_nutrientBalanceLink = Nothing

    End Sub


    Private Sub rptNutrientBalanceLinkNutrientBalance_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize

        For Each translate As SoilMate.Link.NutrientTranslate In Me.m_nutrientBalanceLink.NutrientTranslateCollection
            ' These names must match the DataField given to each detail box in AddField and the
            ' item.Field keys used in FetchData.
            Me.Fields.Add(translate.BalanceNutrient)
        Next
    End Sub

    Private Sub rptNutrientBalanceLinkNutrientBalance_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData

        Me.m_nutrientBalanceRow = Nothing

        ' Clearing every field first means a row with no item for a nutrient prints blank instead
        ' of keeping the previous row's value.
        For Each field As DataDynamics.ActiveReports.Field In Me.Fields
            field.Value = Nothing
        Next
        If Me.m_row >= Me.m_nutrientBalanceLink.ReportRowCollection.Count Then
            eArgs.EOF = True
        Else
            eArgs.EOF = False
            Me.m_nutrientBalanceRow = CType(Me.m_nutrientBalanceLink.ReportRowCollection.Item(Me.m_row), SoilMate.Link.NutrientBalanceRow)
            Me.field_Item.Value = Me.m_nutrientBalanceRow.Text


            For Each item As SoilMate.Link.NutrientBalanceRowItem In Me.m_nutrientBalanceRow.ItemCollection
                Me.Fields.Item(item.Field).Value = item.Value
            Next

            Dim bs As DataDynamics.ActiveReports.BorderLineStyle
            Select Case Me.m_row
                ' The first and last rows get a thick top border. With five rows, rows 0 and 4 are
                ' thick. With a single row, both cases match row 0 and it is thick.
                Case 0, Me.m_nutrientBalanceLink.ReportRowCollection.Count - 1
                    bs = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid

                Case Else
                    bs = DataDynamics.ActiveReports.BorderLineStyle.Solid
            End Select


            ' Every control in Detail must be a TextBox for this loop's cast to hold.
            For Each ctrl As DataDynamics.ActiveReports.TextBox In Detail.Controls
                ctrl.Border.TopStyle = bs
            Next

            ' The cursor only advances when a row was produced, so EOF is reached exactly at
            ' Count.
            Me.m_row += 1


        End If

    End Sub

#End Region

#Region "Private functions and subroutines"

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If Me.m_nutrientBalanceRow Is Nothing Then Exit Sub

        For Each ctrl As DataDynamics.ActiveReports.TextBox In Me.Detail.Controls
            ' Each box is stretched to the section height, so borders line up when a CanGrow box
            ' makes the section taller.
            ctrl.Height = Me.Detail.Height
            Select Case Me.m_nutrientBalanceRow.Bold
                Case True
                    ctrl.Font = New Font(ctrl.Font, FontStyle.Bold)
                Case Else
                    ctrl.Font = New Font(ctrl.Font, FontStyle.Regular)
            End Select
        Next


    End Sub

    Private Sub setupReportFields()
        ' The width is split into Count + 4 equal units. Each nutrient column gets one unit, and
        ' the item column gets the rest less its left margin on both sides. With width 7.5, three
        ' translations and a left of 0.1, w is about 1.071 and the item column is 7.5 - 0.2 -
        ' 3.214, about 4.086.
        Dim w As Single = m_printWidth / (Me.m_nutrientBalanceLink.NutrientTranslateCollection.Count + 4)

        Me.text_Item.Width = Me.m_printWidth - (Me.text_Item.Left * 2) - (w * Me.m_nutrientBalanceLink.NutrientTranslateCollection.Count)
        Dim l As Single
        ' Columns start at the item column's right edge. AddField advances l through its ByRef
        ' parameter.
        l = Me.text_Item.Left + Me.text_Item.Width
        For Each translate As SoilMate.Link.NutrientTranslate In Me.m_nutrientBalanceLink.NutrientTranslateCollection
            Me.AddField(translate.BalanceNutrient, w, l)

        Next
    End Sub

    ''' <summary>
    ''' Adds a bold header box to ReportHeader and a bound detail box to Detail at the same Left and
    ''' Width, so each header sits over its column.
    ''' </summary>
    Private Sub AddField(ByVal FieldName As String, ByVal Width As Single, ByRef Left As Single)
        Dim txt As DataDynamics.ActiveReports.TextBox = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader.Controls.Add(txt)
        With txt
            .Name = "header_" & FieldName
            .Text = FieldName
            .Top = 0
            .Left = Left
            .Height = Me.text_Item.Height
            .Width = Width
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New System.Drawing.Font(Me.text_Item.Font, FontStyle.Bold)
            .Border.TopStyle = 0
            .Border.LeftStyle = 1
            .Border.RightStyle = 0
            .Border.BottomStyle = 0
        End With

        txt = New DataDynamics.ActiveReports.TextBox
        Me.Detail.Controls.Add(txt)
        With txt
            .Name = "text_" & FieldName
            .Text = ""
            .DataField = FieldName
            .Top = Me.text_Item.Top
            .Left = Left
            .Height = Me.text_Item.Height
            .Width = Width
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Center
            .VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New System.Drawing.Font(Me.text_Item.Font, FontStyle.Regular)
            .Border.TopStyle = 1
            .Border.LeftStyle = 1
            .Border.RightStyle = 0
            .Border.BottomStyle = 0
        End With
        ' Moves the caller's position past this column so the next one is placed directly after
        ' it.
        Left = Left + Width
    End Sub


#End Region
End Class
