Imports System.Drawing

''' <summary>
''' Members the NebulaClass pieces and the program call but no piece holds. Each one stands in
''' the C# utility library CalvaFen (004) under the same name, so these only hand the call on,
''' keeping the call forms the callers use.
''' </summary>
Partial Public Class NebulaClass

#Region "Extract"

    ''' <summary>
    ''' Passes the sentence on alone, with no separator argument, so the choice of separator is left
    ''' to the CalvaFen overload.
    ''' </summary>
    Public Shared Function 取最後資料(ByVal sWholeSentence As String) As String
        Return CalvaFen.NExtract.取最後資料(sWholeSentence)
    End Function

    ''' <summary>
    ''' ParamArray lets callers list separators one by one, as 取最後資料(s, "\"c), or pass a Char array
    ''' such as New Char() {"\"c}, as 取路徑文件名 does; both reach CalvaFen as one array.
    ''' </summary>
    Public Shared Function 取最後資料(ByVal sWholeSentence As String, ByVal ParamArray aSplitter As Char()) As String
        Return CalvaFen.NExtract.取最後資料(sWholeSentence, aSplitter)
    End Function

    ''' <summary>
    ''' A separator given as a String ("." or "\") is taken character by character. This form
    ''' keeps a String argument from being ambiguous between the Char and the start-index forms.
    ''' </summary>
    Public Shared Function 取往後資料(ByVal sWholeSentence As String, ByVal sSplitter As String) As String
        ' ToCharArray runs before forwarding, so a Nothing separator throws NullReferenceException
        ' here, and "\." becomes two separator characters, "\"c and "."c.
        Return CalvaFen.NExtract.取往後資料(sWholeSentence, sSplitter.ToCharArray)
    End Function

    Public Shared Function 取往後資料(ByVal sWholeSentence As String, ByVal ParamArray aSplitter As Char()) As String
        ' A call with no separator characters passes a zero-length array, not Nothing.
        Return CalvaFen.NExtract.取往後資料(sWholeSentence, aSplitter)
    End Function

    Public Shared Function 取往後資料(ByVal sWholeSentence As String, ByVal iStartIndex As Integer) As String
        ' CShort narrows the start index, so a value outside -32768 to 32767 throws
        ' OverflowException before the call; for example 40000 fails, while 12 is passed as 12S.
        Return CalvaFen.NExtract.取往後資料(sWholeSentence, CShort(iStartIndex))
    End Function

    Public Shared Function 取淨數字(ByVal sWholeSentence As String) As String
        Return CalvaFen.NExtract.取淨數字(sWholeSentence)
    End Function

    Public Shared Function 取報告物件種類(ByVal objReport As CrystalDecisions.CrystalReports.Engine.ReportObject) As String
        ' Only a Crystal Reports ReportObject is accepted, so callers need a reference to
        ' CrystalDecisions to use this member.
        Return CalvaFen.NExtract.取報告物件種類(objReport)
    End Function

#End Region

#Region "Trim"

    Public Shared Function 除最後資料(ByVal sWholeSentence As String, ByVal cCharacter As Char) As String
        Return CalvaFen.NTrim.除最後資料(sWholeSentence, cCharacter)
    End Function

    Public Shared Function 除往後資料(ByVal sWholeSentence As String, ByVal cCharacter As Char, ByVal bAfterCharacter As Boolean) As String
        ' The character and the flag are passed through unchanged, with no check added by this
        ' wrapper.
        Return CalvaFen.NTrim.除往後資料(sWholeSentence, cCharacter, bAfterCharacter)
    End Function

    Public Shared Function 除最後往後資料(ByVal sWholeSentence As String, ByVal cCharacter As Char, ByVal bAfterCharacter As Boolean) As String
        Return CalvaFen.NTrim.除最後往後資料(sWholeSentence, cCharacter, bAfterCharacter)
    End Function

    Public Shared Function 除物件名重複種類碼(ByVal sControlName As String) As String
        Return CalvaFen.NTrim.除物件名重複種類碼(sControlName)
    End Function

    Public Shared Function 除句間符號(ByVal sWholeSentence As String, ByVal chrSplitter As Char) As String
        Return CalvaFen.NTrim.除句間符號(sWholeSentence, chrSplitter)
    End Function

#End Region

#Region "Convert"

    Public Shared Function 變字節陣列為圖像(ByVal ImageInBytes As Byte(), Optional ByVal bPopMessage As Boolean = True) As Image
        ' bPopMessage defaults to True, so a caller that omits it forwards True to CalvaFen.
        Return CalvaFen.NConvert.變字節陣列為圖像(ImageInBytes, bPopMessage)
    End Function

    Public Shared Function 變字節陣列為位圖(ByVal ImageInBytes As Byte(), Optional ByVal bPopMessage As Boolean = True) As Bitmap
        Return CalvaFen.NConvert.變字節陣列為位圖(ImageInBytes, bPopMessage)
    End Function

    Public Shared Function 翻為報告日期(ByVal yDate As Date) As String
        Return CalvaFen.NConvert.翻為報告日期(yDate)
    End Function

    Public Shared Function 組地址(ByVal sPlace As String, ByVal sPostalCode As String, ByVal sCity As String, ByVal sState As String, _
                                ByVal sCountry As String, ByVal iAddressFormat As Integer, ByVal sComma As String) As String
        ' The seven arguments are forwarded in their own order: place, postal code, city, state,
        ' country, format number and comma string.
        Return CalvaFen.NConvert.組地址(sPlace, sPostalCode, sCity, sState, sCountry, iAddressFormat, sComma)
    End Function

    Public Shared Function 翻無為零(ByVal oObject As Object) As Integer
        Return CalvaFen.NConvert.翻無為零(oObject)
    End Function

    Public Shared Function 翻無為零數(ByVal oObject As Object) As Decimal
        ' Unlike 翻無為零, which returns Integer, this form returns Decimal, so fractions are kept.
        Return CalvaFen.NConvert.翻無為零數(oObject)
    End Function

    Public Shared Function 翻無為空(ByVal oObject As Object) As String
        Return CalvaFen.NConvert.翻無為空(oObject)
    End Function

    Public Shared Function 翻無為否(ByVal oObject As Object) As Boolean
        Return CalvaFen.NConvert.翻無為否(oObject)
    End Function

    Public Shared Function 翻字串為HTML(ByVal tContent As String) As String
        ' This shared member forwards to CalvaFen, unlike the instance method 編字串為HTML, which
        ' calls HttpUtility.HtmlEncode itself and maps Nothing to "".
        Return CalvaFen.NConvert.翻字串為HTML(tContent)
    End Function

#End Region

End Class
