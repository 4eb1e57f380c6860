Imports System.Xml.Serialization
Imports System.IO

Public Class DSELink
    ''' <summary>
    ''' Twelve slots (indexes 0 to 11), one per month; the constructor and the property setter both
    ''' fill every slot, so code reading a slot never meets Nothing.
    ''' </summary>
    Private m_DSELinkItems(11) As DSELinkItems

    Public Sub New()
        'a KFH year
        For m = 0 To 11
            m_DSELinkItems(m) = New DSELinkItems
        Next
    End Sub
    ''' <summary>
    ''' The XML serializer also writes and reads the year through this property, so the setter runs
    ''' as part of Import.
    ''' </summary>
    Public Property DSELinkItems() As DSELinkItems()
        Get
            Return m_DSELinkItems
        End Get
        Set(ByVal Value As DSELinkItems())
            For m = 0 To 11
                ' A shorter or partly empty array is padded with fresh default months, and entries
                ' past index 11 are ignored, so the twelve-slot rule holds after any assignment.
                If m < Value.Count AndAlso Not Value(m) Is Nothing Then
                    m_DSELinkItems(m) = Value(m)
                Else
                    m_DSELinkItems(m) = New DSELinkItems
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Returns True only when the file was written; a cancelled dialog or a serialization error
    ''' returns False, and the error also shows a message box.
    ''' </summary>
    Public Function Export() As Boolean

        Dim saveDialog As New SaveFileDialog
        Dim dialogResult As DialogResult
        Dim filename As String
        Dim fs As FileStream

        With saveDialog
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "DSELink Format|*.xml"
            .FilterIndex = 1
            ' The last-used folder is stored under the "DSELink" setting and falls back to the
            ' user's Personal folder, so Import and Export share one remembered location.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "DSELink", Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "SoilMate DSELink file selection"
            dialogResult = .ShowDialog()
            filename = .FileName
            .Dispose()
        End With

        If dialogResult <> Windows.Forms.DialogResult.OK Then
            Return False
        End If

        ' The folder is remembered as soon as the user confirms, before any write is attempted, so
        ' it is saved even if the write fails.
        SaveSetting(ApplicationTitle, "System", "DSELink", Path.GetDirectoryName(filename))

        fs = Nothing
        Try
            ' FileMode.Create truncates an existing file, which the dialog has already asked the
            ' user to confirm through OverwritePrompt.
            fs = New FileStream(filename, FileMode.Create)
            Dim serializer As New XmlSerializer(GetType(DSELink))
            serializer.Serialize(fs, Me)

            ' The Finally block still runs after this Return, so the stream is closed on success
            ' as well as on failure.
            Return True
        Catch ex As Exception
            MessageBox.Show("Error saving DSELink to file " & filename & vbCrLf & "Error: " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            If Not fs Is Nothing Then fs.Close()
        End Try

    End Function
    ''' <summary>
    ''' Shared because it builds a new DSELink from the file rather than filling an existing one;
    ''' the caller gets Nothing on cancel or on any read or parse error.
    ''' </summary>
    Public Shared Function Import() As DSELink

        Dim openDialog As New OpenFileDialog
        Dim dialogResult As DialogResult
        Dim filename As String
        Dim fs As FileStream

        With openDialog
            .Multiselect = False
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "DSELink Format|*.xml"
            .FilterIndex = 1
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "DSELink", Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            .RestoreDirectory = True
            .ShowReadOnly = False
            .ShowHelp = False
            .Title = "SoilMate DSELink file selection"
            dialogResult = .ShowDialog()
            filename = .FileName
            .Dispose()
        End With

        If dialogResult <> Windows.Forms.DialogResult.OK Then
            Return Nothing
        End If

        Cursor.Current = Cursors.WaitCursor

        SaveSetting(ApplicationTitle, "System", "DSELink", Path.GetDirectoryName(filename))

        fs = Nothing
        Try
            fs = New FileStream(filename, FileMode.Open, FileAccess.Read)
            Dim serializer As New XmlSerializer(GetType(DSELink))
            ' Deserializing rebuilds the months through the DSELinkItems property setter and each
            ' month's Items_arr setter, so missing months or missing stock classes come back as
            ' defaults.
            Dim n As DSELink = DirectCast(serializer.Deserialize(fs), DSELink)

            Return n

        Catch ex As Exception
            MessageBox.Show("Error reconstituting DSELink to file " & filename & vbCrLf & "Error: " & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally
            If Not fs Is Nothing Then fs.Close()
        End Try

    End Function
    ''' <summary>
    ''' Reads only its argument, not this instance's months. If the list is empty, a template with
    ''' default items is returned.
    ''' </summary>
    Public Function GetCombinedDSELinkItems(ByVal DSELinkItemsCollection As List(Of DSELinkItems)) As DSELinkItems

        Dim combinedDSELinkItems As New DSELinkItems

        'this code will take a collection of DSELinkItems collections and for the default (main) combined DSELink item totals find the highest number of each type
        'these will then be inserted into the template combined DSELinkItem which the collection to pass 

        'take from the first DSELinkItems collection just the type of DSELinkItems (no values)
        If DSELinkItemsCollection.Count > 0 Then
            'add all the  to our new combinedDSELink
            For Each newDSELinkItem As DSELinkItem In combinedDSELinkItems.Items

                ' The first set seeds the template: for each template item, the values are copied
                ' from the first item of the same runtime class.
                For Each DSELinkItem As DSELinkItem In DSELinkItemsCollection(0).Items
                    If newDSELinkItem.GetType() Is DSELinkItem.GetType Then
                        newDSELinkItem.StockNumber = DSELinkItem.StockNumber
                        newDSELinkItem.Liveweight = DSELinkItem.Liveweight
                        newDSELinkItem.GrowthRate_BeefDairy = DSELinkItem.GrowthRate_BeefDairy
                        newDSELinkItem.GrowthRate_BeefDairy2 = DSELinkItem.GrowthRate_BeefDairy2
                        newDSELinkItem.GrowthRate_Sheep = DSELinkItem.GrowthRate_Sheep
                        newDSELinkItem.GrowthRate_Sheep2 = DSELinkItem.GrowthRate_Sheep2
                        newDSELinkItem.PeakMilkPcnt = DSELinkItem.PeakMilkPcnt
                        newDSELinkItem.SingleTwin = DSELinkItem.SingleTwin
                        newDSELinkItem.CalfAge = DSELinkItem.CalfAge
                        Exit For
                    End If
                Next

            Next

            ' Marks the first set, which was copied above and so is skipped in the merge loop.
            Dim fFirst As Boolean = True

            'now find the highest values for all linked months from the collection and present these in combinedDSELinkItems
            For Each DSELinkItems As DSELinkItems In DSELinkItemsCollection
                If fFirst Then
                    'do first one all done
                    fFirst = False
                    Continue For
                Else
                    For Each newDSELinkItem As DSELinkItem In combinedDSELinkItems.Items
                        For Each DSELinkItem As DSELinkItem In DSELinkItems.Items
                            If newDSELinkItem.GetType() Is DSELinkItem.GetType Then
                                ' Each field keeps its value only while every set agrees. For
                                ' example, stock numbers 5, 5, 7 give 5 and then Nothing, so the
                                ' combined field stays empty.
                                newDSELinkItem.StockNumber = combineCompare(newDSELinkItem.StockNumber, DSELinkItem.StockNumber)
                                newDSELinkItem.Liveweight = combineCompare(newDSELinkItem.Liveweight, DSELinkItem.Liveweight)
                                newDSELinkItem.GrowthRate_BeefDairy = combineCompare(newDSELinkItem.GrowthRate_BeefDairy, DSELinkItem.GrowthRate_BeefDairy)
                                newDSELinkItem.GrowthRate_BeefDairy2 = combineCompare(newDSELinkItem.GrowthRate_BeefDairy2, DSELinkItem.GrowthRate_BeefDairy2)
                                newDSELinkItem.GrowthRate_Sheep = combineCompare(newDSELinkItem.GrowthRate_Sheep, DSELinkItem.GrowthRate_Sheep)
                                newDSELinkItem.GrowthRate_Sheep2 = combineCompare(newDSELinkItem.GrowthRate_Sheep2, DSELinkItem.GrowthRate_Sheep2)
                                newDSELinkItem.PeakMilkPcnt = combineCompare(newDSELinkItem.PeakMilkPcnt, DSELinkItem.PeakMilkPcnt)
                                newDSELinkItem.SingleTwin = combineCompare(newDSELinkItem.SingleTwin, DSELinkItem.SingleTwin)
                                newDSELinkItem.CalfAge = combineCompare(newDSELinkItem.CalfAge, DSELinkItem.CalfAge)
                                Exit For
                            End If
                        Next
                    Next
                End If
            Next
        End If

        Return combinedDSELinkItems

    End Function
    ''' <summary>
    ''' When either side is Nothing, the nullable comparison yields Nothing, which If treats as
    ''' False. So the result is Nothing unless both values are present and equal: 4 and 4 give 4,
    ''' while 4 and Nothing give Nothing.
    ''' </summary>
    Private Function combineCompare(ByVal Value As Nullable(Of Integer), ByVal NewValue As Nullable(Of Integer)) As Nullable(Of Integer)
        If Value = NewValue Then
            Return Value
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Runs after the user edits the template from GetCombinedDSELinkItems. The per-field _modified
    ''' flags decide which fields are copied, so fields left untouched keep each month's own value.
    ''' </summary>
    Public Sub UpdateCombinedDSELinkItems(ByVal combinedDSELinkItems As DSELinkItems, ByVal DSELinkItemsCollection As List(Of DSELinkItems))

        ' Nothing to apply when there is no template or no target month.
        If combinedDSELinkItems Is Nothing OrElse DSELinkItemsCollection.Count = 0 Then
            Exit Sub
        End If

        'so take each item in the combinedDSELinks collection
        'and update the DSELinks in the collection for each DSELinkItems in the collection
        'but when updating make sure its a newer change that we currently have
        For Each combinedDSELinkItem As DSELinkItem In combinedDSELinkItems.Items
            For Each DSELinkItems As DSELinkItems In DSELinkItemsCollection
                For Each DSELinkItem As DSELinkItem In DSELinkItems.Items
                    ' Items are paired by runtime class, so list order does not matter here; Exit
                    ' For stops at the first item of that class in each month.
                    If combinedDSELinkItem.GetType Is DSELinkItem.GetType Then
                        'see if the main (combined) item has been modified
                        'then if it has we want to passed these onto the collection of DSELinkitemsmonths
                        'NOTE sort of complex code here - basically just comparing two values which could be nothing in either - so have to do a few checks
                        'if the modified flag has been set then update the DSELinkitems in the collection and record which DSELinkitems in the collection are modified
                        If combinedDSELinkItem.StockNumber_modified Then DSELinkItem.StockNumber = combinedDSELinkItem.StockNumber
                        If combinedDSELinkItem.Liveweight_modified Then DSELinkItem.Liveweight = combinedDSELinkItem.Liveweight
                        If combinedDSELinkItem.GrowthRate_BeefDairy_modified Then DSELinkItem.GrowthRate_BeefDairy = combinedDSELinkItem.GrowthRate_BeefDairy
                        If combinedDSELinkItem.GrowthRate_BeefDairy2_modified Then DSELinkItem.GrowthRate_BeefDairy2 = combinedDSELinkItem.GrowthRate_BeefDairy2
                        If combinedDSELinkItem.GrowthRate_Sheep_modified Then DSELinkItem.GrowthRate_Sheep = combinedDSELinkItem.GrowthRate_Sheep
                        If combinedDSELinkItem.GrowthRate_Sheep2_modified Then DSELinkItem.GrowthRate_Sheep2 = combinedDSELinkItem.GrowthRate_Sheep2
                        If combinedDSELinkItem.PeakMilkPcnt_modified Then DSELinkItem.PeakMilkPcnt = combinedDSELinkItem.PeakMilkPcnt
                        If combinedDSELinkItem.SingleTwin_modified Then DSELinkItem.SingleTwin = combinedDSELinkItem.SingleTwin
                        If combinedDSELinkItem.CalfAge_modified Then DSELinkItem.CalfAge = combinedDSELinkItem.CalfAge
                        Exit For
                    End If
                Next
            Next
        Next

    End Sub
    ''' <summary>
    ''' DSELinkItems does not override Equals, so Contains matches by reference. Only the month
    ''' objects actually held in the list are replaced with fresh defaults; equal-looking copies are
    ''' left alone.
    ''' </summary>
    Public Sub ClearMonths(ByVal DSELinkItemsCollection As List(Of DSELinkItems))
        For m = 0 To 11
            If DSELinkItemsCollection.Contains(m_DSELinkItems(m)) Then m_DSELinkItems(m) = New DSELinkItems
        Next
    End Sub
    ''' <summary>
    ''' Adds up each month's total, and each month in turn adds up its items, so the result covers
    ''' all twelve months.
    ''' </summary>
    Public Function BiomassRequired() As Decimal

        BiomassRequired = 0

        For Each DSELinkItems As DSELinkItems In m_DSELinkItems
            BiomassRequired += DSELinkItems.BiomassRequired
        Next

    End Function

End Class

''' <summary>
''' One month's entries, holding exactly one item for each stock class created by getItems.
''' </summary>
Public Class DSELinkItems
    Private m_items As List(Of DSELinkItem)
    Public Sub New()
        m_items = getItems()
    End Sub
    ''' <summary>
    ''' Kept out of the XML because XmlSerializer cannot rebuild a read-only list; the data goes
    ''' through Items_arr instead.
    ''' </summary>
    <XmlIgnore>
    Public ReadOnly Property Items As List(Of DSELinkItem)
        Get
            Return m_items
        End Get
    End Property
    ''' <summary>
    ''' Writing returns a snapshot array. Reading starts again from a default list and replaces each
    ''' default with the first saved item of the same runtime class.
    ''' </summary>
    <XmlArray("Items")>
    Public Property Items_arr As DSELinkItem()
        Get
            Return m_items.ToArray
        End Get
        Set(ByVal value As DSELinkItem())

            'so just want to use the value argument as a restore procedure
            'Note that we restore into the present m_items list
            m_items = getItems()

            ' Because the defaults drive this loop, saved order is ignored, missing classes stay
            ' as defaults, and saved items of an unknown class are dropped.
            For ft = 0 To m_items.Count - 1
                For tf = 0 To value.Count - 1
                    If m_items(ft).GetType Is value(tf).GetType Then
                        m_items(ft) = value(tf)
                        Exit For
                    End If
                Next
            Next

        End Set
    End Property
    ''' <summary>
    ''' Builds one default item per stock class; the list position of each class is the order that
    ''' the Items list and the array written to XML follow.
    ''' </summary>
    Private Function getItems() As List(Of DSELinkItem)
        getItems = New List(Of DSELinkItem)

        'Note the ORDERRRR of these items should mirror that in the the DSELinkitem module frmDSELink method fillMainDSELinkItem()
        getItems.Add(New DSELinkItem_CowsWithCalf)
        getItems.Add(New DSELinkItem_Bulls)
        getItems.Add(New DSELinkItem_DryCowsOrStoreSteers)
        getItems.Add(New DSELinkItem_LactatingCows)
        getItems.Add(New DSELinkItem_PregnantCowsOrHeifers)
        getItems.Add(New DSELinkItem_WeanedCalves)
        getItems.Add(New DSELinkItem_Yearlings)
        getItems.Add(New DSELinkItem_PregnanatEwes)
        getItems.Add(New DSELinkItem_DryEwesOrWethers)
        getItems.Add(New DSELinkItem_EwesWithLambsAtFoot)
        getItems.Add(New DSELinkItem_Rams)
        getItems.Add(New DSELinkItem_Weaners)
    End Function
    ''' <summary>
    ''' Sets the modified flag on every item; with no argument it clears them all.
    ''' </summary>
    Public Sub SetModified(Optional ByVal State As Boolean = False)
        For Each item In m_items
            item.SetModified(State)
        Next
    End Sub
    ''' <summary>
    ''' Sums each item's DSE value for this month.
    ''' </summary>
    Public Function DSE() As Decimal
        DSE = 0
        For Each item In m_items
            DSE += item.DSE
        Next
    End Function
    Public Function BiomassRequired() As Decimal
        BiomassRequired = 0
        For Each item In m_items
            BiomassRequired += item.BiomassRequired
        Next
    End Function
End Class
