' Holds the SQL text of stored procedures, functions and views for a database upgrade, and reads
' or writes that set as XML. dbUpgrade grows one array per object kind, one entry at a time, after
' trimming blank lines from each script. dbUpgradeFile converts a whole dbUpgrade to and from XML
' with XmlSerializer and reports failures through the lastError argument instead of throwing. The
' public fields and implicit parameterless constructors are what XmlSerializer needs to round-trip
' these types.
Imports System.Xml.Serialization
Imports System.IO

Public Class dbUpgrade
    ''' <summary>
    ''' One named script: Name identifies the database object and Value holds its SQL text.
    ''' </summary>
    Public Class Entity
        Public Name As String
        Public Value As String
    End Class
    Public UpdateVersion As Int32
    Public UpdateDate As Date
    Public StoredProcedures() As Entity
    Public Functions() As Entity
    Public Views() As Entity

    ''' <summary>
    ''' ReDim Preserve grows the array by one and the new entry goes at the old length, so entries
    ''' keep insertion order; a null array starts at index 0.
    ''' </summary>
    Public Sub AddStoredProcedure(ByVal name As String, ByVal value As String)
        Dim n As Int32
        If Me.StoredProcedures Is Nothing Then
            n = 0
        Else
            n = Me.StoredProcedures.Length
        End If
        ReDim Preserve StoredProcedures(n)
        ' Strips leading and trailing CrLf pairs, then every trailing CrLf plus GO, then any CrLf
        ' that exposes. For example, "X" & CrLf & "GO" & CrLf becomes "X". A lone CR or LF is
        ' kept, since matching is on the pair.
        value = trimStart(value, ControlChars.CrLf)
        value = trimEnd(value, ControlChars.CrLf)
        value = trimEnd(value, ControlChars.CrLf & "GO")
        value = trimEnd(value, ControlChars.CrLf)
        Dim o As New Entity()
        o.Name = name
        o.Value = value
        Me.StoredProcedures(n) = o
    End Sub
    ''' <summary>
    ''' Appends the same way as AddStoredProcedure but strips only CrLf pairs, so a trailing GO
    ''' stays in the text.
    ''' </summary>
    Public Sub AddFunction(ByVal name As String, ByVal value As String)
        Dim n As Int32
        If Me.Functions Is Nothing Then
            n = 0
        Else
            n = Me.Functions.Length
        End If
        ReDim Preserve Functions(n)
        value = trimStart(value, ControlChars.CrLf)
        value = trimEnd(value, ControlChars.CrLf)
        Dim o As New Entity()
        o.Name = name
        o.Value = value
        Me.Functions(n) = o
    End Sub
    ''' <summary>
    ''' Removes the prefix repeatedly, so CrLf CrLf "X" becomes "X". startsWith must not be empty,
    ''' because every string starts with an empty string and the loop would not end.
    ''' </summary>
    Private Function trimStart(ByVal value As String, ByVal startsWith As String) As String
        Dim s As String = value
        Do While s.StartsWith(startsWith)
            s = s.Substring(startsWith.Length)
        Loop
        Return s
    End Function
    Private Function trimEnd(ByVal value As String, ByVal endsWith As String) As String
        Dim s As String = value
        Do While s.EndsWith(endsWith)
            s = s.Substring(0, s.Length - endsWith.Length)
        Loop
        Return s
    End Function
    ''' <summary>
    ''' Appends the same way as AddFunction, trimming only CrLf pairs.
    ''' </summary>
    Public Sub AddView(ByVal name As String, ByVal value As String)
        Dim n As Int32
        If Me.Views Is Nothing Then
            n = 0
        Else
            n = Me.Views.Length
        End If
        ReDim Preserve Views(n)
        value = trimStart(value, ControlChars.CrLf)
        value = trimEnd(value, ControlChars.CrLf)
        Dim o As New Entity()
        o.Name = name
        o.Value = value
        Me.Views(n) = o
    End Sub
End Class

Public Class dbUpgradeFile
    Public Const defaultSoilMateUpgradeFile As String = "SoilMateUpgrade.xml"
    ''' <summary>
    ''' Clears file attributes first; if that fails it only shows a message and still tries to read.
    ''' It returns Nothing with lastError set when the file cannot be opened or its XML does not fit
    ''' dbUpgrade. On success lastError is left untouched.
    ''' </summary>
    Public Shared Function loadUpgrade(ByVal upgradeFile As String, ByRef lastError As String) As dbUpgrade
        Dim result As dbUpgrade = Nothing
        Dim XMLFile As String = upgradeFile
        Try
            ' Any attribute other than Normal makes the And non-zero, and setting Normal then
            ' clears them all, including read-only.
            If (IO.File.GetAttributes(XMLFile) And (Not FileAttributes.Normal)) <> 0 Then IO.File.SetAttributes(XMLFile, FileAttributes.Normal)
        Catch ex As Exception
            MessageBox.Show("Error setting attributes of upgrade file (" & XMLFile & " - " & ex.ToString, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Try
            Using FileStreamReader As New FileStream(XMLFile, FileMode.Open, FileAccess.Read)
                Dim serializer As New XmlSerializer(GetType(dbUpgrade))
                result = DirectCast(serializer.Deserialize(FileStreamReader), dbUpgrade)
            End Using
        Catch ex As Exception
            lastError = "Error loading Db upgrade details - " & ex.Message
            result = Nothing
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Truncate opens an existing file and empties it. When that throws, as it does for a missing
    ''' file, the code falls back to Create. An open or serialize failure returns False with
    ''' lastError set, and Finally closes the stream after serializing whether it succeeded or not.
    ''' </summary>
    Public Shared Function saveUpgrade(ByVal dbUpgradeDetail As dbUpgrade, ByVal upgradeFile As String, ByRef lastError As String) As Boolean
        Dim XMLFile As String = upgradeFile
        Dim stream As FileStream
        Try
            stream = New FileStream(XMLFile, FileMode.Truncate)
        Catch ex As Exception
            stream = Nothing
        End Try
        If stream Is Nothing Then
            Try
                stream = New FileStream(XMLFile, FileMode.Create)
            Catch ex As Exception
                lastError = "Error saving database upgrade details - " & ex.Message
                Return False
            End Try
        End If
        Try
            Dim serializer As New XmlSerializer(GetType(dbUpgrade))
            serializer.Serialize(stream, dbUpgradeDetail)
        Catch ex As Exception
            lastError = "Error saving database upgrade details - " & ex.Message
            Return False
        Finally
            stream.Close()
        End Try
        Return True
    End Function

End Class
