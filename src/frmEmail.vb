' Collects an email's recipients, subject and message, checks them, and lets the user pick
' recipients from the MAPI address book. The constructor stores the initial values, and the Load
' handler copies them into the text boxes. The To button logs on to MAPI, shows the address
' dialog, appends the chosen SMTP addresses to the To box and logs off again. Logon, SingleAddress
' and Logoff share m_session and m_winhandle, so Logon must succeed before the other two are used.
' Send validates the To text and then closes the form with OK, so the caller can read
' EmailAddress, Subject and Message.
Imports System.Runtime.InteropServices

Public Class frmEmail

    Private Const MapiLogonUI As Integer = &H1
    Private Const MapiPasswordUI As Integer = &H20000
    Private Const MapiNewm_session As Integer = 2
    Private Const MapiForceDownload As Integer = &H1000
    Private Const MapiExtendedUI As Integer = &H20
    Private m_session As IntPtr = IntPtr.Zero
    Private m_winhandle As IntPtr = IntPtr.Zero
    Private m_error As Integer = 0
    Private m_EmailAddress As String
    Private m_Subject As String
    Private m_Attachement As String


    <DllImport("MAPI32.DLL", CharSet:=CharSet.Ansi)> _
    Private Shared Function MAPILogon(ByVal hwnd As IntPtr, ByVal prf As String, ByVal pw As String, ByVal flg As Integer, ByVal rsv As Integer, ByRef sess As IntPtr) As Integer
    End Function

    <DllImport("MAPI32.DLL")> _
    Private Shared Function MAPILogoff(ByVal sess As IntPtr, ByVal hwnd As IntPtr, ByVal flg As Integer, ByVal rsv As Integer) As Integer
    End Function

    <DllImport("MAPI32.DLL", CharSet:=CharSet.Ansi)> _
    Private Shared Function MAPIAddress(ByVal sess As IntPtr, ByVal hwnd As IntPtr, ByVal caption As String, ByVal editfld As Integer, ByVal labels As String, ByVal recipcount As Integer, ByVal ptrrecips As IntPtr, ByVal flg As Integer, ByVal rsv As Integer, ByRef newrec As Integer, ByRef ptrnew As IntPtr) As Integer
    End Function

    <DllImport("MAPI32.DLL")> _
    Private Shared Function MAPIFreeBuffer(ByVal ptr As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Sequential ANSI layout lets PtrToStructure read each record returned by MAPIAddress, so the
    ''' field order must match the native record; its marshalled size is also the stride between
    ''' records.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
    Public Class MapiRecipDesc
        Public reserved As Integer
        Public recipClass As Integer
        Public name As String
        Public address As String
        Public eIDSize As Integer
        Public entryID As IntPtr
    End Class

    Sub New(ByVal EmailAddress As String, ByVal Subject As String, ByVal Attachement As String)
        InitializeComponent()
        Me.Icon = My.Resources.SoilMate
        m_EmailAddress = EmailAddress
        m_Subject = Subject
        m_Attachement = Attachement
    End Sub

    Public ReadOnly Property EmailAddress() As String()
        Get
            Dim l As New List(Of String)
            Dim itms() As String = text_To.Text.Split(";")
            For Each itm As String In itms
                Try
                    Dim addr As New System.Net.Mail.MailAddress(itm)
                    l.Add(addr.Address)
                Catch ex As Exception

                End Try

            Next
            Return l.ToArray
        End Get
    End Property

    Public ReadOnly Property Subject() As String
        Get
            Return text_Subject.Text
        End Get
    End Property

    Public ReadOnly Property Message() As String
        Get
            Return text_Message.Text
        End Get
    End Property

    ''' <summary>
    ''' A first call with no flags tries to log on silently; only if that returns a nonzero status
    ''' is it retried with MapiLogonUI so the user can be prompted. The window handle is kept for
    ''' the later address and logoff calls.
    ''' </summary>
    Public Function Logon(ByVal hwnd As IntPtr) As Boolean
        Me.m_winhandle = hwnd
        m_error = MAPILogon(hwnd, Nothing, Nothing, 0, 0, m_session)
        If m_error <> 0 Then
            m_error = MAPILogon(hwnd, Nothing, Nothing, MapiLogonUI, 0, m_session)
        End If
        Return m_error = 0
    End Function

    ' Logs the current user off from MAPI
    Public Sub Logoff()
        ' Without a session there is nothing to close, and resetting the handle afterwards makes
        ' repeated calls harmless.
        If m_session = IntPtr.Zero Then
            Return
        End If

        m_error = MAPILogoff(m_session, Me.m_winhandle, 0, 0)
        m_session = IntPtr.Zero
    End Sub

    ' Calls the MAPI dialog for a single email address
    ' Returns true if one or more addresses has been selected, otherwise
    ' returns false
    Public Function SingleAddress(ByVal label As String) As Boolean

        Dim nadded As Integer = 0 ' number of recipients added
        Dim ptrnew As IntPtr = IntPtr.Zero ' type     MAPIRecipDesc 
        ' One edit field labelled by the caller, with no initial recipients; MAPI fills nadded and
        ' ptrnew, and the buffer it returns must be released with MAPIFreeBuffer.
        m_error = MAPIAddress(m_session, Me.m_winhandle, Nothing, 1, label, 0, IntPtr.Zero, _
            0, 0, nadded, ptrnew)

        ' return addresses if >= 1 and no error
        If m_error = 0 AndAlso nadded >= 1 AndAlso ptrnew <> IntPtr.Zero Then
            ' Loop to extact one or more addresses

            Dim s As String
            If Me.text_To.Text = "" Then
                s = ""
            Else
                s = ";"
            End If

            Dim ptr As IntPtr = ptrnew
            For ix As Integer = 0 To nadded - 1
                Dim r As MapiRecipDesc = New MapiRecipDesc
                Marshal.PtrToStructure(ptr, r)
                Dim addr As String = r.address
                ' Only SMTP-prefixed addresses are appended, with the five-character prefix
                ' stripped; the rest are skipped, yet the function still returns True.
                If addr.StartsWith("SMTP:") Then
                    Me.text_To.Text &= s & addr.Substring(5)
                    s = ";"
                End If
                ' Steps to the next record by the marshalled size; ToInt64 keeps the arithmetic
                ' from overflowing with 64-bit pointers.
                ptr = New IntPtr(ptr.ToInt64 + Marshal.SizeOf(r))
            Next

            ' free allocated structures
            MAPIFreeBuffer(ptrnew)

            Return True
        End If

        Return False
    End Function

    Private Sub button_To_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_To.Click
        ' Each click opens its own session and closes it again, so no session outlives the dialog.
        If Logon(Me.Handle) Then
            SingleAddress("To")
            Logoff()
        End If
    End Sub

    Private Sub frmEmail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        text_To.Text = m_EmailAddress
        text_Subject.Text = Me.m_Subject
        text_Attachements.Text = Me.m_Attachement
    End Sub

    Private Sub button_Send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Send.Click
        ' An empty array here means no part of the To text parsed as an address.
        If Me.EmailAddress Is Nothing OrElse Me.EmailAddress.Length = 0 Then
            MessageBox.Show("No To Email Address Entered", ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Every non-empty part must parse, so no recipient is dropped without notice.
        For Each itm As String In text_To.Text.Split(";"c)
            ' Whitespace-only parts are ignored, but any other part that fails stops the send and
            ' is shown to the user.
            If itm.Trim() <> "" Then
                Try
                    Dim addr As New System.Net.Mail.MailAddress(itm)
                Catch ex As Exception
                    MessageBox.Show("Invalid To Email Address: " & itm, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End Try
            End If
        Next

        ' Setting DialogResult closes a modal form with OK for the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
