<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlDetailText
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlDetailText))
        Me.imgDetail = New System.Windows.Forms.ImageList(Me.components)
        Me.dlgFont = New System.Windows.Forms.FontDialog()
        Me.richtext_Detail = New System.Windows.Forms.RichTextBox()
        Me.spellCheck = New C1.Win.C1Spell.C1Spell()
        Me.bar_Action = New DevComponents.DotNetBar.Bar()
        Me.button_Font = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Bold = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Italic = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Underline = New DevComponents.DotNetBar.ButtonItem()
        Me.button_AlignLeft = New DevComponents.DotNetBar.ButtonItem()
        Me.Button_AlignCenter = New DevComponents.DotNetBar.ButtonItem()
        Me.button_AlignRight = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Undo = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Redo = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Cut = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Copy = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Paste = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Spell = New DevComponents.DotNetBar.ButtonItem()
        Me.button_Comment = New DevComponents.DotNetBar.ButtonItem()
        Me.context_RichText = New DevComponents.DotNetBar.ContextMenuBar()
        Me.buttons_RichText = New DevComponents.DotNetBar.ButtonItem()
        Me.context_Cut = New DevComponents.DotNetBar.ButtonItem()
        Me.context_Copy = New DevComponents.DotNetBar.ButtonItem()
        Me.context_Paste = New DevComponents.DotNetBar.ButtonItem()
        Me.context_SelectAll = New DevComponents.DotNetBar.ButtonItem()
        CType(Me.bar_Action, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.context_RichText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgDetail
        '
        Me.imgDetail.ImageStream = CType(resources.GetObject("imgDetail.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgDetail.TransparentColor = System.Drawing.Color.Transparent
        Me.imgDetail.Images.SetKeyName(0, "")
        Me.imgDetail.Images.SetKeyName(1, "")
        Me.imgDetail.Images.SetKeyName(2, "")
        Me.imgDetail.Images.SetKeyName(3, "")
        Me.imgDetail.Images.SetKeyName(4, "")
        Me.imgDetail.Images.SetKeyName(5, "")
        Me.imgDetail.Images.SetKeyName(6, "")
        Me.imgDetail.Images.SetKeyName(7, "")
        Me.imgDetail.Images.SetKeyName(8, "")
        '
        'richtext_Detail
        '
        Me.context_RichText.SetContextMenuEx(Me.richtext_Detail, Me.buttons_RichText)
        Me.richtext_Detail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.richtext_Detail.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.richtext_Detail.HideSelection = False
        Me.richtext_Detail.Location = New System.Drawing.Point(0, 25)
        Me.richtext_Detail.Name = "richtext_Detail"
        Me.richtext_Detail.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.richtext_Detail.Size = New System.Drawing.Size(405, 55)
        Me.richtext_Detail.TabIndex = 14
        Me.richtext_Detail.Text = ""
        '
        'spellCheck
        '
        Me.spellCheck.CustomDictFiles = Nothing
        Me.spellCheck.DialogChangedWord = ""
        Me.spellCheck.DialogProp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.spellCheck.DialogProp.Location = New System.Drawing.Point(0, 0)
        Me.spellCheck.DialogProp.Title = ""
        Me.spellCheck.ForceWordToCustomDict = True
        Me.spellCheck.IntegerTag = 0
        Me.spellCheck.MainDictFile = ""
        Me.spellCheck.OptionBtnVisible = True
        Me.spellCheck.Tag = ""
        Me.spellCheck.UnderlineColor = System.Drawing.Color.Red
        '
        'bar_Action
        '
        Me.bar_Action.Dock = System.Windows.Forms.DockStyle.Top
        Me.bar_Action.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.button_Font, Me.button_Bold, Me.button_Italic, Me.button_Underline, Me.button_AlignLeft, Me.Button_AlignCenter, Me.button_AlignRight, Me.button_Undo, Me.button_Redo, Me.button_Cut, Me.button_Copy, Me.button_Paste, Me.button_Spell, Me.button_Comment})
        Me.bar_Action.Location = New System.Drawing.Point(0, 0)
        Me.bar_Action.Name = "bar_Action"
        Me.bar_Action.Size = New System.Drawing.Size(405, 25)
        Me.bar_Action.Stretch = True
        Me.bar_Action.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.bar_Action.TabIndex = 16
        Me.bar_Action.TabStop = False
        Me.bar_Action.Text = "Bar1"
        '
        'button_Font
        '
        Me.button_Font.Icon = CType(resources.GetObject("button_Font.Icon"), System.Drawing.Icon)
        Me.button_Font.ImagePaddingHorizontal = 8
        Me.button_Font.Name = "button_Font"
        Me.button_Font.Text = "Font"
        Me.button_Font.Tooltip = "Select Font"
        '
        'button_Bold
        '
        Me.button_Bold.BeginGroup = True
        Me.button_Bold.Icon = CType(resources.GetObject("button_Bold.Icon"), System.Drawing.Icon)
        Me.button_Bold.ImagePaddingHorizontal = 8
        Me.button_Bold.Name = "button_Bold"
        Me.button_Bold.Text = "Bold"
        Me.button_Bold.Tooltip = "Bold"
        '
        'button_Italic
        '
        Me.button_Italic.Icon = CType(resources.GetObject("button_Italic.Icon"), System.Drawing.Icon)
        Me.button_Italic.ImagePaddingHorizontal = 8
        Me.button_Italic.Name = "button_Italic"
        Me.button_Italic.Text = "Italic"
        Me.button_Italic.Tooltip = "Italics"
        '
        'button_Underline
        '
        Me.button_Underline.Icon = CType(resources.GetObject("button_Underline.Icon"), System.Drawing.Icon)
        Me.button_Underline.ImagePaddingHorizontal = 8
        Me.button_Underline.Name = "button_Underline"
        Me.button_Underline.Text = "Underline"
        Me.button_Underline.Tooltip = "Underline"
        '
        'button_AlignLeft
        '
        Me.button_AlignLeft.BeginGroup = True
        Me.button_AlignLeft.Icon = CType(resources.GetObject("button_AlignLeft.Icon"), System.Drawing.Icon)
        Me.button_AlignLeft.ImagePaddingHorizontal = 8
        Me.button_AlignLeft.Name = "button_AlignLeft"
        Me.button_AlignLeft.Text = "Align Left"
        Me.button_AlignLeft.Tooltip = "Align Left"
        '
        'Button_AlignCenter
        '
        Me.Button_AlignCenter.Icon = CType(resources.GetObject("Button_AlignCenter.Icon"), System.Drawing.Icon)
        Me.Button_AlignCenter.ImagePaddingHorizontal = 8
        Me.Button_AlignCenter.Name = "Button_AlignCenter"
        Me.Button_AlignCenter.Text = "Align Center"
        Me.Button_AlignCenter.Tooltip = "Align Center"
        '
        'button_AlignRight
        '
        Me.button_AlignRight.Icon = CType(resources.GetObject("button_AlignRight.Icon"), System.Drawing.Icon)
        Me.button_AlignRight.ImagePaddingHorizontal = 8
        Me.button_AlignRight.Name = "button_AlignRight"
        Me.button_AlignRight.Text = "Align Right"
        Me.button_AlignRight.Tooltip = "Align Right"
        '
        'button_Undo
        '
        Me.button_Undo.BeginGroup = True
        Me.button_Undo.Icon = CType(resources.GetObject("button_Undo.Icon"), System.Drawing.Icon)
        Me.button_Undo.ImagePaddingHorizontal = 8
        Me.button_Undo.Name = "button_Undo"
        Me.button_Undo.Text = "Undo"
        Me.button_Undo.Tooltip = "Undo last action"
        '
        'button_Redo
        '
        Me.button_Redo.Icon = CType(resources.GetObject("button_Redo.Icon"), System.Drawing.Icon)
        Me.button_Redo.ImagePaddingHorizontal = 8
        Me.button_Redo.Name = "button_Redo"
        Me.button_Redo.Text = "Redo"
        Me.button_Redo.Tooltip = "Redo last action"
        '
        'button_Cut
        '
        Me.button_Cut.BeginGroup = True
        Me.button_Cut.Icon = CType(resources.GetObject("button_Cut.Icon"), System.Drawing.Icon)
        Me.button_Cut.ImagePaddingHorizontal = 8
        Me.button_Cut.Name = "button_Cut"
        Me.button_Cut.Text = "Cut"
        Me.button_Cut.Tooltip = "Cut"
        '
        'button_Copy
        '
        Me.button_Copy.Icon = CType(resources.GetObject("button_Copy.Icon"), System.Drawing.Icon)
        Me.button_Copy.ImagePaddingHorizontal = 8
        Me.button_Copy.Name = "button_Copy"
        Me.button_Copy.Text = "Copy"
        Me.button_Copy.Tooltip = "Copy"
        '
        'button_Paste
        '
        Me.button_Paste.Icon = CType(resources.GetObject("button_Paste.Icon"), System.Drawing.Icon)
        Me.button_Paste.ImagePaddingHorizontal = 8
        Me.button_Paste.Name = "button_Paste"
        Me.button_Paste.Text = "Paste"
        Me.button_Paste.Tooltip = "Paste"
        '
        'button_Spell
        '
        Me.button_Spell.BeginGroup = True
        Me.button_Spell.Icon = CType(resources.GetObject("button_Spell.Icon"), System.Drawing.Icon)
        Me.button_Spell.ImagePaddingHorizontal = 8
        Me.button_Spell.Name = "button_Spell"
        Me.button_Spell.Text = "Spell"
        Me.button_Spell.Tooltip = "Spell Checker"
        '
        'button_Comment
        '
        Me.button_Comment.BeginGroup = True
        Me.button_Comment.ImagePaddingHorizontal = 8
        Me.button_Comment.Name = "button_Comment"
        Me.button_Comment.Text = "Comment"
        Me.button_Comment.Tooltip = "Insert Adviser Comment"
        '
        'context_RichText
        '
        Me.context_RichText.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.buttons_RichText})
        Me.context_RichText.Location = New System.Drawing.Point(309, 25)
        Me.context_RichText.Name = "context_RichText"
        Me.context_RichText.Size = New System.Drawing.Size(75, 25)
        Me.context_RichText.Stretch = True
        Me.context_RichText.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.context_RichText.TabIndex = 17
        Me.context_RichText.TabStop = False
        Me.context_RichText.Text = "ContextMenuBar1"
        '
        'buttons_RichText
        '
        Me.buttons_RichText.AutoExpandOnClick = True
        Me.buttons_RichText.ImagePaddingHorizontal = 8
        Me.buttons_RichText.Name = "buttons_RichText"
        Me.buttons_RichText.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.context_Cut, Me.context_Copy, Me.context_Paste, Me.context_SelectAll})
        Me.buttons_RichText.Text = "buttons_RichText"
        '
        'context_Cut
        '
        Me.context_Cut.BeginGroup = True
        Me.context_Cut.Icon = CType(resources.GetObject("context_Cut.Icon"), System.Drawing.Icon)
        Me.context_Cut.ImagePaddingHorizontal = 8
        Me.context_Cut.Name = "context_Cut"
        Me.context_Cut.Text = "Cut"
        Me.context_Cut.Tooltip = "Cut"
        '
        'context_Copy
        '
        Me.context_Copy.Icon = CType(resources.GetObject("context_Copy.Icon"), System.Drawing.Icon)
        Me.context_Copy.ImagePaddingHorizontal = 8
        Me.context_Copy.Name = "context_Copy"
        Me.context_Copy.Text = "Copy"
        Me.context_Copy.Tooltip = "Copy"
        '
        'context_Paste
        '
        Me.context_Paste.Icon = CType(resources.GetObject("context_Paste.Icon"), System.Drawing.Icon)
        Me.context_Paste.ImagePaddingHorizontal = 8
        Me.context_Paste.Name = "context_Paste"
        Me.context_Paste.Text = "Paste"
        Me.context_Paste.Tooltip = "Paste"
        '
        'context_SelectAll
        '
        Me.context_SelectAll.BeginGroup = True
        Me.context_SelectAll.Icon = CType(resources.GetObject("context_SelectAll.Icon"), System.Drawing.Icon)
        Me.context_SelectAll.ImagePaddingHorizontal = 8
        Me.context_SelectAll.Name = "context_SelectAll"
        Me.context_SelectAll.Text = "Select All"
        Me.context_SelectAll.Tooltip = "Select All"
        '
        'ctlDetailText
        '
        Me.Controls.Add(Me.context_RichText)
        Me.Controls.Add(Me.richtext_Detail)
        Me.Controls.Add(Me.bar_Action)
        Me.Name = "ctlDetailText"
        Me.Size = New System.Drawing.Size(405, 80)
        CType(Me.bar_Action, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.context_RichText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents imgDetail As System.Windows.Forms.ImageList
    Friend WithEvents dlgFont As System.Windows.Forms.FontDialog
    Friend WithEvents richtext_Detail As System.Windows.Forms.RichTextBox
    Friend WithEvents spellCheck As C1.Win.C1Spell.C1Spell
    Friend WithEvents button_Font As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Bold As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Italic As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Underline As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_AlignLeft As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Button_AlignCenter As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_AlignRight As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Spell As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Comment As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bar_Action As DevComponents.DotNetBar.Bar
    Friend WithEvents button_Undo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Cut As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Paste As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Copy As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents context_RichText As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents buttons_RichText As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents context_Cut As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents context_Copy As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents context_Paste As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents context_SelectAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents button_Redo As DevComponents.DotNetBar.ButtonItem
End Class
