Imports NebulaClassLibrary
Partial Public Class frmProductSale
    Inherits System.Windows.Forms.Form


End Class
