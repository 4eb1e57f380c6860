Imports System.IO
Imports System.Reflection
Imports SoilMate.Data

''' <summary>
''' The program's globals live in the Friend module modMain; the tests reach them by name.
''' </summary>
Public Module Program

    Private ReadOnly s_modMain As Type = GetType(SoilMate.DatabaseHelper).Assembly.GetType("SoilMate.modMain", True)

    Public Sub SetGlobal(ByVal name As String, ByVal value As Object)
        s_modMain.GetField(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, value)
    End Sub

    Public Function GetGlobal(ByVal name As String) As Object
        Return s_modMain.GetField(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
    End Function

    ''' <summary>Runs a member the program keeps Private/Friend (form handlers, modules).</summary>
    Public Function CallMember(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Dim flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
        Dim m As MethodInfo = Nothing
        While m Is Nothing AndAlso t IsNot Nothing
            m = t.GetMethods(flags Or BindingFlags.DeclaredOnly).FirstOrDefault(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
            t = t.BaseType
        End While
        Try
            Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
        Catch ex As TargetInvocationException
            ' Rethrown with the program's own stack trace.
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The window globals the start step (MyApplication.doInitVars) loads: icons, main image and the
    ''' adviser comment font. Blank stand-ins here: the program's application object is not made in
    ''' tests, since its unhandled-exception handler would end the test run.
    ''' </summary>
    Public Sub SetWindowGlobals()
        For Each f As FieldInfo In s_modMain.GetFields(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static)
            If f.FieldType Is GetType(Icon) AndAlso f.GetValue(Nothing) Is Nothing Then f.SetValue(Nothing, SystemIcons.Application)
        Next
        If GetGlobal("g_imageMain") Is Nothing Then SetGlobal("g_imageMain", New Bitmap(16, 16))
        If GetGlobal("g_defaultAdviserCommentFont") Is Nothing Then SetGlobal("g_defaultAdviserCommentFont", New Font("Arial", 10))
    End Sub

    ''' <summary>
    ''' Under Mono, in a second AppDomain such as the test runner's (not in the program's own), the first web
    ''' service client switches System.Configuration over to ASP.NET's configuration, which hides the program's
    ''' appSettings for the rest of the domain (a switch made once per domain). Here the switch is made, if no
    ''' test made it yet, and the client configuration put back, so the tests see the settings as the program does.
    ''' </summary>
    Public Sub KeepAppSettings()
        Dim client As Object = New BarcodesProxy.Barcodes
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic
        Dim manager As Type = GetType(Configuration.ConfigurationManager)
        manager.GetField("configSystem", flags).SetValue(Nothing, Activator.CreateInstance(manager.Assembly.GetType("System.Configuration.ClientConfigurationSystem"), True))
        Dim legacy As Type = GetType(Configuration.ConfigurationSettings)
        legacy.GetField("config", flags).SetValue(Nothing, legacy.Assembly.GetType("System.Configuration.DefaultConfig").GetMethod("GetInstance", flags Or Reflection.BindingFlags.Public).Invoke(Nothing, Nothing))
    End Sub

    Public Function Friendly(ByVal typeName As String) As Type
        Return GetType(SoilMate.DatabaseHelper).Assembly.GetType(typeName, True)
    End Function

End Module

''' <summary>
''' A test must not hang on a message box the program raises on a path it did not expect: every
''' few seconds any open message box is closed (its answer is then Cancel/No) and its text kept.
''' An exception thrown in a window's event handler is kept in UiErrors instead of going to the
''' runtime's error dialog (whose Quit would end the run).
''' </summary>
Public Module DialogWatchdog

    Public ReadOnly Closed As New List(Of String)
    Public ReadOnly UiErrors As New List(Of Exception)
    Private s_timer As Threading.Timer

    Public Sub Start()
        If s_timer IsNot Nothing Then Return
        AddHandler Application.ThreadException, Sub(sender, e)
                                                    SyncLock UiErrors
                                                        UiErrors.Add(e.Exception)
                                                    End SyncLock
                                                End Sub
        s_timer = New Threading.Timer(AddressOf Tick, Nothing, 3000, 3000)
    End Sub

    ''' <summary>Fails with the first exception a window's handlers threw since the last call.</summary>
    Public Sub AssertNoUiErrors()
        Dim errors As Exception()
        SyncLock UiErrors
            errors = UiErrors.ToArray()
            UiErrors.Clear()
        End SyncLock
        If errors.Length > 0 Then Throw New Exception("Window event handler failed: " & errors(0).ToString(), errors(0))
    End Sub

    Private Sub Tick(ByVal state As Object)
        Try
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If f.GetType().Name.Contains("MessageBox") Then
                    SyncLock Closed
                        ' Mono's message box draws its text itself and keeps it in msgbox_text.
                        Dim message As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                        Closed.Add(f.Text & ": " & If(message IsNot Nothing, message.GetValue(f) & " ", "") & String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                    End SyncLock
                    f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                End If
            Next
        Catch
            ' the form list changed while it was read; try again on the next tick
        End Try
    End Sub

End Module

''' <summary>
''' Answers the next Open/Save file dialog the program shows, as a user would: the file name typed
''' into Mono's dialog and its Open/Save button pressed. Call before the code that shows it.
''' </summary>
Public Module FileDialogs

    Public Sub AnswerNext(ByVal fileName As String)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       Dim owner As FieldInfo = f.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic)
                                       Dim dialog As FileDialog = If(owner Is Nothing, Nothing, TryCast(owner.GetValue(f), FileDialog))
                                       If dialog Is Nothing OrElse Not f.Visible Then Continue For
                                       timer.Dispose()
                                       CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog), ComboBox).Text = fileName
                                       CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog), Button).PerformClick()
                                       Return
                                   Next
                               End Sub
        timer.Start()
    End Sub

End Module

''' <summary>
''' Starts behind the logon, as frmLogon leaves things after a successful logon: the connection
''' from the program's own registry override, a licence detail and the signed-in adviser.
''' No licence is made or decrypted: the logon refuses every licence here.
''' </summary>
Public Class SessionFixture
    Implements IDisposable

    Public ReadOnly AdviserID As Integer
    Public ReadOnly AppFolder As String

    Public Sub New()
        KeepAppSettings()
        DialogWatchdog.Start()
        If Not DatabaseHelper.determineConectionString() Then
            Throw New InvalidOperationException("No connection: start stubs/SqlServer/start.sh first")
        End If

        AppFolder = Path.Combine(Path.GetTempPath(), "SoilMate.Tests." & Process.GetCurrentProcess().Id)
        ' The program folder with its (empty) folder of database upgrade scripts.
        Directory.CreateDirectory(Path.Combine(AppFolder, "Database"))
        SetGlobal("g_appPath", AppFolder & "\")

        Dim licence As New SoilMateWeb.LicenceDetail
        licence.ShowSMEA = True
        licence.ShowRALTEVIA = True
        licence.licenceAdviser.primaryEnterpriseID = 1
        licence.licenceAdviser.dateValidTo = Today.AddYears(1)
        licence.licenceAdviser.email = "tester@127.0.0.1"
        SetGlobal("g_currentUserLicenceDetail", licence)
        SetGlobal("g_currentUserLimitedAccess", False)

        Dim adviser As New Adviser
        adviser.loadDetail(EditModes.Add, 0)
        adviser.LoginName = "tester" & Environment.TickCount Mod 100000
        adviser.Password = New Licence.LicenceUtil().hashPassword("secret")
        adviser.Active = True
        ' A registered adviser row carries its references and a stored licence; this one is a
        ' foreign blob that no key here decrypts, so the logon would refuse it.
        adviser.UniqueRefGlobal = Guid.NewGuid()
        adviser.UniqueRefLocal = Guid.NewGuid()
        Dim foreign(255) As Byte
        Call New Random(11).NextBytes(foreign)
        adviser.Licence = foreign
        adviser.Contact.Surname = "Tester"
        adviser.Contact.FirstName = "Test"
        If Not adviser.updateDetail() Then Throw New InvalidOperationException("Adviser: " & adviser.LastError)
        AdviserID = adviser.ID
        SetGlobal("g_currentUserAdviserID", AdviserID)
        SetGlobal("g_currentUserAdviserName", "Test Tester")
    End Sub

    ''' <summary>A saved trading name with one farm, for tests that need a place to work.</summary>
    Public Function NewFarm(ByVal name As String) As Farm
        Dim org As New Organisation
        org.loadDetail(EditModes.Add, 0)
        org.OrganisationName = name
        Assert.True(org.updateDetail(), org.LastError)
        Dim farm As New Farm(Farm.KeyCols.OrganisationID, org.ID)
        farm.loadDetail(EditModes.Add, 0)
        farm.FarmName = name & " farm"
        Assert.True(farm.updateDetail(), farm.LastError)
        Return farm
    End Function

    Public Function NewPaddock(ByVal farmID As Integer, ByVal name As String) As Paddock
        Dim paddock As New Paddock(Paddock.KeyCols.FarmID, farmID)
        paddock.loadDetail(EditModes.Add, 0)
        paddock.PaddockName = name
        Assert.True(paddock.updateDetail(), paddock.LastError)
        Return paddock
    End Function

    ''' <summary>A growing season row as sp_SeasonYear_Add stores it (the season form also asks CornerPost).</summary>
    Public Function SeasonYearID(ByVal year As Integer, ByVal seasonID As Integer) As Integer
        Dim existing As New SeasonYear
        If existing.getSeasonYear(year, seasonID) Then Return existing.ID
        Dim id As New SqlClient.SqlParameter("@SeasonYearID", SqlDbType.Int)
        id.Direction = ParameterDirection.Output
        Dim util As New DataUtil
        Assert.True(util.executeSP("sp_SeasonYear_Add", {id, New SqlClient.SqlParameter("@GrowingYear", year), New SqlClient.SqlParameter("@SeasonID", seasonID)}), util.lastError)
        Return CInt(id.Value)
    End Function

    ''' <summary>A management zone in the 2025 season 1 on the paddock, with one paddock section.</summary>
    Public Function NewSection(ByVal paddockID As Integer) As PaddockSection
        Dim zone As New ManagementZone(ManagementZone.KeyCols.SeasonYearID_PaddockID, SeasonYearID(2025, 1), paddockID)
        zone.loadDetail(EditModes.Add, 0)
        zone.ManagementZoneName = "Zone"
        Assert.True(zone.updateDetail(), zone.LastError)
        Dim section As New PaddockSection(PaddockSection.KeyCols.ManagementZoneID, zone.ID)
        section.loadDetail(EditModes.Add, 0)
        section.PaddockSectionName = "Section"
        Assert.True(section.updateDetail(), section.LastError)
        Return section
    End Function

    ''' <summary>A sample logged on a paddock section as frmDetailLabTestPrelogged1 saves it.</summary>
    Public Function NewLoggedSample(ByVal po As String, ByVal barcode As String, ByVal sectionID As Integer) As LabTestPrelogged
        Dim sample As New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
        Assert.True(sample.loadDetail(EditModes.Add, 0), sample.LastError)
        sample.PurchaseOrderNo = po
        sample.Barcode = barcode
        sample.Description = "Sample " & barcode
        sample.LabID = 1
        sample.TestTypeID = 1
        sample.PaddockSectionID = sectionID
        sample.SampleDate = New Date(2025, 3, 4)
        Assert.True(sample.updateDetail(), sample.LastError)
        Return sample
    End Function

    ''' <summary>
    ''' The lab results of a logged sample imported from a SoilMate LDF: the new lab test is
    ''' matched to the sample and lies on its paddock section. Returns the lab test's ID.
    ''' </summary>
    Public Function ImportLabTest(ByVal sample As LabTestPrelogged, ParamArray analytes() As String) As Integer
        Dim util As New LabTest.LabTestImportSoilMateUtil
        Dim message As String = Nothing
        Dim doc As LabResultSoilMate = CType(New LabTest.LabTestImport().loadImportFileXML(GetType(LabResultSoilMate), LabTestImportTests.Ldf(sample.Barcode, "R" & sample.Barcode, analytes), New ArrayList), LabResultSoilMate)
        Dim row As New LabTest.LabTestImportSoilMateUtil.ImportRow
        row.LabTest = doc.LabTest(0)
        row.LabTestAnalyteCollection = util.LoadAnalytes(doc.LabTest(0), message)
        row.Prelogged = True
        row.LabTestPreloggedID = sample.ID
        Dim err As String = Nothing
        Dim trn As SqlClient.SqlTransaction = DataUtil.OpenTransaction(err)
        Dim ok As Boolean = util.doImport(False, trn, New ArrayList From {row}, message)
        If ok Then trn.Commit() Else trn.Rollback()
        DataUtil.CloseTransaction(trn)
        Assert.True(ok, message)
        Return CInt(Rows("SELECT LabTestID FROM LabTest WHERE Barcode = '" & sample.Barcode & "'").Rows(0)(0))
    End Function

    Public Function Rows(ByVal query As String) As DataTable
        Return New DataUtil().getData(query)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(AppFolder, True)
        Catch
            ' a file still open; the temp folder is cleared by the system later
        End Try
    End Sub

End Class

<CollectionDefinition("Session")>
Public Class SessionCollection
    Implements ICollectionFixture(Of SessionFixture)
End Class
