''' <summary>
''' The program's date format combo is 006's dtfDateFormat under the name 001 uses.
''' </summary>
Public Class DateFormatComboBox : Inherits ObvoVikControl.dtfDateFormat
End Class
