' Builds the datum, grid and format choices offered for GPS entry, remembers the chosen item for
' each coordinate context in application settings, and converts coordinates between entered text
' and stored values. ValidateLabCoordinates parses each text field with getCoord, loads the result
' into a GpsToolsNET Position and reads latitude and longitude after switching it to GDA94 and
' MGA. getGPSValues runs the other way: it takes stored GDA94/MGA values to a chosen datum, grid
' and format, producing text through DString, DMString, DMSString or NEString. GetGPSItem and
' PopulateGPSCombo share one selection rule: a stored ID that matches an item wins, and otherwise
' the item flagged Default is used. Settings keys join the Coordinates value and the item's type
' name, so the item lists passed in must not be empty.
Imports System.Text.RegularExpressions
Imports System.ComponentModel

Imports SoilMate.Data
Imports SoilMate.Linq
Imports GpsToolsNET

Public Class GPSHelper

    ''' <summary>
    ''' Sentinel for "no stored choice". It is passed as the fallback to GetSettingInteger and saved
    ''' when a combo has no selection. GPSFormats starts at 1, so no format ID can equal it.
    ''' </summary>
    Public Const DefaultID = -1

    ''' <summary>
    ''' Its name prefixes each settings key, so System and Lab keep separate remembered choices, for
    ''' example "Lab_GPSFormatItem" and "System_GPSFormatItem".
    ''' </summary>
    Public Enum Coordinates
        System
        Lab
    End Enum

    ''' <summary>
    ''' In getCoord it sets how many digits the degree part may have (two for latitude, three for
    ''' longitude) and which range check applies; with EastingNorthing it only labels the field
    ''' being parsed.
    ''' </summary>
    Public Enum CoordTypes
        LatitudeNorthing
        LongitudeEasting
    End Enum

    ''' <summary>
    ''' These values also serve as GPSFormatItem IDs, which are saved in settings and matched
    ''' against farm records, so renumbering them would change what existing saved values select.
    ''' </summary>
    Public Enum GPSFormats
        DecimalDegrees = 1
        DegreesMinutesSeconds
        DegreesMinutes
        EastingNorthing
    End Enum

    Public Shared Sub InitGPSLicence()
        Dim gps As New GpsToolsNET.License
        gps.LicenseKey = "YOUR-GPSTOOLS-LICENSE-KEY"
    End Sub

    ''' <summary>
    ''' A new list is built on every call, and GDA94 is the fallback item when no stored ID matches.
    ''' IDs are the integer values of the library's Datum enum.
    ''' </summary>
    Public Shared Function getGPSDatumItems() As List(Of GPSItem)
        Dim List As New List(Of GPSItem)
        List.Add(New GPSDatumItem(GpsToolsNET.Datum.GDA94, "GDA94", True))
        List.Add(New GPSDatumItem(GpsToolsNET.Datum.AGD84, "AGD84"))
        List.Add(New GPSDatumItem(GpsToolsNET.Datum.WGS84, "WGS84"))
        Return List
    End Function

    ''' <summary>
    ''' The list holds a single item flagged Default, so any grid lookup resolves to MGA.
    ''' </summary>
    Public Shared Function getGPSGridItems() As List(Of GPSItem)
        Dim List As New List(Of GPSItem)
        List.Add(New GPSGridItem(GpsToolsNET.Grid.MGA, "MGA94", True))
        Return List
    End Function

    ''' <summary>
    ''' Decimal Degrees is the fallback. The list order is the display order in the combo and does
    ''' not follow the enum order.
    ''' </summary>
    Public Shared Function getGPSFormatItems() As List(Of GPSItem)
        Dim List As New List(Of GPSItem)
        List.Add(New GPSFormatItem(GPSFormats.DecimalDegrees, "Decimal Degrees", True))
        List.Add(New GPSFormatItem(GPSFormats.DegreesMinutes, "Degrees/Minutes"))
        List.Add(New GPSFormatItem(GPSFormats.DegreesMinutesSeconds, "Degrees/Minutes/Seconds"))
        List.Add(New GPSFormatItem(GPSFormats.EastingNorthing, "Easting/Northing"))
        Return List
    End Function

    ''' <summary>
    ''' Reads the remembered ID for this context, keyed by the Coordinates value and the type of the
    ''' first list item, then selects it. List must hold at least one item, because List(0) supplies
    ''' the key.
    ''' </summary>
    Public Shared Sub DefaultGPSCombo(ByVal Combo As ComboBox, ByVal List As List(Of GPSItem), ByVal Coordinate As Coordinates)
        Dim SettingName = Coordinate.ToString & "_" & List(0).GetType.Name
        Dim Setting As Integer = GetSettingInteger(ApplicationTitle, "GPS", SettingName, DefaultID)
        PopulateGPSCombo(Combo, List, Setting)
    End Sub

    ''' <summary>
    ''' Writes the same key that DefaultGPSCombo reads, as long as the combo was filled with the
    ''' same item type. With nothing selected it stores DefaultID, so the next load falls back to
    ''' the Default item. The combo must hold at least one item.
    ''' </summary>
    Public Shared Sub SaveGPSDefault(ByVal Combo As ComboBox, ByVal Coordinate As Coordinates)
        Dim SettingName = Coordinate.ToString & "_" & Combo.Items(0).GetType.Name
        If Combo.SelectedItem Is Nothing Then
            SaveSetting(ApplicationTitle, "GPS", SettingName, DefaultID)
        Else
            SaveSetting(ApplicationTitle, "GPS", SettingName, DirectCast(Combo.SelectedItem, GPSItem).ID)
        End If
    End Sub

    ''' <summary>
    ''' Refills the combo and selects one item. A matching SelectID beats the Default flag even if
    ''' the default came first, and the Default item is only taken while nothing has been chosen
    ''' yet. Example with the format list and SelectID 3: Decimal Degrees is picked first as
    ''' default, then Degrees/Minutes (ID 3) replaces it. SelectID -1 or 99 leaves Decimal Degrees.
    ''' If nothing matches and no item is Default, the combo ends with no selection.
    ''' </summary>
    Public Shared Sub PopulateGPSCombo(ByVal Combo As ComboBox, ByVal List As List(Of GPSItem), ByVal SelectID As Integer)
        Dim DefaultSelect = Nothing
        Combo.Items.Clear()
        For Each GPSItem In List
            If SelectID <> DefaultID AndAlso SelectID = GPSItem.ID Then
                DefaultSelect = GPSItem
            ElseIf GPSItem.Default And DefaultSelect Is Nothing Then
                DefaultSelect = GPSItem
            End If
            Combo.Items.Add(GPSItem)
        Next
        Combo.SelectedItem = DefaultSelect
    End Sub

    ''' <summary>
    ''' The key here is only the selected value's type name, with no Coordinates prefix, so it
    ''' differs from the keys that DefaultGPSCombo and GetGPSItem read.
    ''' </summary>
    Public Shared Sub SaveGPSSetting(ByVal Combo As ComboBox)
        Dim Value = Combo.SelectedValue
        If Value IsNot Nothing Then
            SaveSetting(ApplicationTitle, "GPS", Value.GetType.Name, DirectCast(Value, GPSItem).ID)
        End If

    End Sub

    ''' <summary>
    ''' Applies the same selection rule as PopulateGPSCombo, without a combo. An ID passed in takes
    ''' precedence over the stored setting even when it matches no item, in which case the Default
    ''' item is returned; only a Nothing ID reads the setting. Returns Nothing if no item matches
    ''' and none is Default. List must not be empty.
    ''' </summary>
    Public Shared Function GetGPSItem(ByVal List As List(Of GPSItem), ByVal ID As Integer?, ByVal Coordinate As Coordinates) As GPSItem
        Dim SettingName = Coordinate.ToString & "_" & List(0).GetType.Name
        Dim Setting As Integer
        If ID.HasValue Then
            Setting = ID.Value
        Else
            Setting = GetSettingInteger(ApplicationTitle, "GPS", SettingName, DefaultID)
        End If

        Dim DefaultSelect = Nothing
        For Each GPSItem In List
            If Setting <> DefaultID AndAlso Setting = GPSItem.ID Then
                DefaultSelect = GPSItem
            ElseIf GPSItem.Default And DefaultSelect Is Nothing Then
                DefaultSelect = GPSItem
            End If
        Next
        Return DefaultSelect
    End Function

    ''' <summary>
    ''' Returns True with GPSCoords False when both fields are blank or both parse to exactly zero;
    ''' such input counts as no position. A single blank field or any parse failure returns False,
    ''' with every problem joined by newlines in Message, for example "Latitude: Invalid coordinate"
    ''' followed by "Longitude: Invalid number".
    ''' </summary>
    Public Shared Function ValidateLabCoordinates(ByVal LatitudeGPSString As String, ByVal LongitudeGPSString As String, ByVal Zone As String, ByVal Datum As Datum, ByVal Grid As Grid, ByVal GPSFormat As GPSFormats, ByRef GPSCoords As Boolean, ByRef LatitudeGPS As Double, ByRef LongitudeGPS As Double, ByRef Message As String) As Boolean
        Dim LatitudeNorthing As Double
        Dim LongitudeEasting As Double
        ' Outputs are reset first so a False result never leaves values from an earlier call;
        ' assigning Nothing to a Double gives 0.
        GPSCoords = False
        LatitudeGPS = Nothing
        LongitudeGPS = Nothing
        Message = Nothing

        If DataUtil.isBlank(LatitudeGPSString) And DataUtil.isBlank(LongitudeGPSString) Then
            'No coord information
            Return True
        Else
            If DataUtil.isBlank(LatitudeGPSString) Then
                If Message IsNot Nothing Then Message &= ControlChars.NewLine
                Message &= "Latitude is missing"
            End If
            If DataUtil.isBlank(LongitudeGPSString) Then
                If Message IsNot Nothing Then Message &= ControlChars.NewLine
                Message &= "Longitude is missing"
            End If
            If Message IsNot Nothing Then
                Return False
            End If
        End If

        Dim LabMessage As String = Nothing
        ' LabMessage is reused safely because getCoord clears its Message on entry, so the
        ' longitude text never carries the latitude error. Both fields are parsed even when the
        ' first fails, so every error is reported at once.
        If Not getCoord(LatitudeGPSString, CoordTypes.LatitudeNorthing, GPSFormat, LatitudeNorthing, LabMessage) Then
            If Message IsNot Nothing Then Message &= ControlChars.NewLine
            Message &= "Latitude: " & LabMessage
        End If
        If Not getCoord(LongitudeGPSString, CoordTypes.LongitudeEasting, GPSFormat, LongitudeEasting, LabMessage) Then
            If Message IsNot Nothing Then Message &= ControlChars.NewLine
            Message &= "Longitude: " & LabMessage
        End If

        If Message IsNot Nothing Then
            Return False
        ElseIf LatitudeNorthing = 0 And LongitudeEasting = 0 Then
            Return True
        Else
            Try
                ' The user's datum and grid are set before the coordinates are assigned, and
                ' GDA94/MGA only afterwards, so the entered values are taken in the user's own
                ' system.
                Dim OriginalPosition As New Position
                With OriginalPosition
                    .Grid = Grid
                    .Datum = Datum
                End With

                ' Easting/northing input needs the zone; for latitude/longitude the zone is
                ' cleared.
                Select Case GPSFormat
                    Case GPSFormats.EastingNorthing
                        'Set the position from easting/northing
                        OriginalPosition.Zone = Zone
                        OriginalPosition.Northing = LatitudeNorthing
                        OriginalPosition.Easting = LongitudeEasting
                    Case Else
                        'Set the position from latitude/longitude
                        OriginalPosition.Zone = ""
                        OriginalPosition.Latitude = LatitudeNorthing
                        OriginalPosition.Longitude = LongitudeEasting
                End Select

                'Convert the position to the correct values
                With OriginalPosition
                    .Datum = Datum.GDA94
                    .Grid = Grid.MGA
                End With


                GPSCoords = True
                LatitudeGPS = OriginalPosition.Latitude
                LongitudeGPS = OriginalPosition.Longitude
                Return True
            Catch ex As Exception
                ' After this handler the function ends without a Return, so it yields False, with
                ' the exception text added to Message and GPSCoords still False.
                If Message IsNot Nothing Then Message &= ControlChars.NewLine
                Message &= "Error converting GPS coordinates: " & ex.ToString
            End Try
        End If

    End Function

    ''' <summary>
    ''' Splits the magnitude into whole degrees, whole minutes and fractional seconds, then puts the
    ''' sign back on the degrees only. Example: -35.5125 gives 35; 0.5125 × 60 = 30.75, so 30
    ''' minutes; 0.75 × 60 = 45 seconds, giving "-35º 30" 45.000'". Minutes carry a double quote and
    ''' seconds a single quote, the marks getCoord's DMS pattern accepts, so the text parses back.
    ''' </summary>
    Public Shared Function DMSString(ByVal Value As Double) As String
        Dim Degrees As Int16
        Dim Minutes As Int16
        Dim Seconds As Double

        Dim Val = Math.Abs(Value)
        Degrees = Math.Floor(Val)
        Val = (Val - Degrees) * 60
        Minutes = Math.Floor(Val)
        Seconds = (Val - Minutes) * 60

        If Value < 0 Then
            Degrees = -Degrees
        End If

        Return String.Format("{0}º {1}"" {2:0.000}'", Degrees, Minutes, Seconds)
    End Function

    ''' <summary>
    ''' Example: -35.5125 gives "-35º 30.750"". The double-quote minute mark matches getCoord's
    ''' DegreesMinutes pattern.
    ''' </summary>
    Public Shared Function DMString(ByVal Value As Double) As String
        Dim Degrees As Int16
        Dim Minutes As Double

        Dim Val = Math.Abs(Value)
        Degrees = Math.Floor(Val)
        Minutes = (Val - Degrees) * 60

        If Value < 0 Then
            Degrees = -Degrees
        End If

        Return String.Format("{0}º {1:0.000}""", Degrees, Minutes)
    End Function

    ''' <summary>
    ''' Six decimals for degrees; NEString uses two for easting and northing.
    ''' </summary>
    Public Shared Function DString(ByVal Value As Double) As String
        Return Value.ToString("0.000000")
    End Function

    Public Shared Function NEString(ByVal Value As Double) As String
        Return Value.ToString("0.00")
    End Function

    ''' <summary>
    ''' Parses one coordinate string in the given format into Result. On failure it returns False
    ''' with a short reason in Message and leaves Result at 0. Degree formats are range-checked
    ''' after conversion, while EastingNorthing only has to be numeric.
    ''' </summary>
    Public Shared Function getCoord(ByVal Coordinate As String, ByVal CoordType As CoordTypes, ByVal GPSFormat As GPSFormats, ByRef Result As Double, ByRef Message As String) As Boolean
        Dim Value As Double
        Result = 0
        Message = Nothing


        Dim Regex As Regex = Nothing
        Select Case GPSFormat
            Case GPSFormats.DecimalDegrees
                Select Case CoordType
                    Case CoordTypes.LatitudeNorthing
                        ' A sign may lead or trail, as in "35.5-"; NumberStyles.Any allows a
                        ' trailing sign, so TryParse reads it as -35.5. Latitude allows two
                        ' integer digits and longitude three; the 90 and 180 limits are enforced
                        ' further down.
                        Regex = New Regex("^\s*(?<DecDeg>-?\d{1,2}(\.\d+)?|\d{1,2}(\.\d+)?-?)\s*$")
                    Case CoordTypes.LongitudeEasting
                        Regex = New Regex("^\s*(?<DecDeg>-?\d{1,3}(\.\d+)?|\d{1,3}(\.\d+)?-?)\s*$")
                    Case Else
                        Message = "Invalid coordinate type"
                        Return False
                End Select

                Dim DDMatch = Regex.Matches(Coordinate)
                ' The pattern is anchored at both ends, so any match count other than one means
                ' the text is not in this format.
                If DDMatch.Count = 1 Then
                    Dim DDGroups = DDMatch(0).Groups
                    If Double.TryParse(DDGroups("DecDeg").Value, Globalization.NumberStyles.Any, Nothing, Value) = False Then
                        Message = "Invalid number"
                        Return False
                    End If
                Else
                    Message = "Invalid coordinate"
                    Return False
                End If
            Case GPSFormats.DegreesMinutes
                Select Case CoordType
                    Case CoordTypes.LatitudeNorthing
                        ' Degrees and minutes are separated by whitespace, the º and " marks are
                        ' optional, and the sign belongs to the degrees. For example, "35º 30.75""
                        ' parses to 35 and 30.75.
                        Regex = New Regex("^\s*(?<Deg>-?\d{1,2}?|\d{1,2}?-?)[º]?\s+(?<Min>\d*(\.\d+)?)[""]?\s*$")
                    Case CoordTypes.LongitudeEasting
                        Regex = New Regex("^\s*(?<Deg>-?\d{1,3}?|\d{1,3}?-?)[º]?\s+(?<Min>\d*(\.\d+)?)[""]?\s*$")
                End Select

                Dim DMMatch = Regex.Matches(Coordinate)
                If DMMatch.Count = 1 Then
                    Dim DMGroups = DMMatch(0).Groups
                    Dim Degrees As Double
                    Dim Minutes As Double
                    If Double.TryParse(DMGroups("Deg").Value, Globalization.NumberStyles.Any, Nothing, Degrees) And Double.TryParse(DMGroups("Min").Value, Globalization.NumberStyles.Any, Nothing, Minutes) Then
                        Select Case CoordType
                            Case CoordTypes.LatitudeNorthing
                            Case CoordTypes.LongitudeEasting
                        End Select

                        ' The bounds are inclusive, so 60 minutes passes and adds a full degree.
                        If Minutes < 0 Or Minutes > 60 Then
                            Message = "Minutes is a number from 0 to 60"
                            Return False
                        End If

                        ' Minutes push the value further from zero in the same direction as the
                        ' degrees: -35 and 30.75 give -35.5125, while 35 and 30.75 give 35.5125.
                        If Degrees < 0 Then
                            Value = Degrees - Minutes / 60
                        Else
                            Value = Degrees + Minutes / 60
                        End If
                    Else
                        Message = "Invalid number"
                        Return False
                    End If
                Else
                    Message = "Invalid coordinate"
                    Return False
                End If
            Case GPSFormats.DegreesMinutesSeconds
                Select Case CoordType
                    Case CoordTypes.LatitudeNorthing
                        ' Same as the DegreesMinutes pattern, plus a third whitespace-separated
                        ' seconds field that may end with a '.
                        Regex = New Regex("^\s*(?<Deg>-?\d{1,2}?|\d{1,2}?-?)[º]?\s+(?<Min>\d*(\.\d+)?)[""]?\s+(?<Sec>\d*(\.\d+)?)[']?\s*$")
                    Case CoordTypes.LongitudeEasting
                        Regex = New Regex("^\s*(?<Deg>-?\d{1,3}?|\d{1,3}?-?)[º]?\s+(?<Min>\d*(\.\d+)?)[""]?\s+(?<Sec>\d*(\.\d+)?)[']?\s*$")
                End Select

                Dim DMSMatch = Regex.Matches(Coordinate)
                If DMSMatch.Count = 1 Then
                    Dim DMSGroups = DMSMatch(0).Groups
                    Dim Degrees As Double
                    Dim Minutes As Double
                    Dim Seconds As Double
                    If Double.TryParse(DMSGroups("Deg").Value, Globalization.NumberStyles.Any, Nothing, Degrees) And Double.TryParse(DMSGroups("Min").Value, Globalization.NumberStyles.Any, Nothing, Minutes) And Double.TryParse(DMSGroups("Sec").Value, Globalization.NumberStyles.Any, Nothing, Seconds) Then
                        If Minutes < 0 Or Minutes > 60 Then
                            Message = "Minutes is a number from 0 to 60"
                            Return False
                        End If
                        If Seconds < 0 Or Seconds > 60 Then
                            Message = "Seconds is a number from 0 to 60"
                            Return False
                        End If
                        ' Example: -35, 30, 45 gives -35 - 0.5 - 0.0125 = -35.5125.
                        If Degrees < 0 Then
                            Value = Degrees - Minutes / 60 - Seconds / 3600
                        Else
                            Value = Degrees + Minutes / 60 + Seconds / 3600
                        End If
                    Else
                        Message = "Invalid number"
                        Return False
                    End If

                Else
                    Message = "Invalid coordinate"
                    Return False
                End If
            Case GPSFormats.EastingNorthing
                ' Any numeric text is accepted as it is. No range or zone check applies, because
                ' the range block below skips this format.
                If IsNumeric(Coordinate) = False Then
                    Message = "Invalid number."
                    Return False
                End If
                Value = CDbl(Coordinate)
            Case Else
                Message = "Invalid GPS Format"
                Return False
        End Select

        Select Case GPSFormat
            Case GPSFormats.EastingNorthing

            Case Else
                Select Case CoordType
                    Case CoordTypes.LatitudeNorthing
                        ' The check runs on the combined value, so "90 30" as degrees/minutes
                        ' becomes 90.5 and is rejected.
                        If Value < -90 Or Value > 90 Then
                            Message = "Latituide is a number from -90 to 90"
                            Return False
                        End If
                    Case CoordTypes.LongitudeEasting
                        If Value < -180 Or Value > 180 Then
                            Message = "Longitude is a number from -180 to 180"
                            Return False
                        End If
                End Select
        End Select


        Result = Value
        Return True
    End Function

    ''' <summary>
    ''' Only a Data.LabTest explorer is looked up, by its ID, through a new data context. Any other
    ''' explorer, or an ID with no matching row, passes Nothing on and yields the System defaults.
    ''' </summary>
    Public Shared Sub GetGPSCoordinateSystem(ByVal explorer As Explorer, ByRef GPSDatumItem As GPSDatumItem, ByRef GPSGridItem As GPSGridItem, ByRef GPSFormatItem As GPSFormatItem)
        Dim LabTest As Linq.LabTest = Nothing
        If TypeOf explorer Is Data.LabTest Then
            Dim Context As New SoilMate_LinqDataContext(g_connectionString)
            LabTest = Context.LabTests.Where(Function(Test) Test.LabTestID = DirectCast(explorer, Data.LabTest).ID).FirstOrDefault()
        End If
        GetGPSCoordinateSystem(LabTest, GPSDatumItem, GPSGridItem, GPSFormatItem)
    End Sub

    ''' <summary>
    ''' The farm that owns the test's paddock section supplies the datum, grid and format IDs. When
    ''' the test has no paddock section, the section comes from the test's top-level prelogged
    ''' record, the one with no parent. IDs left as Nothing fall back in GetGPSItem to the stored
    ''' System setting and then to each list's Default item.
    ''' </summary>
    Public Shared Sub GetGPSCoordinateSystem(ByVal LabTest As SoilMate.Linq.LabTest, ByRef GPSDatumItem As GPSDatumItem, ByRef GPSGridItem As GPSGridItem, ByRef GPSFormatItem As GPSFormatItem)
        Dim GPSDatumID As Integer? = Nothing
        Dim GPSGridID As Integer? = Nothing
        Dim GPSFormatID As Integer? = Nothing

        If LabTest IsNot Nothing Then
            Dim PaddockSection As Linq.PaddockSection = Nothing
            If LabTest.PaddockSection Is Nothing Then
                Dim Context As New SoilMate_LinqDataContext(g_connectionString)
                Dim LabTestPrelogged = Context.LabTestPreloggeds.Where(Function(Prelogged) Prelogged.LabTestID = LabTest.LabTestID And Prelogged.ParentLabTestPreloggedID Is Nothing).FirstOrDefault()
                If LabTestPrelogged IsNot Nothing Then PaddockSection = LabTestPrelogged.PaddockSection
            Else
                PaddockSection = LabTest.PaddockSection
            End If


            If PaddockSection IsNot Nothing Then
                GPSDatumID = PaddockSection.ManagementZone.Paddock.Farm.GPSDatumID
                GPSGridID = PaddockSection.ManagementZone.Paddock.Farm.GPSGridID
                GPSFormatID = PaddockSection.ManagementZone.Paddock.Farm.GPSFormatID
            End If
        End If
        GPSDatumItem = GetGPSItem(getGPSDatumItems(), GPSDatumID, Coordinates.System)
        GPSGridItem = GetGPSItem(getGPSGridItems(), GPSGridID, Coordinates.System)
        GPSFormatItem = GetGPSItem(getGPSFormatItems(), GPSFormatID, Coordinates.System)
    End Sub

    ''' <summary>
    ''' Renders stored coordinates, taken as GDA94/MGA latitude and longitude, in the requested
    ''' datum, grid and format. Zone is both input and output: for EastingNorthing a non-empty
    ''' incoming zone is applied first, and the position's zone is handed back. When either value is
    ''' missing, both strings are empty and the validity flag keeps its previous value.
    ''' </summary>
    Public Shared Sub getGPSValues(ByVal LatitudeGPS As Double?, ByVal LongitudeGPS As Double?, ByVal Datum As Datum, ByVal Grid As Grid, ByVal GPSFormat As GPSFormats, ByRef LatitudeString As String, ByRef LongitudeString As String, ByRef Zone As String)
        LatitudeString = ""
        LongitudeString = ""

        If LatitudeGPS.HasValue = False Or LongitudeGPS.HasValue = False Then
            Exit Sub
        End If

        Dim OriginalPosition As New Position
        OriginalPosition.Datum = Datum.GDA94
        OriginalPosition.Grid = Grid.MGA

        '**************************************
        'GPS Code

        Try
            Select Case GPSFormat
                Case GPSFormats.DecimalDegrees
                    OriginalPosition.Latitude = LatitudeGPS
                    OriginalPosition.Longitude = LongitudeGPS
                Case GPSFormats.EastingNorthing
                    If Zone <> "" Then OriginalPosition.Zone = Zone
                    OriginalPosition.Latitude = LatitudeGPS
                    OriginalPosition.Longitude = LongitudeGPS
                Case Else
                    OriginalPosition.Latitude = LatitudeGPS
                    OriginalPosition.Longitude = LongitudeGPS
            End Select

            'Set the position to the selected Grid/Datum
            With OriginalPosition
                .Datum = Datum
                .Grid = Grid
            End With

            Select Case GPSFormat
                Case GPSFormats.DecimalDegrees

                    LatitudeString = DString(OriginalPosition.Latitude)
                    LongitudeString = DString(OriginalPosition.Longitude)
                Case GPSFormats.DegreesMinutes
                    LatitudeString = DMString(OriginalPosition.Latitude)
                    LongitudeString = DMString(OriginalPosition.Longitude)
                Case GPSFormats.DegreesMinutesSeconds
                    LatitudeString = DMSString(OriginalPosition.Latitude)
                    LongitudeString = DMSString(OriginalPosition.Longitude)
                ' Northing goes into the latitude string and Easting into the longitude string,
                ' the same field order ValidateLabCoordinates parses.
                Case GPSFormats.EastingNorthing
                    LatitudeString = NEString(OriginalPosition.Northing)
                    LongitudeString = NEString(OriginalPosition.Easting)
                    Zone = OriginalPosition.Zone
            End Select
            m_validCoordinates = True

        Catch ex As Exception
            'Usually this call was being made when user deleted valid co-ordinates values
            'Treat it as invalid co-ordinate
            m_validCoordinates = False
        End Try

    End Sub

    ''' <summary>
    ''' Shared by all callers and written only by getGPSValues, so isValidCoordinates reports the
    ''' most recent conversion that got past the missing-value check. It starts as True before any
    ''' call. After an exception, the output strings keep whatever was assigned before it was
    ''' thrown.
    ''' </summary>
    Private Shared m_validCoordinates As Boolean = True
    Public Shared ReadOnly Property isValidCoordinates As Boolean
        Get
            Return m_validCoordinates
        End Get
    End Property
End Class
