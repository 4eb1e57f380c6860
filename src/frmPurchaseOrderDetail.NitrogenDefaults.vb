' Supplies nitrogen efficiency and harvest index defaults on the purchase order detail form, along
' with the enums and a value/text list item the form uses. displayNitrogenEfficienciesDefault
' finds the crop of the item's evaluation. With mySetting False it resolves a CropLocation row,
' then, for each filled protein target, reads the nearest CropLocationNEfficency row, writes a
' rounded efficiency percent and keeps the harvest index in m_tmpHI. With mySetting True it
' reopens manual entry and restores a harvest index default, falling back on the cached m_tmpHI.
' The TextChanged handler copies the main efficiency into the low and high boxes, so the main box
' is filled before the low and high lookups can overwrite them.
Partial Public Class frmPurchaseOrderDetail
    Inherits System.Windows.Forms.Form

#Region "Class Level"


#End Region

#Region "Public Properties"

    Private Enum Models
        Grain
        Cotton
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so an integer of 0 matches no member.
    ''' </summary>
    Enum LEGUMES
        SoyBean = 1
        Peanut
        Cowpea
        Lablab
    End Enum
    Public Enum CROP_TYPE
        Grass = 1
        Legume
        Horticulture
    End Enum
    Public Enum CROP_CLASS
        CROP_REPLANT = 1
        CROP_RATOON
        CROP_PLANT
    End Enum

    ''' <summary>
    ''' Pairs a stored value with display text; ToString returns the text, so list controls such as
    ''' a ComboBox show the text while Value keeps the underlying object.
    ''' </summary>
    Class ValueAndText

        Private _value As Object
        Private _text As String
        Public Sub New(ByVal value As Object, ByVal text As String)
            _value = value
            _text = text
        End Sub
        Public Property Value() As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                _value = value
            End Set
        End Property
        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return _text
        End Function
    End Class


    Enum GRAIN_CROP_TYPE
        Canola = 6
        WACanola = 252
    End Enum
    Public Enum SAMPLE_TYPE
        SOIL = 1
        PLANT_TISSUE
        PLANT_SAP
        WATER
        COMBO
        COMPOST_MANURE
        FODDER
        ENVIRONMENTAL
    End Enum

#End Region

#Region "Private Procedures and Functions"

    ''' <summary>
    ''' Members take positions 0 to 3 in declaration order, so reordering them shifts every column
    ''' index they stand for.
    ''' </summary>
    Private Enum GridColIndex
        Main
        Delete
        Latitude
        Longitude
    End Enum

    Private Sub displayNitrogenEfficienciesDefault(ByVal mySetting As Boolean)
        Dim iCropID As Integer
        Dim iCropClass As Integer

        Dim CommandStr As String

        ' With no evaluation, or none found, iCropID and iCropClass stay 0, so the lookup below
        ' runs with CropID 0 and the True branch takes its final else case.
        If m_POItem.EvaluationID IsNot Nothing Then
            Dim tmpeval = (From x In _smDB.Evaluations Where x.EvaluationID = m_POItem.EvaluationID Select x).FirstOrDefault
            If tmpeval IsNot Nothing Then
                iCropID = tmpeval.CROPID
                iCropClass = tmpeval.Ref_Crop.CropTypeID
            End If
        End If


        Dim dataTable As DataTable
        Dim row As DataRow

        ' False clears and locks the manual harvest index and growth stage, then fills the
        ' efficiencies from the tables.
        If mySetting = False Then

            text_HarvestIndex.Text = ""
            combo_growthStage.SelectedIndex = -1
            text_HarvestIndex.Enabled = False
            combo_growthStage.Enabled = False


            ' Stays 0 when m_locationID is 0 or no row matches, and the efficiency queries then
            ' filter on CropLocationID 0.
            Dim CropLocationIDshort As Integer
            If m_locationID <> 0 Then
                CommandStr = "SELECT Top 1 * FROM CropLocation"
                CommandStr = CommandStr & " WHERE CropID = " & iCropID
                CommandStr = CommandStr & " AND (LocationID = " & m_locationID & " OR LocationID IS NULL)"
                ' Descending order puts NULL LocationID rows last, so TOP 1 picks the
                ' location-specific row and uses the generic row only when none exists.
                CommandStr = CommandStr & " ORDER BY LocationID DESC"
                dataTable = m_dataUtil.getData(CommandStr)
                If dataTable Is Nothing Then
                    MessageBox.Show("Error getting CropLocation - " & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                If dataTable.Rows.Count > 1 Then
                    MessageBox.Show("Error getting CropLocation - To many entries ", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ElseIf dataTable.Rows.Count = 1 Then
                    row = dataTable.Rows(0)
                    CropLocationIDshort = CInt(row("CropLocationID"))
                End If
            End If

            ' Picks the row with the smallest GrainProtein at or above the target; for example, a
            ' target of 11.5 with rows at 10, 12 and 13 picks 12. Invariant culture keeps "." as
            ' the decimal separator in the SQL text whatever the user's locale.
            If text_GrainTargetProtein.Text <> "" And IsNumeric(text_GrainTargetProtein.Text) = True Then
                CommandStr = "SELECT Top 1 * FROM CropLocationNEfficency"
                CommandStr = CommandStr & " WHERE CropLocationID = " & CropLocationIDshort
                CommandStr = CommandStr & " AND  GrainProtein >= " & CDbl(text_GrainTargetProtein.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
                CommandStr = CommandStr & " ORDER BY GrainProtein"
                dataTable = m_dataUtil.getData(CommandStr)
                If dataTable Is Nothing Then
                    MessageBox.Show("Error getting CropLocationNEfficency - " & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                If dataTable.Rows.Count = 1 Then
                    row = dataTable.Rows(0)
                    ' Percent is NFertUseEfficency times NHarvestIndex times 100, rounded; for
                    ' example, 0.6 × 0.75 × 100 gives 45. This assignment fires the TextChanged
                    ' handler, which copies the value into the low and high boxes.
                    text_OverrideNTransferEfficiency.Text = Math.Round(row("NFertUseEfficency") * row("NHarvestIndex") * 100, 0)
                    text_HarvestIndex.Text = row("NHarvestIndex") * 100
                    ' Cached so that a later call with mySetting True can restore this harvest
                    ' index.
                    m_tmpHI = row("NHarvestIndex") * 100
                End If
            End If

            ' If no row is found here, the low box keeps the value the handler copied from the
            ' main box.
            If text_GrainTargetProteinLow.Text <> "" And IsNumeric(text_GrainTargetProteinLow.Text) = True Then
                CommandStr = "SELECT Top 1 * FROM CropLocationNEfficency"
                CommandStr = CommandStr & " WHERE CropLocationID = " & CropLocationIDshort
                CommandStr = CommandStr & " AND  GrainProtein >= " & CDbl(text_GrainTargetProteinLow.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
                CommandStr = CommandStr & " ORDER BY GrainProtein"
                dataTable = m_dataUtil.getData(CommandStr)
                If dataTable Is Nothing Then
                    MessageBox.Show("Error getting CropLocationNEfficency (Low) - " & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                If dataTable.Rows.Count = 1 Then
                    row = dataTable.Rows(0)
                    text_OverrideNTransferEfficiencyLow.Text = Math.Round(row("NFertUseEfficency") * row("NHarvestIndex") * 100, 0)
                End If
            End If

            ' As with the low target, a missing row leaves the high box holding the copied main
            ' value.
            If text_GrainTargetProteinHigh.Text <> "" And IsNumeric(text_GrainTargetProteinHigh.Text) = True Then
                CommandStr = "SELECT Top 1 * FROM CropLocationNEfficency"
                CommandStr = CommandStr & " WHERE CropLocationID = " & CropLocationIDshort
                CommandStr = CommandStr & " AND  GrainProtein >= " & CDbl(text_GrainTargetProteinHigh.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
                CommandStr = CommandStr & " ORDER BY GrainProtein"
                dataTable = m_dataUtil.getData(CommandStr)
                If dataTable Is Nothing Then
                    MessageBox.Show("Error getting CropLocationNEfficency (High) - " & m_dataUtil.lastError, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                If dataTable.Rows.Count = 1 Then
                    row = dataTable.Rows(0)
                    text_OverrideNTransferEfficiencyHigh.Text = Math.Round(row("NFertUseEfficency") * row("NHarvestIndex") * 100, 0)
                End If
            End If

        Else
            ' True reopens manual entry. Crop class 2 gets 45 and class 10 gets 30; any other
            ' class gets the harvest index cached by the last lookup, or its initial value if no
            ' lookup has run.
            text_HarvestIndex.Enabled = True

            If iCropClass = 2 Then
                text_HarvestIndex.Text = "45"
            ElseIf iCropClass = 10 Then
                text_HarvestIndex.Text = "30"
            Else

                    text_HarvestIndex.Text = m_tmpHI

            End If

            combo_growthStage.Enabled = True
        End If


    End Sub

#End Region


    ''' <summary>
    ''' Mirrors the main efficiency into the low and high boxes only when it is numeric; non-numeric
    ''' input leaves them unchanged.
    ''' </summary>
    Private Sub text_OverrideNTransferEfficiency_TextChanged(sender As Object, e As EventArgs) Handles text_OverrideNTransferEfficiency.TextChanged
        If IsNumeric(text_OverrideNTransferEfficiency.Text) Then
            text_OverrideNTransferEfficiencyLow.Text = text_OverrideNTransferEfficiency.Text
            text_OverrideNTransferEfficiencyHigh.Text = text_OverrideNTransferEfficiency.Text
        End If
    End Sub
End Class
