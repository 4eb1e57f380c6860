Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Xml.Serialization
Imports SoilMate.Common.modMain
Imports SoilMate.Common
Imports SoilMate.ExcelFunctions
Imports SoilMate.InterpretiveTextEvaluation.Data
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class xlsReport_Generic_MISARA

#Region "Variables"

#End Region

#Region "Sheet 3 Recommendation"

    Private Sub BuildRecommendationSheet()

        ''The recommendatio sheet is sheet 3 (Index 2)
        'set target sheet
        Dim sheetNum As Int32 = 2 'Worksheet = 3
        ' Excel worksheet indexes start at 1, so index 2 becomes sheet 3.
        Dim myTargetSheet As Excel.Worksheet = CType(_oExcelApp.Worksheets(sheetNum + 1), Excel.Worksheet)

        'Write Sample Information
        Dim rowNum As Int32 = 1
        Dim colNum As Int32 = 0

        'Write Adviser details
        myTargetSheet.Cells(rowNum, 7).value = "MISARA CONSULTANT:"
        myTargetSheet.Cells(rowNum, 8).value = g_currentUserAdviserName
        myTargetSheet.Cells(rowNum + 1, 7).value = "PHONE:"
        myTargetSheet.Cells(rowNum + 1, 8).value = g_currentUserLicenceDetail.licenceAdviser.phoneWork
        myTargetSheet.Cells(rowNum + 2, 7).value = "DATE:"
        myTargetSheet.Cells(rowNum + 2, 8).value = Format(Now(), "dd-MMM-yyyy")

        'Write Report Name
        rowNum = 5
        myTargetSheet.Cells(rowNum, 3).value = "FERTILISER RECOMMENDATION"
        myTargetSheet.Range(myTargetSheet.Cells(rowNum, 3), myTargetSheet.Cells(rowNum, 3)).Font.Size = 22
        myTargetSheet.Range(myTargetSheet.Cells(rowNum, 3), myTargetSheet.Cells(rowNum, 3)).Font.Bold = True

        'Write Sample Information
        rowNum = rowNum + 1
        myTargetSheet.Cells(rowNum, 1).value = "SAMPLE:"
        myTargetSheet.Cells(rowNum, 2).value = m_localRecommendationEvaluation.LabTest.Barcode
        myTargetSheet.Cells(rowNum, 4).value = "CLIENT:"
        'Get the lab test
        Dim slmDataContext As New Linq.SoilMate_LinqDataContext(modMain.g_connectionString)
        Dim labTest = (From x In slmDataContext.LabTests
                   Where x.LabTestID = m_localRecommendationEvaluation.LabTest.ID
                   Select x).FirstOrDefault
        ' If the lab test or its farm is not found, the client cell stays empty.
        If labTest IsNot Nothing Then
            'Get the farm.. only way to accss this
            Dim farm As Linq.Farm = (From x In slmDataContext.PaddockSections
                                     Where x.PaddockSectionID = labTest.PaddockSection.PaddockSectionID
                                     Select f = x.ManagementZone.Paddock.Farm).FirstOrDefault
            If farm IsNot Nothing Then
                myTargetSheet.Cells(rowNum, 5).Value = farm.Contact.FirstName + " " + farm.Contact.Surname + "(" + farm.FarmName + ")"
            End If

        End If

        myTargetSheet.Cells(rowNum, 8).value = "Lab No:"
        myTargetSheet.Cells(rowNum, 9).value = "B0057"

        'Write Base information
        rowNum = rowNum + 1
        myTargetSheet.Cells(rowNum, 1).value = "BASE FERTILISER"
        myTargetSheet.Cells(rowNum, 5).value = "APPLY KG/HA"
        myTargetSheet.Cells(rowNum, 7).value = "KG/TONNE (1/t.mix)"
        myTargetSheet.Cells(rowNum, 8).value = "% of element in base"
        rowNum = rowNum + 1

        'Write the fertilser and the rates for each fertiliser 
        For Each bf In m_evaluationModelSMGeneric.BaseFertiliserCollection
            ' Fertilisers with a zero KgTon are skipped, and rowNum only advances for written
            ' rows, so no blank rows appear between them.
            If bf.KgTon <> 0 Then
                myTargetSheet.Cells(rowNum, 1).value = bf.BaseFertiliser
                myTargetSheet.Cells(rowNum, 5).Value = Math.Round(bf.ApplicationRate)
                myTargetSheet.Cells(rowNum, 7).Value = Math.Round(bf.KgTon)
                ' PctElementBase is held as a fraction, so 0.1234 is shown as 12.34.
                myTargetSheet.Cells(rowNum, 8).Value = Math.Round(bf.PctElementBase * 100, 2)
                rowNum = rowNum + 1
            End If
        Next

        'Write comments   
        rowNum = rowNum + 2
        myTargetSheet.Cells(rowNum, 1).value = m_evaluationModelSMGeneric.Comments
        With myTargetSheet.Range(myTargetSheet.Cells(rowNum, 1), myTargetSheet.Cells(rowNum, 10))
            .MergeCells = True
            .VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            .WrapText = True
        End With
        ' Excel does not auto-fit the height of merged cells, so the row height is set here for
        ' the wrapped comment text.
        myTargetSheet.Rows(rowNum).rowHeight = CA_6070


    End Sub

#End Region

    ''' <summary>
    ''' Writes one bar-graph row: name, percentage position, both limits and the raw value in
    ''' columns 1 to 5.
    ''' </summary>
    Private Sub WriteBarGraphRowData(ByVal AnalyteName As String, ByVal LowLimit As Double, ByVal HighLimit As Double, ByVal AnalyteValue As Double, ByVal RowNum As Integer, ByVal mySheet As Excel.Worksheet)
        Dim iANALYTE As Double '% Value of Analyte

        'Need to work out the values for the Bar Graph for the X Axis.   'Y Axis is the percentage
        'If LL=60 and HL=100
        'If the value go below LL, then the value is less than 85
        'If the value goes above HL, then the value is greater than 115
        'Will ALWAYS be centred on 100
        iANALYTE = 0
        If AnalyteValue < LowLimit Then
            ' Below the range the value is scaled from 0 up to 85, e.g. 30 with LL=60 gives 42.5.
            iANALYTE = ((AnalyteValue / LowLimit) * 85)
        ElseIf AnalyteValue > HighLimit Then
            ' Above the range it is scaled from 115 upwards, e.g. 120 with HL=100 gives 138.
            iANALYTE = ((AnalyteValue / HighLimit) * 115)
        Else
            ' Inside the range, LowLimit maps to 85 and HighLimit to 115 linearly. With LL=60,
            ' HL=100 and a value of 80: 85 + (30/40)*20 = 100.
            iANALYTE = 85 + (30 / (HighLimit - LowLimit)) * (AnalyteValue - LowLimit)
        End If

        'Write AnalyteName
        mySheet.Cells(RowNum, 1).Value = AnalyteName
        ' Math.Round rounds halves to even, so 42.5 is written as 42.
        mySheet.Cells(RowNum, 2).Value = Math.Round(iANALYTE)
        mySheet.Cells(RowNum, 3).Value = Math.Round(LowLimit, 2)
        mySheet.Cells(RowNum, 4).Value = Math.Round(HighLimit, 2)
        mySheet.Cells(RowNum, 5).Value = Math.Round(AnalyteValue, 1) 'Round the value to 1 decimal place

    End Sub

    Private Sub setBoldRange(ByVal mySheet As Excel.Worksheet, ByVal myRow1 As Integer, ByVal myCol1 As Integer, _
                             ByVal myRow2 As Integer, ByVal myCol2 As Integer)
        mySheet.Range(mySheet.Cells(myRow1, myCol1), mySheet.Cells(myRow2, myCol2)).Font.Bold = True
    End Sub


End Class
