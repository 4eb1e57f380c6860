' Stands in for GpsToolsNET (Franson GpsTools): a Position on a chosen Datum (WGS84, GDA94, AGD84) and
' Grid (MGA: UTM zones on the datum's ellipsoid), with datum shifts through earth-centred coordinates
' and the transverse Mercator (Krueger series) projection; and License, which only stores its key.
Namespace GpsToolsNET

    Public Enum Datum
        WGS84 = 0
        GDA94 = 1
        AGD84 = 2
    End Enum

    Public Enum Grid
        MGA = 0
    End Enum

    ' The key is kept as given; nothing is made or checked here.
    Public Class License
        Public Property LicenseKey As String
    End Class

    Public Class Position
        Private m_datum As Datum = Datum.WGS84
        Private m_grid As Grid = Grid.MGA
        Private m_latitude As Double
        Private m_longitude As Double
        Private m_zone As String = ""
        Private m_easting As Double
        Private m_northing As Double
        ' True while the grid values (zone, easting, northing) were the last ones set.
        Private m_gridSet As Boolean

        Public Property Datum As Datum
            Get
                Return m_datum
            End Get
            Set(ByVal value As Datum)
                If value = m_datum Then Return
                ResolveGeographic(True)
                Dim lat As Double = m_latitude, lon As Double = m_longitude
                Shift(lat, lon, m_datum, value)
                m_latitude = lat
                m_longitude = lon
                m_datum = value
                m_gridSet = False
            End Set
        End Property

        Public Property Grid As Grid
            Get
                Return m_grid
            End Get
            Set(ByVal value As Grid)
                ResolveGeographic(True)
                m_grid = value
                m_gridSet = False
            End Set
        End Property

        Public Property Latitude As Double
            Get
                ResolveGeographic(True)
                Return m_latitude
            End Get
            Set(ByVal value As Double)
                ResolveGeographic(False)
                m_latitude = value
                m_gridSet = False
            End Set
        End Property

        Public Property Longitude As Double
            Get
                ResolveGeographic(True)
                Return m_longitude
            End Get
            Set(ByVal value As Double)
                ResolveGeographic(False)
                m_longitude = value
                m_gridSet = False
            End Set
        End Property

        Public Property Zone As String
            Get
                ResolveGrid()
                Return m_zone
            End Get
            Set(ByVal value As String)
                ResolveGrid()
                m_zone = If(value, "")
                m_gridSet = True
            End Set
        End Property

        Public Property Easting As Double
            Get
                ResolveGrid()
                Return m_easting
            End Get
            Set(ByVal value As Double)
                ResolveGrid()
                m_easting = value
                m_gridSet = True
            End Set
        End Property

        Public Property Northing As Double
            Get
                ResolveGrid()
                Return m_northing
            End Get
            Set(ByVal value As Double)
                ResolveGrid()
                m_northing = value
                m_gridSet = True
            End Set
        End Property

        ' Brings latitude/longitude up to date from the grid values when those were set last.
        ' With mustSucceed False an unusable zone leaves the old latitude/longitude standing.
        Private Sub ResolveGeographic(ByVal mustSucceed As Boolean)
            If Not m_gridSet Then Return
            Dim zoneNumber As Integer
            If Not TryParseZone(m_zone, zoneNumber) Then
                If mustSucceed Then Throw New ArgumentException("Invalid grid zone: '" & m_zone & "'")
                Return
            End If
            Dim lat, lon As Double
            GridToGeographic(Ellipsoid(m_datum), zoneNumber, m_easting, m_northing, lat, lon)
            m_latitude = lat
            m_longitude = lon
            m_gridSet = False
        End Sub

        ' Brings zone, easting and northing up to date from latitude/longitude when those were set last.
        Private Sub ResolveGrid()
            If m_gridSet Then Return
            Dim zoneNumber As Integer = CInt(Math.Floor((m_longitude + 180.0) / 6.0)) Mod 60 + 1
            Dim e, n As Double
            GeographicToGrid(Ellipsoid(m_datum), zoneNumber, m_latitude, m_longitude, e, n)
            m_zone = zoneNumber.ToString()
            m_easting = e
            m_northing = n
            m_gridSet = True
        End Sub

        ' Accepts "55", "55H" or "55 H".
        Private Shared Function TryParseZone(ByVal zone As String, ByRef zoneNumber As Integer) As Boolean
            If zone Is Nothing Then Return False
            Dim digits As String = New String(zone.Trim().TakeWhile(AddressOf Char.IsDigit).ToArray())
            If digits.Length = 0 OrElse Not Integer.TryParse(digits, zoneNumber) Then Return False
            Return zoneNumber >= 1 AndAlso zoneNumber <= 60
        End Function

        ' Semi-major axis and flattening.
        Private Structure Spheroid
            Public A As Double
            Public F As Double
        End Structure

        Private Shared Function Ellipsoid(ByVal d As Datum) As Spheroid
            Select Case d
                Case Datum.GDA94 : Return New Spheroid With {.A = 6378137.0, .F = 1.0 / 298.257222101}     ' GRS80
                Case Datum.AGD84 : Return New Spheroid With {.A = 6378160.0, .F = 1.0 / 298.25}            ' Australian National Spheroid
            End Select
            Return New Spheroid With {.A = 6378137.0, .F = 1.0 / 298.257223563}                        ' WGS84
        End Function

        ' Translation of the datum's earth-centred frame to WGS84, in metres.
        Private Shared Sub ToWgs84Shift(ByVal d As Datum, ByRef dx As Double, ByRef dy As Double, ByRef dz As Double)
            dx = 0 : dy = 0 : dz = 0
            If d = Datum.AGD84 Then
                dx = -117.763 : dy = -51.51 : dz = 139.061
            End If
        End Sub

        Private Shared Sub Shift(ByRef lat As Double, ByRef lon As Double, ByVal source As Datum, ByVal target As Datum)
            Dim x, y, z, dx, dy, dz As Double
            ToCartesian(Ellipsoid(source), lat, lon, x, y, z)
            ToWgs84Shift(source, dx, dy, dz)
            x += dx : y += dy : z += dz
            ToWgs84Shift(target, dx, dy, dz)
            x -= dx : y -= dy : z -= dz
            FromCartesian(Ellipsoid(target), x, y, z, lat, lon)
        End Sub

        Private Shared Sub ToCartesian(ByVal s As Spheroid, ByVal lat As Double, ByVal lon As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double)
            Dim phi As Double = lat * Math.PI / 180.0, lam As Double = lon * Math.PI / 180.0
            Dim e2 As Double = s.F * (2.0 - s.F)
            Dim nu As Double = s.A / Math.Sqrt(1.0 - e2 * Math.Sin(phi) ^ 2)
            x = nu * Math.Cos(phi) * Math.Cos(lam)
            y = nu * Math.Cos(phi) * Math.Sin(lam)
            z = nu * (1.0 - e2) * Math.Sin(phi)
        End Sub

        Private Shared Sub FromCartesian(ByVal s As Spheroid, ByVal x As Double, ByVal y As Double, ByVal z As Double, ByRef lat As Double, ByRef lon As Double)
            Dim e2 As Double = s.F * (2.0 - s.F)
            Dim p As Double = Math.Sqrt(x * x + y * y)
            Dim phi As Double = Math.Atan2(z, p * (1.0 - e2))
            For i As Integer = 1 To 10
                Dim nu As Double = s.A / Math.Sqrt(1.0 - e2 * Math.Sin(phi) ^ 2)
                phi = Math.Atan2(z + e2 * nu * Math.Sin(phi), p)
            Next
            lat = phi * 180.0 / Math.PI
            lon = Math.Atan2(y, x) * 180.0 / Math.PI
        End Sub

        ' MGA: transverse Mercator, scale 0.9996, false easting 500 000 m, false northing 10 000 000 m,
        ' central meridian 6 * zone - 183 degrees.
        Private Const K0 As Double = 0.9996
        Private Const FalseEasting As Double = 500000.0
        Private Const FalseNorthing As Double = 10000000.0

        Private Shared Sub Series(ByVal s As Spheroid, ByRef bigA As Double, ByRef alpha() As Double, ByRef beta() As Double, ByRef delta() As Double)
            Dim n As Double = s.F / (2.0 - s.F)
            Dim n2 As Double = n * n, n3 As Double = n2 * n
            bigA = s.A / (1.0 + n) * (1.0 + n2 / 4.0 + n2 * n2 / 64.0)
            alpha = {0, n / 2 - 2 * n2 / 3 + 5 * n3 / 16, 13 * n2 / 48 - 3 * n3 / 5, 61 * n3 / 240}
            beta = {0, n / 2 - 2 * n2 / 3 + 37 * n3 / 96, n2 / 48 + n3 / 15, 17 * n3 / 480}
            delta = {0, 2 * n - 2 * n2 / 3 - 2 * n3, 7 * n2 / 3 - 8 * n3 / 5, 56 * n3 / 15}
        End Sub

        Private Shared Sub GeographicToGrid(ByVal s As Spheroid, ByVal zone As Integer, ByVal lat As Double, ByVal lon As Double, ByRef easting As Double, ByRef northing As Double)
            Dim bigA As Double, alpha(), beta(), delta() As Double
            Series(s, bigA, alpha, beta, delta)
            Dim n As Double = s.F / (2.0 - s.F)
            Dim phi As Double = lat * Math.PI / 180.0
            Dim dLam As Double = (lon - (6.0 * zone - 183.0)) * Math.PI / 180.0
            Dim c As Double = 2.0 * Math.Sqrt(n) / (1.0 + n)
            Dim t As Double = Math.Sinh(Atanh(Math.Sin(phi)) - c * Atanh(c * Math.Sin(phi)))
            Dim xi As Double = Math.Atan2(t, Math.Cos(dLam))
            Dim eta As Double = Atanh(Math.Sin(dLam) / Math.Sqrt(1.0 + t * t))
            Dim e As Double = eta, nn As Double = xi
            For j As Integer = 1 To 3
                e += alpha(j) * Math.Cos(2 * j * xi) * Math.Sinh(2 * j * eta)
                nn += alpha(j) * Math.Sin(2 * j * xi) * Math.Cosh(2 * j * eta)
            Next
            easting = FalseEasting + K0 * bigA * e
            northing = FalseNorthing + K0 * bigA * nn
        End Sub

        Private Shared Sub GridToGeographic(ByVal s As Spheroid, ByVal zone As Integer, ByVal easting As Double, ByVal northing As Double, ByRef lat As Double, ByRef lon As Double)
            Dim bigA As Double, alpha(), beta(), delta() As Double
            Series(s, bigA, alpha, beta, delta)
            Dim xi As Double = (northing - FalseNorthing) / (K0 * bigA)
            Dim eta As Double = (easting - FalseEasting) / (K0 * bigA)
            Dim xi1 As Double = xi, eta1 As Double = eta
            For j As Integer = 1 To 3
                xi1 -= beta(j) * Math.Sin(2 * j * xi) * Math.Cosh(2 * j * eta)
                eta1 -= beta(j) * Math.Cos(2 * j * xi) * Math.Sinh(2 * j * eta)
            Next
            Dim chi As Double = Math.Asin(Math.Sin(xi1) / Math.Cosh(eta1))
            Dim phi As Double = chi
            For j As Integer = 1 To 3
                phi += delta(j) * Math.Sin(2 * j * chi)
            Next
            lat = phi * 180.0 / Math.PI
            lon = (6.0 * zone - 183.0) + Math.Atan2(Math.Sinh(eta1), Math.Cos(xi1)) * 180.0 / Math.PI
        End Sub

        Private Shared Function Atanh(ByVal x As Double) As Double
            Return 0.5 * Math.Log((1.0 + x) / (1.0 - x))
        End Function
    End Class

End Namespace
