Imports System.IO

''' <summary>Form > Blank Order Form opens the form's PDF in a viewer; under Xvfb with xdg-open.</summary>
<Collection("Session")>
Public Class BlankOrderFormTests

    Private ReadOnly S As SessionFixture

    Public Sub New(ByVal session As SessionFixture)
        S = session
        SetWindowGlobals()
    End Sub

    ''' <summary>Ids and command lines of the processes whose arguments name the file.</summary>
    Private Shared Function ProcessesOn(ByVal file As String) As List(Of KeyValuePair(Of Integer, String))
        Dim found As New List(Of KeyValuePair(Of Integer, String))
        For Each dir As String In Directory.GetDirectories("/proc")
            Dim id As Integer
            If Not Integer.TryParse(Path.GetFileName(dir), id) Then Continue For
            Try
                Dim line As String = System.IO.File.ReadAllText(dir & "/cmdline").Replace(ChrW(0), " "c)
                If line.Contains(file) Then found.Add(New KeyValuePair(Of Integer, String)(id, line))
            Catch
                ' the process ended while it was read
            End Try
        Next
        Return found
    End Function

    ' The menu item's PDF opens in a viewer and no message shows; a form whose PDF has gone since the
    ' menu was built shows the program's message.
    <Fact>
    Public Sub BlankOrderFormOpensInViewer()
        Dim pdf As String = Path.Combine(S.AppFolder, "SOF_Cropping.PDF")
        System.IO.File.WriteAllText(pdf, "%PDF-1.1" & vbLf & "1 0 obj<</Type/Catalog/Pages 2 0 R>>endobj 2 0 obj<</Type/Pages/Kids[3 0 R]/Count 1>>endobj" & vbLf &
                                        "3 0 obj<</Type/Page/Parent 2 0 R/MediaBox[0 0 200 200]>>endobj" & vbLf & "trailer<</Root 1 0 R>>" & vbLf & "%%EOF" & vbLf)
        Dim main As New form_MainRibbon
        SyncLock DialogWatchdog.Closed
            DialogWatchdog.Closed.Clear()
        End SyncLock
        CallMember(main, "menuSampleForms_Click", New C1.Win.C1Ribbon.RibbonButton With {.Tag = "SOF_Cropping.PDF"}, EventArgs.Empty)
        Dim viewers As List(Of KeyValuePair(Of Integer, String)) = Nothing
        For i As Integer = 1 To 50
            viewers = ProcessesOn(pdf)
            If viewers.Any(Function(p) Not p.Value.Contains("xdg-open")) Then Exit For
            Threading.Thread.Sleep(200)
        Next
        ' xdg-open first, so that it does not try another program when its viewer is closed.
        For Each p As KeyValuePair(Of Integer, String) In viewers.OrderBy(Function(x) If(x.Value.Contains("xdg-open"), 0, 1))
            Try
                Process.GetProcessById(p.Key).Kill()
            Catch
            End Try
        Next
        Assert.Contains(viewers, Function(p) Not p.Value.Contains("xdg-open"))
        Assert.Empty(DialogWatchdog.Closed)

        CallMember(main, "menuSampleForms_Click", New C1.Win.C1Ribbon.RibbonButton With {.Tag = "SOF_Missing.PDF"}, EventArgs.Empty)
        Assert.Contains(DialogWatchdog.Closed, Function(text) text.Contains("Unable to display Sample file SOF_Missing.PDF"))
        main.Dispose()
    End Sub

End Class
