''' <summary>
''' Computes paging for a list of records. Records per page falls back to 500 when it is 0 or above
''' 1000. The page count is the total divided by page size, rounded up, and never less than 1. For
''' example, 1201 records at 500 per page gives 2.402, which rounds up to 3 pages. CurrentPage
''' clamps assignments into the range 1 to TotalPage. CurrentRecordsFrom and CurrentRecordsTo give
''' the 1-based record span of the current page, with To capped at the total, so page 3 spans 1001
''' to 1201. With zero records there is still one page, where From is 1 and To is 0.
''' </summary>
Public Class ListPage
    Private Const DEFAULT_RECORDS_PER_PAGE As UInteger = 500
    Private Const MAX_RECORDS_PER_PAGE As UInteger = 1000

    ' Private/Field Variables
    Private m_nRecordsPerPage As UInteger
    Private m_nTotalRecord As UInteger
    Private m_nTotalPage As UInteger
    Private m_nCurrentPage As UInteger

    ' Public/Properties
    Public ReadOnly Property TotalPage() As UInteger
        Get
            TotalPage = m_nTotalPage
        End Get
    End Property


    Public Property CurrentPage() As UInteger
        Get
            CurrentPage = m_nCurrentPage

        End Get
        Set(ByVal Value As UInteger)
            If (Value > m_nTotalPage) Then
                m_nCurrentPage = m_nTotalPage
            ElseIf (Value < 1) Then
                m_nCurrentPage = 1
            Else
                m_nCurrentPage = Value
            End If
        End Set
    End Property


    Public ReadOnly Property CurrentRecordsFrom() As UInteger
        Get
            CurrentRecordsFrom = (m_nCurrentPage - 1) * m_nRecordsPerPage + 1
        End Get
    End Property


    Public ReadOnly Property CurrentRecordsTo() As UInteger
        Get
            CurrentRecordsTo = Math.Min((m_nCurrentPage) * m_nRecordsPerPage, m_nTotalRecord)
        End Get
    End Property


    ' Constructor
    Sub New(ByVal nTotalRecord As UInteger, Optional ByVal nRecordsPerPage As UInteger = DEFAULT_RECORDS_PER_PAGE)
        ' initial processing
        Dim dTemp1 As Double
        Dim dTemp2 As Double

        ' get the appopriate records per page
        If (nRecordsPerPage < 1 Or nRecordsPerPage > MAX_RECORDS_PER_PAGE) Then
            m_nRecordsPerPage = DEFAULT_RECORDS_PER_PAGE
        Else
            m_nRecordsPerPage = nRecordsPerPage
        End If
        dTemp1 = m_nRecordsPerPage

        ' get the total pages
        dTemp2 = nTotalRecord / dTemp1
        m_nTotalPage = Int(dTemp2)
        If (m_nTotalPage < dTemp2) Then
            m_nTotalPage += 1
        End If

        ' there should be at least one page
        If (m_nTotalPage = 0) Then
            m_nTotalPage = 1
        End If

        ' for convinience, store the total records 
        m_nTotalRecord = nTotalRecord

        ' set the current page to the 1st page
        m_nCurrentPage = 1
    End Sub
End Class
