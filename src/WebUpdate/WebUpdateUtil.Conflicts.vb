' Detects sync conflicts between an incoming zip archive and the local database. For each of seven
' entity names it extracts a schema and data XML pair into g_appPath, loads both into a DataSet
' and deletes the files again. It then looks up every incoming row by its ID through LINQ to SQL.
' When one key column differs, ignoring case, it adds a SyncIssue to m_syncIssuesCollection, and
' that list is returned. Prelogged lab tests with no ID match are also looked up by barcode, and
' paddock clashes are appended as text to m_barcodeSyncIssues, which this method never clears.
Imports SoilMate.ComponentModel
Imports SoilMate.Common
Imports SoilMate.BLL
Imports SoilMate.linq
Imports System.IO
Imports System.IO.Compression
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports C1.C1Zip
Imports SoilMate.WebUpdate

Namespace WebUpdate
Partial Public Class WebUpdateUtil
    Implements IDisposable


    ''' <summary>
    ''' Checks for conflicts using the passed Xml.gz file
    ''' </summary>
    Function checkConflicts(ByVal pZipFileName As String) As List(Of SyncIssue)


        ' A new list is made on every call and the same instance is returned, so the field holds
        ' only the issues from this run.
        m_syncIssuesCollection = New List(Of SyncIssue)

        ' Every lookup below reads the local database through this one context, built from
        ' g_connectionString.
        Dim sqlCon As New SoilMate.linq.SoilMate_LinqDataContext(g_connectionString)
        ' Reused by every case. FirstOrDefault runs each query at once, so the query sees the
        ' value assigned just before it.
        Dim iRecordID As Integer

        'extract the xml.gz file into the same location as the exe
        Dim zipFile As C1ZipFile = New C1.C1Zip.C1ZipFile(pZipFileName)


        ' The list order sets the order of the returned issues. Each name builds its archive entry
        ' names and, lowercased, picks the Select Case branch.
        Dim TableNames As New List(Of String)

        ' For example, "Contact" gives the entries V3_Contact_Schema.xml and V3_Contact_Data.xml.
        TableNames.Add("Contact")
        TableNames.Add("Adviser")
        TableNames.Add("Organisation")
        TableNames.Add("Farm")
        TableNames.Add("Paddock")
        TableNames.Add("ManagementZone")
        TableNames.Add("LabTestPrelogged")

        ' Declared outside the loop but reassigned on each pass, so the deletes at the end of a
        ' pass remove that table's files.
        Dim filename As String = ""
        Dim zippedfiles = ""

        iRecordID = 0

        ' Each pass extracts, loads, compares and deletes the files for one entity before moving
        ' to the next.
        For Each s In TableNames
            filename = "V3_" & s & "_Schema.xml"
            zippedfiles = "V3_" & s & "_Data.xml"

            Dim ds As New DataSet

            ' The target path is g_appPath joined directly to the entry name, so g_appPath must
            ' end with a path separator for the files to land inside that folder.
            zipFile.Entries.Extract(filename, String.Concat(g_appPath, filename))
            zipFile.Entries.Extract(zippedfiles, String.Concat(g_appPath, zippedfiles))

            ' The schema is read before the data so the tables get typed columns, which the
            ' numeric ID conversions below depend on.
            ds.ReadXmlSchema(String.Concat(g_appPath, filename))
            ds.ReadXml(String.Concat(g_appPath, zippedfiles))

            ' The branch is chosen by the entity name s, not the table name, so every table in the
            ' pair is compared as that entity.
            For Each table In ds.Tables
                For Each row In table.Rows
                    ' Lowercasing here lets the mixed-case list entries match the lowercase case
                    ' labels.
                    Select Case s.ToLower
                        Case "contact"
                            ' The late-bound value is converted implicitly to Integer, so the ID
                            ' column must hold a numeric, non-null value.
                            iRecordID = row("ContactID")
                            ' If the local database has no contact with this ID, record is Nothing
                            ' and the row raises no issue.
                            Dim record = (From x In sqlCon.Contacts
                                          Where x.ContactID = iRecordID
                                          Select x).FirstOrDefault

                            If Not record Is Nothing Then
                                ' Only the surname is compared. "Smith" against "SMITH" raises
                                ' nothing, while "Smith" against "Smyth" adds an issue.
                                If record.Surname.ToLower <> row("surname").ToString.ToLower Then
                                    Dim issue As New SyncIssue
                                    issue.ID = CInt(row("ContactID"))
                                    ' ServerData keeps the whole incoming row so later resolution
                                    ' can use all of the incoming values, not just the compared
                                    ' one.
                                    issue.ServerData = row
                                    issue.TableName = "Contact"
                                    issue.TableDescription = "Contact"
                                    issue.ColValue = row("surname").ToString
                                    issue.DBValue = record.Surname
                                    issue.ColName = "ContactName"
                                    m_syncIssuesCollection.Add(issue)
                                End If
                            End If
                        Case "adviser"
                            iRecordID = row("AdviserID")
                            Dim record = (From x In sqlCon.Advisers
                                          Where x.AdviserID = iRecordID
                                          Select x).FirstOrDefault

                            If Not record Is Nothing Then
                                ' Login names are compared case-insensitively in the same way as
                                ' contact surnames.
                                If record.LoginName.ToLower <> row("loginname").ToString.ToLower Then
                                    Dim issue As New SyncIssue
                                    issue.ID = CInt(row("AdviserID"))
                                    issue.ServerData = row
                                    issue.TableName = "Adviser"
                                    issue.TableDescription = "Adviser"
                                    issue.ColValue = CStr(row("loginname"))
                                    issue.DBValue = record.LoginName
                                    issue.ColName = "LoginName"
                                    m_syncIssuesCollection.Add(issue)
                                End If
                            End If
                        Case "organisation"
                            iRecordID = row("organisationid")
                            Dim record = (From x In sqlCon.Organisations
                                          Where x.OrganisationID = iRecordID
                                          Select x).FirstOrDefault

                            If Not record Is Nothing Then
                                ' The organisation name is compared, but the issue is labelled
                                ' TradingName in both its description and its column name.
                                If record.OrganisationName.ToLower <> row("organisationname").ToString.ToLower Then
                                    Dim issue As New SyncIssue
                                    issue.ID = CInt(row("OrganisationID"))
                                    issue.ServerData = row
                                    issue.TableName = "Organisation"
                                    issue.TableDescription = "TradingName"
                                    issue.ColValue = CStr(row("OrganisationName"))
                                    issue.DBValue = record.OrganisationName
                                    issue.ColName = "TradingName"
                                    m_syncIssuesCollection.Add(issue)
                                End If
                            End If
                        Case "farm"
                            iRecordID = row("farmid")
                            Dim record = (From x In sqlCon.Farms
                                         Where x.FarmID = iRecordID
                                         Select x).FirstOrDefault

                            If Not record Is Nothing Then
                                ' A farm whose name differs only in letter case raises no issue.
                                If record.FarmName.ToLower <> row("farmname").ToString.ToLower Then
                                    Dim issue As New SyncIssue
                                    issue.ID = CInt(row("FarmID"))
                                    issue.ServerData = row
                                    issue.TableName = "Farm"
                                    issue.TableDescription = "Farm"
                                    issue.ColValue = CStr(row("FarmName"))
                                    issue.DBValue = record.FarmName
                                    issue.ColName = "FarmName"
                                    m_syncIssuesCollection.Add(issue)
                                End If
                            End If


                        Case "paddock"
                            iRecordID = row("paddockid")
                            Dim record = (From x In sqlCon.Paddocks
                                          Where x.PaddockID = iRecordID
                                          Select x).FirstOrDefault

                            If Not record Is Nothing Then
                                ' Only the paddock name is checked, and a paddock that is missing
                                ' locally is skipped without an issue.
                                If record.PaddockName.ToLower <> row("paddockname").ToString.ToLower Then
                                    Dim issue As New SyncIssue
                                    issue.ID = CInt(row("paddockID"))
                                    issue.ServerData = row
                                    issue.TableName = "Paddock"
                                    issue.TableDescription = "Paddock"
                                    issue.ColValue = CStr(row("PaddockName"))
                                    issue.DBValue = record.PaddockName
                                    issue.ColName = "PaddockName"
                                    m_syncIssuesCollection.Add(issue)
                                End If
                            End If


                        Case "managementzone"
                            iRecordID = row("managementzoneid")
                            Dim record = (From x In sqlCon.ManagementZones
                                          Where x.ManagementZoneID = iRecordID
                                          Select x).FirstOrDefault
                            If Not record Is Nothing Then
                                ' Management zones compare their parent paddock ID as a number.
                                ' For example, a local value of 12 against an incoming 15 gives
                                ' ColValue "15" and DBValue "12".
                                If record.PaddockID <> CInt(row("paddockid")) Then
                                    Dim issue As New SyncIssue
                                    issue.ID = CInt(row("managementzoneID"))
                                    issue.ServerData = row
                                    issue.TableName = "ManagementZone"
                                    issue.TableDescription = "ManagementZone"
                                    issue.ColValue = CStr(row("PaddockID"))
                                    issue.DBValue = record.PaddockID.ToString
                                    issue.ColName = "PaddockID"
                                    m_syncIssuesCollection.Add(issue)
                                End If
                            End If


                        Case "labtestprelogged"
                            iRecordID = row("labtestpreloggedid")
                            Dim sBarcodeId As String = ""
                            ' The barcode is kept for the fallback lookup below, which runs when
                            ' no local row has this ID.
                            sBarcodeId = row("barcode").ToString

                            Dim record = (From x In sqlCon.LabTestPreloggeds
                                          Where x.LabTestPreloggedID = iRecordID
                                          Select x).FirstOrDefault

                            If Not record Is Nothing Then
                                ' When the IDs match, only the barcode text is compared, ignoring
                                ' case.
                                If record.Barcode.ToLower <> row("barcode").ToString.ToLower Then
                                    ' Any exception while building the issue is caught and
                                    ' discarded, so that row adds no issue.
                                    Try
                                        Dim issue As New SyncIssue
                                        issue.ID = CInt(row("labtestpreloggedid"))
                                        issue.ServerData = row
                                        issue.TableName = "LabTestPrelogged"
                                        issue.TableDescription = "SamplePrelogging"
                                        issue.ColValue = row("barcode").ToString
                                        issue.DBValue = record.Barcode
                                        issue.ColName = "Barcode"
                                        m_syncIssuesCollection.Add(issue)
                                    Catch ex As Exception

                                    End Try
                                End If
                            Else
                                ' With no ID match, a row with the same barcode means the barcode
                                ' already exists locally under a different ID.
                                Dim record1 = (From x In sqlCon.LabTestPreloggeds
                                          Where x.Barcode = sBarcodeId
                                          Select x).FirstOrDefault

                                If Not record1 Is Nothing Then
                                    Try
                                        ' Converting a DBNull value to Integer? raises an
                                        ' exception, which goes to the Catch below and is reported
                                        ' as no paddock assignment.
                                        Dim paddockSectionID As Integer? = row("paddockSectionID")

                                        Dim paddockSectionName As String = ""

                                        If paddockSectionID.HasValue Then
                                            ' Projects the paddock, farm and organisation names by
                                            ' following section, zone, paddock, farm and
                                            ' organisation in turn.
                                            Dim record3 = (From x In sqlCon.PaddockSections
                                                          Where x.PaddockSectionID = paddockSectionID
                                                          Select x.ManagementZone.Paddock.PaddockName, x.ManagementZone.Paddock.Farm.FarmName, x.ManagementZone.Paddock.Farm.Organisation.OrganisationName).FirstOrDefault

                                            If Not record3 Is Nothing Then
                                                If Not record1.PaddockSection Is Nothing Then
                                                    ' Only paddock names are compared, so paddocks with
                                                    ' the same name on different farms do not count as a
                                                    ' clash.
                                                    If record1.PaddockSection.ManagementZone.Paddock.PaddockName.ToLower <> record3.PaddockName.ToLower Then
                                                        ' Builds a breadcrumb such as "OrgName > FarmName >
                                                        ' PaddockName" for the message.
                                                        paddockSectionName = String.Concat(record3.OrganisationName, " > ", record3.FarmName, " > ", record3.PaddockName)
                                                    End If
                                                End If
                                            End If
                                        End If

                                        ' An empty name means no differing paddock was found, so
                                        ' nothing is recorded for this barcode.
                                        If paddockSectionName <> "" Then
                                            ' Barcode clashes go into this text as one line each
                                            ' and are never added to the returned issue list.
                                            m_barcodeSyncIssues &= "Found duplicate for barcode '" & sBarcodeId & "' on Paddock '" & record1.PaddockSection.ManagementZone.Paddock.PaddockName & "' and on Paddock " & paddockSectionName & vbNewLine
                                        End If
                                    Catch ex As Exception
                                        ' Any exception in the block above, including a null
                                        ' section ID or a missing link in the navigation chain,
                                        ' produces this message.
                                        m_barcodeSyncIssues &= "Barcode " & sBarcodeId & " has no Paddock assignment." & vbNewLine
                                    End Try
                                End If
                            End If
                    End Select
                Next row
            Next table

            'clean up the temp xml files so we dont import them again in the import procedure.
            File.Delete(String.Concat(g_appPath, filename))
            ' These deletes run only after the table's rows have been processed without an
            ' unhandled exception.
            File.Delete(String.Concat(g_appPath, zippedfiles))
        Next s

        ' Clears the local reference to the data context before the list is returned.
        sqlCon = Nothing
        ' Returns the same instance that is stored in m_syncIssuesCollection.
        Return m_syncIssuesCollection
    End Function

End Class
End Namespace
