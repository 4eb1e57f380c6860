' Imports a lab test result from an XML file the user picks or from an in-memory byte array, then
' passes the parsed result to a review form. Both entry points clear the shared state fields. They
' try to deserialize the data first as LabResult and then as LabResultSoilMate, and they record
' which one matched in m_importFileTypes. doImportLabTest reads that field and the matching result
' field to choose a form, so a load routine must run before it. Deserializer warnings and
' exceptions collect in one list, reached through m_XMLImportErrorCollection, and that list is
' shown when neither type matches.
Imports SoilMate.LabTest
Namespace LabTest
Public Class LabTestImport
    ''' <summary>
    ''' Records which parse succeeded; Invalid (0) is the default and the value reset before every
    ''' attempt.
    ''' </summary>
    Public Enum ImportFileTypes
        Invalid = 0
        CSBPTEXT = 1
        CSBPXML = 2
        SoilMateXML = 3
    End Enum
    ''' <summary>
    ''' Set by the load routines and read by doImportLabTest; for each non-Invalid value only one of
    ''' m_labResult and m_labResultSoilMate is the one consulted.
    ''' </summary>
    Dim m_importFileTypes As ImportFileTypes = ImportFileTypes.Invalid
    Dim m_importFilename As String
    Dim m_labResult As LabResult = Nothing
    Dim m_labResultSoilMate As LabResultSoilMate = Nothing
    ''' <summary>
    ''' Points at the list passed to the latest loadImportFileXML call, so the serializer event
    ''' handlers, which receive no list argument, append to the list the caller later shows.
    ''' </summary>
    Dim m_XMLImportErrorCollection As System.Collections.ArrayList

    ''' <summary>
    ''' Reopens the file dialog until the user cancels or an import reaches a form. For example, a
    ''' .txt file that loads sets CSBPTEXT; doImportLabTest shows a notice and returns False, so the
    ''' dialog appears again.
    ''' </summary>
    Public Sub ImportLabTest(ByVal owner As System.Windows.Forms.IWin32Window)

        Dim dialog As New OpenFileDialog
        With dialog
            .Multiselect = False
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "SoilMate LDF (*.xml,*.sml)|*.xml;*.sml"
            .FilterIndex = 1
            ' Starts in the folder saved from the last pick, or My Documents when nothing is saved
            ' yet.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "LabImportPath", System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .RestoreDirectory = True
            .ShowReadOnly = False
            .ShowHelp = False
            .Title = "Lab Result Import File Selection"
        End With

        Dim bOK As Boolean = False
        While Not bOK
            ' Reset on each pass so a result from an earlier rejected file can't carry into this
            ' attempt.
            m_importFileTypes = ImportFileTypes.Invalid
            m_labResult = Nothing
            If dialog.ShowDialog(owner) = DialogResult.OK Then
                ' DoEvents lets the owner repaint after the dialog closes, before the wait cursor
                ' and the file work begin.
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                m_importFilename = dialog.FileName
                ' The folder is saved as soon as a file is picked, even if the import then fails.
                SaveSetting(ApplicationTitle, "System", "LabImportPath", (System.IO.Path.GetDirectoryName(m_importFilename)))

                Dim strType As String = System.IO.Path.GetExtension(m_importFilename)
                ' The comparison ignores case, so ".XML" and ".Sml" both take the XML path.
                Select Case strType.ToLower
                    Case ".xml", ".sml"
                        loadImportFile()

                    Case ".txt"
                        Dim loadImport As New LabTestImportText
                        ' The text loader returns Nothing on failure, which maps to Invalid, and
                        ' doImportLabTest then shows the invalid-format message.
                        m_labResult = loadImport.loadOldImportFile(m_importFilename)
                        If m_labResult Is Nothing Then
                            m_importFileTypes = ImportFileTypes.Invalid
                        Else
                            m_importFileTypes = ImportFileTypes.CSBPTEXT
                        End If

                    Case Else
                        MsgBox("Invalid file type to import (" & strType & ")")
                        ' Clearing strType marks the pass as failed, so the short-circuit below
                        ' skips doImportLabTest and the loop reopens the dialog.
                        strType = ""
                End Select
                Cursor.Current = Cursors.Default

                ' bOK becomes True only when a form was shown; every other outcome loops back.
                bOK = strType <> "" AndAlso doImportLabTest()
            Else
                bOK = True
            End If
        End While

        dialog.Dispose()
    End Sub
    ''' <summary>
    ''' Loads the bytes and imports them in one step with no retry loop; the Boolean from
    ''' doImportLabTest is not used.
    ''' </summary>
    Public Sub ImportLabTest(ByRef btFile() As Byte)
        loadImportFile(btFile)
        doImportLabTest()

    End Sub

    ''' <summary>
    ''' Returns True only when a review form was shown; the text and Invalid cases show a message
    ''' and fall through to False.
    ''' </summary>
    Private Function doImportLabTest() As Boolean
        If m_importFileTypes = ImportFileTypes.CSBPTEXT Then
            MsgBox("RALTEVIA Text Import File format is no longer supported", MsgBoxStyle.Information)

        ElseIf m_importFileTypes = ImportFileTypes.CSBPXML Then
            ' The form receives m_labResult, so this branch relies on the load routine having set
            ' that field together with CSBPXML.
            Dim dialog As New frmImportLabTestManual(m_labResult, ImportOrigins.RALTEVIA)
            dialog.ShowDialog()
            dialog.Dispose()
            Return True

        ElseIf m_importFileTypes = ImportFileTypes.SoilMateXML Then
            Dim dialog As New frmImportLabTestSoilMate(m_labResultSoilMate)
            dialog.ShowDialog()
            dialog.Dispose()
            Return True
        Else
            MsgBox("Invalid Import File format", MsgBoxStyle.Information)

        End If
        Return False

    End Function

    ''' <summary>
    ''' Accepts a LabResult only if its Orgin equals the first origin string; otherwise the same
    ''' file is parsed again as LabResultSoilMate. Both attempts add to one error list, so the
    ''' failure message shows the problems from both passes.
    ''' </summary>
    Private Sub loadImportFile()
        Dim XMLErrorCollection As New System.Collections.ArrayList
        m_labResult = Nothing
        m_labResultSoilMate = Nothing

        m_importFileTypes = ImportFileTypes.Invalid

        Dim tmpLabResult As LabResult = Me.loadImportFileXML(GetType(LabResult), m_importFilename, XMLErrorCollection)
        If tmpLabResult IsNot Nothing AndAlso tmpLabResult.Orgin = "RALTEVIA" Then
            m_labResult = tmpLabResult
            m_importFileTypes = ImportFileTypes.CSBPXML

        Else
            'attempt to load labresultsoilmate
            Dim soilMateResult As LabResultSoilMate = Me.loadImportFileXML(GetType(LabResultSoilMate), m_importFilename, XMLErrorCollection)
            If soilMateResult IsNot Nothing AndAlso soilMateResult.Orgin = "SoilMate" Then
                m_labResultSoilMate = soilMateResult
                m_importFileTypes = ImportFileTypes.SoilMateXML

            Else
                ' ToArray with the String type gives the String() that Join needs; each entry
                ' added to the list is a String.
                Dim strErrors As String = String.Join(vbCrLf, CType(XMLErrorCollection.ToArray(GetType(String)), String()))
                System.Windows.Forms.MessageBox.Show("Error/s loading nominated Lab Result File """ & m_importFilename & """, the following errors were encountered" & vbCrLf & strErrors, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same two-pass detection as the path overload, but reads from the byte array.
    ''' </summary>
    Private Sub loadImportFile(ByRef btFile() As Byte)
        Dim XMLErrorCollection As New System.Collections.ArrayList
        m_labResult = Nothing
        m_labResultSoilMate = Nothing

        m_importFileTypes = ImportFileTypes.Invalid

        Dim tmpLabResult As LabResult = Me.loadImportFileXML(GetType(LabResult), btFile, XMLErrorCollection)
        If tmpLabResult IsNot Nothing AndAlso tmpLabResult.Orgin = "RALTEVIA" Then
            m_labResult = tmpLabResult
            m_importFileTypes = ImportFileTypes.CSBPXML

        Else
            'attempt to load labresultsoilmate
            Dim soilMateResult As LabResultSoilMate = Me.loadImportFileXML(GetType(LabResultSoilMate), btFile, XMLErrorCollection)
            If soilMateResult IsNot Nothing AndAlso soilMateResult.Orgin = "SoilMate" Then
                m_labResultSoilMate = soilMateResult
                m_importFileTypes = ImportFileTypes.SoilMateXML

            Else
                Dim strErrors As String = String.Join(vbCrLf, CType(XMLErrorCollection.ToArray(GetType(String)), String()))
                System.Windows.Forms.MessageBox.Show("Error/s loading nominated Lab Result File """ & m_importFilename & """, the following errors were encountered" & vbCrLf & strErrors, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Wires the four XmlSerializer events to the shared handlers, so unexpected XML content is
    ''' logged instead of skipped silently. A deserialize exception is logged with the target type
    ''' name and the method returns Nothing, so callers test for Nothing. The stream is closed in
    ''' Finally whether deserialization succeeds or throws.
    ''' </summary>
    Public Function loadImportFileXML(ByVal Type As System.Type, ByRef ImportFilename As String, ByVal XMLImportErrorCollection As System.Collections.ArrayList) As Object
        m_XMLImportErrorCollection = XMLImportErrorCollection

        ' A new serializer on each call means the handlers attach to a fresh instance and never
        ' pile up across calls.
        Dim serializer As New System.Xml.Serialization.XmlSerializer(Type)
        AddHandler serializer.UnknownAttribute, AddressOf Me.serializer_UnknownAttribute
        AddHandler serializer.UnknownElement, AddressOf Me.serializer_UnknownElement
        AddHandler serializer.UnknownNode, AddressOf Me.serializer_UnknownNode
        AddHandler serializer.UnreferencedObject, AddressOf Me.serializer_UnreferencedObject

        Dim impFile As New System.IO.FileStream(ImportFilename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Try
            Return serializer.Deserialize(impFile)

        Catch Ex As Exception
            m_XMLImportErrorCollection.Add("Error importing Lab Test for " & Type.Name & " - " & Ex.Message)

        Finally
            impFile.Close()

        End Try
        Return Nothing

    End Function

    ''' <summary>
    ''' Mirrors the path overload but wraps the bytes in a MemoryStream.
    ''' </summary>
    Public Function loadImportFileXML(ByVal Type As System.Type, ByVal btFile() As Byte, ByVal XMLImportErrorCollection As System.Collections.ArrayList) As Object
        m_XMLImportErrorCollection = XMLImportErrorCollection

        Dim serializer As New System.Xml.Serialization.XmlSerializer(Type)
        AddHandler serializer.UnknownAttribute, AddressOf Me.serializer_UnknownAttribute
        AddHandler serializer.UnknownElement, AddressOf Me.serializer_UnknownElement
        AddHandler serializer.UnknownNode, AddressOf Me.serializer_UnknownNode
        AddHandler serializer.UnreferencedObject, AddressOf Me.serializer_UnreferencedObject

        Dim impFile As New System.IO.MemoryStream(btFile)
        Try
            Return serializer.Deserialize(impFile)

        Catch Ex As Exception
            m_XMLImportErrorCollection.Add("Error importing Lab Test for " & Type.Name & " - " & Ex.Message)

        Finally
            impFile.Close()

        End Try
        Return Nothing

    End Function

    ''' <summary>
    ''' Each handler appends one line naming the event, the XML item, its line and column, and the
    ''' type being filled; these events don't stop deserialization.
    ''' </summary>
    Private Sub serializer_UnknownAttribute(ByVal sender As Object, ByVal e As System.Xml.Serialization.XmlAttributeEventArgs)
        m_XMLImportErrorCollection.Add("serializer_UnknownAttribute " & e.Attr.Name & "(" & e.LineNumber & "," & e.LinePosition & ") " & e.ObjectBeingDeserialized.GetType.ToString)
    End Sub
    Private Sub serializer_UnknownElement(ByVal sender As Object, ByVal e As System.Xml.Serialization.XmlElementEventArgs)
        m_XMLImportErrorCollection.Add("serializer_UnknownElement " & e.Element.Name & "(" & e.LineNumber & "," & e.LinePosition & ") " & e.ObjectBeingDeserialized.GetType.ToString)
    End Sub
    Private Sub serializer_UnknownNode(ByVal sender As Object, ByVal e As System.Xml.Serialization.XmlNodeEventArgs)
        m_XMLImportErrorCollection.Add("serializer_UnknownNode " & e.Text & "(" & e.LineNumber & "," & e.LinePosition & ") " & e.ObjectBeingDeserialized.GetType.ToString)
    End Sub
    ''' <summary>
    ''' Logs the id of an object found in the document that nothing referenced.
    ''' </summary>
    Private Sub serializer_UnreferencedObject(ByVal sender As Object, ByVal e As System.Xml.Serialization.UnreferencedObjectEventArgs)
        m_XMLImportErrorCollection.Add("serializer_UnreferencedObject ID: " & e.UnreferencedId & ", UnreferencedObject: " + e.UnreferencedObject)
    End Sub
End Class
End Namespace
