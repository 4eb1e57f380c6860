Imports System.Reflection
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.ComponentModel
Imports System.Threading

''' <summary>
''' Splash form that reports reference data progress through IReferenceUpdate. Each public method
''' runs its work on the UI thread through Invoke and returns only after that work finishes.
''' </summary>
Public Class frmSplash
    Implements IReferenceUpdate


    Private m_animationVisible As Boolean
    Private m_cursor As System.Windows.Forms.Cursor
    Private m_status As String
    Private m_percentageTables As Single
    Private m_percentageRows As Single
    Private m_dataUtil As New SoilMate.Data.DataUtil
    Private m_bCustomSplash As Boolean = False
    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean


    'the default image - this is saved on loading and used if we switch 
    'back from a specific labmate splash to the standard WA splash
    Private m_defaultImage As Image

    'explicit new to edit initialisation
    Public Sub New()
        InitializeComponent()

        Me.Icon = My.Resources.SoilMate

    End Sub

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The wait cursor stays on until the form closes, when it is reset.
        Me.Cursor = Cursors.WaitCursor

        Try
            ' If the "Server" setting is missing, ToLower throws and the catch below skips the
            ' grant. Any failure of the grant is also ignored so that startup continues.
            If System.Configuration.ConfigurationManager.AppSettings("Server").ToLower = "build-ws.example" Then
                'Do nothing
            Else
                DatabaseHelper.AddCurrentUserAsSysAdmin()
            End If
        Catch ex As Exception
            'NOTE : The current user might not be able to grant system administrator role to itself
        End Try

        'save default image
        m_defaultImage = Me.picSplash.Image

        'Try to to load the LabMate or FarmMate specific splash bitmap
        'If it doesn't exist, or there's an error, then use the pre-loaded picturebox image
        loadSplash()

        'get the assembly
        Dim myAssembly As Assembly = Assembly.GetExecutingAssembly
        'get the description
        Dim desc1 As AssemblyCopyrightAttribute = Attribute.GetCustomAttribute(myAssembly, GetType(System.Reflection.AssemblyCopyrightAttribute))

        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)

        textLabel(lblVersion, Application.ProductVersion)
        If Not m_bCustomSplash Then
            textLabel(lblCopyright, desc1.Copyright)
        End If
        textLabel(label_Status, "Loading...")

        'delete the excel file that exported once the application has started
        Try
            ' A locked or missing spreadsheet must not stop startup, so errors from the delete are
            ' ignored.
            If System.IO.File.Exists(modMain.ApplicationPath & "DorviRen_FreshMarketPotato.xls") Then
                System.IO.File.Delete(modMain.ApplicationPath & "DorviRen_FreshMarketPotato.xls")
            End If
        Catch ex As Exception
            'do nothing just skipping the deletion of the file
        End Try

    End Sub

    Private Sub frmSplash_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub textLabel(ByVal splashLabel As Label, ByVal Text As String)
        ' Set the backcolour
        splashLabel.BackColor = Color.Transparent
        ' Set the text
        splashLabel.Text = Text
        ' Make this the child of the picturebox
        splashLabel.Parent = Me.picSplash
        ' A transparent label paints its parent's background. Reparenting it to the picture box
        ' lets the splash image show behind the text instead of the form's white. Its location is
        ' unchanged because the picture box sits at (0, 0).
        splashLabel.Visible = True
    End Sub


    Public Sub UpdateStart() Implements IReferenceUpdate.UpdateStart
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf UpdateStart_ThreadSafe))
        Else
            UpdateStart_ThreadSafe()
        End If
    End Sub
    Private Sub UpdateStart_ThreadSafe()

        ' Show the animation
        Me.picture_Wait.Visible = True
        ' Show the progress box
        Me.progress_Tables.Visible = True
        Me.progress_Rows.Visible = True

        ' The form has no border, so its height is the client height. It grows to the bottom of
        ' the group box plus a gap equal to the group box's offset below the picture. With the
        ' designer sizes that is 340 + 52 + (340 - 336) = 396.
        Me.Height = groupbox_ReferenceUpdate.Top + groupbox_ReferenceUpdate.Height + (groupbox_ReferenceUpdate.Top - picSplash.Height)

        ' DoEvents lets the resized form repaint while the UI thread is busy with the update.
        Application.DoEvents()
    End Sub

    Public Sub UpdateEnd() Implements IReferenceUpdate.UpdateEnd
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf UpdateEnd_ThreadSafe))
        Else
            UpdateEnd_ThreadSafe()
        End If
    End Sub
    Private Sub UpdateEnd_ThreadSafe()
        ' Hide the animation
        Me.picture_Wait.Visible = False
        ' Hide the progress box
        Me.progress_Tables.Visible = False
        Me.progress_Rows.Visible = False
        Me.progress_Update.Visible = False

        ' Shrinking back to the picture height (336) pushes the group box, which starts at 340,
        ' off the visible area.
        Me.Height = picSplash.Height

        Application.DoEvents()
    End Sub

    Public Sub UpdateStatus(ByVal Status As String) Implements IReferenceUpdate.UpdateStatus

        m_status = Status

        ' MethodInvoker takes no arguments, so the text is stored in m_status first and the
        ' UI-thread method reads it from there. Invoke blocks this caller until the label has been
        ' set.
        If label_Status.InvokeRequired Then
            label_Status.Invoke(New MethodInvoker(AddressOf UpdateStatus_Threadsafe))
        Else
            UpdateStatus_Threadsafe()
        End If
    End Sub
    Private Sub UpdateStatus_Threadsafe()
        Me.label_Status.Text = m_status
        Application.DoEvents()
    End Sub

    Private Sub UpdateProgressTables(ByVal Percentage As Single) Implements IReferenceUpdate.UpdateProgressTables
        ' Make sure that Percentage is saved to this object
        m_percentageTables = Percentage

        ' First check whether the progress bar is being accessed from the same thread 
        If Me.progress_Tables.InvokeRequired Then
            Me.progress_Tables.Invoke(New MethodInvoker(AddressOf UpdateProgressTables_Threadsafe))
        Else
            UpdateProgressTables_Threadsafe()
        End If
    End Sub
    Private Sub UpdateProgressTables_Threadsafe()
        ' Set the value
        Me.progress_Tables.Value = m_percentageTables
        ' The text keeps one decimal, so a value of 42.46 shows as "42.5%".
        Me.progress_Tables.Text = m_percentageTables.ToString("0.0") & "%"
        Application.DoEvents()
    End Sub

    Private Sub UpdateProgressRows(ByVal Percentage As Single) Implements IReferenceUpdate.UpdateProgressRows
        ' Make sure that Percentage is saved to this object
        m_percentageRows = Percentage

        ' First check whether the progress bar is being accessed from the same thread 
        If Me.progress_Rows.InvokeRequired Then
            Me.progress_Rows.Invoke(New MethodInvoker(AddressOf UpdateProgressRows_Threadsafe))
        Else
            UpdateProgressRows_Threadsafe()
        End If
    End Sub
    Private Sub UpdateProgressRows_Threadsafe()
        ' Set the value
        Me.progress_Rows.Value = m_percentageRows
        Me.progress_Rows.Text = m_percentageRows.ToString("0.0") & "%"
        Application.DoEvents()
    End Sub

    Public Sub HideForm()
        If Me.InvokeRequired Then
            Try
                ' If marshalling fails, for example because the form is already gone, the error is
                ' ignored so that hiding never throws back to the caller.
                Me.Invoke(New MethodInvoker(AddressOf HideForm_Threadsafe))
            Catch ex As Exception
            End Try
        Else
            HideForm_Threadsafe()
        End If
    End Sub
    Public Sub HideForm_Threadsafe()
        Me.Visible = False
    End Sub

    Public Sub ShowForm()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf ShowForm_Threadsafe))
        Else
            ShowForm_Threadsafe()
        End If
    End Sub
    Public Sub ShowForm_Threadsafe()
        Me.Visible = True
    End Sub

    Public Sub SetHeight(ByVal myHeight As Decimal)
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf SetHeight_ThreadSafe))
        Else
            SetHeight_ThreadSafe()
        End If
    End Sub
    Private Sub SetHeight_ThreadSafe()
        Me.progress_Update.Visible = True
        Application.DoEvents()
    End Sub

    Public Sub ShowTableProgressBar()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf ShowTableProgressBar_ThreadSafe))
        Else
            ShowTableProgressBar_ThreadSafe()
        End If
    End Sub
    Private Sub ShowTableProgressBar_ThreadSafe()
    End Sub

    Public Sub UpdateTableProgressOnly(ByVal myPercentage As Decimal)

        If Me.InvokeRequired Then
            ' Unlike MethodInvoker, this delegate carries the percentage across to the UI thread.
            Me.Invoke(New UpdateTableProgressOnlyDelegate(AddressOf UpdateTableProgressOnly_ThreadSafe), myPercentage)
        Else
            UpdateTableProgressOnly_ThreadSafe(myPercentage)
        End If

    End Sub
    Private Sub UpdateTableProgressOnly_ThreadSafe(ByVal myPercentage As Decimal)
        ' Set the value
        progress_Update.Value = myPercentage
        progress_Update.Text = myPercentage.ToString("0.0") & "%"
        Application.DoEvents()
    End Sub

    Public Function CanUpdate(ByVal strVersion As String) As MsgBoxResult
        If Me.InvokeRequired Then
            ' Invoke returns Object, and the result is converted to MsgBoxResult. DialogResult and
            ' MsgBoxResult use the same numbers for Yes (6) and No (7).
            Return Me.Invoke(New CanUpdateDelegate(AddressOf CanUpdate_Threadsafe), {strVersion})
        Else
            Return CanUpdate_Threadsafe(strVersion)
        End If
    End Function
    Private Function CanUpdate_Threadsafe(ByVal strVersion As String) As MsgBoxResult
        ' Passing Me as the owner keeps the question above the splash screen.
        Return MessageBox.Show(Me, "A new SoilMate version " & strVersion & " is available for download, do you want to update?", "SoilMate Update", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

    End Function

    Public Function WillUpdate(ByVal bResponse As Boolean) As MsgBoxResult
        If Me.InvokeRequired Then
            Return Me.Invoke(New WillUpdateReferenceData(AddressOf WillUpdate_Threadsafe), {bResponse})
        Else
            Return WillUpdate_Threadsafe(bResponse)
        End If
    End Function
    Private Function WillUpdate_Threadsafe(ByVal bResponse As Boolean) As MsgBoxResult
        Return MessageBox.Show(Me, "A new reference data is detected, proceed to update?", "Reference Data Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

    End Function


    Public Sub ChangeSplashImage(ByVal myImage As Image)
        If Me.InvokeRequired Then
            Me.Invoke(New ChangeSplashImageDelegateOnly(AddressOf ChangeSplashImage_ThreadSafe), myImage)
        Else
            ChangeSplashImage_ThreadSafe(myImage)
        End If
    End Sub
    Private Sub ChangeSplashImage_ThreadSafe(ByVal myImage As Image)
        With picSplash
            .Image = myImage
            ' Stretching fills the picture box whatever the size of the new image.
            .SizeMode = PictureBoxSizeMode.StretchImage
        End With
    End Sub

    Delegate Sub CloseFormDelegate()
    Public Sub CloseForm()
        If Me.InvokeRequired Then
            Me.Invoke(New CloseFormDelegate(AddressOf CloseForm_Threadsafe), Nothing)
        Else
            CloseForm_Threadsafe()
        End If

    End Sub
    Private Sub CloseForm_Threadsafe()
        Me.Close()
    End Sub


    Private Sub loadSplash()
        ' Load form level private objects with new form information.
        Try
            Dim newSplash As String = ""

            'is there any lastLoginSplash saved in the registry?  If so, grab it and see if there's an appropriate splash image

            If GetSetting(ApplicationTitle, "System", "LastLoginIsLabMate", "") = "" Then
                newSplash = ""
            Else
                newSplash = GetSetting(ApplicationTitle, "System", "LastLoginIsLabMate", "")
            End If

            ' An empty setting leaves g_lastLoginLabMate as it was. Text that CBool cannot convert
            ' throws and is caught below, which leaves the designer image in place.
            If newSplash <> "" Then
                g_lastLoginLabMate = CBool(newSplash)
            End If

            'now we have the lastLoginLabMate...see if our splash file exists

            Dim spashBMP As String = Application.StartupPath & "\splash.bmp"

            ' The custom image is used only when the file exists and the last login flag is true.
            ' Otherwise the saved default image is restored.
            If System.IO.File.Exists(spashBMP) AndAlso g_lastLoginLabMate = "True" Then
                m_bCustomSplash = True
                With Me.picSplash
                    .Image = Image.FromFile(spashBMP)
                    .SizeMode = PictureBoxSizeMode.StretchImage
                End With

                'update the icon in the titlebar too
                Dim ico As Bitmap = New Bitmap(25, 15)
                Dim iconG As Graphics
                iconG = Graphics.FromImage(ico)
                iconG.Dispose()
                ico.Dispose()

                ' The title bar icon is the splash image scaled down to 32 x 32.
                ico = New Bitmap(32, 32)
                iconG = Graphics.FromImage(ico)

                iconG.DrawImage(Me.picSplash.Image, 0, 0, 32, 32)
                iconG.Dispose()

                Dim hIcon As IntPtr = ico.GetHicon
                Me.Icon = CType(System.Drawing.Icon.FromHandle(hIcon).Clone(), System.Drawing.Icon)
                DestroyIcon(hIcon)
                ico.Dispose()
            Else
                m_bCustomSplash = False
                With Me.picSplash
                    .Image = m_defaultImage
                    .SizeMode = PictureBoxSizeMode.StretchImage
                End With
            End If

        Catch ex As Exception
            'do nothing - this happens for new installers due to registry permission settings
        End Try

    End Sub

    Private Sub progress_Update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles progress_Update.Click

    End Sub


    Private Delegate Function CanUpdateDelegate(ByVal strVersion As String) As MsgBoxResult
    Private Delegate Function WillUpdateReferenceData(ByVal bResponse As Boolean) As MsgBoxResult
    Private Delegate Sub UpdateTableProgressOnlyDelegate(ByVal myPercentage As Decimal)
    Private Delegate Sub ChangeSplashImageDelegateOnly(ByVal myImage As Image)
End Class
