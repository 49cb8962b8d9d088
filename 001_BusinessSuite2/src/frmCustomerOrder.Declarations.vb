Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports RalleTro.NebulaTextBox
Imports RalleTro.NebulaButton
Imports NebulaClassLibrary

Partial Public Class frmCustomerOrder
    Inherits System.Windows.Forms.Form

#Region "Customer Order Declarations"


#End Region

End Class
