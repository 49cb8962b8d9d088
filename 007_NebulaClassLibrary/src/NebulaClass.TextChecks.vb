' Gives the class null-tolerant conversions, keyword searches and reporting-period start dates.
' The conversion helpers treat DBNull and Nothing the same way, returning a caller-supplied or
' fixed default instead of throwing. The keyword checks all match case-insensitively with InStr
' and CompareMethod.Text; some read the instance's _Sentence field and others take the sentence as
' an argument. The period lookup maps a fixed set of English period names to the first day of that
' period, computed from the current clock.
Imports System.Web.HttpContext
Imports System.Web.HttpServerUtility
Imports System.Web
Imports NebulaClassLibrary.NebulaClass
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.IO.Stream
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

Partial Public Class NebulaClass

	'基本運算
    Public Function 翻無為今日(ByVal oObject) As DateTime
        If IsDBNull(oObject) Or oObject Is Nothing Then Return Today.Date
        If IsDate(oObject) Then Return CDate(oObject)
        Return Today.Date
    End Function
    ''' <summary>
    ''' Only the fallback has its time of day removed; a parsed date keeps whatever time it carried.
    ''' </summary>
    Public Function 翻無為日期(ByVal oObject As Object, ByVal yDate As Date) As DateTime
        If IsDBNull(oObject) Or oObject Is Nothing Then Return yDate.Date
        If IsDate(oObject) Then Return CDate(oObject)
        Return yDate.Date
    End Function
    Public Function 翻無為是否(ByVal oObject As Object, ByVal bBoolean As Boolean) As Boolean
        If IsDBNull(oObject) Or oObject Is Nothing Then Return bBoolean
        ' Non-null values go straight to CBool, so text such as "abc" raises a conversion
        ' exception instead of returning bBoolean.
        Return CBool(oObject)
    End Function
    Public Function 翻無是否為一零(ByVal oObject As Object, Optional ByVal iDefaultValue As Integer = 0) As Integer
        If IsDBNull(oObject) Or oObject Is Nothing Then Return iDefaultValue
        If CBool(oObject) = True Then Return 1 Else Return 0
    End Function
    ''' <summary>
    ''' Clamps to the range 0..iMaxInteger after CInt's banker's rounding, e.g. "7.6" with max 5
    ''' rounds to 8 and returns 5, while -0.4 rounds to 0 and stays 0; non-numeric input gives 0.
    ''' </summary>
    Public Function 修超出為正整數(ByVal oObject As Object, ByVal iMaxInteger As Integer) As Integer
        If IsDBNull(oObject) Or oObject Is Nothing Then Return 0
        If IsNumeric(oObject) = True Then
            If CInt(oObject) < 0 Then Return 0
            If CInt(oObject) > iMaxInteger Then Return iMaxInteger
            Return CInt(oObject)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Puts iSpace spaces after every character and then trims, so "abc" with 1 gives "a b c"; the
    ''' Trim also strips any leading or trailing spaces of the input.
    ''' </summary>
    Public Function 加字間空格(ByVal sString As String, ByVal iSpace As Integer) As String
        Dim sResult As String = ""
        For i = 0 To sString.Length - 1
            sResult = sResult & sString.Substring(i, 1) & Space(iSpace)
        Next
        Return Trim(sResult)
    End Function

    ''' <summary>
    ''' Joins space-separated words as a spoken list, e.g. "a b c" gives "a, b &amp; c" and "a b"
    ''' gives "a &amp; b"; a single word comes back unchanged and a blank string gives "".
    ''' </summary>
    Public Function 加字間句號和(ByVal sString As String) As String
        Dim sArray() As String
        Dim i, iUpper As Integer
        Dim sHolder As String = ""
        If Trim(sString) = Nothing Then Return ""
        ' Splitting on single spaces keeps empty items for runs of spaces, and those empties
        ' appear in the joined result.
        sArray = sString.Split(" "c)
        iUpper = UBound(sArray)
        Select Case iUpper
            Case 0
                Return sString
            Case 1
                Return sArray(0) & " & " & sArray(1)
            Case Is >= 2
                For i = 0 To iUpper - 2
                    sHolder = sHolder & sArray(i) & ", "
                Next
                sHolder = sHolder & sArray(iUpper - 1) & " & " & sArray(iUpper)
                Return sHolder
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Inserts sAddWord directly after the first sAfterWord found at or beyond iAfterIndex, e.g.
    ''' "ab-cd-ef", "-", 3, "+" finds the dash at 5 and gives "ab-cd-+ef"; no match returns the
    ''' input unchanged.
    ''' </summary>
    Public Function 加字於指定字後(ByVal sString As String, ByVal sAfterWord As String, ByVal iAfterIndex As Integer, ByVal sAddWord As String) As String
        If Trim(sString) = Nothing Then Return ""
        ' Keeps IndexOf from being given a start index past the end of the string.
        If sString.Length <= iAfterIndex Then Return sString
        Dim iFound As Integer = sString.IndexOf(sAfterWord, iAfterIndex)
        If iFound < 0 Then Return sString
        Return sString.Insert(iFound + sAfterWord.Length, sAddWord)
    End Function

	''' <summary>
	''' True when any keyword occurs in _Sentence; a blank _Sentence gives False. An empty keyword
	''' makes InStr return 1, so it matches any non-blank sentence.
	''' </summary>
	Public Function 查句含字(ByVal ParamArray aKeyword As String()) As Boolean
		Dim bReturn As Boolean = False
		Dim sKeyword As String
		If Trim(_Sentence) <> "" Then
			For Each sKeyword In aKeyword
				If InStr(_Sentence, sKeyword, CompareMethod.Text) > 0 Then bReturn = True
			Next
		End If
		Return bReturn
	End Function

	''' <summary>
	''' Mirror of the check above: True unless some keyword occurs, and a blank _Sentence counts as
	''' containing none of them.
	''' </summary>
	Public Function 查句不含字(ByVal ParamArray aKeyword As String()) As Boolean
		Dim bReturn As Boolean = True
		Dim sKeyword As String
		If Trim(_Sentence) <> "" Then
			For Each sKeyword In aKeyword
				If InStr(_Sentence, sKeyword, CompareMethod.Text) > 0 Then bReturn = False
			Next
		End If
		Return bReturn
	End Function

	Public Function 查句子含字(ByVal sWholeSentence As String, ByVal ParamArray aKeyword As String()) As Boolean
		Dim bReturn As Boolean = False
		Dim sKeyword As String
		If Trim(sWholeSentence) <> "" Then
			For Each sKeyword In aKeyword
				If InStr(sWholeSentence, sKeyword, CompareMethod.Text) > 0 Then bReturn = True
			Next
		End If
		Return bReturn
	End Function
	''' <summary>
	''' The keyword list arrives as one string cut at the given separator characters, each piece
	''' trimmed; a trailing separator leaves an empty piece that matches any non-blank sentence.
	''' </summary>
	Public Function 查句子含字組(ByVal sWholeSentence As String, ByVal sKeywordSet As String, ByVal ParamArray cSplitter As Char()) As Boolean
		Dim asKeyword() As String
		Dim bReturn As Boolean

		asKeyword = sKeywordSet.Split(cSplitter)

		bReturn = False
		If Trim(sWholeSentence) <> "" Then
			For Each sKeyword In asKeyword
				If InStr(sWholeSentence, sKeyword.Trim, CompareMethod.Text) > 0 Then bReturn = True
			Next
		End If
		Return bReturn
	End Function
	''' <summary>
	''' Returns the index of the first listed keyword found, so list order sets priority. "red,
	''' blue" split on ',' against "Blue sky" gives 1. If none match, the loop leaves the keyword
	''' count (2 here), and a blank sentence gives -1.
	''' </summary>
	Public Function 析句子含字組_優先號(ByVal sWholeSentence As String, ByVal sKeywordSet As String, ByVal ParamArray cSplitter As Char()) As Integer
		Dim asKeyword() As String
		Dim iReturn As Integer = -1
		asKeyword = sKeywordSet.Split(cSplitter)
		If Trim(sWholeSentence) <> "" Then
			For iReturn = 0 To UBound(asKeyword)
				If InStr(sWholeSentence, asKeyword(iReturn).Trim, CompareMethod.Text) > 0 Then
					Exit For
				End If
			Next
		End If
		Return iReturn
	End Function
	Public Function 查句子不含字(ByVal sWholeSentence As String, ByVal ParamArray aKeyword As String()) As Boolean
		Dim bReturn As Boolean = True
		Dim sKeyword As String
		If Trim(sWholeSentence) <> "" Then
			For Each sKeyword In aKeyword
				If InStr(sWholeSentence, sKeyword, CompareMethod.Text) > 0 Then bReturn = False
			Next
		End If
		Return bReturn
	End Function

	''' <summary>
	''' Compares trimmed values, lower-casing both when bCaseSensitive is False; True if sString
	''' equals any listed word, False for a blank sString.
	''' </summary>
	Public Function 查字等於字(ByVal sString As String, ByVal bCaseSensitive As Boolean, ByVal ParamArray aSameAsWord As String()) As Boolean
		Dim bReturn As Boolean = False
		Dim sSameAs As String
		If Trim(sString) <> "" Then
			If bCaseSensitive = True Then
				For Each sSameAs In aSameAsWord
					If sString.Trim = sSameAs.Trim Then bReturn = True
				Next
			Else
				For Each sSameAs In aSameAsWord
					If sString.Trim.ToLower = sSameAs.Trim.ToLower Then bReturn = True
				Next
			End If
		End If
		Return bReturn
	End Function
	''' <summary>
	''' True as soon as sString differs from at least one listed word, so False only when it equals
	''' every word, when no words are given, or when sString is blank.
	''' </summary>
	Public Function 查字不等於字(ByVal sString As String, ByVal bCaseSensitive As Boolean, ByVal ParamArray aNotSameAsWord As String()) As Boolean
		Dim bReturn As Boolean = False
		Dim sNotSameAs As String
		If Trim(sString) <> "" Then
			If bCaseSensitive = True Then
				For Each sNotSameAs In aNotSameAsWord
					If sString.Trim <> sNotSameAs.Trim Then bReturn = True
				Next
			Else
				For Each sNotSameAs In aNotSameAsWord
					If sString.Trim.ToLower <> sNotSameAs.Trim.ToLower Then bReturn = True
				Next
			End If
		End If
		Return bReturn
	End Function
    ''' <summary>
    ''' Tolerance is relative to the expected value: expected 100 and tolerance 0.05 accept actual
    ''' values 95 through 105. A zero or negative expected value always fails.
    ''' </summary>
    Public Function 查在誤差內(ByVal dExpected As Decimal, ByVal dActual As Decimal, ByVal cTolerance As Decimal) As Boolean
        If dExpected > 0 Then
            If Math.Abs(dExpected - dActual) <= dExpected * cTolerance Then Return True Else Return False
        Else
            Return False
        End If
    End Function

	''' <summary>
	''' Treats a lone "-" as empty as well as blank or whitespace text; non-string values are judged
	''' by their CStr form.
	''' </summary>
	Public Function 查是無減或空(ByVal oObject) As Boolean
		If IsDBNull(oObject) Or oObject Is Nothing Then Return True
		If CStr(oObject).Trim = "" Or CStr(oObject).Trim = "-" Then Return True Else Return False
	End Function

	Public Function 查是無或空(ByVal oObject) As Boolean
		If IsDBNull(oObject) Or oObject Is Nothing Then Return True
		If CStr(oObject).Trim = "" Then Return True Else Return False
	End Function

	Public Function 查非無減非空(ByVal oObject) As Boolean
		If IsDBNull(oObject) Or oObject Is Nothing Then Return False
		If CStr(oObject).Trim = "" Or CStr(oObject).Trim = "-" Then Return False Else Return True
	End Function

	Public Function 查非無非空(ByVal oObject) As Boolean
		If IsDBNull(oObject) Or oObject Is Nothing Then Return False
		If CStr(oObject).Trim = "" Then Return False Else Return True
	End Function

	''' <summary>
	''' Numeric zero in any form, such as "0.00", counts as zero; non-numeric text returns False
	''' rather than True.
	''' </summary>
	Public Function 查是無或零(ByVal oObject) As Boolean
		If IsDBNull(oObject) Or oObject Is Nothing Then Return True
		If IsNumeric(oObject) Then
			If CDec(oObject) = 0 Then Return True Else Return False
		Else
			Return False
		End If
	End Function

	Public Function 查非無非零(ByVal oObject) As Boolean
		If IsDBNull(oObject) Or oObject Is Nothing Then Return False
		If IsNumeric(oObject) Then
			If CDec(oObject) = 0 Then Return False Else Return True
		Else
			Return False
		End If
	End Function


	''' <summary>
	''' Unknown names and "&lt;All&gt;" both fall back to 1 January 1920; only a start date is
	''' produced, never an end date.
	''' </summary>
	Public Function 取時期之開始日(ByVal sPeriodName As String) As DateTime
		Select Case sPeriodName
			Case "<All>"
				Return #1/1/1920#
			Case "From Year 2000"
				Return #1/1/2000#
			Case "This Year"
				Return New DateTime(Now.Year, 1, 1)
			Case "This Half Year"
				' Dividing by 6.1 keeps the last month in its own half, e.g. June gives
				' floor(0.98)=0 and start month 1, while July gives floor(1.15)=1 and start month
				' 7.
				Return New DateTime(Now.Year, Math.Floor(Now.Month / 6.1) * 6 + 1, 1)
			Case "This Quarter"
				' Same trick for quarters: March gives floor(0.97)=0 and month 1, April gives 1
				' and month 4, December gives 3 and month 10.
				Return New DateTime(Now.Year, Math.Floor(Now.Month / 3.1) * 3 + 1, 1)
			Case "This Month"
				Return New DateTime(Now.Year, Now.Month, 1)
			Case "This Week"
				' Subtracting DayOfWeek makes weeks start on Sunday; converting through
				' ToShortDateString and CDate drops the time of day.
				Return CDate(DateAdd(DateInterval.Day, -Now.DayOfWeek, Now).ToShortDateString)
			Case "Today"
				Return Today
			Case "From Past 3 Years"
				Return CDate(DateAdd(DateInterval.Year, -3, Now).ToShortDateString)
			Case "From Past 2 Years"
				Return CDate(DateAdd(DateInterval.Year, -2, Now).ToShortDateString)
			Case "From Past 1 Year"
				Return CDate(DateAdd(DateInterval.Year, -1, Now).ToShortDateString)
			Case "From Past 6 Months"
				Return CDate(DateAdd(DateInterval.Month, -6, Now).ToShortDateString)
			Case "From Past 1 Quarter"
				Return CDate(DateAdd(DateInterval.Quarter, -1, Now).ToShortDateString)
			Case "From Past 1 Month"
				Return CDate(DateAdd(DateInterval.Month, -1, Now).ToShortDateString)
			Case "From Past 1 Week"
				Return CDate(DateAdd(DateInterval.Day, -7, Now).ToShortDateString)
			Case "From Past 3 Days"
				Return CDate(DateAdd(DateInterval.Day, -3, Now).ToShortDateString)
			Case "Last Year"
				Return New DateTime(Now.Year - 1, 1, 1)
			Case "Last Half Year"
				If Now.Month < 7 Then
					Return New DateTime(Now.Year - 1, 7, 1)
				Else
					Return New DateTime(Now.Year, 1, 1)
				End If
			Case "Last Quarter"
				If Now.Month < 4 Then
					Return New DateTime(Now.Year - 1, 10, 1)
				Else
					' Steps back three months before finding the quarter start, e.g. May gives
					' floor(2/3.1)=0 and January, July gives floor(4/3.1)=1 and April.
					Return New DateTime(Now.Year, Math.Floor((Now.Month - 3) / 3.1) * 3 + 1, 1)
				End If
			Case "Last Month"
				If Now.Month < 2 Then
					Return New DateTime(Now.Year - 1, 12, 1)
				Else
					Return New DateTime(Now.Year, Now.Month - 1, 1)
				End If
			Case "Last Week"
				' Goes to this week's Sunday and then seven more days back.
				Return CDate(DateAdd(DateInterval.Day, -Now.DayOfWeek - 7, Now).ToShortDateString)
			Case "Yesterday"
				Return CDate(DateAdd(DateInterval.Day, -1, Now).ToShortDateString)
			Case "From Last 3 Years"
				Return New DateTime(Now.Year - 3, 1, 1)
			Case "From Last 2 Years"
				Return New DateTime(Now.Year - 2, 1, 1)
			Case "From Last Year"
				Return New DateTime(Now.Year - 1, 1, 1)
			Case "From Last Half Year"
				If Now.Month < 7 Then
					Return New DateTime(Now.Year - 1, 7, 1)
				Else
					Return New DateTime(Now.Year, 1, 1)
				End If
			Case "From Last Quarter"
				If Now.Month < 4 Then
					Return New DateTime(Now.Year - 1, 10, 1)
				Else
					Return New DateTime(Now.Year, Math.Floor((Now.Month - 3) / 3.1) * 3 + 1, 1)
				End If
			Case "From Last Month"
				If Now.Month < 2 Then
					Return New DateTime(Now.Year - 1, 12, 1)
				Else
					Return New DateTime(Now.Year, Now.Month - 1, 1)
				End If
			Case Else
				Return #1/1/1920#
		End Select
	End Function

End Class
