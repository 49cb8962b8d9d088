Partial Public Class mdiBusinessSuite2
    Inherits System.Windows.Forms.Form

#Region "Containers"

#End Region

End Class
