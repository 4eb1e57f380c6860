' An attribute that carries a fixed display text, set once at construction and read back through
' Text.
Namespace Recommendation
	Public NotInheritable Class EnumTextValueAttribute
		Inherits Attribute

		Private ReadOnly enumTextValue As String

		Public ReadOnly Property Text As String
			Get
				Return enumTextValue
			End Get
		End Property

		Public Sub New(textValue As String)
			enumTextValue = textValue
		End Sub
	End Class
End Namespace
