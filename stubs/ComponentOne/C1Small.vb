' Stands in for the smaller ComponentOne WinForms libraries the program uses: C1.Win.C1Command (C1Command,
' C1CommandHolder), C1.Win.C1Input (C1Label), C1.Win.C1InputPanel (C1InputPanel with InputImage/InputLabel),
' C1.Win.C1SuperTooltip (C1SuperTooltip), C1.Win.C1Spell (C1Spell) and C1.Data (C1SchemaRef).
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Class C1Command
        Inherits Component
        Public Event Click As EventHandler
        Public Property Name As String
        Public Property Text As String
        Public Property Image As Image
        Public Property Enabled As Boolean = True
        Public Sub Invoke()
            If Enabled Then RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize
        Private _commands As New List(Of C1Command)
        Public Property Owner As Form
        Public ReadOnly Property Commands As List(Of C1Command)
            Get
                Return _commands
            End Get
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace C1.Win.C1Input

    Public Enum VisualStyle
        Custom
        System
        Office2007Blue
        Office2007Silver
        Office2007Black
    End Enum

    ''' A label with its own border colour.
    Public Class C1Label
        Inherits Label
        Implements ISupportInitialize
        Private _borderColor As Color = Color.Empty
        Public Property TextDetached As Boolean
        Public Property VisualStyle As VisualStyle = VisualStyle.System
        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(ByVal value As Color)
                _borderColor = value
                Invalidate()
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If BorderStyle <> Windows.Forms.BorderStyle.None AndAlso Not _borderColor.IsEmpty Then
                ControlPaint.DrawBorder(e.Graphics, ClientRectangle, _borderColor, ButtonBorderStyle.Solid)
            End If
        End Sub
    End Class

End Namespace

Namespace C1.Win.C1InputPanel

    Public Enum BreakType
        None
        Row
        Column
        Group
    End Enum

    ''' One element of an input panel, shown by a control that the panel lays out.
    Public MustInherit Class InputComponent
        Friend _ctl As Control
        Public Property Break As BreakType = BreakType.None
        Public Property Padding As Padding
        Public Property Tag As Object
        Friend MustOverride Function GetControl() As Control
    End Class

    Public Class InputImage
        Inherits InputComponent
        Public Property Image As Image
        Friend Overrides Function GetControl() As Control
            If _ctl Is Nothing Then _ctl = New PictureBox() With {.SizeMode = PictureBoxSizeMode.AutoSize, .BackColor = Color.Transparent}
            CType(_ctl, PictureBox).Image = Image
            _ctl.Margin = Padding
            Return _ctl
        End Function
    End Class

    Public Class InputLabel
        Inherits InputComponent
        Public Event Click As EventHandler
        Public Event MouseEnter As EventHandler
        Public Event MouseLeave As EventHandler
        Private _text As String = ""
        Private _font As Font
        Private _fore As Color = Color.Empty
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = If(value, "")
                If _ctl IsNot Nothing Then _ctl.Text = _text
            End Set
        End Property
        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(ByVal value As Font)
                _font = value
                If _ctl IsNot Nothing AndAlso value IsNot Nothing Then _ctl.Font = value
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return _fore
            End Get
            Set(ByVal value As Color)
                _fore = value
                If _ctl IsNot Nothing AndAlso Not value.IsEmpty Then _ctl.ForeColor = value
            End Set
        End Property
        Friend Overrides Function GetControl() As Control
            If _ctl Is Nothing Then
                _ctl = New Label() With {.AutoSize = True, .BackColor = Color.Transparent}
                AddHandler _ctl.Click, Sub(s, e) RaiseEvent Click(Me, e)
                AddHandler _ctl.MouseEnter, Sub(s, e) RaiseEvent MouseEnter(Me, e)
                AddHandler _ctl.MouseLeave, Sub(s, e) RaiseEvent MouseLeave(Me, e)
            End If
            _ctl.Text = _text
            If _font IsNot Nothing Then _ctl.Font = _font
            If Not _fore.IsEmpty Then _ctl.ForeColor = _fore
            _ctl.Margin = Padding
            Return _ctl
        End Function
    End Class

    Public Class InputComponentCollection
        Inherits System.Collections.ObjectModel.Collection(Of InputComponent)
        Private _panel As C1InputPanel
        Friend Sub New(ByVal panel As C1InputPanel)
            _panel = panel
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As InputComponent)
            MyBase.InsertItem(index, item)
            _panel.Relayout()
        End Sub
        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            _panel.Relayout()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _panel.Relayout()
        End Sub
    End Class

    ''' A scrolling panel laying its items out left to right; an item whose Break is Row ends its row.
    Public Class C1InputPanel
        Inherits Panel
        Implements ISupportInitialize
        Private _items As InputComponentCollection
        Public Property BorderColor As Color
        Public Property ErrorFrameColor As Color
        Public Sub New()
            _items = New InputComponentCollection(Me)
            AutoScroll = True
        End Sub
        Public ReadOnly Property Items As InputComponentCollection
            Get
                Return _items
            End Get
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Friend Sub Relayout()
            SuspendLayout()
            Controls.Clear()
            Dim x As Integer = 4, y As Integer = 4 + AutoScrollPosition.Y, rowH As Integer = 0
            For Each it As InputComponent In _items
                Dim c As Control = it.GetControl()
                Controls.Add(c)
                Dim sz As Size = c.GetPreferredSize(Size.Empty)
                c.Size = sz
                c.Location = New Point(x + c.Margin.Left, y + c.Margin.Top)
                x += c.Margin.Horizontal + sz.Width + 4
                rowH = Math.Max(rowH, sz.Height + c.Margin.Vertical)
                ' In this stub any Break other than None ends the current row, so Column and Group
                ' act exactly like Row, whereas the ComponentOne panel treats them as distinct
                ' kinds of break.
                If it.Break <> BreakType.None Then
                    x = 4 : y += rowH + 2 : rowH = 0
                End If
            Next
            ResumeLayout()
        End Sub
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not BorderColor.IsEmpty Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, BorderColor, ButtonBorderStyle.Solid)
        End Sub
    End Class

End Namespace

Namespace C1.Win.C1SuperTooltip

    ''' Tooltips for controls, shown through a WinForms ToolTip.
    Public Class C1SuperTooltip
        Inherits Component
        Private _tip As ToolTip
        Public Property Font As Font
        Public Property Opacity As Double = 1.0R
        Public Sub New()
            _tip = New ToolTip()
        End Sub
        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub
        ''' <summary>
        ''' The text goes to a plain WinForms ToolTip, so the Font and Opacity properties are stored
        ''' but never applied, and HTML-style content, which C1SuperTooltip renders, would show here
        ''' as literal text.
        ''' </summary>
        Public Sub SetToolTip(ByVal control As Control, ByVal text As String)
            _tip.SetToolTip(control, text)
        End Sub
        Public Function GetToolTip(ByVal control As Control) As String
            Return _tip.GetToolTip(control)
        End Function
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then _tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

Namespace C1.Win.C1Spell

    Public Class SpellDialogProperties
        Public Property Font As Font
        Public Property Location As Point
        Public Property Title As String = ""
    End Class

    ''' Checks the words of a text control against word-list dictionaries (one word a line): the main
    ''' dictionary file, else the system word list, plus the custom dictionary files.
    Public Class C1Spell
        Inherits Component
        Private _dialog As New SpellDialogProperties
        Private _words As HashSet(Of String)
        Private _ignored As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Public Property CustomDictFiles As String()
        Public Property DialogChangedWord As String
        Public Property ForceWordToCustomDict As Boolean
        Public Property IntegerTag As Integer
        Public Property MainDictFile As String = ""
        Public Property OptionBtnVisible As Boolean
        Public Property Tag As Object
        Public Property UnderlineColor As Color = Color.Red

        Public ReadOnly Property DialogProp As SpellDialogProperties
            Get
                Return _dialog
            End Get
        End Property

        ''' <summary>
        ''' This stub reads MainDictFile as plain text, one word a line, and falls back to the
        ''' system word list when that file is missing; C1Spell's own main dictionaries are packed
        ''' dictionary files, which this stub does not decode.
        ''' </summary>
        Private Function LoadWords() As HashSet(Of String)
            Dim words As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim files As New List(Of String)
            If Not String.IsNullOrEmpty(MainDictFile) AndAlso IO.File.Exists(MainDictFile) Then
                files.Add(MainDictFile)
            ElseIf IO.File.Exists("/usr/share/dict/words") Then
                files.Add("/usr/share/dict/words")
            End If
            If CustomDictFiles IsNot Nothing Then files.AddRange(CustomDictFiles.Where(Function(f) Not String.IsNullOrEmpty(f) AndAlso IO.File.Exists(f)))
            For Each f As String In files
                For Each line As String In IO.File.ReadAllLines(f)
                    If line.Trim() <> "" Then words.Add(line.Trim())
                Next
            Next
            Return words
        End Function

        ''' Walks the control's misspelt words, selecting each and offering to change, ignore or add it.
        ''' Returns the number of words found misspelt, or -1 when no dictionary is available.
        Public Function CheckControl(ByVal ctl As Control) As Integer
            If _words Is Nothing Then _words = LoadWords()
            If _words.Count = 0 Then
                MessageBox.Show("No spelling dictionary is available.", If(_dialog.Title <> "", _dialog.Title, "Spelling"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return -1
            End If
            Dim tb As TextBoxBase = TryCast(ctl, TextBoxBase)
            Dim count As Integer = 0
            Dim pos As Integer = 0
            Dim rx As New System.Text.RegularExpressions.Regex("[A-Za-z][A-Za-z']*")
            Do
                Dim m As System.Text.RegularExpressions.Match = rx.Match(ctl.Text, pos)
                If Not m.Success Then Exit Do
                Dim word As String = m.Value.Trim("'"c)
                pos = m.Index + m.Length
                If word.Length < 2 OrElse _words.Contains(word) OrElse _ignored.Contains(word) Then Continue Do
                count += 1
                If tb IsNot Nothing Then tb.Select(m.Index, m.Length) : tb.ScrollToCaret()
                Dim replacement As String = Nothing
                Select Case AskWord(word, replacement)
                    Case DialogResult.Cancel
                        Exit Do
                    Case DialogResult.Ignore
                        _ignored.Add(word)
                    Case DialogResult.Yes
                        _words.Add(word)
                        If ForceWordToCustomDict AndAlso CustomDictFiles IsNot Nothing AndAlso CustomDictFiles.Length > 0 AndAlso Not String.IsNullOrEmpty(CustomDictFiles(0)) Then
                            IO.File.AppendAllText(CustomDictFiles(0), word & Environment.NewLine)
                        End If
                    Case DialogResult.OK
                        DialogChangedWord = replacement
                        If tb IsNot Nothing Then
                            tb.Select(m.Index, m.Length)
                            tb.SelectedText = replacement
                        Else
                            ctl.Text = ctl.Text.Substring(0, m.Index) & replacement & ctl.Text.Substring(m.Index + m.Length)
                        End If
                        pos = m.Index + replacement.Length
                End Select
            Loop
            If count = 0 Then MessageBox.Show("The spelling check is complete.", If(_dialog.Title <> "", _dialog.Title, "Spelling"))
            Return count
        End Function

        ''' <summary>
        ''' This stub's dialog is a bare form with only Change, Ignore, Add and Cancel and no list
        ''' of suggestions, unlike C1Spell's spelling dialog. DialogProp.Location and
        ''' OptionBtnVisible are never read.
        ''' </summary>
        Private Function AskWord(ByVal word As String, ByRef replacement As String) As DialogResult
            Using f As New Form() With {.Text = If(_dialog.Title <> "", _dialog.Title, "Spelling"), .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False, .ClientSize = New Size(330, 110), .StartPosition = FormStartPosition.CenterParent}
                If _dialog.Font IsNot Nothing Then f.Font = _dialog.Font
                Dim lbl As New Label() With {.Text = "Not in dictionary: " & word, .Location = New Point(10, 10), .AutoSize = True}
                Dim txt As New TextBox() With {.Text = word, .Location = New Point(10, 35), .Width = 310}
                Dim bChange As New Button() With {.Text = "Change", .Location = New Point(10, 70), .DialogResult = DialogResult.OK}
                Dim bIgnore As New Button() With {.Text = "Ignore", .Location = New Point(90, 70), .DialogResult = DialogResult.Ignore}
                Dim bAdd As New Button() With {.Text = "Add", .Location = New Point(170, 70), .DialogResult = DialogResult.Yes}
                Dim bCancel As New Button() With {.Text = "Cancel", .Location = New Point(250, 70), .DialogResult = DialogResult.Cancel}
                f.Controls.AddRange(New Control() {lbl, txt, bChange, bIgnore, bAdd, bCancel})
                f.AcceptButton = bChange : f.CancelButton = bCancel
                Dim res As DialogResult = f.ShowDialog()
                replacement = txt.Text
                Return res
            End Using
        End Function
    End Class

End Namespace

Namespace C1.Data

    ''' A reference to a data schema definition, kept as text.
    Public Class C1SchemaRef
        Inherits Component
        Public Property SchemaDef As String = ""
    End Class

End Namespace
