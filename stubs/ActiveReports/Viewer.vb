' Stands in for ActiveReports 3 (Data Dynamics, ActiveReports.Viewer3.dll): the preview control, which
' shows the pages of a run report one below the other under a toolbar, and its toolbar classes.
Imports DataDynamics.ActiveReports.Document

Namespace Global.DataDynamics.ActiveReports.Toolbar

    ''' <summary>
    ''' Imitates the preview control with WinForms controls. The Viewer docks a ToolStrip, rebuilt
    ''' from Toolbar.Tools whenever that collection changes, above an auto-scrolling panel whose
    ''' PageCanvas paints each page of Document on a white sheet with 20 pixels between sheets.
    ''' PixelsPerInch is 96 times ReportViewer.Zoom, so zoom 1 gives 96. At zoom zero or below it is
    ''' the panel width less 40 divided by the first page's width (8.5 inches when there are no
    ''' pages), never under 10. Setting Zoom or Document resizes the canvas through LayoutPages.
    ''' Zoom in and zoom out multiply or divide the current scale by 1.25 (96 becomes 120), and
    ''' previous and next scroll to a page clamped to the range; after any click, ToolClick is
    ''' raised with the clicked Tool, and Contents has no built-in action here.
    ''' </summary>
    Public Enum ButtonStyle
        Text = 0
        Image = 1
        ImageAndText = 2
    End Enum

    ''' <summary>A toolbar entry; Id tells the ToolClick handler which one was clicked.</summary>
    Public Class Tool
        Public Property Id As Integer
        Public Property Caption As String = ""
        Public Property ToolTip As String = ""
        Public Property Enabled As Boolean = True
    End Class

    Public Class Button
        Inherits Tool
        Public Property ImageIndex As Integer = -1
        Public Property ButtonStyle As ButtonStyle = ButtonStyle.Image
    End Class

    Public Class Separator
        Inherits Tool
    End Class

    Public Class ToolsCollection
        Inherits System.Collections.ObjectModel.Collection(Of Tool)

        Friend Event Changed As EventHandler

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Tool)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ToolClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tool As Tool

        Public Sub New(ByVal tool As Tool)
            Me.Tool = tool
        End Sub
    End Class

    Public Class Toolbar
        Public ReadOnly Property Tools As New ToolsCollection
        Public ReadOnly Property Images As New ImageList() With {.ColorDepth = ColorDepth.Depth32Bit}
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8.25!)
    End Class

End Namespace

Namespace Global.DataDynamics.ActiveReports.Viewer

    Public Enum DisplayUnits
        Inches = 0
        Centimeters = 1
    End Enum

    Public Enum ViewType
        Normal = 0
        Multipage = 1
        Continuous = 2
    End Enum

    ''' <summary>View settings of the page area. Zoom is a factor of the page's real size; -1 fits the page width.</summary>
    Public Class ReportViewer
        Friend Owner As Viewer
        Private m_zoom As Single = 1

        Public Property CurrentPage As Integer
        Public Property DisplayUnits As DisplayUnits
        Public Property MultiplePageCols As Integer = 1
        Public Property MultiplePageRows As Integer = 1
        Public Property ViewType As ViewType

        Public Property Zoom As Single
            Get
                Return m_zoom
            End Get
            Set(ByVal value As Single)
                m_zoom = value
                If Owner IsNot Nothing Then Owner.LayoutPages()
            End Set
        End Property
    End Class

    Public Class TableOfContents
        Public Property Text As String = ""
        Public Property Width As Integer = 200
    End Class

    Public Class Viewer
        Inherits UserControl

        ' The viewer scrolls its pages; it does not grow to fit them, whatever AutoSize says.
        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Return Size
        End Function

        Friend Enum BuiltIn
            Contents = 1
            Print = 2
            ZoomOut = 3
            ZoomIn = 4
            PreviousPage = 5
            NextPage = 6
        End Enum

        Private m_document As Global.DataDynamics.ActiveReports.Document.Document
        Private ReadOnly m_strip As New ToolStrip() With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly m_scroll As New Panel() With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = SystemColors.AppWorkspace}
        Private ReadOnly m_canvas As New PageCanvas(Me)

        Public ReadOnly Property Toolbar As New Global.DataDynamics.ActiveReports.Toolbar.Toolbar
        Public ReadOnly Property ReportViewer As New ReportViewer
        Public ReadOnly Property TableOfContents As New TableOfContents
        Public Property TabTitleLength As Integer

        Public Event ToolClick(ByVal sender As Object, ByVal e As Global.DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs)

        Public Sub New()
            ReportViewer.Owner = Me
            m_scroll.Controls.Add(m_canvas)
            Controls.Add(m_scroll)
            Controls.Add(m_strip)
            Dim tools As Global.DataDynamics.ActiveReports.Toolbar.ToolsCollection = Toolbar.Tools
            tools.Add(New Global.DataDynamics.ActiveReports.Toolbar.Button() With {.Id = BuiltIn.Contents, .Caption = "Contents", .ButtonStyle = Global.DataDynamics.ActiveReports.Toolbar.ButtonStyle.Text})
            tools.Add(New Global.DataDynamics.ActiveReports.Toolbar.Separator())
            tools.Add(New Global.DataDynamics.ActiveReports.Toolbar.Button() With {.Id = BuiltIn.Print, .Caption = "Print...", .ToolTip = "Print", .ButtonStyle = Global.DataDynamics.ActiveReports.Toolbar.ButtonStyle.Text})
            tools.Add(New Global.DataDynamics.ActiveReports.Toolbar.Separator())
            tools.Add(New Global.DataDynamics.ActiveReports.Toolbar.Button() With {.Id = BuiltIn.ZoomOut, .Caption = "-", .ToolTip = "Zoom out", .ButtonStyle = Global.DataDynamics.ActiveReports.Toolbar.ButtonStyle.Text})
            tools.Add(New Global.DataDynamics.ActiveReports.Toolbar.Button() With {.Id = BuiltIn.ZoomIn, .Caption = "+", .ToolTip = "Zoom in", .ButtonStyle = Global.DataDynamics.ActiveReports.Toolbar.ButtonStyle.Text})
            tools.Add(New Global.DataDynamics.ActiveReports.Toolbar.Separator())
            tools.Add(New Global.DataDynamics.ActiveReports.Toolbar.Button() With {.Id = BuiltIn.PreviousPage, .Caption = "<", .ToolTip = "Previous page", .ButtonStyle = Global.DataDynamics.ActiveReports.Toolbar.ButtonStyle.Text})
            tools.Add(New Global.DataDynamics.ActiveReports.Toolbar.Button() With {.Id = BuiltIn.NextPage, .Caption = ">", .ToolTip = "Next page", .ButtonStyle = Global.DataDynamics.ActiveReports.Toolbar.ButtonStyle.Text})
            AddHandler tools.Changed, AddressOf BuildStrip
            BuildStrip(Nothing, EventArgs.Empty)
            AddHandler m_scroll.Resize, Sub(s, e) If ReportViewer.Zoom < 0 Then LayoutPages()
        End Sub

        ''' <summary>The pages shown.</summary>
        Public Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return m_document
            End Get
            Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Document)
                m_document = value
                ReportViewer.CurrentPage = 0
                LayoutPages()
            End Set
        End Property

        Friend ReadOnly Property Pages As IList(Of Page)
            Get
                If m_document Is Nothing Then Return New List(Of Page)
                Return m_document.Pages
            End Get
        End Property

        ''' <summary>Pixels per inch at the current zoom.</summary>
        Friend Function PixelsPerInch() As Single
            Dim z As Single = ReportViewer.Zoom
            If z <= 0 Then
                Dim w As Single = If(Pages.Count > 0, Pages(0).Width, 8.5!)
                Return Math.Max(10.0!, (m_scroll.ClientSize.Width - 40) / w)
            End If
            Return 96.0! * z
        End Function

        Friend Sub LayoutPages()
            Dim ppi As Single = PixelsPerInch()
            Dim w As Single = 0, h As Single = 20
            For Each p As Page In Pages
                w = Math.Max(w, p.Width * ppi)
                h += p.Height * ppi + 20
            Next
            m_canvas.Size = New Size(CInt(w) + 40, CInt(h))
            m_canvas.Invalidate()
        End Sub

        Private Sub BuildStrip(ByVal sender As Object, ByVal e As EventArgs)
            m_strip.Items.Clear()
            m_strip.Font = Toolbar.Font
            m_strip.ImageList = Toolbar.Images
            For Each t As Global.DataDynamics.ActiveReports.Toolbar.Tool In Toolbar.Tools
                If TypeOf t Is Global.DataDynamics.ActiveReports.Toolbar.Separator Then
                    m_strip.Items.Add(New ToolStripSeparator())
                    Continue For
                End If
                Dim item As New ToolStripButton(t.Caption) With {.ToolTipText = t.ToolTip, .Enabled = t.Enabled, .Tag = t}
                Dim b As Global.DataDynamics.ActiveReports.Toolbar.Button = TryCast(t, Global.DataDynamics.ActiveReports.Toolbar.Button)
                If b IsNot Nothing AndAlso b.ImageIndex >= 0 AndAlso b.ImageIndex < Toolbar.Images.Images.Count Then
                    item.ImageIndex = b.ImageIndex
                    item.DisplayStyle = If(b.ButtonStyle = Global.DataDynamics.ActiveReports.Toolbar.ButtonStyle.ImageAndText, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
                Else
                    item.DisplayStyle = ToolStripItemDisplayStyle.Text
                End If
                AddHandler item.Click, AddressOf StripClick
                m_strip.Items.Add(item)
            Next
        End Sub

        Private Sub StripClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim t As Global.DataDynamics.ActiveReports.Toolbar.Tool = DirectCast(DirectCast(sender, ToolStripItem).Tag, Global.DataDynamics.ActiveReports.Toolbar.Tool)
            Select Case t.Id
                Case BuiltIn.Print
                    If m_document IsNot Nothing Then m_document.Print(True, True)
                Case BuiltIn.ZoomIn
                    ReportViewer.Zoom = PixelsPerInch() / 96.0! * 1.25!
                Case BuiltIn.ZoomOut
                    ReportViewer.Zoom = PixelsPerInch() / 96.0! / 1.25!
                Case BuiltIn.PreviousPage
                    ShowPage(ReportViewer.CurrentPage - 1)
                Case BuiltIn.NextPage
                    ShowPage(ReportViewer.CurrentPage + 1)
            End Select
            RaiseEvent ToolClick(Me, New Global.DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs(t))
        End Sub

        Private Sub ShowPage(ByVal index As Integer)
            If Pages.Count = 0 Then Return
            index = Math.Max(0, Math.Min(Pages.Count - 1, index))
            ReportViewer.CurrentPage = index
            Dim y As Single = 20
            Dim ppi As Single = PixelsPerInch()
            For i As Integer = 0 To index - 1
                y += Pages(i).Height * ppi + 20
            Next
            m_scroll.AutoScrollPosition = New Point(0, CInt(y) - 10)
        End Sub

        ''' <summary>Draws the pages on white sheets, 20 pixels apart.</summary>
        Private Class PageCanvas
            Inherits Control

            Private ReadOnly m_owner As Viewer

            Public Sub New(ByVal owner As Viewer)
                m_owner = owner
                SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
                BackColor = SystemColors.AppWorkspace
            End Sub

            Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
                MyBase.OnPaint(e)
                Dim ppi As Single = m_owner.PixelsPerInch()
                Dim y As Single = 20
                For Each p As Page In m_owner.Pages
                    Dim r As New Rectangle(20, CInt(y), CInt(p.Width * ppi), CInt(p.Height * ppi))
                    If r.IntersectsWith(e.ClipRectangle) Then
                        e.Graphics.FillRectangle(Brushes.White, r)
                        e.Graphics.DrawRectangle(Pens.Black, r)
                        Dim state As Drawing2D.GraphicsState = e.Graphics.Save()
                        e.Graphics.TranslateTransform(r.X, r.Y)
                        e.Graphics.SetClip(New Rectangle(0, 0, r.Width, r.Height))
                        p.Draw(e.Graphics, ppi)
                        e.Graphics.Restore(state)
                    End If
                    y += p.Height * ppi + 20
                Next
            End Sub
        End Class
    End Class

End Namespace
