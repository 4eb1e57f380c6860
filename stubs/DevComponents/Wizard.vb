' Stands in for DevComponents DotNetBar (DevComponents.DotNetBar2.dll): the Wizard and its pages.
' A header shows the page title and description, the footer holds Back, Next, Finish and Cancel.
Namespace DevComponents.DotNetBar

    Public Class WizardPageChangeEventArgs
        Inherits EventArgs

        Public Sub New(ByVal oldPage As WizardPage, ByVal newPage As WizardPage)
            Me.OldPage = oldPage
            Me.NewPage = newPage
        End Sub

        Public ReadOnly Property OldPage As WizardPage
        Public ReadOnly Property NewPage As WizardPage
    End Class

    ''' <summary>One step of a wizard.</summary>
    Public Class WizardPage
        Inherits Panel

        Private m_backEnabled As eWizardButtonState
        Private m_nextEnabled As eWizardButtonState
        Private m_finishEnabled As eWizardButtonState
        Private m_nextVisible As eWizardButtonState
        Private m_title As String = ""

        Public Event NextButtonClick As CancelEventHandler
        Public Event BackButtonClick As CancelEventHandler
        Public Event FinishButtonClick As CancelEventHandler

        ''' <summary>
        ''' These styles and AntiAlias are stored but never used in this stub, so a page is drawn as
        ''' a plain Panel, unlike DotNetBar, which paints the page from them.
        ''' </summary>
        Public ReadOnly Property Style As New ElementStyle
        Public ReadOnly Property StyleMouseDown As New ElementStyle
        Public ReadOnly Property StyleMouseOver As New ElementStyle
        Public Property AntiAlias As Boolean
        Public Property PageDescription As String = ""

        Public Property PageTitle As String
            Get
                Return m_title
            End Get
            Set(ByVal value As String)
                m_title = If(value, "")
                Changed()
            End Set
        End Property

        Public Property BackButtonEnabled As eWizardButtonState
            Get
                Return m_backEnabled
            End Get
            Set(ByVal value As eWizardButtonState)
                m_backEnabled = value
                Changed()
            End Set
        End Property

        Public Property NextButtonEnabled As eWizardButtonState
            Get
                Return m_nextEnabled
            End Get
            Set(ByVal value As eWizardButtonState)
                m_nextEnabled = value
                Changed()
            End Set
        End Property

        Public Property FinishButtonEnabled As eWizardButtonState
            Get
                Return m_finishEnabled
            End Get
            Set(ByVal value As eWizardButtonState)
                m_finishEnabled = value
                Changed()
            End Set
        End Property

        Public Property NextButtonVisible As eWizardButtonState
            Get
                Return m_nextVisible
            End Get
            Set(ByVal value As eWizardButtonState)
                m_nextVisible = value
                Changed()
            End Set
        End Property

        Private Sub Changed()
            Dim w As Wizard = TryCast(Parent, Wizard)
            If w IsNot Nothing Then w.UpdateChrome()
        End Sub

        Friend Sub RaiseNext(ByVal e As CancelEventArgs)
            RaiseEvent NextButtonClick(Me, e)
        End Sub

        Friend Sub RaiseBack(ByVal e As CancelEventArgs)
            RaiseEvent BackButtonClick(Me, e)
        End Sub

        Friend Sub RaiseFinish(ByVal e As CancelEventArgs)
            RaiseEvent FinishButtonClick(Me, e)
        End Sub
    End Class

    ''' <summary>The pages of a wizard, in the order they are stepped through.</summary>
    Public Class WizardPageCollection
        Implements IEnumerable

        Private ReadOnly m_owner As Wizard
        Private ReadOnly m_pages As New List(Of WizardPage)

        Friend Sub New(ByVal owner As Wizard)
            m_owner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As WizardPage
            Get
                Return m_pages(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_pages.Count
            End Get
        End Property

        Public Function Add(ByVal page As WizardPage) As Integer
            Insert(m_pages.Count, page)
            Return m_pages.Count - 1
        End Function

        Public Sub AddRange(ByVal pages As WizardPage())
            For Each p As WizardPage In pages
                Add(p)
            Next
        End Sub

        Public Sub Insert(ByVal index As Integer, ByVal page As WizardPage)
            m_pages.Remove(page)
            m_pages.Insert(Math.Min(index, m_pages.Count), page)
            m_owner.PageAdded(page)
        End Sub

        Public Sub Remove(ByVal page As WizardPage)
            If m_pages.Remove(page) Then m_owner.PageRemoved(page)
        End Sub

        Public Function Contains(ByVal page As WizardPage) As Boolean
            Return m_pages.Contains(page)
        End Function

        Public Function IndexOf(ByVal page As WizardPage) As Integer
            Return m_pages.IndexOf(page)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_pages.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>Steps through its pages with Back and Next; Finish and Cancel are left to the handlers.</summary>
    Public Class Wizard
        Inherits Panel

        Private ReadOnly m_pages As WizardPageCollection
        Private ReadOnly m_header As New Panel()
        Private ReadOnly m_title As New Label()
        Private ReadOnly m_description As New Label()
        Private ReadOnly m_image As New PictureBox()
        Private ReadOnly m_footer As New Panel()
        Private ReadOnly m_back As New Button()
        Private ReadOnly m_next As New Button()
        Private ReadOnly m_finish As New Button()
        Private ReadOnly m_cancel As New Button()
        ''' <summary>
        ''' The Help button gets no Click handler, and the Wizard has no Help event. Clicking it
        ''' when HelpButtonVisible is True does nothing, unlike DotNetBar, which raises an event for
        ''' it.
        ''' </summary>
        Private ReadOnly m_help As New Button()
        Private m_selected As WizardPage
        Private m_finishAlwaysVisible As Boolean

        Public Event NextButtonClick As CancelEventHandler
        Public Event BackButtonClick As CancelEventHandler
        Public Event FinishButtonClick As CancelEventHandler
        Public Event CancelButtonClick As CancelEventHandler
        Public Event WizardPageChanged As EventHandler(Of WizardPageChangeEventArgs)

        Public Sub New()
            m_pages = New WizardPageCollection(Me)
            m_header.Dock = DockStyle.Top
            m_header.Height = 60
            m_header.BackColor = SystemColors.Window
            m_image.Dock = DockStyle.Right
            m_image.SizeMode = PictureBoxSizeMode.CenterImage
            m_image.Width = 60
            m_title.Font = New Font(Control.DefaultFont, FontStyle.Bold)
            m_title.SetBounds(10, 8, 500, 18)
            m_description.SetBounds(20, 30, 500, 26)
            m_header.Controls.AddRange(New Control() {m_title, m_description, m_image})

            m_footer.Dock = DockStyle.Bottom
            m_footer.Height = 46
            m_help.Text = "Help"
            m_help.Visible = False
            m_back.Text = "< Back"
            m_next.Text = "Next >"
            m_finish.Text = "Finish"
            m_cancel.Text = "Cancel"
            For Each b As Button In New Button() {m_cancel, m_finish, m_next, m_back}
                b.Anchor = AnchorStyles.Right Or AnchorStyles.Bottom
                b.Size = New Size(75, 23)
                m_footer.Controls.Add(b)
            Next
            m_footer.Controls.Add(m_help)
            AddHandler m_footer.Resize, AddressOf LayoutButtons
            AddHandler m_back.Click, Sub(s, e) NavigateBack()
            AddHandler m_next.Click, Sub(s, e) NavigateNext()
            AddHandler m_finish.Click, Sub(s, e) OnFinish()
            AddHandler m_cancel.Click, Sub(s, e) RaiseEvent CancelButtonClick(Me, New CancelEventArgs())
            Controls.Add(m_header)
            Controls.Add(m_footer)
            LayoutButtons(Nothing, EventArgs.Empty)
        End Sub

        Private Sub LayoutButtons(ByVal sender As Object, ByVal e As EventArgs)
            Dim x As Integer = m_footer.ClientSize.Width - 8
            Dim y As Integer = (m_footer.ClientSize.Height - 23) \ 2
            For Each b As Button In New Button() {m_cancel, m_finish, m_next, m_back}
                x -= b.Width
                b.Location = New Point(x, y)
                x -= 6
            Next
            m_help.Location = New Point(8, y)
        End Sub

        Public ReadOnly Property WizardPages As WizardPageCollection
            Get
                Return m_pages
            End Get
        End Property

        ''' <summary>
        ''' FooterStyle, HeaderStyle, FinishButtonTabIndex, HeaderCaptionFont and HeaderImageSize
        ''' are only stored. The header font, the image width and the button order stay as the
        ''' constructor set them, unlike DotNetBar, which applies these settings.
        ''' </summary>
        Public ReadOnly Property FooterStyle As New ElementStyle
        Public ReadOnly Property HeaderStyle As New ElementStyle
        Public Property FinishButtonTabIndex As Integer
        Public Property HeaderCaptionFont As Font
        Public Property LicenseKey As String = ""
        Public Property HeaderImageSize As Size

        Public Property HeaderImage As Image
            Get
                Return m_image.Image
            End Get
            Set(ByVal value As Image)
                m_image.Image = value
            End Set
        End Property

        Public Property HelpButtonVisible As Boolean
            Get
                Return m_help.Visible
            End Get
            Set(ByVal value As Boolean)
                m_help.Visible = value
            End Set
        End Property

        Public Property FinishButtonAlwaysVisible As Boolean
            Get
                Return m_finishAlwaysVisible
            End Get
            Set(ByVal value As Boolean)
                m_finishAlwaysVisible = value
                UpdateChrome()
            End Set
        End Property

        Public Property SelectedPage As WizardPage
            Get
                Return m_selected
            End Get
            Set(ByVal value As WizardPage)
                If value Is m_selected Then Return
                Dim old As WizardPage = m_selected
                m_selected = value
                For Each p As WizardPage In m_pages
                    p.Visible = p Is value
                Next
                UpdateChrome()
                RaiseEvent WizardPageChanged(Me, New WizardPageChangeEventArgs(old, value))
            End Set
        End Property

        Public ReadOnly Property SelectedPageIndex As Integer
            Get
                Return m_pages.IndexOf(m_selected)
            End Get
        End Property

        ''' <summary>Raises the Back events of the page and the wizard, then goes to the page before unless cancelled.</summary>
        Public Sub NavigateBack()
            If m_selected Is Nothing Then Return
            Dim e As New CancelEventArgs()
            m_selected.RaiseBack(e)
            If Not e.Cancel Then RaiseEvent BackButtonClick(Me, e)
            If e.Cancel Then Return
            Dim i As Integer = m_pages.IndexOf(m_selected)
            If i > 0 Then SelectedPage = m_pages(i - 1)
        End Sub

        ''' <summary>Raises the Next events of the page and the wizard, then goes to the page after unless cancelled.</summary>
        Public Sub NavigateNext()
            If m_selected Is Nothing Then Return
            Dim current As WizardPage = m_selected
            Dim e As New CancelEventArgs()
            current.RaiseNext(e)
            If Not e.Cancel Then RaiseEvent NextButtonClick(Me, e)
            If e.Cancel OrElse m_selected IsNot current Then Return
            Dim i As Integer = m_pages.IndexOf(current)
            If i < m_pages.Count - 1 Then SelectedPage = m_pages(i + 1)
        End Sub

        Private Sub OnFinish()
            If m_selected Is Nothing Then Return
            Dim e As New CancelEventArgs()
            m_selected.RaiseFinish(e)
            If Not e.Cancel Then RaiseEvent FinishButtonClick(Me, e)
        End Sub

        Private Shared Function IsOn(ByVal state As eWizardButtonState, ByVal auto As Boolean) As Boolean
            Return If(state = eWizardButtonState.Auto, auto, state = eWizardButtonState.True)
        End Function

        ''' <summary>Shows the selected page's title and sets the buttons for its place in the order.</summary>
        Friend Sub UpdateChrome()
            Dim i As Integer = m_pages.IndexOf(m_selected)
            Dim last As Boolean = i = m_pages.Count - 1
            If m_selected Is Nothing Then
                m_title.Text = ""
                m_description.Text = ""
                Return
            End If
            m_title.Text = m_selected.PageTitle
            m_description.Text = m_selected.PageDescription
            m_back.Enabled = IsOn(m_selected.BackButtonEnabled, i > 0)
            m_next.Enabled = IsOn(m_selected.NextButtonEnabled, Not last)
            m_next.Visible = IsOn(m_selected.NextButtonVisible, True)
            m_finish.Enabled = IsOn(m_selected.FinishButtonEnabled, last OrElse m_finishAlwaysVisible)
        End Sub

        Friend Sub PageAdded(ByVal page As WizardPage)
            If page.Parent IsNot Me Then Controls.Add(page)
            page.Visible = False
            If m_selected Is Nothing Then
                SelectedPage = page
            Else
                page.Visible = page Is m_selected
                UpdateChrome()
            End If
        End Sub

        Friend Sub PageRemoved(ByVal page As WizardPage)
            Controls.Remove(page)
            If page Is m_selected Then
                m_selected = Nothing
                If m_pages.Count > 0 Then SelectedPage = m_pages(0) Else UpdateChrome()
            Else
                UpdateChrome()
            End If
        End Sub
    End Class

End Namespace
