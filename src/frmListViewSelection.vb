''' <summary>
''' A list view dialog that either returns a single selection or just displays items. The title
''' comes from the designer text, where a "{0}" placeholder is filled in or removed. m_bSelectMode
''' decides whether the title is used as a template and whether double-clicking accepts a choice.
''' </summary>
Public Class frmListViewSelection

    Protected m_bSelectMode As Boolean = True

    Sub New()
        MyBase.New()
        Me.InitializeComponent()
        Me.Text = Text.Replace("{0}", "")
    End Sub

    Sub New(ByVal strTitle As String, Optional ByVal bSelectMode As Boolean = True)
        MyBase.New()
        Me.InitializeComponent()
        Me.m_bSelectMode = bSelectMode
        If strTitle IsNot Nothing Then
            ' In select mode the given title replaces "{0}" in the designer text. Otherwise it
            ' replaces the whole caption. A Nothing title leaves the caption as designed.
            If bSelectMode Then
                Me.Text = Text.Replace("{0}", strTitle)
            Else
                Me.Text = strTitle
            End If
        End If
    End Sub

    Private Sub lstExplorer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstExplorer.DoubleClick
        If Me.m_bSelectMode Then
            ' Double-clicking accepts only in select mode and only when exactly one item is
            ' selected.
            If Me.lstExplorer.SelectedItems.Count = 1 Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
