''' <summary>
''' Shows a lime product's five particle-size bands and its lime, transport and spreading costs in
''' two C1FlexGrids, and writes edits back into a LimeChequerValue. LoadValues stores the value
''' object and fills both grids through displayValues. Each grid's ValidateEdit handler parses and
''' rounds the typed text, then stores it in the value object. AfterEdit then redraws everything, so
''' the totals computed by that object stay current. The edit handlers and txtName's LostFocus
''' handler dereference the stored value, so LoadValues must run before the user edits anything.
''' </summary>
Public Class ctlLimeChequer
    ''' <summary>
    ''' Stays Nothing until LoadValues is called, and every handler that reads or writes data goes
    ''' through it.
    ''' </summary>
    Private m_limeChequerValue As LimeChequerValue
    ''' <summary>
    ''' The yellow input cells of the specifications grid, kept so the ForeColor setter can restyle
    ''' them later.
    ''' </summary>
    Private m_cellRangeSpecifications As C1.Win.C1FlexGrid.CellRange
    Private m_cellRangeCosts As C1.Win.C1FlexGrid.CellRange

    ''' <summary>
    ''' Members are used directly as grid column indices, from ParticleSize = 0 to EffectiveNV = 3.
    ''' </summary>
    Private Enum SpecificationColumn
        ParticleSize
        PercentProduct
        NVofParticles
        EffectiveNV
    End Enum

    ''' <summary>
    ''' Rows 1 to 5 hold the five size bands, and grid row r maps to particle index r - 1. Row 6
    ''' holds the totals.
    ''' </summary>
    Private Enum SpecificationRow
        Total = 6
    End Enum

    Private Enum CostColumn
        CostType
        Cost
    End Enum

    ''' <summary>
    ''' Members are used directly as row indices, from Lime = 0 to Total = 3.
    ''' </summary>
    Private Enum CostRow
        Lime
        Transport
        Speading
        Total
    End Enum

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.lblTitle.Text = MyBase.Name

        grdSpecifications.Item(1, SpecificationColumn.ParticleSize) = "<0.125"
        grdSpecifications.Item(2, SpecificationColumn.ParticleSize) = "0.125-0.250"
        grdSpecifications.Item(3, SpecificationColumn.ParticleSize) = "0.250-0.500"
        grdSpecifications.Item(4, SpecificationColumn.ParticleSize) = "0.500-1.000"
        grdSpecifications.Item(5, SpecificationColumn.ParticleSize) = ">1.000"
        ' The totals row is computed, so it is made read-only and its value cells are shown in
        ' bold.
        grdSpecifications.Rows(SpecificationRow.Total).AllowEditing = False
        Dim rng As C1.Win.C1FlexGrid.CellRange = grdSpecifications.GetCellRange(SpecificationRow.Total, SpecificationColumn.PercentProduct, SpecificationRow.Total, SpecificationColumn.EffectiveNV)
        rng.StyleNew.Font = New System.Drawing.Font(rng.StyleNew.Font, Drawing.FontStyle.Bold)

        ' Only PercentProduct and NVofParticles in the five band rows are inputs. EffectiveNV and
        ' the totals row are left out of this highlighted range because displayValues fills them.
        Me.m_cellRangeSpecifications = Me.grdSpecifications.GetCellRange(1, SpecificationColumn.PercentProduct, 5, SpecificationColumn.NVofParticles)
        Me.m_cellRangeSpecifications.StyleNew.BackColor = Color.Yellow()

        grdCosts.Item(CostRow.Lime, CostColumn.CostType) = "Lime ($/t)"
        grdCosts.Item(CostRow.Transport, CostColumn.CostType) = "Transport ($/t)"
        grdCosts.Item(CostRow.Speading, CostColumn.CostType) = "Spreading ($/t)"
        grdCosts.Item(CostRow.Total, CostColumn.CostType) = "Cost of lime on paddock ($/t)"
        grdCosts.Rows(CostRow.Total).AllowEditing = False
        rng = grdCosts.GetCellRange(CostRow.Total, CostColumn.Cost)
        rng.StyleNew.Font = New System.Drawing.Font(rng.StyleNew.Font, System.Drawing.FontStyle.Bold)

        ' Only the three entered costs are highlighted. The paddock total row is excluded because
        ' it is read-only and computed.
        Me.m_cellRangeCosts = Me.grdCosts.GetCellRange(CostRow.Lime, CostColumn.Cost, CostRow.Speading, CostColumn.Cost)
        Me.m_cellRangeCosts.StyleNew.BackColor = Color.Yellow()

    End Sub

    Public Property Title() As String
        Get
            Return Me.lblTitle.Text
        End Get
        Set(ByVal value As String)
            Me.lblTitle.Text = value
        End Set
    End Property

    ''' <summary>Gets or sets the name of the control used to link the limechequer data together.</summary>
    Public Property LinkName() As String
        Get
            Return Me.txtName.Text
        End Get
        Set(ByVal Value As String)
            Me.txtName.Text = Value
        End Set
    End Property

    Public Overrides Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            MyBase.ForeColor = value
            ' Besides the control's own colour, the text colour of both input ranges follows
            ' ForeColor.
            Me.m_cellRangeSpecifications.StyleNew.ForeColor = value
            Me.m_cellRangeCosts.StyleNew.ForeColor = value
        End Set
    End Property

    Public Sub LoadValues(ByVal LimeChequerValue As LimeChequerValue)
        Me.m_limeChequerValue = LimeChequerValue
        displayValues()
    End Sub

    Private Sub displayValues()

        ' Display particle size values
        txtName.Text = m_limeChequerValue.LinkName
        ' Walks the five particle bands. EffectiveNV is written only for the first four, so the
        ' ">1.000" row's EffectiveNV cell is never filled here.
        For i As Integer = 0 To 4
            With m_limeChequerValue.LimeChequerParticles(i)
                ' The "0.0" format shows one decimal, for example 12.34 displays as "12.3".
                Me.grdSpecifications.Item(i + 1, SpecificationColumn.PercentProduct) = Format(.PercentProduct, "0.0")
                Me.grdSpecifications.Item(i + 1, SpecificationColumn.NVofParticles) = Format(.NVofParticles, "0.0")
                If i < 4 Then
                    Me.grdSpecifications.Item(i + 1, SpecificationColumn.EffectiveNV) = Format(.EffectiveNV(), "0.0")
                End If
            End With
        Next

        ' Display percent product tot
        Me.grdSpecifications.Item(SpecificationRow.Total, SpecificationColumn.PercentProduct) = Format(Me.m_limeChequerValue.TotalPercentProduct(), "0.0")

        ' Display effective NV total
        Me.grdSpecifications.Item(SpecificationRow.Total, SpecificationColumn.EffectiveNV) = Format(Me.m_limeChequerValue.TotalEffectiveNV(), "0.0")

        ' Display costs
        Me.grdCosts.Item(CostRow.Lime, CostColumn.Cost) = Format(Me.m_limeChequerValue.CostLime, "0.00")
        Me.grdCosts.Item(CostRow.Transport, CostColumn.Cost) = Format(Me.m_limeChequerValue.CostTransport, "0.00")
        Me.grdCosts.Item(CostRow.Speading, CostColumn.Cost) = Format(Me.m_limeChequerValue.CostSpreading, "0.00")
        Me.grdCosts.Item(CostRow.Total, CostColumn.Cost) = Format(Me.m_limeChequerValue.CostLimePaddock(), "0.00")
        ' The overall total goes to a label rather than a grid cell and is shown with a leading
        ' "$".
        Me.lblTotalCosts.Text = "$" & Format(Me.m_limeChequerValue.TotalCost(), "0.00")

    End Sub

    Private Sub ctlLimeChequer_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Set column widths for grids
        If Me.grdSpecifications Is Nothing Or Me.grdCosts Is Nothing Then Exit Sub

        Dim w As Integer
        Dim w0 As Integer
        ' For a client width of 503, w = 100 and w0 = 503 - 300 = 203. The first column takes the
        ' remainder, so the four columns fill the width exactly.
        w = Me.grdSpecifications.ClientSize.Width \ 5
        w0 = Me.grdSpecifications.ClientSize.Width - (w * 3)
        Me.grdSpecifications.Cols(0).WidthDisplay = w0
        For i As Integer = 1 To 3
            Me.grdSpecifications.Cols(i).WidthDisplay = w
        Next

        Me.grdCosts.Cols(0).WidthDisplay = w0
        Me.grdCosts.Cols(1).WidthDisplay = w
        ' The costs grid uses the same first two widths, plus the specifications grid's border
        ' allowance, so its columns line up with the grid above.
        Me.grdCosts.Width = w0 + w + Me.grdSpecifications.Size.Width - Me.grdSpecifications.ClientSize.Width

    End Sub

    Private Sub grdSpecifications_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdSpecifications.ValidateEdit
        Dim strValue As String = Me.grdSpecifications.Editor.Text
        Dim dValue As Double

        ' Text that does not parse sets e.Cancel and skips the store, so the value object keeps
        ' its previous number.
        Try
            dValue = Double.Parse(strValue)
            ' Inputs are kept to one decimal, so 3.46 is stored as 3.5.
            dValue = Math.Round(dValue, 1)
        Catch ex As Exception
            e.Cancel = True
            Return
        End Try

        ' Any other column is not written back.
        Select Case e.Col
            Case SpecificationColumn.PercentProduct
                Me.m_limeChequerValue.LimeChequerParticles(e.Row - 1).PercentProduct = dValue
            Case SpecificationColumn.NVofParticles
                Me.m_limeChequerValue.LimeChequerParticles(e.Row - 1).NVofParticles = dValue
        End Select

    End Sub

    Private Sub grdSpecifications_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdSpecifications.AfterEdit
        ' Redrawing replaces the raw edited text with the formatted stored value and recomputes
        ' the EffectiveNV and total cells.
        displayValues()
    End Sub

    Private Sub grdCosts_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdCosts.ValidateEdit
        Dim strValue As String = Me.grdCosts.Editor.Text
        Dim dValue As Double

        Try
            dValue = Double.Parse(strValue)
            ' Costs keep two decimals, so 7.129 is stored as 7.13.
            dValue = Math.Round(dValue, 2)
        Catch ex As Exception
            e.Cancel = True
            Return
        End Try

        Select Case e.Col
            Case CostColumn.Cost
                ' The Total row is not handled here, because it is read-only and comes from
                ' CostLimePaddock.
                Select Case e.Row
                    Case CostRow.Lime
                        Me.m_limeChequerValue.CostLime = dValue
                    Case CostRow.Transport
                        Me.m_limeChequerValue.CostTransport = dValue
                    Case CostRow.Speading
                        Me.m_limeChequerValue.CostSpreading = dValue
                End Select
        End Select
    End Sub

    Private Sub grdCosts_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdCosts.AfterEdit
        ' Refreshes the paddock cost and the total-cost label after a cost change.
        displayValues()
    End Sub

    Private Sub txtName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.LostFocus
        ' The name is written back only when the text box loses focus, not on each keystroke.
        Me.m_limeChequerValue.LinkName = Me.txtName.Text
    End Sub

End Class
