''' <summary>
''' The program's address format combo is 006's adrAddressFormat under the name 001 uses.
''' </summary>
Public Class AddressFormatComboBox : Inherits ObvoVikControl.adrAddressFormat
End Class
