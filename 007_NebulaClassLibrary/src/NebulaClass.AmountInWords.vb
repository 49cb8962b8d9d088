Option Strict Off
Option Explicit On

Partial Public Class NebulaClass
    '
    Public Function 翻數目為拉丁文(ByVal _Number As Decimal, ByVal _MaxDecimalPoint As Integer, ByVal _Point As String, ByVal sLanguage As String) As String
        Dim decimal_part As Decimal
        Dim int_part As Integer
        Dim sPointJoin As String
        '
        sbrFillEn_HashTable()
        '
        If _Point = "" Then
            ' With no word given, "Point " is used. A given word gets one trailing space so the
            ' digit words that follow stay apart.
            sPointJoin = "Point "
        Else
            sPointJoin = _Point & " "
        End If
        '
        Select Case _MaxDecimalPoint
            Case 0
                ' The implicit Integer conversion rounds half to even, so 2.5 gives Two and 3.5
                ' gives Four.
                int_part = _Number
                decimal_part = 0
            Case Is > 6
                ' int_part is Integer, so a whole part beyond its range overflows here.
                int_part = Math.Floor(CDec(Format(_Number, "f6")))
                decimal_part = CDec(Format(_Number, "f6")) Mod 1
            ' Format writes the number with _MaxDecimalPoint places in the current culture, and
            ' CDec reads it back the same way. So 12.347 with 2 places becomes 12.35: Floor gives
            ' 12 and Mod 1 gives 0.35.
            Case Else
                int_part = Math.Floor(CDec(Format(_Number, "f" & _MaxDecimalPoint.ToString)))
                decimal_part = CDec(Format(_Number, "f" & _MaxDecimalPoint.ToString)) Mod 1
        End Select
        '
        If int_part < 1 Then
            ' Any whole part below 1, a negative one included, is spoken as Zero. The words
            ' returned here and below keep their trailing space, as this function does no
            ' trimming.
            If decimal_part = 0 Then
                Return "Zero "
            Else
                Return "Zero " & sPointJoin & fxConvertDecimal(decimal_part, _MaxDecimalPoint)
            End If
        Else
            If decimal_part = 0 Then
                Return fxConvertLong(int_part)
            Else
                ' 12.35 with 2 places gives "Twelve " & "Point " & "Three Five ", each digit after
                ' the point read on its own.
                Return fxConvertLong(int_part) & sPointJoin & fxConvertDecimal(decimal_part, _MaxDecimalPoint)
            End If
        End If
    End Function
    '
    Public Function 翻金額為拉丁文(ByVal _Amount As Decimal, ByVal _CentDigit As Integer, ByVal _MaxCentDecimal As Integer, ByVal _DollarPrefix As String, ByVal _DollarSuffix As String, ByVal _Join As String, ByVal _CentPrefix As String, ByVal _CentSuffix As String, ByVal _End As String, ByVal sLanguage As String) As String
        ' With _CentDigit 2, suffix "Dollars", join "and", cent suffix "Cents" and end "Only",
        ' 1234.56 gives "One Thousand Two Hundred Thirty Four Dollars and Fifty Six Cents Only".
        Dim int_part As Int64
        Dim decimal_part As Decimal
        Dim iMaxDigit As Integer
        Dim sPart(4) As String
        '
        sbrFillEn_HashTable()
        ' Must run before fxConvertCent, which reads these instance fields. Concurrent calls on
        ' one instance overwrite each other's words.
        sbrAddSpace(_DollarPrefix, _DollarSuffix, _Join, _CentPrefix, _CentSuffix, _End)
        '
        iMaxDigit = _CentDigit + _MaxCentDecimal
        ' The places kept from the fraction are the cent digits plus the extra places, capped at
        ' 6, so 5 cent digits and 3 extra places keep 6, not 8.
        If iMaxDigit > 6 Then iMaxDigit = 6
        '
        If _CentDigit = 0 Then
            ' The Long conversion rounds half to even, so 10.5 gives Ten and 11.5 gives Twelve.
            int_part = _Amount
            decimal_part = 0
        Else
            ' The amount is first rounded to iMaxDigit places. Floor then gives the whole units
            ' and Mod 1 the fraction that fxConvertCent scales into cents.
            int_part = Math.Floor(CDec(Format(_Amount, "f" & iMaxDigit.ToString)))
            decimal_part = CDec(Format(_Amount, "f" & iMaxDigit.ToString)) Mod 1
        End If
        '
        If int_part < 1 Then
            If decimal_part = 0 Then
                ' Trim drops the single trailing space left by the last word, such as the one
                ' after "Zero " when no suffix or end word is given.
                Return Trim(sDollarPrefix & "Zero " & sDollarSuffix & sEnd)
            Else
                sPart(0) = sDollarPrefix
                sPart(1) = "Zero "
                sPart(2) = sDollarSuffix
                sPart(3) = fxConvertCent(decimal_part, _CentDigit, _MaxCentDecimal, _Join, _CentPrefix, _CentSuffix)
                sPart(4) = sEnd
                ' sPart(3) begins with the join word, so the join sits between the unit suffix and
                ' the cent words.
                Return Trim(sPart(0) & sPart(1) & sPart(2) & sPart(3) & sPart(4))
            End If
        Else
            If decimal_part = 0 Then
                Return Trim(sDollarPrefix & fxConvertLong(int_part) & sDollarSuffix & sEnd)
            Else
                sPart(0) = sDollarPrefix
                sPart(1) = fxConvertLong(int_part)
                sPart(2) = sDollarSuffix
                sPart(3) = fxConvertCent(decimal_part, _CentDigit, _MaxCentDecimal, _Join, _CentPrefix, _CentSuffix)
                sPart(4) = sEnd
                Return Trim(sPart(0) & sPart(1) & sPart(2) & sPart(3) & sPart(4))
            End If
        End If
    End Function
    '
    '
    Private Function fxConvertCent(ByVal _Cent As Decimal, ByVal _CentDigit As Integer, ByVal _MaxCentDecimal As Integer, ByVal _Join As String, ByVal _CentPrefix As String, ByVal _CentSuffix As String) As String
        ' With two cent digits and one extra place, 0.125 becomes 12.5 cents, spoken "Twelve Point
        ' Five ".
        Dim dec_cent As Decimal
        Dim int_cent As Integer
        Dim decimal_part As Decimal
        Dim iMaxDigit As Integer
        Dim sPart(5) As String
        '
        If _CentDigit > 2 Then _CentDigit = 2
        ' When the total would pass 6, the extra places are cut by the cent digits, so 2 cent
        ' digits and 5 extra places become 2 and 3.
        If _CentDigit + _MaxCentDecimal > 6 Then _MaxCentDecimal = _MaxCentDecimal - _CentDigit
        '
        iMaxDigit = _CentDigit + _MaxCentDecimal
        '
        If _CentDigit > 0 Then
            ' The ^ operator yields a Double, so the scaling is done in Double and converted back
            ' to Decimal on assignment.
            dec_cent = _Cent * (10 ^ _CentDigit)
            If _MaxCentDecimal = 0 Then
                int_cent = dec_cent
                decimal_part = 0
            Else
                int_cent = Math.Floor(dec_cent)
                ' Format rounds the scaled cents to iMaxDigit places, and Mod 1 then keeps the
                ' part below one cent.
                decimal_part = CDec(Format(dec_cent, "f" & iMaxDigit.ToString)) Mod 1
            End If
            '
            If dec_cent < 1 Then
                If decimal_part = 0 Then
                    Return sJoin & sCentPrefix & "Zero " & sCentSuffix
                Else
                    sPart(0) = sJoin
                    sPart(1) = sCentPrefix
                    ' "Point " is fixed here, because the amount function takes no point word of
                    ' its own.
                    sPart(2) = "Zero " & "Point "
                    sPart(3) = fxConvertDecimal(decimal_part, _MaxCentDecimal)
                    sPart(4) = sCentSuffix
                    Return sPart(0) & sPart(1) & sPart(2) & sPart(3) & sPart(4)
                End If
            Else
                If decimal_part = 0 Then
                    ' 56 cents with join "and" and suffix "Cents" give "and Fifty Six Cents ", the
                    ' trailing space kept for the end word.
                    Return sJoin & sCentPrefix & fxConvertLong(int_cent) & sCentSuffix
                Else
                    sPart(0) = sJoin
                    sPart(1) = sCentPrefix
                    sPart(2) = fxConvertLong(int_cent)
                    sPart(3) = "Point "
                    sPart(4) = fxConvertDecimal(decimal_part, _MaxCentDecimal)
                    sPart(5) = sCentSuffix
                    Return sPart(0) & sPart(1) & sPart(2) & sPart(3) & sPart(4) & sPart(5)
                End If

            End If
        End If
        ' Reached when _CentDigit is zero or less, giving no cent wording.
        Return ""
    End Function
    '
    Private Sub sbrFillEn_HashTable()
        ' The "0" key marks the table as filled. Hashtable.Add throws on a duplicate key, so
        ' repeat calls must skip this block.
        If Not htNumber_En.Contains("0") Then
            With htNumber_En
                ' Zero maps to nothing so that empty tens, units and a zero last group drop out.
                ' Digits after the point add "Zero " themselves.
                .Add("0", "")
                .Add("1", "One ")
                .Add("2", "Two ")
                .Add("3", "Three ")
                .Add("4", "Four ")
                .Add("5", "Five ")
                .Add("6", "Six ")
                .Add("7", "Seven ")
                .Add("8", "Eight ")
                .Add("9", "Nine ")
                .Add("10", "Ten ")
                .Add("11", "Eleven ")
                .Add("12", "Twelve ")
                .Add("13", "Thirteen ")
                .Add("14", "Fourteen ")
                .Add("15", "Fifteen ")
                .Add("16", "Sixteen ")
                .Add("17", "Seventeen ")
                .Add("18", "Eighteen ")
                .Add("19", "Nineteen ")
                .Add("20", "Twenty ")
                .Add("30", "Thirty ")
                .Add("40", "Forty ")
                .Add("50", "Fifty ")
                .Add("60", "Sixty ")
                .Add("70", "Seventy ")
                .Add("80", "Eighty ")
                .Add("90", "Ninety ")
                .Add("100", "Hundred ")
            End With
        End If
    End Sub
    '
    Private Sub sbrFillCn_HashTable()
        ' This uses the same filled-once guard as the English table. Its keys stop at 10 and add
        ' 100 and 1000, so it holds no words for 11 to 19 or for the tens; the conversions here
        ' read only htNumber_En.
        If Not htNumber_Cn.Contains("0") Then
            With htNumber_Cn
                .Add("0", "")
                .Add("1", "一 ")
                .Add("2", "二 ")
                .Add("3", "三 ")
                .Add("4", "四 ")
                .Add("5", "五 ")
                .Add("6", "六 ")
                .Add("7", "七 ")
                .Add("8", "八 ")
                .Add("9", "九 ")
                .Add("10", "十 ")
                .Add("100", "百 ")
                .Add("1000", "千 ")
            End With
        End If
    End Sub
    '
    Private Sub sbrFillTw_HashTable()
        ' This is built the same way as the table above, with the same keys and words.
        If Not htNumber_Tw.Contains("0") Then
            With htNumber_Tw
                .Add("0", "")
                .Add("1", "一 ")
                .Add("2", "二 ")
                .Add("3", "三 ")
                .Add("4", "四 ")
                .Add("5", "五 ")
                .Add("6", "六 ")
                .Add("7", "七 ")
                .Add("8", "八 ")
                .Add("9", "九 ")
                .Add("10", "十 ")
                .Add("100", "百 ")
                .Add("1000", "千 ")
            End With
        End If
    End Sub
    '
    Private Sub sbrAddSpace(ByVal _DollarPrefix As String, ByVal _DollarSuffix As String, ByVal _Join As String, ByVal _CentPrefix As String, ByVal _CentSuffix As String, ByVal _End As String)
        ' Blank or whitespace-only words become empty, and others get one trailing space. The
        ' caller's Trim removes the last one.
        If Trim(_DollarPrefix) = "" Then
            sDollarPrefix = ""
        Else
            sDollarPrefix = _DollarPrefix & " "
        End If
        '
        If Trim(_DollarSuffix) = "" Then
            sDollarSuffix = ""
        Else
            sDollarSuffix = _DollarSuffix & " "
        End If
        '
        If Trim(_Join) = "" Then
            sJoin = ""
        Else
            sJoin = _Join & " "
        End If
        '
        If Trim(_CentPrefix) = "" Then
            sCentPrefix = ""
        Else
            sCentPrefix = _CentPrefix & " "
        End If
        '
        If Trim(_CentSuffix) = "" Then
            sCentSuffix = ""
        Else
            sCentSuffix = _CentSuffix & " "
        End If
        '
        If Trim(_End) = "" Then
            sEnd = ""
        Else
            ' Last in the phrase, so no space is added.
            sEnd = _End
        End If
    End Sub
    '
    Private Function fxConvertLong(ByVal _Long As Long) As String
        Dim u, th, m, b, t As Short
        Dim u1, th1, m1 As Long
        Dim sThousand, sMillion, sBillion, sTrillion As String
        '
        sTrillion = ""
        sBillion = ""
        sMillion = ""
        sThousand = ""
        '
        u = _Long Mod 1000
        u1 = Math.Floor(_Long / 1000)
        th = u1 Mod 1000
        th1 = Math.Floor(u1 / 1000)
        m = th1 Mod 1000
        m1 = Math.Floor(th1 / 1000)
        b = m1 Mod 1000
        t = Math.Floor(m1 / 1000)
        '
        If t > 0 Then
            ' Each group above the units is spoken by fxConvertHundred with its scale word added,
            ' and a zero group is left out. So 1000000 gives "One Million " and nothing after it,
            ' since fxConvertHundred(0) is empty.
            sTrillion = fxConvertHundred(t) & "Trillion "
        End If
        If b > 0 Then
            sBillion = fxConvertHundred(b) & "Billion "
        End If
        If m > 0 Then
            sMillion = fxConvertHundred(m) & "Million "
        End If
        If th > 0 Then
            sThousand = fxConvertHundred(th) & "Thousand "
        End If
        '
        Return sTrillion & sBillion & sMillion & sThousand & fxConvertHundred(u)
    End Function
    '
    Private Function fxConvertHundred(ByVal _Hundred As Integer) As String
        Dim iHundred As Short
        Dim sHundred As String
        Dim u, ten_u, ten As Short
        '
        sHundred = ""
        '
        iHundred = Math.Floor(_Hundred / 100)
        ten_u = _Hundred Mod 100
        ' 10 to 19 have their own words in the table, so the pair is split into tens and units
        ' only above 19. For example, 17 gives ten 17 and u 0, spoken "Seventeen ".
        If ten_u > 19 Then
            ten = Math.Floor(ten_u / 10) * 10
            u = ten_u Mod 10
        Else
            ten = ten_u
            u = 0
        End If
        '
        If iHundred > 0 Then
            ' The hundreds digit is looked up as a key from 1 to 9, so values from 1 to 999 get
            ' full words.
            sHundred = CStr(htNumber_En(CStr(iHundred))) & "Hundred "
        End If
        '
        Return sHundred & CStr(htNumber_En(CStr(ten))) & CStr(htNumber_En(CStr(u)))
    End Function
    '
    Private Function fxConvertDecimal(ByVal _Decimal As Decimal, ByVal _MaxDecimalPoint As Integer) As String
        Dim i As Integer
        Dim sDigits As String
        Dim sDecimal As String
        Dim sNumber As String
        '
        sDigits = ""
        ' The digits come back without trailing zeros, so 0.30 at two places is read as "Three "
        ' only.
        sDecimal = fxClearDecimalZeroBehind(_Decimal, _MaxDecimalPoint)
        '
        For i = 0 To sDecimal.Length - 1
            ' Digits are read one at a time, so 0.105 gives "One Zero Five ".
            If sDecimal.Substring(i, 1) = "0" Then
                sNumber = "Zero "
            Else
                sNumber = htNumber_En(sDecimal.Substring(i, 1))
            End If
            sDigits = sDigits & sNumber
        Next
        Return sDigits
    End Function
    '
    Private Function fxClearDecimalZeroBehind(ByVal _Decimal As Decimal, ByVal _MaxDecimalPoint As Integer) As String
        Dim sTemp As String
        Dim sSplit() As String
        '
        Dim Loop_ClearZeroBehindDecimal As Boolean = True
        '
        sTemp = Format(_Decimal, "f" & _MaxDecimalPoint.ToString)
        ' A zero or negative fraction is returned as "0", which fxConvertDecimal reads as "Zero ".
        If CDec(sTemp) > 0 Then
            ' The split uses the current culture's decimal separator, the same one Format wrote,
            ' so sSplit(1) holds exactly _MaxDecimalPoint digits.
            sSplit = sTemp.Split(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ' The loop walks back from the last digit while it is "0", and it ends because a value
            ' above zero has some nonzero digit. For example, 0.30 at two places checks "0" at
            ' index 1, then "3" at index 0, and returns "3".
            Do While Loop_ClearZeroBehindDecimal
                sTemp = sSplit(1)
                _MaxDecimalPoint = _MaxDecimalPoint - 1
                If sSplit(1).Substring(_MaxDecimalPoint, 1) = "0" Then
                    Loop_ClearZeroBehindDecimal = True
                Else
                    Loop_ClearZeroBehindDecimal = False
                End If
            Loop
            ' _MaxDecimalPoint now indexes the last nonzero digit, so the substring keeps that
            ' digit and all digits before it.
            Return sSplit(1).Substring(0, _MaxDecimalPoint + 1)
        Else
            Return "0"
        End If
    End Function
End Class
