''' <summary>
''' Declares a public class with an empty body that adds no members of its own.
''' </summary>
Public Class frmError

End Class
