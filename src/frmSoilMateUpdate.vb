''' <summary>
''' Displays an update's progress on a form that background threads can drive. Each public method
''' checks InvokeRequired and, when called off the UI thread, runs a private worker there with
''' Invoke, which blocks until the worker finishes. Otherwise it runs the worker directly. The
''' status text and download percentage are stored in fields first, because MethodInvoker takes no
''' arguments, so the worker reads them back from there. Each worker except the show and hide ones
''' calls DoEvents, so the change paints even while the UI thread is busy.
''' </summary>
Public Class frmSoilMateUpdate

    Private m_lastError As String
    Private m_animationVisible As Boolean
    Private m_cursor As Cursor
    Private m_status As String
    Private m_percentageDL As Single

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.SoilMate
    End Sub


    Public Sub UpdateStart()
        If InvokeRequired Then
            Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.UpdateStart_ThreadSafe))
        Else
            UpdateStart_ThreadSafe()
        End If
    End Sub

    Private Sub UpdateStart_ThreadSafe()
        ' Shows the wait animation and sets the wait cursor on this form only;
        ' UpdateEnd_ThreadSafe reverses both steps.
        picture_Wait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub UpdateEnd()
        If InvokeRequired Then
            Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.UpdateEnd_ThreadSafe))
        Else
            UpdateEnd_ThreadSafe()
        End If
    End Sub

    Private Sub UpdateEnd_ThreadSafe()
        picture_Wait.Visible = False
        Me.Cursor = Cursors.Default
        System.Windows.Forms.Application.DoEvents()
    End Sub


    Public Sub UpdateStatus(ByVal Status As String)
        m_status = Status
        If label_Status.InvokeRequired Then
            label_Status.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.UpdateStatus_Threadsafe))
        Else
            UpdateStatus_Threadsafe()
        End If
    End Sub

    Private Sub UpdateStatus_Threadsafe()
        label_Status.Text = m_status
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub UpdateProgressDL(ByVal Percentage As Single)
        m_percentageDL = Percentage
        If progress_DownLoad.InvokeRequired Then
            progress_DownLoad.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.UpdateProgressDL_Threadsafe))
        Else
            UpdateProgressDL_Threadsafe()
        End If
    End Sub

    Private Sub UpdateProgressDL_Threadsafe()
        ' The Single is converted to the bar's Integer Value with round-half-to-even, so 42.5
        ' shows as 42 on the bar but "42.5%" in the text. A value outside the bar's
        ' Minimum..Maximum range throws.
        progress_DownLoad.Value = m_percentageDL
        progress_DownLoad.Text = m_percentageDL.ToString("0.0") & "%"
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub HideForm()
        If Me.InvokeRequired Then
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.HideForm_Threadsafe))
        Else
            HideForm_Threadsafe()
        End If
    End Sub

    ''' <summary>
    ''' This runs on whatever thread calls it, so callers off the UI thread need HideForm, which
    ''' marshals the call.
    ''' </summary>
    Public Sub HideForm_Threadsafe()
        Me.Visible = False
    End Sub

    Public Sub ShowForm()
        If Me.InvokeRequired Then
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.ShowForm_Threadsafe))
        Else
            ShowForm_Threadsafe()
        End If
    End Sub

    Public Sub ShowForm_Threadsafe()
        Me.Visible = True
    End Sub

End Class
