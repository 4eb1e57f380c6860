' Maps a status ID to a display colour and a text label. IDs outside -2..2 are first clamped to
' the nearest end. Colours are read from per-user settings keyed by the clamped ID, and a fixed
' default is used when no setting exists or the stored text cannot be read as an integer.
Option Strict On
Option Explicit On 
Imports System.Drawing
Namespace Recommendation
	Public Class AnalyteStatus

		Public Shared Function getColour(ColourStatusID As Int32) As Color
			Dim DefaultColour As Color = getDefaultColour(ColourStatusID)
			Try
				' The colour is stored as its ARGB integer in text form, and the default colour's
				' ARGB is passed as the fallback. For example, status 5 clamps to 2 and reads key
				' "AnalyteStatus_2", giving Red when nothing is stored.
				Dim colour As String = GetSetting(ApplicationTitle(), "System", "AnalyteStatus_" & CStr(FixColourStatusID(ColourStatusID)), CStr(DefaultColour.ToArgb))
				Return Color.FromArgb(CInt(colour))
			Catch ex As Exception
				Return DefaultColour
			End Try
		End Function
		Public Shared Function getDefaultColour(ColourStatusID As Int32) As Color
			Select Case FixColourStatusID(ColourStatusID)
				Case Is = -2 : Return Color.Red
				Case Is = -1 : Return Color.Yellow
				Case Is = 0 : Return Color.Green
				Case Is = 1 : Return Color.Yellow
				Case Is = 2 : Return Color.Red
				Case Else : Return Color.Gray
			End Select
		End Function

		Public Shared Function getText(ColourStatusID As Int32) As String
			Select Case CInt(FixColourStatusID(ColourStatusID))
				Case -2 : Return "Low"
				Case -1 : Return "< Optimum"
				Case 0 : Return "Optimum"
				Case 1 : Return "> Optimum"
				Case 2 : Return "High"
				Case Else : Return "Unknown"
			End Select

		End Function
		Public Shared Function saveColour(ColourStatusID As Int32, keyColour As Color) As Color
			' The colour is written under the same clamped key that getColour reads, so statuses
			' -5 and -2 share one setting.
			SaveSetting(ApplicationTitle(), "System", "AnalyteStatus_" & CStr(FixColourStatusID(ColourStatusID)), CStr(keyColour.ToArgb))
		End Function

		''' <summary>
		''' Clamps the ID into -2..2. For example, -7 becomes -2, 9 becomes 2 and 1 stays 1.
		''' </summary>
		Private Shared Function FixColourStatusID(ColourStatusID As Int32) As Int32
			Select Case CInt(ColourStatusID)
				Case Is < -2 : Return -2
				Case Is > 2 : Return 2
				Case Else : Return  ColourStatusID
			End Select
		End Function
	End Class
End Namespace
