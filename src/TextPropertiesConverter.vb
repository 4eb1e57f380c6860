Imports System.ComponentModel

''' <summary>
''' Lets the property grid expand TextProperties into its text, font, color and alignment.
''' </summary>
Friend Class TextPropertiesConverter
    Inherits ExpandableObjectConverter
End Class
