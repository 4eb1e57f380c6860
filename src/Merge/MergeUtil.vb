' Lets the user pick an XML merge file, remembers its folder for next time, and deserialises it
' into a MergeDocument with XmlSerializer. loadMergeImport stores the chosen path in a field that
' loadImportFile then reads, so the two must run in that order. Unknown attributes, elements,
' nodes and unreferenced objects met while parsing are reported in message boxes without stopping
' the parse. A document that parses is handed to frmSoilMateMergeImport, shown modally.
Imports System.IO
Imports System.Xml.Serialization

Namespace Merge
Public Class MergeUtil
    ''' <summary>
    ''' Path chosen in loadMergeImport and read by loadImportFile.
    ''' </summary>
    Private m_importFilename As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Keeps showing the dialog until the user cancels or picks a name ending in .xml in any letter
    ''' case; the folder is saved as the next start folder even when the extension is then rejected.
    ''' </summary>
    Public Sub loadMergeImport(ByVal owner As IWin32Window)
        Dim ofd As New OpenFileDialog
        With ofd
            .Multiselect = False
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "xml files (*.xml)|*.xml"
            .FilterIndex = 1
            ' Starts in the last saved import folder, falling back to My Documents when no setting
            ' exists yet.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "MergeImportExportPath", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .RestoreDirectory = True
            .ShowReadOnly = False
            .ShowHelp = False
            .Title = "SoilMate Merge Import File Selection"

        End With

        While True
            Dim rc As DialogResult = ofd.ShowDialog(owner)
            If rc = DialogResult.OK Then
                m_importFilename = ofd.FileName
                SaveSetting(ApplicationTitle, "System", "MergeImportExportPath", System.IO.Path.GetDirectoryName(m_importFilename))

                Dim fileExtension As String = Path.GetExtension(m_importFilename)
                ' A name with another extension gets a message and the loop opens the dialog
                ' again.
                Select Case fileExtension.ToLower
                    Case ".xml"
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        ' Returns only after the import form has closed, since the form is shown
                        ' modally inside it.
                        loadImportFile()
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Exit While
                    Case Else
                        MsgBox("Invalid file type to import (" & fileExtension & ")")
                        fileExtension = ""
                End Select
            Else
                Exit While
            End If
        End While
        ofd.Dispose()

    End Sub

    Private Sub loadImportFile()
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(MergeDocument))

        ' Each handler below shows the item's name or text, its line and position, and the type
        ' being filled.
        AddHandler serializer.UnknownAttribute, AddressOf serializer_UnknownAttribute
        AddHandler serializer.UnknownElement, AddressOf serializer_UnknownElement
        AddHandler serializer.UnknownNode, AddressOf serializer_UnknownNode
        AddHandler serializer.UnreferencedObject, AddressOf serializer_UnreferencedObject

        Dim myFileStream As New FileStream(m_importFilename, FileMode.Open, FileAccess.Read)
        Dim mergeDocument As MergeDocument = Nothing

        ' A failed parse shows the error and leaves mergeDocument as Nothing, so no import form
        ' opens; the stream is closed in both cases.
        Try
            mergeDocument = CType(serializer.Deserialize(myFileStream), MergeDocument)

        Catch ex As Exception
            MsgBox("Error importing SoilMate Merge Document - " & ex.Message)

        Finally
            myFileStream.Close()

        End Try

        If Not mergeDocument Is Nothing Then
            ' The form is disposed once its modal dialog closes.
            Dim merge As New frmSoilMateMergeImport(mergeDocument)

            merge.ShowDialog()
            merge.Dispose()
            merge = Nothing
        End If
    End Sub

    Private Sub serializer_UnknownAttribute(ByVal sender As Object, ByVal e As System.Xml.Serialization.XmlAttributeEventArgs)
        MsgBox("serializer_UnknownAttribute " & e.Attr.Name & "(" & e.LineNumber & "," & e.LinePosition & ") " & e.ObjectBeingDeserialized.GetType.ToString)
    End Sub

    Private Sub serializer_UnknownElement(ByVal sender As Object, ByVal e As System.Xml.Serialization.XmlElementEventArgs)
        MsgBox("serializer_UnknownElement " & e.Element.Name & "(" & e.LineNumber & "," & e.LinePosition & ") " & e.ObjectBeingDeserialized.GetType.ToString)
    End Sub

    Private Sub serializer_UnknownNode(ByVal sender As Object, ByVal e As System.Xml.Serialization.XmlNodeEventArgs)
        MsgBox("serializer_UnknownNode " & e.Text & "(" & e.LineNumber & "," & e.LinePosition & ") " & e.ObjectBeingDeserialized.GetType.ToString)
    End Sub

    Private Sub serializer_UnreferencedObject(ByVal sender As Object, ByVal e As System.Xml.Serialization.UnreferencedObjectEventArgs)
        MsgBox("serializer_UnreferencedObject ID: " & e.UnreferencedId & ", UnreferencedObject: " + e.UnreferencedObject)
    End Sub
End Class

End Namespace
