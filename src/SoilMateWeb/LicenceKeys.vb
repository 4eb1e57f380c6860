Imports System.Security.Cryptography

Namespace SoilMateWeb

    ''' <summary>
    ''' Key and IV for the licence blob and the machine key file (LicenceUtil). The repository holds
    ''' no licence key: each instance makes a fresh random key and IV that nobody else knows, so no
    ''' licence decrypts and every licence is refused as a foreign one would be.
    ''' </summary>
    Public Class LicenceKeys

        Private m_key(31) As Byte
        Private m_IV(15) As Byte

        Public Sub New()
            Using rng As New RNGCryptoServiceProvider
                rng.GetBytes(m_key)
                rng.GetBytes(m_IV)
            End Using
        End Sub

        Public ReadOnly Property key() As Byte()
            Get
                Return m_key
            End Get
        End Property

        Public ReadOnly Property IV() As Byte()
            Get
                Return m_IV
            End Get
        End Property

    End Class

End Namespace
