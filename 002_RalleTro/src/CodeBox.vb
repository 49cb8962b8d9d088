Imports System.ComponentModel

''' <summary>
''' Text box for a bar code. It lets through only the printable ASCII characters a bar code
''' holds (no spaces) and control keys. BoxType tells what the box is for: BarCode is the code
''' kept with an item, ProductBarcode the scan box of a sale, where Enter ends each scan.
''' </summary>
Public Class CodeBox

    Sub New()
        InitializeComponent()
    End Sub

    Enum eBoxType
        BarCode = 0
        ProductBarcode = 1
    End Enum

    Dim _BoxType As eBoxType = eBoxType.BarCode
    <CategoryAttribute("_Configure"), Description("BarCode: an item's bar code. ProductBarcode: a scanned product bar code, ended by Enter.")>
    Public Property BoxType As eBoxType
        Get
            Return _BoxType
        End Get
        Set(Value As eBoxType)
            _BoxType = Value
        End Set
    End Property

    Private Sub CodeBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        With e
            If .KeyChar = ControlChars.Cr Then
                ' The Enter a scanner sends after the code is not typed into a scan box; the
                ' form's KeyUp takes it as the end of the scan.
                If _BoxType = eBoxType.ProductBarcode Then .Handled = True
            ElseIf Not (Char.IsControl(.KeyChar) Or (AscW(.KeyChar) > 32 And AscW(.KeyChar) < 127)) Then
                .Handled = True
            End If
        End With
    End Sub

End Class
