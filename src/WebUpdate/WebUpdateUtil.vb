' Holds the shared state of an IDisposable class: fixed file and manifest names, a DataUtil
' instance created with each object, a last-error string, two Boolean flags that start as True,
' and a list of SyncIssue records with a related string. Properties expose these fields, and only
' the two flags can be set from outside.
Imports C1.C1Zip
Imports SoilMate.Web.Data
Imports SoilMate.Classes
Imports WABroadacre.Linq
Imports SoilMate.Linq
Imports System.Xml
Imports SoilMate.WindowsForms
Imports System.ServiceProcess
Imports System.Windows.Forms
Imports SoilMate.Web.Data.wauWebData
Imports SoilMate.Data
Imports SoilMate.AppTools
Imports SoilMate.Web.Data.DtoDataAccessLayerContext

Namespace WebUpdate
    Partial Public Class WebUpdateUtil
        Implements IDisposable

        Public Sub New()

        End Sub

        Public Sub Dispose() Implements System.IDisposable.Dispose
            ' Only the reference is cleared, so the DataUtil is left to the garbage collector and
            ' no method is called on it.
            m_dataUtil = Nothing
        End Sub

        Public Const FileZipName As String = "SoilMateExport.zip"
        Public Const FileSchemaName As String = "SoilMateExportSchema.xml"
        Public Const FileDataName As String = "SoilMateExport.xml"
        Public Const ManifestName As String = "ReferenceUpdate.Manifest"

        Private m_dataUtil As New DataUtil
        Private m_lastError As String
        Private m_updateSplash As Boolean = True
        Private m_fullUpdate As Boolean = True
        Private m_syncIssuesCollection As New List(Of SyncIssue)
        Private m_barcodeSyncIssues As String = ""

        ''' <summary>
        ''' Starts as an empty string rather than Nothing.
        ''' </summary>
        ReadOnly Property SynchIssuesBarcode As String
            Get
                Return m_barcodeSyncIssues
            End Get
        End Property

        ''' <summary>
        ''' Returns the live list rather than a copy, so callers that add or clear items change this
        ''' object's state.
        ''' </summary>
        ReadOnly Property SyncIssuesCollection As List(Of SyncIssue)
            Get
                Return m_syncIssuesCollection
            End Get
        End Property

        Property FullUpdate As Boolean
            Get
                Return m_fullUpdate
            End Get
            Set(value As Boolean)
                m_fullUpdate = value
            End Set
        End Property

        Property UpdateSplash As Boolean
            Get
                Return m_updateSplash
            End Get
            Set(value As Boolean)
                m_updateSplash = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing until some text is stored, since m_lastError has no initial value.
        ''' </summary>
        ReadOnly Property LastError As String
            Get
                Return m_lastError
            End Get
        End Property

    End Class
End Namespace
