''' <summary>
''' Base of the small table classes such as CarbonType, which keep their own loading code.
''' </summary>
Public MustInherit Class BaseData
End Class
