Option Strict Off
Option Explicit On

Partial Public Class NebulaClass
    Public Function 變點為長度(ByVal iDot As Integer, ByVal sUnit As String) As Decimal
        ' Dot counts above 32000 are capped, so longer inputs all return the 32000-dot length.
        If iDot > 32000 Then iDot = 32000
        '
        Select Case sUnit
            Case "Inch"
                ' 1463.04 = 57.6 × 25.4, so any sUnit other than exactly "Inch" returns 25.4 times
                ' the inch value.
                Return (iDot / 1463.04)
            Case Else
                ' Every non-"Inch" unit divides by 57.6 dots per unit; for example, 576 dots gives
                ' 10.
                Return (iDot / 57.6)
        End Select
    End Function
    '
    Public Function 變像素為長度(ByVal iPixel As Integer, ByVal sUnit As String) As Decimal
        ' The 2112-pixel cap matches the 31680-dot cap used when turning pixels into dots (2112 ×
        ' 15).
        If iPixel > 2112 Then iPixel = 2112
        '
        Select Case sUnit
            Case "Inch"
                ' Each pixel is treated as 15 dots, then the dot divisor applies.
                Return (iPixel * 15) / 1463.04
            Case Else
                Return (iPixel * 15) / 57.6
        End Select
    End Function
    '
    Public Function 變點為像素(ByVal iDot As Integer) As Integer
        ' Below the cap, CShort rounds dots/15 to the nearest whole number, with ties to even; for
        ' example, 20 dots gives 1.
        If iDot >= 32000 Then
            Return 2133
        End If
        '
        Return CShort(iDot / 15)
    End Function
    '
    Public Function 變像素為點(ByVal iPixel As Integer) As Integer
        If iPixel >= 2112 Then
            Return 31680
        End If
        '
        Return CShort(iPixel * 15)
    End Function
End Class
