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
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>
    ''' The window globals the start step (MyApplication.doInitVars) loads: icons, main image and the
    ''' adviser comment font. Blank stand-ins here: the program's application object is not made in
    ''' tests, since its unhandled-exception handler would end the test run.
    ''' </summary>
    Public Sub SetWindowGlobals()
        Dim modMain As Type = Friendly("SoilMate.modMain")
        For Each f As FieldInfo In modMain.GetFields(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static)
            If f.FieldType Is GetType(Icon) AndAlso f.GetValue(Nothing) Is Nothing Then f.SetValue(Nothing, SystemIcons.Application)
        Next
        If GetGlobal("g_imageMain") Is Nothing Then SetGlobal("g_imageMain", New Bitmap(16, 16))
        If GetGlobal("g_defaultAdviserCommentFont") Is Nothing Then SetGlobal("g_defaultAdviserCommentFont", New Font("Arial", 10))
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
                        Closed.Add(f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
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
''' Starts behind the logon, as frmLogon leaves things after a successful logon: the connection
''' from the program's own registry override, a licence detail and the signed-in adviser.
''' No licence is made or decrypted: the logon refuses every licence here.
''' </summary>
Public Class SessionFixture
    Implements IDisposable

    Public ReadOnly AdviserID As Integer
    Public ReadOnly AppFolder As String

    Public Sub New()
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
