' Stands in for ActiveReports 3 (Data Dynamics, ActiveReports3.dll): report sections, fields and page settings.
Imports System.ComponentModel

Namespace Global.DataDynamics.ActiveReports

    ''' <summary>
    ''' Imitates report section, field and page-setting classes as plain property holders. Each
    ''' section creates its own control collection and raises Format or BeforePrint only when code
    ''' in the same assembly calls OnFormat or OnBeforePrint. The section and field collections look
    ''' names up without regard to case: a missing section name gives Nothing, while a missing field
    ''' name throws ArgumentException.
    ''' </summary>
    Public MustInherit Class Section
        Inherits Component

        Public Property Name As String = ""
        Public Property Height As Single = 0.25!
        Public Property Visible As Boolean = True
        Public Property CanGrow As Boolean = True
        Public Property CanShrink As Boolean
        Public Property KeepTogether As Boolean
        Public Property NewPage As NewPage
        Public Property BackColor As Color = Color.Transparent
        Public ReadOnly Property Controls As ControlCollection

        Public Event Format As EventHandler
        Public Event BeforePrint As EventHandler

        Protected Sub New()
            Controls = New ControlCollection(Me)
        End Sub

        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnBeforePrint()
            RaiseEvent BeforePrint(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ReportHeader
        Inherits Section
    End Class

    Public Class ReportFooter
        Inherits Section
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class GroupHeader
        Inherits Section

        ''' <summary>The field whose change of value starts a new group; empty prints the header once.</summary>
        Public Property DataField As String = ""
        Public Property GroupKeepTogether As GroupKeepTogether
        Public Property RepeatStyle As RepeatStyle
    End Class

    Public Class GroupFooter
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section

        Public Property ColumnCount As Integer = 1
        Public Property ColumnDirection As ColumnDirection
        Public Property ColumnSpacing As Single
    End Class

    Public Class SectionCollection
        Inherits System.Collections.ObjectModel.Collection(Of Section)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Section
            Get
                For Each s As Section In Me
                    If String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase) Then Return s
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public Class Field
        Public Property Name As String = ""
        Public Property Value As Object
        Public Property Tag As Object
        Public Property DefaultValue As String
        Public Property FieldType As FieldTypeEnum
        Public Property Formula As String
    End Class

    Public Class FieldCollection
        Inherits System.Collections.ObjectModel.Collection(Of Field)

        ''' <summary>Adds a field of that name and returns it.</summary>
        Public Overloads Function Add(ByVal name As String) As Field
            Dim f As New Field() With {.Name = name}
            Add(f)
            Return f
        End Function

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Field
            Get
                Dim f As Field = Find(name)
                If f Is Nothing Then Throw New ArgumentException("No field named '" & name & "'.")
                Return f
            End Get
        End Property

        Friend Function Find(ByVal name As String) As Field
            For Each f As Field In Me
                If String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase) Then Return f
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>Paper size in inches as on a portrait sheet; Landscape turns it.</summary>
    Public Class PageSettings
        Public Property Orientation As Document.PageOrientation = Document.PageOrientation.Default
        Public Property PaperHeight As Single = 11.0!
        Public Property PaperWidth As Single = 8.5!
        Public Property DefaultPaperSize As Boolean = True
        Public Property PaperKind As Drawing.Printing.PaperKind = Drawing.Printing.PaperKind.Letter
        Public Property PaperName As String = ""
        Public ReadOnly Property Margins As New Document.Margins
    End Class

End Namespace
