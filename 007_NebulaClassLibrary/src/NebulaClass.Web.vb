' Part of NebulaClass: downloads web content as text or images, resizes images, takes URLs apart
' into domain, folder and file pieces, and checks URL, domain, e-mail and IPv4 formats. Download
' and resize methods share one error rule. With bPopMessage False the exception is rethrown. With
' it True the message goes either to a message box, when _IsWinForm is set, or into the shared
' psMessage field, and the method returns "" or Nothing. Several methods build on one another.
' 取淨網域 feeds the redirect check and the relatedness test, 查IPv4格式 guards the IPv4-to-integer
' conversion, and 下載圖像 supplies the image to 下載圖像_改尺寸. Some methods write class-level fields
' (aData, sText, the version fields) rather than locals.
Imports System.Net
Imports System.Text
Imports System.Drawing
Imports System.Text.RegularExpressions
Imports System.IO
Partial Public Class NebulaClass
#Region "Download"

    Private Sub Reset_uPAD()
        'Used by call UPAD to reset connection
    End Sub

    ''' <summary>
    ''' Each of the three pieces is stored only when IsNumeric accepts it, so a missing or
    ''' non-numeric piece leaves that version field as it was. A blank string changes nothing.
    ''' CShort overflows on values outside the Short range.
    ''' </summary>
    Public Overloads Sub 解版本(ByVal sVersion As String)
        'Parse a string of software version to three variables
        Dim DataBase As String, Major As String, Minor As String
        If sVersion.Trim <> "" Then
            DataBase = 取指定資料(sVersion, 0, ".").Trim
            Major = 取指定資料(sVersion, 1, ".").Trim
            Minor = 取指定資料(sVersion, 2, ".").Trim
            If IsNumeric(DataBase) = True Then piDatabaseVersion = CShort(DataBase)
            If IsNumeric(Major) = True Then piMajorVersion = CShort(Major)
            If IsNumeric(Minor) = True Then piMinorVersion = CShort(Minor)
        End If
    End Sub
    ''' <summary>
    ''' The folder and file name are joined with no separator, so idirWebFolder must end with "/".
    ''' The bytes are decoded as UTF-8. The Return "" after the Catch runs only on the message-box
    ''' path.
    ''' </summary>
    Public Overloads Function 下載資料(ByVal idirWebFolder As String, ByVal ifileFileName As String, ByVal bPopMessage As Boolean) As String
        'Download file from folder on web. Example: 下載資料("www.cnn.com/folderA/", "fileB.jpg", True)
        Dim client As New WebClient() 'Create a new WebClient instance.
        Try
            Return Encoding.UTF8.GetString(client.DownloadData(idirWebFolder & ifileFileName))
        Catch ex As Exception
            If bPopMessage = True Then
                MsgBox(ex.Message, , "Download Data")
            Else
                Throw ex
            End If
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Unlike the folder/file overload, this one decodes the downloaded bytes as ASCII.
    ''' </summary>
    Public Overloads Function 下載資料(ByVal iurlWebFileName As String, ByVal bPopMessage As Boolean) As String
        Dim client As New WebClient() 'Create a new WebClient instance.
        Try
            Return Encoding.ASCII.GetString(client.DownloadData(iurlWebFileName))
        Catch ex As Exception
            If bPopMessage = True Then
                MsgBox(ex.Message, , "Download Data")
            Else
                Throw ex
            End If
            Return ""
        End Try
    End Function
    Public Overloads Function 下載文字(ByVal idirWebFolder As String, ByVal ifileFileName As String, ByVal bPopMessage As Boolean) As String
        'Example: 下載文字("www.cnn.com/folderA/", "fileB.txt", True)
        Dim client As New WebClient()
        Try
            ' Tags are stripped, but entities such as &amp; are left as they are.
            Return Regex.Replace(Encoding.UTF8.GetString(client.DownloadData(idirWebFolder & ifileFileName)), "<[^>]*>", "")
        Catch ex As Exception
            If bPopMessage = True Then
                MsgBox(ex.Message, , "Download Text")
            Else
                Throw ex
            End If
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' psMessage is cleared first, so after the call it holds only this call's error text, and only
    ''' in the non-WinForm pop-message case.
    ''' </summary>
    Public Overloads Function 下載圖像(ByVal iurlImage As String, ByVal bPopMessage As Boolean) As System.Drawing.Image
        psMessage = ""
        Try
            Dim WebClient As New System.Net.WebClient
            Dim ImageBytes() As Byte = WebClient.DownloadData(iurlImage)
            ' The MemoryStream is left open: a GDI+ bitmap built from a stream needs that stream
            ' for its whole lifetime.
            Dim MemoStream As New System.IO.MemoryStream(ImageBytes)
            Return New System.Drawing.Bitmap(MemoStream)
        Catch ex As Exception
            If bPopMessage = True Then
                If _IsWinForm = True Then
                    MsgBox(ex.Message, , "Download Image")
                Else
                    psMessage = ex.Message
                End If
            Else
                Throw ex
            End If
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same download and decode as 下載圖像; only the declared return type differs.
    ''' </summary>
    Public Overloads Function 下載位圖(ByVal iurlImage As String, ByVal bPopMessage As Boolean) As System.Drawing.Bitmap
        psMessage = ""
        Try
            Dim WebClient As New System.Net.WebClient
            Dim ImageBytes() As Byte = WebClient.DownloadData(iurlImage)
            Dim MemoStream As New System.IO.MemoryStream(ImageBytes)
            Return New System.Drawing.Bitmap(MemoStream)
        Catch ex As Exception
            If bPopMessage = True Then
                If _IsWinForm = True Then
                    MsgBox(ex.Message, , "Download Image")
                Else
                    psMessage = ex.Message
                End If
            Else
                Throw ex
            End If
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Both sizes 0 returns Nothing. A single positive size keeps the aspect ratio.
    ''' </summary>
    Public Overloads Function 下載圖像_改尺寸(ByVal iurlImage As String, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal bPopMessage As Boolean) As Image
        Dim dummyCallBack As System.Drawing.Image.GetThumbnailImageAbort
        dummyCallBack = Nothing
        psMessage = ""
        Try
            ' With bPopMessage True a failed download returns Nothing. The following
            ' GetThumbnailImage call then raises, and the Catch below handles it too, so the user
            ' can see two messages.
            Dim gImage As Image = 下載圖像(iurlImage, bPopMessage)
            If iWidth > 0 And iHeight > 0 Then
                Return gImage.GetThumbnailImage(iWidth, iHeight, dummyCallBack, IntPtr.Zero)
            ElseIf iWidth = 0 And iHeight = 0 Then
                Return Nothing
            ElseIf iWidth > 0 Then
                ' VB's "/" is floating-point division, and the Double is narrowed to Integer by
                ' rounding. Example: width 200 on an 800x600 image gives 200/800*600 = 150.
                Return gImage.GetThumbnailImage(iWidth, iWidth / gImage.Width * gImage.Height, dummyCallBack, IntPtr.Zero)
            Else
                ' Height-driven case: height 300 on an 800x600 image gives 300/600*800 = 400 for
                ' the width.
                Return gImage.GetThumbnailImage(iHeight / gImage.Height * gImage.Width, iHeight, dummyCallBack, IntPtr.Zero)
            End If
        Catch ex As Exception
            If bPopMessage = True Then
                If _IsWinForm = True Then
                    MsgBox(ex.Message, , "Download & resize Image")
                Else
                    psMessage = ex.Message
                End If
            Else
                Throw ex
            End If
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same sizing rules as 下載圖像_改尺寸, but for an image already in memory; both sizes 0 returns the
    ''' input image itself.
    ''' </summary>
    Public Overloads Function 改圖像_尺寸xx(ByVal gImage As Image, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal bPopMessage As Boolean) As Image
        Dim dummyCallBack As System.Drawing.Image.GetThumbnailImageAbort
        dummyCallBack = Nothing
        psMessage = ""
        Try
            If iWidth > 0 And iHeight > 0 Then
                Return gImage.GetThumbnailImage(iWidth, iHeight, dummyCallBack, IntPtr.Zero)
            ElseIf iWidth = 0 And iHeight = 0 Then
                Return gImage
            ElseIf iWidth > 0 Then
                Return gImage.GetThumbnailImage(iWidth, iWidth / gImage.Width * gImage.Height, dummyCallBack, IntPtr.Zero)
            Else
                Return gImage.GetThumbnailImage(iHeight / gImage.Height * gImage.Width, iHeight, dummyCallBack, IntPtr.Zero)
            End If
        Catch ex As Exception
            If bPopMessage = True Then
                If _IsWinForm = True Then
                    MsgBox(ex.Message, , "Download & resize Image")
                Else
                    psMessage = ex.Message
                End If
            Else
                Throw ex
            End If
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Redraws the bitmap onto a new canvas instead of using GetThumbnailImage. Both sizes 0
    ''' returns the same object, not a copy. This method has no Try, so errors always propagate
    ''' whatever bPopMessage says.
    ''' </summary>
    Public Overloads Function 改圖像_尺寸(ByVal gSourceImage As Bitmap, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal bPopMessage As Boolean) As Bitmap
        psMessage = ""
        ' Both sizes given fall through with the sizes unchanged; a single size fills in the other
        ' proportionally (e.g. width 100 on 400x300 gives height 75).
        If iWidth = 0 And iHeight = 0 Then
            Return gSourceImage
        ElseIf iWidth > 0 And iHeight > 0 Then
        ElseIf iWidth > 0 Then
            iHeight = iWidth / gSourceImage.Width * gSourceImage.Height
        Else
            iWidth = iHeight / gSourceImage.Height * gSourceImage.Width
        End If

        Dim gResultImage As New Bitmap(iWidth, iHeight)
        Dim gResultGraph As Graphics = Graphics.FromImage(gResultImage)
        ' The destination rectangle is one pixel larger than the canvas on each axis, and Graphics
        ' clips what falls outside it.
        gResultGraph.DrawImage(gSourceImage, 0, 0, gResultImage.Width + 1, gResultImage.Height + 1)
        Return gResultImage
    End Function
#End Region
#Region "URL to Domain, WWW name, folder"
    Public Overloads Function 取網域_從網址(ByVal iurlURL As String) As String
        If iurlURL.Trim = "" Then Return ""
        aData = iurlURL.Trim.Split("/")
        If UBound(aData) >= 2 Then
            ' The fixed host names for the listed search and translation URLs are returned before
            ' the generic host extraction.
            If 查句子含字(iurlURL, "translate_c", "translate.google") = True Then Return "translate.google.com"
            If 查句子含字(iurlURL, "images.google") = True Then Return "images.google.com"
            If 查句子含字(iurlURL, "www.google") = True Then Return "google.com"
            Return aData(2).Replace("www.", "").Trim
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Maps a few fixed server addresses to labels and returns any other address unchanged.
    ''' </summary>
    Public Overloads Function 取網頁寄存公司(ByVal sIP As String) As String
        ' Every address starting with "::" (IPv6 forms such as "::1") is treated as loopback and
        ' labelled LocalHost.
        If sIP.StartsWith("::") Then
            sIP = "127.0.0.1"
        End If
        Select Case sIP
            Case "127.0.0.1"
                Return "LocalHost"
            Case "203.0.113.1"
                Return "MochaHost (Plesk)"
            Case "203.0.113.2"
                Return "MochaHost (WSP)"
            Case "203.0.113.3"
                Return "2GB Hosting"
            Case "203.0.113.4"
                Return "2GB Hosting (New)"
            Case "203.0.113.5"
                Return "Hive Hosting"
            Case "203.0.113.6"
                Return "Go Daddy"
            Case Else
                Return sIP
        End Select
    End Function
    ''' <summary>
    ''' Returns the text from the first "mail" onward, e.g. "webmail.example.com" gives
    ''' "mail.example.com"; IndexOf here is case-sensitive.
    ''' </summary>
    Public Overloads Function 取主網域_從網域(ByVal iurlURL As String) As String
        If iurlURL.Trim = "" Then Return ""
        If 查句子含字(iurlURL, "mail") = True Then
            Return iurlURL.Substring(iurlURL.IndexOf("mail"), iurlURL.Length - iurlURL.IndexOf("mail"))
        Else
            Return iurlURL
        End If
    End Function
    Public Overloads Function 取文件夾_從網址(ByVal iurlURL As String) As String
        ' In VB an empty string compares equal to vbNullString, so both Nothing and "" return "".
        If iurlURL = vbNullString Then Return ""
        ' Keeps everything up to and including the last "/". With no "/" at all, LastIndexOf gives
        ' -1, so the length is 0 and the result is "".
        Return iurlURL.Trim.Substring(0, iurlURL.Trim.LastIndexOf("/"c) + 1)
    End Function
    Public Overloads Function 取文件名_從網址(ByVal iurlURL As String) As String
        If iurlURL = vbNullString Then Return ""
        Return 取最後資料(iurlURL, "/")
    End Function
    Public Overloads Function 取網址副網址_含斜線不含網頁(ByVal iurlURL As String) As String
        'Get sub folders less web file name
        If iurlURL = vbNullString Then Return ""
        If 查句子含字(取最後資料(iurlURL, "/"), ".htm", ".asp", ".js", ".cgi", ".php", ".cfm", ".do", "?") = True Then Return iurlURL.Trim.Substring(0, iurlURL.Trim.LastIndexOf("/"c) + 1)
        ' Returned untrimmed in this branch, while the page branch above returns trimmed text.
        If iurlURL.Trim.LastIndexOf("/"c) = iurlURL.Trim.Length - 1 Then Return iurlURL Else Return iurlURL & "/"
    End Function
    Public Overloads Function 取淨網址副網址(ByVal iurlURL As String) As String
        'Get sub folders less web file name
        If iurlURL = vbNullString Then Return ""
        iurlURL = 除最後資料(iurlURL.Trim, "/")
        ' The list here also includes "xml". The cut excludes the final "/", unlike
        ' 取網址副網址_含斜線不含網頁.
        If 查句子含字(取最後資料(iurlURL, "/"), ".htm", ".asp", ".js", ".cgi", ".php", ".cfm", ".do", "?", "xml") = True Then iurlURL = iurlURL.Trim.Substring(0, iurlURL.LastIndexOf("/"c))
        Return Regex.Replace(iurlURL, "http://|https://|ftp://|ftps://|www.", "", RegexOptions.IgnoreCase)
    End Function
    Public Overloads Function 取淨網域副網域(ByVal iurlURL As String) As String
        If iurlURL = vbNullString Then Return ""
        iurlURL = Regex.Replace(iurlURL, "http://|https://|ftp://|ftps://|www.", "", RegexOptions.IgnoreCase)
        Return 取指定資料(iurlURL.Trim, 0, "/")
    End Function
    ''' <summary>
    ''' Reduces a host to its registrable part. Split on "." shows how many dots the host has, e.g.
    ''' "example.com" has one and is returned as is.
    ''' </summary>
    Public Overloads Function 取淨網域(ByVal iurlURL As String) As String
        Dim sDomain As String
        iurlURL = Regex.Replace(iurlURL, "http://|https://|ftp://|ftps://|www.", "", RegexOptions.IgnoreCase)
        sDomain = 取指定資料(iurlURL.Trim, 0, "/")
        If UBound(sDomain.Split("."c)) = 1 Then
            Return sDomain
        ElseIf UBound(sDomain.Split("."c)) = 2 Then
            ' A three-label host with a long middle label, or a generic top-level label from the
            ' list, is shortened. Other three-label hosts are kept whole, so country forms with a
            ' short middle label are not cut.
            If 取指定資料(sDomain.Trim, 1, ".").Length >= 5 Then
                Return 取往後資料(sDomain.Trim, ".")
            ElseIf 查字等於字(取指定資料(sDomain.Trim, 2, "."), False, _
                         "aero", "asia", "biz", "com", "coop", "edu", "gov", "info", "int", "jobs", "mil", "mobi", _
                         "museum", "name", "net", "org", "pro", "tel", "travel", "xxx") = True Then
                Return 取往後資料(sDomain.Trim, ".")
            Else
                Return sDomain.Trim
            End If
        Else
            Return 取往後資料(sDomain.Trim, ".")
        End If
    End Function
    ''' <summary>
    ''' Any exception during the GET (bad address, HTTP error, timeout) counts as "does not exist".
    ''' The whole body is downloaded only to make that test.
    ''' </summary>
    Public Overloads Function 查網頁存在(ByVal iurlURL As String) As Boolean
        Dim webClient As New WebClient
        Try
            webClient.DownloadData(iurlURL)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends a HEAD request and compares the final response URI, after automatic redirects, with
    ''' the requested one. An exact match gives Yes. A redirect within the same 取淨網域 gives No. A
    ''' redirect to another domain gives Redirect, with that domain in psMessage. A blank address
    ''' gives No without any request.
    ''' </summary>
    Public Overloads Function 查遠程文件存在(ByVal iurlURL As String) As eExist
        If iurlURL.Trim <> "" Then
            Try
                ' The implicit cast to HttpWebRequest throws for non-HTTP schemes such as ftp,
                ' which ends in the Err result below.
                Dim objWebRequest As Net.HttpWebRequest = Net.WebRequest.Create(iurlURL)
                objWebRequest.Method = "HEAD"
                Dim objWebResponse As Net.HttpWebResponse = objWebRequest.GetResponse()
                ' The request goes out as given; the address and the response URI are then
                ' lowercased, so the comparison below ignores case.
                iurlURL = iurlURL.ToLower
                ' Trailing slashes are handled in separate branches because a server may add or
                ' drop one on redirect. Writes the class-level sText field.
                If iurlURL.Trim.EndsWith("/") Then
                    sText = objWebResponse.ResponseUri.ToString.ToLower
                ElseIf objWebResponse.ResponseUri.ToString.Trim.EndsWith("/") Then
                    sText = 除最後資料(objWebResponse.ResponseUri.ToString.Trim, "/").ToLower
                Else
                    sText = objWebResponse.ResponseUri.ToString.ToLower
                End If
                objWebResponse.Close()
                If sText = iurlURL.Trim Then
                    Return eExist.Yes
                ElseIf 取淨網域(sText) = 取淨網域(iurlURL.Trim) Then
                    Return eExist.No
                Else
                    psMessage = 取淨網域(sText)
                    Return eExist.Redirect
                End If
            Catch ex As Exception
                ' Errors whose message mentions 404 map to No; every other failure maps to Err,
                ' and psMessage keeps the text.
                psMessage = ex.Message
                If 查句子含字(psMessage, "404") = True Then Return eExist.No '404 - File or Folder Not Found
                Return eExist.Err
            End Try
        Else
            Return eExist.No
        End If
    End Function
    Public Overloads Function 查網址格式(ByVal iurlURL As String, Optional ByVal bRequireLeading As Boolean = True) As Boolean
        'Valid network protocol, followed by "://". 
        'Valid subdomain(s) (optional).
        '    Each subdomain must start and end with a letter or digit, 
        '   and internally can contain letters, digits and hyphens, with a length up to 63 characters. 
        '    Multiple subdomains separated by ".". 
        'Valid second-level and top-level domains. 
        '   There are chances TLDs in the future won't follow the 2-6 letters format.
        'Anything after "/" is ignored because the rules are too open to test
        Dim sPattern As String
        If 查非無非空(iurlURL) = True Then
            If bRequireLeading = True Then
                ' Anchored only at the start, so a valid scheme and host prefix is enough; any
                ' text after it does not affect the result.
                sPattern = "^(ht|f)tp(s)?://([\w-]+\.)+[\w-]+(/[\w- ./?%&=]*)?"
            Else
                ' Without ^ this pattern may match anywhere in the string, so only some dotted
                ' host-like run must be present.
                sPattern = "([\w-]+\.)+[\w-]+(/[\w- ./?%&=]*)?"
                Regex.Replace(iurlURL, "http://|https://|ftp://|ftps://", "", RegexOptions.IgnoreCase) '嚴肅處理,URL會報錯 http://www.youtube-nocookie.com/v/sMonXTmou1o?fs=1&amp;hl=zh_TW
            End If
            If Regex.IsMatch(除往後資料(iurlURL.Trim, "?", False), sPattern, RegexOptions.IgnoreCase) = True Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns False without a ".". Every dot-separated label must be 1 to 63 characters, must not
    ''' start or end with "-", and must contain none of the listed characters.
    ''' </summary>
    Public Overloads Function 查網域格式(ByVal iURLRoot As String) As Boolean
        Dim aData() As String
        Dim sData As String
        Dim bError As Boolean
        If 查句子含字(iURLRoot, ".") = True Then
            bError = False
            aData = iURLRoot.Trim.Split(".")
            For Each sData In aData
                ' Empty labels from "a..b" or a trailing "example.com." fail this length test.
                If sData.Length > 63 Or sData.Length < 1 Then bError = True 'Each label: 1 to 63 characters.
                If sData.StartsWith("-") Or sData.EndsWith("-") Then bError = True
                If 查句子含字(sData.Trim, " ", "~", "`", "!", "@", "#", "$", "%", "^", "&", "*", _
                              "(", ")", "_", "+", "=", "{", "[", "}", "]", "|", "\", ":", ";", _
                              Chr(34), "'", "<", ",", ">", "?", "/") = True Then bError = True
            Next
            If bError = True Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function
    Public Overloads Function 查是IP網域(ByVal iURLRoot As String) As Boolean
        Dim aData() As String
        Dim bAllNumeric As Boolean = True
        Dim sData As String
        iURLRoot = 除最後往後資料(iURLRoot, ":", False)
        aData = iURLRoot.Trim.Split(".")
        If UBound(aData) = 3 Then
            For Each sData In aData
                If IsNumeric(sData) = False Then
                    bAllNumeric = False
                End If
            Next
            Return bAllNumeric
        Else
            Return False
        End If
    End Function
    Public Overloads Function 查電郵址格式(ByVal iurlEmail As String) As Boolean
        If 查非無非空(iurlEmail) = True Then
            If Regex.IsMatch(iurlEmail.Trim, "^(?(" & Chr(34) & ")(" & Chr(34) & _
                             ".+?" & Chr(34) & "@)|(([0-9a-zA-Z]((\.(?!\.))|[-!#\$%&" & Chr(39) & _
                             "\*\+/=\?\^`\{\}\|~\w])*)(?<=[0-9a-zA-Z])@))(?(\[)(\[(\d{1,3}\.){3}\d{1,3}\])|" & _
                             "(([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,6}))$", RegexOptions.IgnoreCase) = True Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Uses the same page markers as 取網址副網址_含斜線不含網頁.
    ''' </summary>
    Public Overloads Function 查網址含網頁(ByVal iurlURL As String) As Boolean
        If iurlURL = "" Then Return False
        If 查句子含字(取最後資料(iurlURL, "/"), ".htm", ".asp", ".js", ".cgi", ".php", ".cfm", ".do", "?") = True Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Overloads Function 查網址含文件名(ByVal iurlURL As String, ByVal fileExtension As String) As Boolean
        'fileExtension like: ".archive", ".asp", ".asx", ".aspx", ".bat", ".cfm", ".cgi", ".com", ".cs", ".dll", ".doc", ".exe", ".gif", ".gz", ".htm", ".html", ".jar", ".jpg", ".js", ".jsp", ".mp3", ".pdf", ".png", ".php"
        If iurlURL.Trim.EndsWith("/") = True Then Return False
        iurlURL = 取最後資料(iurlURL.Trim, "/")
        ' EndsWith is case-sensitive, so ".JPG" does not match ".jpg".
        If iurlURL.EndsWith(fileExtension) = True Then Return True Else Return False
    End Function
    Public Overloads Function 查網址含文件(ByVal iurlURL As String) As Boolean
        If iurlURL.Trim.EndsWith("/") = True Then Return False
        iurlURL = 取最後資料(iurlURL.Trim, "/")
        If 取最後資料(iurlURL.Trim, ".").Trim <> "" Then Return True Else Return False
    End Function
    ''' <summary>
    ''' Two URLs are related when either one's 取淨網域 result contains the other's; a blank URL is
    ''' never related.
    ''' </summary>
    Public Overloads Function 查網址相關連(ByVal iurlURL1 As String, ByVal iurlURL2 As String) As Boolean
        If iurlURL1.Trim = "" Or iurlURL2.Trim = "" Then Return False
        If 查句子含字(取淨網域(iurlURL1), 取淨網域(iurlURL2)) = True Or 查句子含字(取淨網域(iurlURL2), 取淨網域(iurlURL1)) = True Then Return True
        Return False
    End Function
    ''' <summary>
    ''' After 除最後往後資料 with ":", there must be exactly four dot-separated parts, each numeric and
    ''' within 0 to 255. A part like "-1" is numeric but fails the range.
    ''' </summary>
    Public Function 查IPv4格式(ByVal sIP As String) As Boolean
        If sIP.Trim <> "" Then
            sIP = 除最後往後資料(sIP, ":", False)
            Dim aIP() As String = sIP.Trim.Split(".")
            If UBound(aIP) = 3 Then
                For Each sData As String In aIP
                    If IsNumeric(sData) = True Then
                        If (CDbl(sData) >= 0 And CDbl(sData) <= 255) = False Then Return False
                    Else
                        Return False
                    End If
                Next
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns a fixed HTML snippet with links and prices for e-mail bodies; it uses no parameters
    ''' or state.
    ''' </summary>
    Public Function 組HTML電郵廣告() As String
        Return "Transfer your .COM domain to <a href='http://registrar.example/?From=DirEmail'>Sample Registrar</a> " & _
                            "for <a style='color:Red;'>$10.99/year</a> and get 1 free 1GB personalized email (your@yourdomain.com)." & _
                            "<br/>4th Generation Hosting Plan from <a style='color:Red;'>$3.99/mo</a>, with unlimited bandwidth and " & _
                            "100 Email Accounts. <a href='http://registrar.example/Hosting-Plans.aspx?From=DirEmail'>more...</a>"
    End Function

    ''' <summary>
    ''' The order of the replacements matters: entity decoding and tag stripping come after the
    ''' table and list tags have become spaces and line breaks.
    ''' </summary>
    Public Overloads Function 翻HTML為文字(ByVal sHTML As String) As String
        'Convert a HTML text to plain text.
        If sHTML.Trim <> "" Then
            ' Table tags are handled before the general tag strip below. Otherwise cells and rows
            ' would run together with no space or line break.
            sHTML = Regex.Replace(sHTML, "</td>|<tr.+?>", "", RegexOptions.IgnoreCase)
            ' Each cell start becomes a space, so adjacent cells stay apart once tags are
            ' stripped.
            sHTML = Regex.Replace(sHTML, "<td[^>]*>", " ", RegexOptions.IgnoreCase)
            sHTML = Regex.Replace(sHTML, "</tr>|</ul>|<ol>", vbNewLine, RegexOptions.IgnoreCase)
            ' The ";" is optional, so "&nbsp" without a semicolon also becomes a space.
            sHTML = Regex.Replace(sHTML, "&nbsp;?", " ", RegexOptions.IgnoreCase)
            sHTML = Regex.Replace(sHTML, "&amp;", "&", RegexOptions.IgnoreCase)
            sHTML = Regex.Replace(sHTML, "&#39;", "'", RegexOptions.IgnoreCase)
            sHTML = Regex.Replace(sHTML, "<[^>]*>", "", RegexOptions.IgnoreCase) '간혹 저게 안먹는 경우가 생긴다.
            ' Runs after the tag strip, so a quote decoded here can no longer be mistaken for part
            ' of a tag.
            sHTML = Regex.Replace(sHTML, "&quot", Chr(34), RegexOptions.IgnoreCase)
            Return sHTML
        Else
            Return ""
        End If
    End Function
    Public Overloads Function 翻IPv4為大整數(ByVal sIP As String) As Long
        'Convert a IPv4 with format (#.#.#.#:port) to Long integer (02130706433), e.g. localhost to 2130706433
        If 查IPv4格式(sIP) = True Then
            ' The port must be removed again here, since 查IPv4格式 worked on its own copy of the
            ' string.
            sIP = 除最後往後資料(sIP, ":", False)
            Dim aIP() As String = sIP.Trim.Split(".")
            Return CLng(aIP(0)) * 16777216 + CLng(aIP(1)) * 65536 + CLng(aIP(2)) * 256 + CLng(aIP(3))
        End If
        Return 0
    End Function
#End Region
End Class
