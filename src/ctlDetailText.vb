Option Explicit On 
Imports C1.Win.C1Spell
Public Class ctlDetailText

    ''' <summary>
    ''' An empty name means no adviser font is known. selectFont and setDefaultFont then fall back
    ''' to the current selection font.
    ''' </summary>
    Dim _fontName As String = ""
    Dim _fontSize As Integer = 8
    ''' <summary>
    ''' Nothing for an enum is 0, which is FontStyle.Regular.
    ''' </summary>
    Dim _fontStyle As System.Drawing.FontStyle = Nothing

    Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Raised for every change in the rich text box. It hides the inherited TextChanged, so callers
    ''' must handle this event to see edits.
    ''' </summary>
    Public Event TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub ctlDetailText_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Check for and create the Custom Dictionary file if it doesn't exist
        Dim customDict As String = ApplicationPath() & "CustomDict.txt"
        ' If the dictionary file cannot be created, spelling still works without a custom
        ' dictionary instead of the Load failing.
        Try
            If Not System.IO.File.Exists(customDict) Then
                ' CreateText leaves the file open, so it is closed straight away, leaving an empty
                ' file that the spell checker can open.
                System.IO.File.CreateText(customDict).Close()
            End If
        Catch
            customDict = Nothing
        End Try
        ' Did we find a file
        If customDict Is Nothing Then
            Me.spellCheck.CustomDictFiles = Nothing
        Else
            Me.spellCheck.CustomDictFiles = New String() {customDict}
        End If


        ' Font setting errors are ignored so the control still loads with its designer font.
        Try

            ' Get the Default Font
            getDefaultFont()

            ' Set the Default Font
            setDefaultFont()

        Catch ex As Exception

        End Try

    End Sub


    Public Property rtf() As String
        Get
            Return richtext_Detail.Rtf
        End Get
        Set(value As String)
            ' Setting the property in the designer is ignored. At run time the buttons are
            ' refreshed to match the new content.
            If Not Me.DesignMode Then
                richtext_Detail.Rtf = If(value, "")
                setButtons()
            End If
        End Set
    End Property
    Public Property AllowSelectComments() As Boolean
        Get
            ' The button's Enabled state is the only storage for this property.
            Return button_Comment.Enabled
        End Get
        Set(value As Boolean)
            button_Comment.Enabled = value
        End Set
    End Property

    Private Sub getDefaultFont()
        ' Any failure keeps the previous values. At first these are an empty name, size 8 and
        ' Regular.
        Try

            _fontName = GetSetting(ApplicationTitle, "System", "defaultAdviserCommentFont", g_defaultAdviserCommentFont.Name)
            ' _fontSize is an Integer, so a fractional size is rounded. For example, a default of
            ' 8.25 is saved as "8.25" and read back as 8.
            _fontSize = CInt(GetSetting(ApplicationTitle, "System", "defaultAdviserCommentSize", CStr(g_defaultAdviserCommentFont.Size)))
            ' The style is stored as its numeric value, because CStr of an enum gives the number.
            ' For example, Bold Or Italic is saved as "3" and read back as that combination.
            _fontStyle = CType(GetSetting(ApplicationTitle, "System", "defaultAdviserCommentStyle", CStr(g_defaultAdviserCommentFont.Style)), Drawing.FontStyle)

        Catch ex As Exception
            ' Do nothing
        End Try

    End Sub

    Private Sub selectFont()
        ' Request the Font - Display the Font Picker
        Me.getDefaultFont()
        With Me.dlgFont
            .Font = IIf(_fontName <> "", New System.Drawing.Font(_fontName, _fontSize, _fontStyle), richtext_Detail.SelectionFont)
            .Color = richtext_Detail.SelectionColor
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                richtext_Detail.SelectionFont = .Font
                richtext_Detail.SelectionColor = .Color
            End If
        End With
    End Sub

    Public Sub setDefaultFont()
        With Me.richtext_Detail

            ' Set Font at the end of the RichTextBox
            .SelectionStart = Len(.Text)
            ' With the caret at the end and nothing selected, this sets the font for text typed
            ' after the existing content.
            .SelectionFont = IIf(_fontName <> "", New System.Drawing.Font(_fontName, _fontSize, _fontStyle), richtext_Detail.SelectionFont)

        End With
    End Sub

    Private Sub setButtons()

        ' ********************************************************************
        ' This function sets the state of the Bold, Italic, Underline buttons
        ' ********************************************************************

        If Me.richtext_Detail.SelectionFont Is Nothing Then

            ' Unset the Buttons...
            Me.button_Bold.Checked = False
            Me.button_Italic.Checked = False
            Me.button_Underline.Checked = False

        Else

            ' SelectionFont is Nothing when the selection mixes fonts; all three buttons are then
            ' shown unchecked.
            Me.button_Bold.Checked = Me.richtext_Detail.SelectionFont.Bold
            Me.button_Italic.Checked = Me.richtext_Detail.SelectionFont.Italic
            Me.button_Underline.Checked = Me.richtext_Detail.SelectionFont.Underline

        End If
        ' All three are cleared first so at most one alignment button is checked.
        Me.button_AlignLeft.Checked = False
        Me.Button_AlignCenter.Checked = False
        Me.button_AlignRight.Checked = False
        Select Case Me.richtext_Detail.SelectionAlignment
            Case HorizontalAlignment.Left : Me.button_AlignLeft.Checked = True
            Case HorizontalAlignment.Center : Me.Button_AlignCenter.Checked = True
            Case HorizontalAlignment.Right : Me.button_AlignRight.Checked = True
        End Select
    End Sub

    Private Sub richtext_Detail_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles richtext_Detail.SelectionChanged

        ' *****************************************************
        ' This handler sets the State of the Bold, Italic, Underline
        ' and Align Buttons for the selected text
        ' *****************************************************

        ' Set the Buttons
        Me.setButtons()

    End Sub

    ' *****************************************************
    ' Format Button Click Event Handlers
    ' *****************************************************

    Private Sub button_Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Font.Click

        ' Select Font 
        Me.selectFont()

    End Sub

    ''' <summary>
    ''' Checked mirrors the selection as set by setButtons. A mixed-font selection shows unchecked,
    ''' so clicking adds the style rather than removing it.
    ''' </summary>
    Private Sub button_Bold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Bold.Click

        ' Toggle the Bold Style of the Selected Text
        If Me.button_Bold.Checked Then
            Me.RemoveFontStyle(Drawing.FontStyle.Bold)
        Else
            Me.AddFontStyle(Drawing.FontStyle.Bold)
        End If

    End Sub

    Private Sub button_Italic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Italic.Click

        ' Toggle the Italic Style of the Selected Text
        If Me.button_Italic.Checked Then
            Me.RemoveFontStyle(Drawing.FontStyle.Italic)
        Else
            Me.AddFontStyle(Drawing.FontStyle.Italic)
        End If

    End Sub

    Private Sub button_Underline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Underline.Click

        ' Toggle the Underline Style of the Selected Text
        If Me.button_Underline.Checked Then
            Me.RemoveFontStyle(Drawing.FontStyle.Underline)
        Else
            Me.AddFontStyle(Drawing.FontStyle.Underline)
        End If

    End Sub

    Private Sub button_AlignLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_AlignLeft.Click

        ' Align the Text Left
        Me.richtext_Detail.SelectionAlignment = HorizontalAlignment.Left
        ' Set the Buttons
        Me.setButtons()

    End Sub

    Private Sub button_AlignCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AlignCenter.Click

        ' Align the Text Center
        Me.richtext_Detail.SelectionAlignment = HorizontalAlignment.Center
        ' Set the Buttons
        Me.setButtons()

    End Sub

    Private Sub button_AlignRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_AlignRight.Click

        ' Align the Text Right
        Me.richtext_Detail.SelectionAlignment = HorizontalAlignment.Right
        ' Set the Buttons
        Me.setButtons()

    End Sub

    Private Sub button_Spell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Spell.Click

        Me.spellCheck.CheckControl(Me.richtext_Detail)

    End Sub

    Private Sub button_Comment_Click(sender As System.Object, e As System.EventArgs) Handles button_Comment.Click

        ' Display the Adviser Comments List
        Me.addComment()

    End Sub
    Private Sub addComment()

        ' Load the Adviser Comments List
        Dim adviserComment As New Data.AdviserComment(Data.AdviserComment.KeyCols.AdviserID, g_currentUserAdviserID)

        ' Is Selected text being used
        Dim textSelection As Boolean = False

        ' Create frmListAdviserComment object
        Dim frmAdviserCommentList As frmListAdviserComment
        ' textSelection is True whenever the box holds any text, not only when text is selected.
        ' The list form then receives the whole RTF and the selection range, and its Comments
        ' replace the entire content.
        If Me.richtext_Detail.TextLength > 0 Then
            frmAdviserCommentList = New frmListAdviserComment(adviserComment, Nothing, New Data.AdviserCommentFavourite(Data.AdviserComment.KeyCols.AdviserID, g_currentUserAdviserID), Me.richtext_Detail.Rtf, Me.richtext_Detail.SelectionStart, Me.richtext_Detail.SelectionLength)
            textSelection = True
        Else
            frmAdviserCommentList = New frmListAdviserComment(adviserComment, Nothing, New Data.AdviserCommentFavourite(Data.AdviserComment.KeyCols.AdviserID, g_currentUserAdviserID), Nothing, 0, 0)
        End If

        ' Get the Default Font
        Me.getDefaultFont()

        With frmAdviserCommentList

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' Starting Rich Text
                Cursor.Current = Windows.Forms.Cursors.WaitCursor

                ' Insert Comment
                If Not .Comments Is Nothing Then

                    ' Did we Paste new text
                    If textSelection Then

                        ' Yes - Replace Selected Text with New Text
                        Me.richtext_Detail.Rtf = .Comments
                        ' The inserted text is given the adviser's default font rather than the
                        ' font it arrived with.
                        Me.setSelectionFont(.Comments)


                    Else

                        ' No - Append New Text to end of existing text
                        Me.richtext_Detail.SelectedRtf = .Comments
                        Me.setSelectionFont(.Comments)

                    End If

                ElseIf adviserComment.loadDetail(Data.EditModes.Edit, .ID) Then

                    ' Append New Text to end of existing text
                    Me.richtext_Detail.SelectedRtf = adviserComment.Comment
                    Me.setSelectionFont(adviserComment.Comment)

                End If

                ' Ended Rich Text
                Cursor.Current = Windows.Forms.Cursors.Default

            End If

            ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
            .Dispose()

        End With

    End Sub


    Private Function rtfToText(ByVal input As String) As String
        ' Create a temporary RichTextbox 
        Dim output As String = String.Empty
        ' Load the RTF code into the RichTextbox 
        Using textBox As New System.Windows.Forms.RichTextBox()
            ' Loading the RTF into a throwaway box strips the formatting codes, so the result can
            ' be searched for in richtext_Detail.Text.
            textBox.Rtf = input
            ' Retrieve Text from the RichTextbox 
            output = textBox.Text
        End Using
        Return output
    End Function

    ' *****************************************************
    ' Font Code
    ' *****************************************************
    Private Sub setSelectionFont(myString As String)
        Dim s As String = ""
        s = rtfToText(myString)
        ' The inserted comment is found by its plain text. setDefaultFont's _fontName, _fontSize
        ' and _fontStyle must already be loaded; addComment calls getDefaultFont before showing
        ' the list for this reason.
        Dim startIndex As Integer = Me.richtext_Detail.Text.IndexOf(s)
        ' Only the first occurrence of the plain text is matched, so an identical earlier passage
        ' gets the font instead of the newly inserted comment.
        Me.richtext_Detail.Select(startIndex, Len(s))
        Me.richtext_Detail.SelectionFont = New System.Drawing.Font(_fontName, _fontSize, _fontStyle)
    End Sub

    Private Sub ctlDetailText_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter

        ' Ensure that the Control is Enabled
        Me.richtext_Detail.Enabled = Me.Enabled
        Me.setUndoRedo()

    End Sub

#Region "Font Code"
    ''' <summary>
    ''' The style is changed one character at a time so each character keeps its own font name and
    ''' size. For example, 5 characters from index 10 loop over 10 to 14. With no selection toIdx is
    ''' fromIdx - 1, the loop does not run and nothing changes.
    ''' </summary>
    Private Sub AddFontStyle(ByVal style As Drawing.FontStyle)

        Dim fromIdx As Integer
        Dim selLength As Integer
        Dim toIdx As Integer
        Dim fnt As Drawing.Font
        Dim fis As Drawing.FontStyle
        Dim i As Integer

        ' *****************************************************
        ' This method adds the Specified FontStyle
        ' *****************************************************

        ' Get the start index and length of text selected 
        fromIdx = Me.richtext_Detail.SelectionStart
        selLength = Me.richtext_Detail.SelectionLength

        ' Calculate zero-based index of last selected character                             
        toIdx = fromIdx + selLength - 1

        ' Change Font Style of each character from first                 
        ' index to last index of selected text                             
        For i = fromIdx To toIdx

            Me.richtext_Detail.Select(i, 1) 'select one character at a time         
            fnt = Me.richtext_Detail.SelectionFont '..get the current font         
            fis = fnt.Style  '..get the current font style                           
            ' Or only adds the bit, so styles already present are kept.
            fis = fis Or style '..adding FontStyle 
            Me.richtext_Detail.SelectionFont = New Drawing.Font(fnt, fis) '..assign the new style         

        Next

        ' select text again as it got deselected while changing fonts 
        Me.richtext_Detail.Select(fromIdx, selLength)

    End Sub

    Private Sub RemoveFontStyle(ByVal style As Drawing.FontStyle)

        Dim fromIdx As Integer
        Dim selLength As Integer
        Dim toIdx As Integer
        Dim fnt As Drawing.Font
        Dim fis As Drawing.FontStyle
        Dim i As Integer

        ' *****************************************************
        ' This method removes the Specified FontStyle
        ' *****************************************************

        ' Get the start index and length of text selected 
        fromIdx = Me.richtext_Detail.SelectionStart
        selLength = Me.richtext_Detail.SelectionLength

        ' Calculate zero-based index of last selected character                             
        toIdx = fromIdx + selLength - 1

        ' Change Font Style of each character from first                 
        ' index to last index of selected text                             
        For i = fromIdx To toIdx

            Me.richtext_Detail.Select(i, 1)     'select one character at a time         
            fnt = Me.richtext_Detail.SelectionFont   '..get the current font         
            fis = fnt.Style                    '..get the current font style         
            ' And Not clears only the given bit. For example, Bold Or Italic (3) without Bold (1)
            ' leaves Italic (2).
            fis = fis And Not style        '..removing FontStyle 
            Me.richtext_Detail.SelectionFont = New Drawing.Font(fnt, fis)  '..assign the new style         

        Next

        ' select text again as it got deselected while changing fonts 
        Me.richtext_Detail.Select(fromIdx, selLength)

    End Sub
#End Region

    Private Sub richtext_Detail_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles richtext_Detail.TextChanged

        ' Pass the Event on
        RaiseEvent TextChanged(Me, e)

        ' Set the Buttons
        Me.setUndoRedo()

    End Sub

    Private Sub button_Undo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Undo.Click

        ' Undo last Action
        Me.richtext_Detail.Undo()
        ' Reset Undo/Redo
        Me.setUndoRedo()

    End Sub

    Private Sub button_Redo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Redo.Click

        ' Redo last Action
        Me.richtext_Detail.Redo()
        ' Reset Undo/Redo
        Me.setUndoRedo()

    End Sub

    ''' <summary>
    ''' Called after text changes, undo, redo and on Enter so the buttons follow what the box can
    ''' undo or redo.
    ''' </summary>
    Private Sub setUndoRedo()
        Me.button_Redo.Enabled = Me.richtext_Detail.CanRedo
        Me.button_Undo.Enabled = Me.richtext_Detail.CanUndo
    End Sub

    Private Sub button_Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Cut.Click
        Me.richtext_Detail.Cut()
    End Sub

    Private Sub button_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Copy.Click
        Me.richtext_Detail.Copy()
    End Sub

    Private Sub button_Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Paste.Click
        Me.richtext_Detail.Paste()
    End Sub

    Private Sub context_Cut_Click(sender As System.Object, e As System.EventArgs) Handles context_Cut.Click
        Me.richtext_Detail.Cut()
    End Sub

    Private Sub context_Copy_Click(sender As System.Object, e As System.EventArgs) Handles context_Copy.Click
        Me.richtext_Detail.Copy()
    End Sub

    Private Sub context_Paste_Click(sender As System.Object, e As System.EventArgs) Handles context_Paste.Click
        Me.richtext_Detail.Paste()
    End Sub

    Private Sub context_SelectAll_Click(sender As System.Object, e As System.EventArgs) Handles context_SelectAll.Click
        Me.richtext_Detail.SelectAll()
    End Sub

End Class
