' Defines the common base for imported export records that appear as checkable rows in a tree
' view. A subclass builds its row by calling createNode from GetTreeNode, which may add a cell
' holding Connect and Disconnect links. A click on one of those links comes back through
' Node_MarkupLinkClick and is sent to the subclass's processActionConnect or
' processActionDisconnect. The node, action cell and status cell are kept in protected fields so
' subclasses can add or update cells later.
Namespace NASImport
    Public MustInherit Class NASEntity
        ''' <summary>
        ''' The cell name and the two href values; Node_MarkupLinkClick matches the clicked link
        ''' against the same href constants used to build the markup in getActionCell.
        ''' </summary>
        Private cActionName As String = "Action"
        Private cActionConnect As String = "Connect"
        Private cActionDisconnect As String = "Disconnect"

        ''' <summary>
        ''' Each of these is replaced whenever createNode or getActionCell runs again, so they
        ''' always refer to the most recently built row.
        ''' </summary>
        Protected m_node As DevComponents.AdvTree.Node
        Protected m_actionCell As DevComponents.AdvTree.Cell
        Protected m_statusCell As DevComponents.AdvTree.Cell

        Public MustOverride Function GetColumnHeaders() As List(Of DevComponents.AdvTree.ColumnHeader)
        Public MustOverride Function GetTreeNode(ByVal Checked As Boolean) As DevComponents.AdvTree.Node
        Public MustOverride Function GetChildren() As List(Of NASEntity)

        Public MustOverride Sub processActionConnect()
        Public MustOverride Sub processActionDisconnect()

        Protected Function GetColumnHeader(ByVal Name As String, ByVal Text As String, ByVal Width As Integer) As DevComponents.AdvTree.ColumnHeader
            Dim ret As New DevComponents.AdvTree.ColumnHeader
            ret.Name = Name
            ret.Text = Text
            ret.Width.Absolute = Width
            Return ret
        End Function

        ''' <summary>
        ''' Builds a 16x16 icon from the source and returns it as a bitmap; the temporary icon is
        ''' disposed once the bitmap has been made.
        ''' </summary>
        Protected Function ConvertIcon16(ByVal Value As System.Drawing.Icon) As System.Drawing.Bitmap
            Using tmpIcon As New Icon(Value, 16, 16)
                Return tmpIcon.ToBitmap
            End Using
        End Function

        ''' <summary>
        ''' GetChildren is called here and its Count is read, so a subclass must have its child list
        ''' loaded (not Nothing) before building its node.
        ''' </summary>
        Protected Sub createNode(ByVal Text As String, ByVal Checked As Boolean, ByVal Icon As Icon, ByVal hasAction As Boolean)
            m_node = New DevComponents.AdvTree.Node
            m_node.Text = Text
            m_node.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.CheckBox
            m_node.CheckBoxVisible = True
            m_node.Checked = Checked
            ' A leaf entity hides the expand arrow; any child shows it, even though child nodes
            ' are not added here.
            If GetChildren.Count = 0 Then
                m_node.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Hidden
            Else
                m_node.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible
            End If
            m_node.Image = ConvertIcon16(Icon)
            ' Tag points back to this entity so tree handlers can recover the record behind a row.
            m_node.Tag = Me
            If hasAction Then
                ' The action cell is added straight after the node text, so it becomes the second
                ' column and must line up with the subclass's second column header.
                m_node.Cells.Add(getActionCell())
                AddHandler m_node.MarkupLinkClick, AddressOf Node_MarkupLinkClick
            End If
        End Sub

        ''' <summary>
        ''' Stores the new cell in m_actionCell as well as returning it; Node_MarkupLinkClick
        ''' compares the click sender with this stored cell.
        ''' </summary>
        Protected Function getActionCell() As DevComponents.AdvTree.Cell
            m_actionCell = New DevComponents.AdvTree.Cell("<a href=""" & cActionConnect & """>Connect</a> <a href=""" & cActionDisconnect & """>Disconnect</a> ")
            m_actionCell.Name = cActionName
            Return m_actionCell
        End Function

        ''' <summary>
        ''' The sender check ignores link clicks raised by any other cell on the node. An href that
        ''' matches neither constant does nothing.
        ''' </summary>
        Private Sub Node_MarkupLinkClick(ByVal sender As Object, ByVal e As DevComponents.AdvTree.MarkupLinkClickEventArgs)
            If sender Is m_actionCell Then
                Select Case e.HRef
                    Case cActionConnect
                        processActionConnect()

                    Case cActionDisconnect
                        processActionDisconnect()

                End Select
            End If
        End Sub

        Public ReadOnly Property Node() As DevComponents.AdvTree.Node
            Get
                Return m_node
            End Get
        End Property

        Public ReadOnly Property ActionCell() As DevComponents.AdvTree.Cell
            Get
                Return m_actionCell
            End Get
        End Property

        Public ReadOnly Property StatusCell() As DevComponents.AdvTree.Cell
            Get
                Return m_statusCell
            End Get
        End Property

    End Class
End Namespace
