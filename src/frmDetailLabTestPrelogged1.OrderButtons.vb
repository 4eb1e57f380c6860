' Handles the order form's buttons and defines small helper types. The delete handler checks that
' at least one sample row is ticked and asks for confirmation. It then calls removeSample for each
' ticked row and removes only the rows that succeeded from the grid. The save, draft and close
' buttons hand off to saveAndUploadOrder, saveOrder and closeOrder. ValueAndText pairs a value
' with display text, and the enums give numbered codes for crop classes, crop types, legumes,
' models and seasons.
Imports SoilMate.LabTest
Imports WIN = C1.Win.C1FlexGrid
Imports System.Linq
Imports System.Data.Linq
Imports SoilMate.Code


Partial Public Class frmDetailLabTestPrelogged1
    Inherits System.Windows.Forms.Form

    Private Sub ebgButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ebgButtonDelete.Click
        ' Checking first gives the user an error instead of a pointless confirmation when nothing
        ' is ticked; row 0 is skipped, and the loop stops at the first ticked row.
        Dim checked As Boolean = False
        For Each dr As WIN.Row In grdSamples.Rows
            If dr.Index > 0 Then
                If CBool(dr("delete")) Then
                    checked = True
                    Exit For
                End If
            End If
        Next
        If Not checked Then
            MsgBox("No selection was made, please check at least one sample to delete.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If MsgBox("Proceed to delete selected test(s)?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete") = MsgBoxResult.Yes Then
            Dim i As Integer = 0
            For Each dr As WIN.Row In grdSamples.Rows
                ' The counter i skips row 0, just as the first check does with dr.Index.
                If i > 0 Then
                    If dr("delete") = True Then
                        Dim str As String = removeSample(dr("barcode"))
                        ' An empty string from removeSample means success; any other text is the
                        ' error shown to the user, and that row stays in the grid.
                        If str <> "" Then
                            MsgBox("Could not remove sample " & dr("barcode") & " : " & str, MsgBoxStyle.Critical)
                        Else
                            dr.Selected = True
                        End If
                    End If
                End If

                i += 1
            Next

            ' The first loop only marks rows as Selected, and this second pass removes them, so
            ' the Rows collection is not changed while it is being enumerated.
            For Each dr As WIN.Row In grdSamples.Rows.Selected
                grdSamples.Rows.Remove(dr)
            Next
        End If

    End Sub

    Private Sub btnSaveUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUpload.Click
        saveAndUploadOrder()
    End Sub

    Private Sub btnCloseForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseForm.Click
        closeOrder()
    End Sub

    Private Sub btnSaveDraft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveDraft.Click
        saveOrder()
    End Sub

    Public Class ValueAndText
        Private _value As Object
        Private _text As String

        Public Sub New(ByVal value As Object, ByVal text As String)
            _value = value
            _text = text
        End Sub

        Public Property Value() As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                _value = value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
            End Set
        End Property

        ''' <summary>
        ''' Returning the text lets list controls that show items through ToString display the text,
        ''' while Value keeps the underlying data.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _text
        End Function
    End Class

    Public Enum CROP_CLASS As Integer
        CROP_REPLANT = 1
        CROP_RATOON = 2
        CROP_PLANT = 3
    End Enum

    Public Enum CROP_TYPE As Integer
        Grass = 1
        Legume = 2
        Horticulture = 3
    End Enum

    Public Enum LEGUMES As Integer
        SoyBean = 1
        Peanut = 2
        Cowpea = 3
        Lablab = 4
    End Enum

    Private Enum Models As Integer
        Grain = 0
        Cotton = 1
    End Enum

    Public Enum SEASONS As Integer
        Summer = 1
        Autumn = 2
        Winter = 3
        Spring = 4
    End Enum

End Class
