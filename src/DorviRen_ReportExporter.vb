' Fills an Excel workbook template with one lab test's client details, analyte results and a crop
' variety, then saves it under a new file name. The constructor stores the lab test and template
' name and loads the analyte and template XML datasets from the application folder. createReport
' starts Excel through COM, checks its version, opens the template and hides all sheets but "One
' Page Report". It then queries the database for client, farm and paddock names and writes them at
' cells named by the template's row in the Template table. Coordinates are "row,col" strings split
' by getRowCol.
#Region "Imports"

Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Imports System.Data.SqlClient

Imports System.Threading
Imports System.Globalization

#End Region

Partial Public Class DorviRen_ReportExporter

    ''' <summary>
    ''' Both XML file names are joined directly to ApplicationPath() in loadDatasets.
    ''' </summary>
    Private ANALYTES_FILE As String = "DorviRen_Analytes.xml"
    Private TEMPLATES_FILE As String = "DorviRen_Templates.xml"
    Private m_labTest As SoilMate.Data.LabTest

    Private m_TemplateFileName As String

    Private m_dsAnalytes As DataSet
    Private m_dsTemplates As DataSet

    ''' <summary>
    ''' Stays 0 until known, becomes -1 when Excel is not registered, and createReport overwrites it
    ''' with Excel's major version.
    ''' </summary>
    Dim m_nExcelVersion As Integer = 0

    Public Sub New(ByVal myLabTest As SoilMate.Data.LabTest, ByVal TemplateFileName As String)
        m_labTest = myLabTest
        m_TemplateFileName = TemplateFileName

        loadDatasets()
    End Sub

    Private Sub loadDatasets()
        m_dsAnalytes = New DataSet
        m_dsAnalytes.ReadXml(ApplicationPath() & ANALYTES_FILE)

        m_dsTemplates = New DataSet
        m_dsTemplates.ReadXml(ApplicationPath() & TEMPLATES_FILE)


        ' A ProgID that is not registered gives Nothing here, which marks Excel as absent.
        If GetTypeFromProgID("Excel.Application") Is Nothing Then
            m_nExcelVersion = -1
        End If
    End Sub

    Public Function createReport(ByVal targetFileName As String, ByVal myVariety As String) As Boolean

        Dim isSucess As Boolean = False
        ' Saved so the Finally block at the end can restore the caller's culture on both success
        ' and failure.
        Dim me_CurrentUICulture As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try

            ' Pins culture-dependent work to en-US, so the "MMM" in the report date gives English
            ' month abbreviations whatever the user's settings are.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")

            Dim objApp As Excel.Application = Nothing
            Dim objBook As Excel.Workbook = Nothing
            Dim objSheet As Excel.Worksheet = Nothing

            Try
                'create the application
                objApp = New Excel.Application

                ' Version is a dotted string, so "16.0" splits to "16" and sets the major version
                ' to 16.
                Dim lStringArray As String() = CType(objApp.Version, String).Split("."c)
                m_nExcelVersion = CInt(lStringArray(0))

                ' Below 11, the user is told Excel 2003 or later is required, Excel is quit, and
                ' False is returned before any workbook is opened.
                If objApp IsNot Nothing AndAlso m_nExcelVersion < 11 Then
                    MessageBox.Show("No Excel 2003 or later version installation is detected on the local machine." & ControlChars.NewLine & _
                        "DorviRen charts cannot be generated.")
                    If objApp IsNot Nothing Then
                        objApp.Quit()
                    End If
                    objApp = Nothing
                    Return False
                End If
                '' 2007/2010
                objBook = objApp.Workbooks.Open(String.Concat(SoilMate.ApplicationPath, m_TemplateFileName))

                '' hide every sheet except the report sheet
                For Each currentobjsheet As Excel.Worksheet In objBook.Sheets
                    ' Lower-casing makes the match case-insensitive. Very hidden sheets cannot be
                    ' unhidden from Excel's own Unhide menu.
                    If currentobjsheet.Name.ToLower <> "one page report" Then
                        currentobjsheet.Visible = Excel.XlSheetVisibility.xlSheetVeryHidden
                    End If
                Next

                '' To Avoid compatibility issues, between XLS and XLSX formats.
                If m_nExcelVersion >= 12 Then
                    ' Set late-bound through CObj and only from version 12 on, so older Excel
                    ' never receives this property.
                    CObj(objBook).checkcompatibility = False
                End If
            Catch ex As Exception
                MsgBox("Could not load the MS EXCEL application, please ensure you have MS Office and MS Excel 2003 or later installed : " & ex.Message, MsgBoxStyle.Critical, "DorviRen Export")
                If objBook IsNot Nothing Then
                    objBook.Close(SaveChanges:=TriState.False)
                End If
                If objApp IsNot Nothing Then
                    objApp.Quit()
                End If
                objBook = Nothing
                objApp = Nothing
                Return False
            End Try

            '' Paste the Lab Test Report against Sheet Name : "One Page Report"
            objSheet = objBook.Sheets("One Page Report")

            Try
                '' Load  from the LabTest Table
                Dim sSQL As String = ""
                ' The left joins keep the lab test row even when the paddock, farm, organisation
                ' or contact is missing. isNull turns those gaps into empty strings, so the
                ' concatenations below never meet DBNull.
                sSQL = String.Concat("Select lt.LabTestID, lt.barcode," & _
                             "tt.Code," & "isNull(Org.OrganisationName,'') OrgName, " & _
                             "isNull(C.Surname,'') Surname, " & _
                             "isNull(C.FirstName,'') Firstname, " & _
                             "isNull(C.Company,'') Company, " & _
                             "isNull(F.FarmName,'') FarmName,isNull(P.PaddockName,'') PaddockName " & _
                             "from LabTest lt Left Join TestType tt on tt.TestTypeID=lt.TestTypeID " & _
                             "left join PaddockSection PS on PS.PaddockSectionID=lt.PaddockSectionID " & _
                             "left join ManagementZone MZ on MZ.ManagementZoneID=PS.ManagementZoneID " & _
                             "left join Paddock P on P.PaddockID=MZ.PaddockID " & _
                             "left join Farm F on F.FarmID=P.FarmID " & _
                             "left join Organisation Org on Org.OrganisationID = F.OrganisationID " & _
                             "left join Contact C on C.ContactID = F.ContactID Where lt.LabTestID = ", CStr(m_labTest.ID))
                Dim _DataSet As DataSet = SqlHelper.ExecuteDataset(g_connectionString, CommandType.Text, sSQL)

                Dim dr() As DataRow = Nothing
                ' The first matching template row supplies every coordinate. With no match nothing
                ' is written, yet the workbook is still saved.
                dr = m_dsTemplates.Tables("Template").Select(String.Concat("Filename = '", m_TemplateFileName, "'"))
                '' load the Coordinates based on the Template
                If dr IsNot Nothing AndAlso dr.Length > 0 Then

                    ' Header cells are filled only when the lab test ID returned a row.
                    If _DataSet.Tables(0).Rows.Count > 0 Then

                        objSheet.Cells(getRowCol(dr(0)("CoordClientName"), "row"), getRowCol(dr(0)("CoordClientName"), "col")) = _DataSet.Tables(0).Rows(0)("FirstName") & " " & _DataSet.Tables(0).Rows(0)("Surname") & " " & _DataSet.Tables(0).Rows(0)("Company")
                        objSheet.Cells(getRowCol(dr(0)("CoordPaddock"), "row"), getRowCol(dr(0)("CoordPaddock"), "col")) = "Farm - " & _DataSet.Tables(0).Rows(0)("FarmName") & "  Paddock - " & _DataSet.Tables(0).Rows(0)("PaddockName")
                        objSheet.Cells(getRowCol(dr(0)("CoordAgronomist"), "row"), getRowCol(dr(0)("CoordAgronomist"), "col")) = g_currentUserAdviserName
                        ' The date is written as a two-digit day, three-letter month, four-digit
                        ' year and 12-hour time with AM/PM.
                        objSheet.Cells(getRowCol(dr(0)("CoordReportDate"), "row"), getRowCol(dr(0)("CoordReportDate"), "col")) = Format(Now, "dd-MMM-yyyy hh:mm tt")
                    End If

                    ' Each AnalytesList row walks every row of the dataset's "analyte" table, not
                    ' just its own children.
                    For Each current In m_dsTemplates.Tables("AnalytesList").Rows
                        Dim tmp As DataTable
                        tmp = current.table.dataset.tables("analyte")
                        For Each currentkey In tmp.Rows
                            ' Each analyte row gives AnalyteID, rownum and colnum. Its result is
                            ' written only when getAnalyteResult returns an object.
                            If m_labTest.getAnalyteResult(m_labTest.ID, currentkey("AnalyteID")) IsNot Nothing Then
                                objSheet.Cells(currentkey("rownum"), currentkey("colnum")) = m_labTest.getAnalyteResult(m_labTest.ID, currentkey("AnalyteID")).ResultValue
                            End If
                        Next
                    Next

                    '' Paste the Desirable Level Ranges
                    Try
                        ' objSheet now points at the ranges sheet. A failure here only shows a
                        ' notice, and the export still goes on to save.
                        objSheet = objBook.Sheets("Desirable Level Ranges")
                        objSheet.Cells(getRowCol(dr(0)("CoordVariety"), "row"), getRowCol(dr(0)("CoordVariety"), "col")) = myVariety
                    Catch ex As Exception
                        MsgBox("Failed to paste the crop variety : " & ex.Message, MsgBoxStyle.Information, "DorviRen Export")
                    End Try

                End If

                '' Saves the Book as targetFileName
                objBook.SaveAs(targetFileName)
                ' Success is set only after SaveAs returns without error.
                isSucess = True
            Catch ex As Exception
                MsgBox("Could not load the client details or lab test results : " & ex.Message, MsgBoxStyle.Information, "DorviRen Export")
                isSucess = False
            Finally
                'close your book and app
                If objBook IsNot Nothing Then
                    ' Closed without saving because SaveAs has already written the output file.
                    objBook.Close(SaveChanges:=TriState.False)
                End If


                If objApp IsNot Nothing AndAlso objApp.Workbooks IsNot Nothing Then
                    objApp.Workbooks.Close()
                End If

                If objApp IsNot Nothing Then
                    objApp.Quit()
                End If

                objSheet = Nothing
                objBook = Nothing
                objApp = Nothing

            End Try
        Catch ex As Exception
            MsgBox("An error occured generating DorviRen report : " & ex.Message, MsgBoxStyle.Critical, "DorviRen Export")
        Finally
            ' Runs after every path, including the early Return False exits.
            Thread.CurrentThread.CurrentCulture = me_CurrentUICulture
        End Try
        ' False whenever a catch block ran or the workbook was never saved.
        Return isSucess
    End Function

    ' Release object references.
    Private Sub ReleaseComObject(ByRef Reference As [Object])
        Try
            ' ReleaseComObject returns the remaining reference count, so the loop repeats until it
            ' reaches zero. Any exception is swallowed and the reference is cleared anyway.
            While Marshal.ReleaseComObject(Reference) > 0
            End While
        Catch
        Finally
            Reference = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Splits a "row,col" string at its first comma, so "12,3" gives 12 for "row" and 3 for any
    ''' other Coord value. Both parts are converted implicitly to Integer. A string without a comma
    ''' makes IndexOf return -1, and Substring(0, -1) then throws.
    ''' </summary>
    Private Function getRowCol(ByVal myCoord As String, ByVal Coord As String) As Integer
        '' Load the Row Col from the Coord String


        Dim pos As Integer = 0
        Dim vrow As Integer = 0
        Dim vCol As Integer = 0

        pos = myCoord.IndexOf(",")
        vrow = myCoord.Substring(0, pos)
        vCol = myCoord.Substring(pos + 1, myCoord.Length - (pos + 1))
        Select Case Coord
            Case "row"
                Return vrow
            Case Else
                Return vCol
        End Select
    End Function
End Class
