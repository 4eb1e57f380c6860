' A form for creating, opening and saving a pair of Lime Chequer value sets, shown in the
' LimeChequer1 and LimeChequer2 controls. The shared state is m_limeChequerValues. newLink
' replaces it with a fresh object, openLink reads it from an XML file and calls setFactors on it,
' and saveLink writes it back as XML. Each path that replaces the object ends in displayLink. The
' last used folder is stored in the settings key Link/LimeChequer, which both dialogs read and
' only saveLink writes.
Imports SoilMate
Imports System.Xml.Serialization
Imports System.IO

Namespace Global.LanviNo
Public Class frmEvalModelRALTEVIALimeChequer
    ''' <summary>
    ''' displayLink reads entries 0 and 1 from this object, so it must hold at least two entries
    ''' before that call.
    ''' </summary>
    Private m_limeChequerValues As LimeChequerValues
#Region "Initialisation"

    Public Sub New()
        InitializeComponent()
        Me.Icon = g_iconRecommendation
    End Sub

#End Region
#Region "Form level procedures"

    'New
    Private Sub frmEvalModelRALTEVIALimeChequer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every load of the form starts from a fresh set of values, not from a file.
        newLink()
    End Sub

    Private Sub newLink()

        m_limeChequerValues = New LimeChequerValues()

        displayLink()
    End Sub
    Private Sub displayLink()
        LimeChequer1.LoadValues(m_limeChequerValues.LimeChequerValue(0))
        LimeChequer2.LoadValues(m_limeChequerValues.LimeChequerValue(1))
    End Sub

    'Open
    Private Function openLink() As Boolean

        Dim OpenFileDialog As New OpenFileDialog

        With OpenFileDialog
            .Multiselect = False
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "Lime Chequer Format|*.xml"
            .FilterIndex = 1
            ' If no folder has been saved yet, the dialog starts in the user's Personal
            ' (Documents) folder.
            .InitialDirectory = GetSetting(ApplicationTitle, "Link", "LimeChequer", System.Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            .RestoreDirectory = True
            .ShowReadOnly = False
            .ShowHelp = False
            .Title = "Lime Chequer file selection"
        End With

        Dim result As DialogResult
        Dim fileName As String
        With OpenFileDialog
            result = .ShowDialog()
            fileName = .FileName
            ' The dialog is disposed only after its result and file name have been copied into
            ' locals.
            .Dispose()
        End With
        ' On Cancel the current values stay as they are.
        If result <> Windows.Forms.DialogResult.OK Then Return False

        Dim fs As FileStream = Nothing
        Try
            fs = New FileStream(fileName, FileMode.Open, FileAccess.Read)

            Dim xs As New XmlSerializer(GetType(LimeChequerValues))
            Dim lcv As LimeChequerValues = CType(xs.Deserialize(fs), LimeChequerValues)
            ' The file is deserialized and setFactors runs before the new object is assigned. If
            ' either step throws, the current values are kept.
            lcv.setFactors()
            m_limeChequerValues = lcv

            displayLink()

            Return True
        Catch ex As Exception
            MsgBox("Error opening Lime Chequer  file " & fileName & vbCrLf & "Error: " & ex.Message)
            Return False
        Finally
            ' The stream is closed whether the load succeeds or fails.
            If Not fs Is Nothing Then fs.Close()
        End Try

    End Function

    'Save
    Private Function saveLink() As Boolean
        Dim SaveFileDialog As New SaveFileDialog

        With SaveFileDialog
            .AddExtension = True
            .CheckFileExists = False
            .OverwritePrompt = True
            .CheckPathExists = True
            .DefaultExt = ".xml"
            .Filter = "Lime Chequer Format|*.xml"
            .FilterIndex = 1
            .InitialDirectory = GetSetting(ApplicationTitle, "Link", "LimeChequer", System.Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            .RestoreDirectory = True
            .ShowHelp = False
            .Title = "Lime Chequer file selection"
        End With
        Dim result As DialogResult
        Dim fileName As String
        With SaveFileDialog
            result = .ShowDialog()
            fileName = .FileName
            .Dispose()
        End With
        If result <> DialogResult.OK Then Return False

        ' The folder is remembered before the file is written, so it is updated even if the write
        ' then fails.
        SaveSetting(ApplicationTitle, "Link", "LimeChequer", IO.Path.GetDirectoryName(fileName))

        Dim fs As FileStream = Nothing
        Try
            ' FileMode.Create empties an existing file before writing. The dialog has already
            ' asked the user to confirm overwriting it.
            fs = New FileStream(fileName, FileMode.Create)

            Dim xs As New XmlSerializer(GetType(LimeChequerValues))
            xs.Serialize(fs, m_limeChequerValues)
            Return True
        Catch ex As Exception
            MsgBox("Error saving Lime Chequer to file " & fileName & vbCrLf & "Error: " & ex.Message)
            Return False
        Finally
            If Not fs Is Nothing Then fs.Close()
        End Try

    End Function

#End Region
#Region "Menu level events"

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' DefaultButton2 makes No the default, so pressing Enter does not clear the values.
        If MsgBox("Are you sure you wish to clear the values?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) <> MsgBoxResult.Yes Then Exit Sub
        newLink()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        If openLink() Then
            displayLink()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        saveLink()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Setting DialogResult closes the form when it is shown modally and returns OK to the
        ' caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        ' The form closes only when the save succeeds. A cancelled dialog or a write error leaves
        ' it open.
        If saveLink() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

#End Region

End Class
End Namespace
