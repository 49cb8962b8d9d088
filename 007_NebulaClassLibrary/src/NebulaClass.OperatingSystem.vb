' Wraps the HttpUtility HTML and URL encoders so that Nothing becomes an empty string, works out
' which Windows version is running, reads machine identifiers and a table of hardware details
' through WMI, checks the current user's Windows role, and splits or checks backslash file paths.
' The gate 查作業系統大或等於(eOS.WINME) decides, in several methods, whether WMI is queried or a fallback
' based on Environment.OSVersion is used; on platforms other than Win32Windows and Win32NT that
' gate is always False. 查是家庭版 and 查是入門版 search the name from 取作業系統名稱, which runs a WMI query on
' each call. The role checks change the AppDomain's principal policy, which is state shared with
' the rest of the process.
Imports System.Collections
Imports System.IO
Imports System.Security.Cryptography
Imports System

Partial Public Class NebulaClass

    ''' <summary>
    ''' 將HTML字串轉為一般字串，主要用於Web系統顯示用途，例如：&lt;br&gt; → <br>
    ''' </summary>
    ''' <param name="sHTML">傳入HTML字串</param>
    ''' <returns>一般字串</returns>
    Public Function 解HTML為字串(ByVal sHTML As String) As String
        ' Nothing maps to an empty string so callers can always display or concatenate the result.
        If sHTML Is Nothing Then
            Return ""
        Else
            ' Entities such as &lt;, &gt; and &amp; become <, > and &, so "a&lt;b" returns "a<b".
            Return System.Web.HttpUtility.HtmlDecode(sHTML)
        End If
    End Function

    ''' <summary>
    ''' 將一般字串轉為HTML字串，主要用於Web系統顯示用途，例如：&lt;br> → &lt;br&gt;
    ''' </summary>
    ''' <param name="sString">傳入一般字串</param>
    ''' <returns>HTML字串</returns>
    Public Function 編字串為HTML(ByVal sString As String) As String
        If sString Is Nothing Then
            Return ""
        Else
            ' The characters <, >, & and the quote marks become entities, e.g. "a<b" returns
            ' "a&lt;b", which the browser shows as text rather than reading it as markup.
            Return System.Web.HttpUtility.HtmlEncode(sString)
        End If
    End Function

    ''' <summary>
    ''' 將URL轉為一般字串，主要用於Web系統顯示用途，例如：%2fpath → /path 
    ''' </summary>
    ''' <param name="iurlURL">傳入URL</param>
    ''' <returns>一般字串</returns>
    Public Function 解URL為字串(ByVal iurlURL As String) As String
        If iurlURL Is Nothing Then
            Return ""
        Else
            ' Percent escapes are decoded as UTF-8 and '+' turns into a space, so "a+b%2fc"
            ' returns "a b/c".
            Return System.Web.HttpUtility.UrlDecode(iurlURL)
        End If
    End Function

    ''' <summary>
    ''' 將一般字串轉為URL，主要用於Web系統顯示用途，例如：/path → %2fpath
    ''' </summary>
    ''' <param name="sString">傳入一般字串</param>
    ''' <returns>URL</returns>
    Public Function 解字串為URL(ByVal sString As String) As String
        If sString Is Nothing Then
            Return ""
        Else
            ' UrlEncodeUnicode writes each non-ASCII character as a %uXXXX escape rather than as
            ' UTF-8 bytes, and a space becomes '+'; for example "中 a" returns "%u4e2d+a".
            Return System.Web.HttpUtility.UrlEncodeUnicode(sString)
        End If
    End Function

    ''' <summary>
    ''' 取得目前的作業系統名稱 Get OS Name
    ''' </summary>
    ''' <returns>String 目前的作業系統名稱</returns>
    ''' <remarks></remarks>
    Public Function 取作業系統名稱() As String
        ' Starts empty, so a failed or empty WMI query returns "" rather than Nothing.
        Dim sOSName As String = ""
        Try
            ' Read before the gate because the fallback table below switches on its Major, Minor,
            ' Build and Platform.
            Dim oOS As OperatingSystem = Environment.OSVersion()
            ' 如果是WMI支援系統，則使用WMI語法來抓取資料
            ' Server 2003以上的系統，須安裝Platform SDK來取得資料
            If 查作業系統大或等於(eOS.WINME) Then
                'Get-WmiObject Win32_OperatingSystem | Select Name
                Dim oSearcher As Management.ManagementObjectSearcher = New Management.ManagementObjectSearcher( _
                  "SELECT * FROM Win32_OperatingSystem")
                ' Each returned row overwrites sOSName, so if WMI returned several rows the last
                ' one would win.
                Dim oneOS As Management.ManagementObject
                For Each oneOS In oSearcher.Get()
                    ' 抓取資料後有分段，所以需要挑選第一段，所用函式會搜尋字串並回傳想要的位置
                    sOSName = 取指定資料(oneOS("Name").ToString, 0, New Char() {"|"c})
                Next
            Else
                ' 如果是舊系統則從系統資訊中抓
                '檢查 Windows NT 系列的作業系統
                Select Case oOS.Version.Major
                    ' The fallback is reached when the gate is False, which means pre-Me Windows
                    ' or any non-Windows platform. Only Major and Minor are matched here, not
                    ' Platform, so a version such as 5.15 reported on Unix falls to the inner Case
                    ' Else and yields the platform name, e.g. "Unix".
                    Case 6
                        Select Case oOS.Version.Minor
                            Case 0
                                sOSName = "Microsoft Windows Vista / Server 2008"
                            Case 1
                                sOSName = "Microsoft Windows 7 / Server 2008 R2"
                            Case 2
                                sOSName = "Microsoft Windows 8 / Server 2012"
                            Case Else
                                ' A minor number not listed gives the PlatformID name, e.g.
                                ' "Win32NT", instead of a product name.
                                sOSName = oOS.Platform.ToString
                        End Select
                    Case 5
                        Select Case oOS.Version.Minor
                            Case 0
                                sOSName = "Microsoft Windows 2000"
                            Case 1
                                sOSName = "Microsoft Windows XP"
                            Case 2
                                sOSName = "Microsoft Windows XP 64-Bit / Server 2003/R2"
                            Case Else
                                sOSName = oOS.Platform.ToString
                        End Select
                    Case 4
                        Select Case oOS.Version.Minor
                            ' The order of the cases matters: ">= 90" is tested before "> 0", so
                            ' 4.90 becomes Me and 4.10 reaches the 98 arm.
                            Case Is >= 90
                                sOSName = "Microsoft Windows Me"
                            Case Is > 0
                                ' Second Edition is told apart by its build number, 2222, as in
                                ' 翻作業系統版本為名稱.
                                If oOS.Version.Build = 2222 Then
                                    sOSName = "Microsoft Windows 98 Second Edition"
                                Else
                                    sOSName = "Microsoft Windows 98"
                                End If
                            ' 95 and NT 4.0 both report 4.0; only the platform tells them apart.
                            Case 0
                                If oOS.Platform = PlatformID.Win32NT Then
                                    sOSName = "Microsoft Windows NT4.0"
                                Else
                                    sOSName = "Microsoft Windows 95"
                                End If
                            Case Else
                                sOSName = oOS.Platform.ToString
                        End Select
                    Case Else
                        sOSName = oOS.Platform.ToString
                End Select
            End If
            oOS = Nothing
            Return sOSName
        Catch ex As Exception
            ' Any exception, such as a WMI access failure, is shown in a modal message box, and
            ' then the value collected so far, usually "", is returned.
            MsgBox(ex.Message)
            Return sOSName
        End Try
    End Function

    ''' <summary>
    ''' 取得UUID
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 取UUID(Optional ByVal bPopMessage As Boolean = False) As String
        ' Remains "" when no source supplies a UUID.
        Dim sUUID As String = ""
        ' When the gate is False, only a Unix system that has /etc/machine-id gives a value; its
        ' text is trimmed to remove the trailing newline. Pre-Me Windows and other platforms
        ' return "".
        If 查作業系統大或等於(eOS.WINME) = False Then
            ' Without WMI (Mono on Linux) the machine id stands for the product UUID.
            If Environment.OSVersion.Platform = PlatformID.Unix AndAlso File.Exists("/etc/machine-id") Then sUUID = File.ReadAllText("/etc/machine-id").Trim
            Return sUUID
        Else
            Try
                'Get-WmiObject Win32_ComputerSystemProduct | Select UUID
                Dim Searcher As New Management.ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystemProduct")
                Dim one As Management.ManagementObject
                ' Every row that has a UUID overwrites the last one, so the final non-null value
                ' is returned.
                For Each one In Searcher.Get()
                    If Not (one("UUID") Is Nothing) Then sUUID = one("UUID").ToString
                Next
                Return sUUID
            Catch ex As Exception
                ' A WMI failure returns whatever was read before it, usually "".
                Return sUUID
            End Try
        End If
    End Function

    ''' <summary>
    ''' 取得處理器證書
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 取處理器證(Optional ByVal bPopMessage As Boolean = False) As String
        Dim sCPUGUID As String = ""
        ' No fallback exists here: without the gate, the result is always "".
        If 查作業系統大或等於(eOS.WINME) = False Then
            Return sCPUGUID
        Else
            Try
                Dim oSearcher As Management.ManagementObjectSearcher = New Management.ManagementObjectSearcher( _
                  "SELECT * FROM Win32_Processor")
                Dim oneCPU As Management.ManagementObject
                ' A machine with several processors returns one Win32_Processor row per processor;
                ' the loop keeps the ProcessorID of the last row that has one.
                For Each oneCPU In oSearcher.Get()
                    If Not (oneCPU("ProcessorID") Is Nothing) Then sCPUGUID = oneCPU("ProcessorID").ToString
                Next
                Return sCPUGUID
            Catch ex As Exception
                ' A query failure returns the value read so far, usually "".
                Return sCPUGUID
            End Try
        End If
    End Function

    ''' <summary>
    ''' 檢查目前是否是以系統管理員登入
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 查是作業系統行政官() As Boolean
        ' 檢查目前是在那個作業系統上執行
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            ' 宣告目前的環境是WindowsPrincipal
            System.AppDomain.CurrentDomain.SetPrincipalPolicy(System.Security.Principal.PrincipalPolicy.WindowsPrincipal)
            ' 找出目前登入者的資產
            Dim wi As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent
            ' SetPrincipalPolicy above applies to the whole AppDomain, so threads created
            ' afterwards get a WindowsPrincipal as Thread.CurrentPrincipal. The check itself uses
            ' this principal, which is built directly from the current token.
            Dim wp As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(wi)
            ' Under UAC on Vista and later, a member of Administrators whose token is not elevated
            ' fails this test, because the group is deny-only in the filtered token.
            If wp.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator) Then
                ' Administrator，如果直接使用Administrator登入的話
                ' 不論Vista或XP系統都會是Administrator
                Return True
            Else
                ' Vista and later go through the role probes below; earlier NT systems return
                ' False right away.
                If 查作業系統大或等於(eOS.VISTA) Then
                    Try
                        ' 如果是Vista系統的話，使用Administrator之外的權限登入時，雖然仍可執行本程式
                        ' 是否要進行是否為Administrator的檢查，如果不是的話，則要取得權限放寬

                        ' 檢查是否是Replicator
                        Dim UAC為Replicator As Boolean = wp.IsInRole(System.Security.Principal.WindowsBuiltInRole.Replicator)
                        ' 檢查是否是Power User
                        Dim UAC為Power As Boolean = wp.IsInRole(System.Security.Principal.WindowsBuiltInRole.PowerUser)
                        ' 檢查是否是Guest
                        Dim UAC為Guest As Boolean = wp.IsInRole(System.Security.Principal.WindowsBuiltInRole.Guest)
                        ' On Vista or later, a token outside the Administrators role is not
                        ' administrator, whether or not it is in the Replicator, Power Users or
                        ' Guests role.
                        If False = UAC為Replicator And False = UAC為Power And False = UAC為Guest Then
                            Return False
                        Else
                            Return False
                        End If
                    Catch ex As Exception
                        ' An exception during these role checks also yields False.
                        Return False
                    End Try
                Else
                    Return False
                End If
            End If
        Else
            ' 非 Windows NT 系列的作業系統，直接回傳True
            Return True
        End If

    End Function

    ''' <summary>
    ''' 檢查目前是否以Guest登入
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 查是作業系統客人() As Boolean
        ' Only NT-family systems are probed; other platforms return False, the opposite of the
        ' administrator check, which returns True off NT.
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            ' 宣告目前的環境是WindowsPrincipal
            System.AppDomain.CurrentDomain.SetPrincipalPolicy(System.Security.Principal.PrincipalPolicy.WindowsPrincipal)
            ' 找出目前登入者的資產
            Dim wi As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent
            Dim wp As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(wi)
            ' True when the current token belongs to the built-in Guests group, whatever other
            ' groups it is in.
            If wp.IsInRole(System.Security.Principal.WindowsBuiltInRole.Guest) Then
                ' guest
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' 檢查系統是不是Home版，包括Win7與Win8
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 查是家庭版() As Boolean
        ' Only a WMI-supplied name can include an edition word such as "Home Premium". None of the
        ' fixed names in the fallback table of 取作業系統名稱 contains "Home".
        If 查句子含字(取作業系統名稱, New String() {"Home"}) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 檢查系統是不是Starter版，包括Win7與Win8
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 查是入門版() As Boolean
        ' As with the Home check, only the WMI name can carry "Starter"; the fixed fallback names
        ' never do. Each call repeats the WMI query.
        If 查句子含字(取作業系統名稱, New String() {"Starter"}) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 取得作業系統的版本，並回傳字串
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 取作業系統版本() As String
        Dim ver As Version = System.Environment.OSVersion.Version
        ' All four parts are joined with dots, e.g. "6.2.9200.0". This format can be passed to
        ' 翻作業系統版本為名稱, which reads only the first three parts.
        Return ver.Major.ToString + "." + ver.Minor.ToString + "." + ver.Build.ToString + "." + ver.Revision.ToString
    End Function

    ''' <summary>
    ''' 檢查目前的作業系統是否大於等於指定的作業系統
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 查作業系統大或等於(ByVal OS As eOS) As Boolean
        ' The current version is read again on each call; nothing is cached.
        Dim OSVer As OperatingSystem = Environment.OSVersion
        ' Platforms other than Win32Windows and Win32NT, such as Unix, fail here, and so do
        ' versions below 4. This is why every WMI gate in this class is False off Windows.
        If ((OSVer.Platform = PlatformID.Win32Windows) Or (OSVer.Platform = PlatformID.Win32NT)) And (OSVer.Version.Major >= 4) Then
            ' Each arm compares the running version with the lowest version of the requested
            ' system, using Major first and then Minor.
            Select Case OS
                Case eOS.WIN95
                    If ((OSVer.Version.Major >= 4)) Then
                        Return True
                    End If
                    Return False
                Case eOS.NT4
                    If ((OSVer.Version.Major >= 4) And OSVer.Platform = PlatformID.Win32NT) Then
                        Return True
                    End If
                    Return False
                Case eOS.WIN98
                    ' Passes for 4.10 and above, or for any Major of 5 or more; e.g. Me (4.90)
                    ' passes, while 95 and NT4 (4.0) fail.
                    If (((OSVer.Version.Major >= 4) And (OSVer.Version.Minor >= 10)) Or (OSVer.Version.Major >= 5)) Then
                        Return True
                    End If
                    Return False
                Case eOS.WINME
                    ' Me's 4.90 passes through Minor, and XP's 5.1 passes through Major >= 5;
                    ' NT4's 4.0 fails.
                    If (((OSVer.Version.Major >= 4) And (OSVer.Version.Minor >= 90)) Or (OSVer.Version.Major >= 5)) Then
                        Return True
                    End If
                    Return False
                Case eOS.WIN2K
                    If ((OSVer.Version.Major >= 5)) Then
                        Return True
                    End If
                    Return False
                Case eOS.WINXP
                    ' The Minor test only matters when Major is 5: 5.0 fails, 5.1 passes, and 6.0
                    ' passes through the Major >= 6 clause.
                    If (((OSVer.Version.Major >= 5) And (OSVer.Version.Minor >= 1)) Or (OSVer.Version.Major >= 6)) Then
                        Return True
                    End If
                    Return False
                Case eOS.SVR03
                    If (((OSVer.Version.Major >= 5) And (OSVer.Version.Minor >= 2)) Or (OSVer.Version.Major >= 6)) Then
                        Return True
                    End If
                    Return False
                Case eOS.VISTA, eOS.SVR08
                    ' Vista and Server 2008 share 6.0, so both enum values use the same threshold,
                    ' as do the paired cases below.
                    If ((OSVer.Version.Major >= 6)) Then
                        Return True
                    End If
                    Return False
                Case eOS.SVR08R2, eOS.WIN7
                    ' 6.0 fails, while 6.1 and a reported 10.0 pass (the latter through Major >=
                    ' 7).
                    If (((OSVer.Version.Major >= 6) And (OSVer.Version.Minor >= 1)) Or (OSVer.Version.Major >= 7)) Then
                        Return True
                    End If
                    Return False
                Case eOS.WIN8, eOS.SVR12
                    If (((OSVer.Version.Major >= 6) And (OSVer.Version.Minor >= 2)) Or (OSVer.Version.Major >= 7)) Then
                        Return True
                    End If
                    Return False
            End Select
        Else
            Return False
        End If
        ' Reached only when OS matches none of the arms. The function then ends without a Return
        ' and yields False, the Boolean default.
        OSVer = Nothing
    End Function

    ''' <summary>
    ''' 檢查目前的作業系統是否為指定的作業系統
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 查是作業系統(ByVal OS As eOS) As Boolean
        Dim OSVer As OperatingSystem = Environment.OSVersion
        ' The same platform and Major gate as 查作業系統大或等於. Here the arms below require an exact
        ' Major and Minor match instead of a minimum.
        If ((OSVer.Platform = PlatformID.Win32Windows) Or (OSVer.Platform = PlatformID.Win32NT)) And (OSVer.Version.Major >= 4) Then
            Select Case OS
                Case eOS.WIN95
                    ' 95 and NT4 share 4.0, so Platform separates them: Win32Windows for 95 and
                    ' Win32NT for NT4.
                    If (((OSVer.Version.Major = 4) And (OSVer.Version.Minor = 0)) And (OSVer.Platform = PlatformID.Win32Windows)) Then
                        Return True
                    End If
                    Return False
                Case eOS.NT4
                    If (((OSVer.Version.Major = 4) And (OSVer.Version.Minor = 0)) And (OSVer.Platform = PlatformID.Win32NT)) Then
                        Return True
                    End If
                    Return False
                Case eOS.WIN98
                    ' Build is not compared, so both 98 and 98 Second Edition match.
                    If ((OSVer.Version.Major = 4) And (OSVer.Version.Minor = 10)) Then
                        Return True
                    End If
                    Return False
                Case eOS.WINME
                    If ((OSVer.Version.Major = 4) And (OSVer.Version.Minor = 90)) Then
                        Return True
                    End If
                    Return False
                Case eOS.WIN2K
                    If ((OSVer.Version.Major = 5) And (OSVer.Version.Minor = 0)) Then
                        Return True
                    End If
                    Return False
                Case eOS.WINXP
                    If ((OSVer.Version.Major = 5) And (OSVer.Version.Minor = 1)) Then
                        Return True
                    End If
                    Return False
                Case eOS.SVR03
                    If ((OSVer.Version.Major = 5) And (OSVer.Version.Minor = 2)) Then
                        Return True
                    End If
                    Return False
                Case eOS.VISTA, eOS.SVR08
                    ' Vista and Server 2008 report the same 6.0, so either enum value gives the
                    ' same answer; the same holds for the pairs below.
                    If ((OSVer.Version.Major = 6) And (OSVer.Version.Minor = 0)) Then
                        Return True
                    End If
                    Return False
                Case eOS.SVR08R2, eOS.WIN7
                    If ((OSVer.Version.Major = 6) And (OSVer.Version.Minor = 1)) Then
                        Return True
                    End If
                    Return False
                Case eOS.WIN8, eOS.SVR12
                    If ((OSVer.Version.Major = 6) And (OSVer.Version.Minor = 2)) Then
                        Return True
                    End If
                    Return False
                ' Any other eOS value returns False. A version such as 10.0 also returns False for
                ' every value, because no arm matches it exactly.
                Case Else
                    Return False
            End Select
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 讀取系統資料，請傳入是否要顯示訊息視窗 (True:顯示  False:不顯示)
    ''' </summary>
    ''' <param name="bPopMessage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 讀系統資料(ByVal bPopMessage As Boolean) As Hashtable

        ' Holds the raw WMI Name; after all queries have run, it is split into OSName,
        ' WindowsDirectory and Device.
        Dim sOSName As String = ""
        ' The table is returned on every path. Most keys are added only when their WMI property is
        ' non-null, so callers should test ContainsKey before reading.
        Dim hofHW As New Hashtable

        ' 如果是WMI支援系統，則使用WMI語法來抓取資料
        ' Server 2003以上的系統，須安裝Platform SDK來取得資料
        If 查作業系統大或等於(eOS.WINME) Then
            ' The outer Try catches failures from the queries and from the inner Finally, and
            ' records SystemRead "False".
            Try
                'Get-WmiObject Win32_OperatingSystem | Select Name
                Dim oSearcherWin32_OperatingSystem As Management.ManagementObjectSearcher = New Management.ManagementObjectSearcher( _
                    "SELECT * FROM Win32_OperatingSystem")
                ' The searchers are only set up here; each WMI query runs when Get is called on it
                ' below.
                Dim oSearcherWin32_ComputerSystem As Management.ManagementObjectSearcher = New Management.ManagementObjectSearcher( _
                    "SELECT * FROM Win32_ComputerSystem")
                Dim oSearcherWin32_ComputerSystemProduct As Management.ManagementObjectSearcher = New Management.ManagementObjectSearcher( _
                    "SELECT * FROM Win32_ComputerSystemProduct")
                Dim oSearcherCPU As Management.ManagementObjectSearcher = New Management.ManagementObjectSearcher( _
                "SELECT * FROM Win32_Processor")
                Dim oSearcherMotherBoard As Management.ManagementObjectSearcher = New Management.ManagementObjectSearcher( _
                "SELECT * FROM Win32_BaseBoard")
                Dim oSearcherDesktopMonitor As Management.ManagementObjectSearcher = New Management.ManagementObjectSearcher( _
                "SELECT * FROM Win32_DesktopMonitor")
                ' The collections start as Nothing, so the Finally block disposes only those that
                ' Get actually returned.
                Dim colOS As Management.ManagementObjectCollection = Nothing
                Dim colCS As Management.ManagementObjectCollection = Nothing
                Dim colCSP As Management.ManagementObjectCollection = Nothing
                Dim colCPU As Management.ManagementObjectCollection = Nothing
                Dim colMB As Management.ManagementObjectCollection = Nothing
                Dim colDM As Management.ManagementObjectCollection = Nothing
                ' The inner Finally disposes the collections and searchers whether the block
                ' returns or throws; an exception then goes on to the outer Catch.
                Try

                With hofHW
                    .Clear()

                    Dim oneOS As Management.ManagementObject
                    colOS = oSearcherWin32_OperatingSystem.Get()
                    ' Each WMI class is read from its first row only (Exit For), which also keeps
                    ' Hashtable.Add from throwing on a duplicate key.
                    For Each oneOS In colOS
                        If Not (oneOS("Name") Is Nothing) Then sOSName = oneOS("Name").ToString
                        If Not (oneOS("CSName") Is Nothing) Then .Add("CSName", oneOS("CSName").ToString)
                        ' Since the gate admits Me, pre-2000 systems store the OS Major and Minor
                        ' numbers as Integers under the service-pack keys; the WMI branch stores
                        ' strings.
                        If 查作業系統大或等於(eOS.WIN2K) Then
                            If Not (oneOS("ServicePackMajorVersion") Is Nothing) Then .Add("ServicePackMajorVersion", oneOS("ServicePackMajorVersion").ToString)
                            If Not (oneOS("ServicePackMinorVersion") Is Nothing) Then .Add("ServicePackMinorVersion", oneOS("ServicePackMinorVersion").ToString)
                        Else
                            .Add("ServicePackMajorVersion", Environment.OSVersion.Version.Major)
                            .Add("ServicePackMinorVersion", Environment.OSVersion.Version.Minor)
                        End If
                        ' WMI reports FreePhysicalMemory in kilobytes, but TotalPhysicalMemory
                        ' below in bytes, so the two are not directly comparable.
                        If Not (oneOS("FreePhysicalMemory") Is Nothing) Then .Add("FreePhysicalMemory", oneOS("FreePhysicalMemory").ToString)
                        If Not (oneOS("Version") Is Nothing) Then .Add("Version", oneOS("Version").ToString)
                        If Not (oneOS("Organization") Is Nothing) Then .Add("Organization", oneOS("Organization").ToString)
                        If Not (oneOS("RegisteredUser") Is Nothing) Then .Add("RegisteredUser", oneOS("RegisteredUser").ToString)
                        Exit For
                    Next

                    Dim oneCS As Management.ManagementObject
                    colCS = oSearcherWin32_ComputerSystem.Get()
                    For Each oneCS In colCS
                        If 查作業系統大或等於(eOS.WIN2K) Then
                            If Not (oneCS("Domain") Is Nothing) Then .Add("Domain", oneCS("Domain").ToString)
                        End If
                        If Not (oneCS("PrimaryOwnerName") Is Nothing) Then .Add("PrimaryOwnerName", oneCS("PrimaryOwnerName").ToString)
                        If Not (oneCS("SystemType") Is Nothing) Then .Add("SystemType", oneCS("SystemType").ToString)
                        If Not (oneCS("Description") Is Nothing) Then .Add("CSDescription", oneCS("Description").ToString)
                        If Not (oneCS("TotalPhysicalMemory") Is Nothing) Then .Add("TotalPhysicalMemory", oneCS("TotalPhysicalMemory").ToString)
                        ' Bytes are divided by 1,048,576 (1024 × 1024) to give megabytes as a
                        ' decimal string, e.g. 8589934592 gives "8192"; an uneven size keeps its
                        ' fraction.
                        If Not (oneCS("TotalPhysicalMemory") Is Nothing) Then .Add("TotalPhysicalMemoryMB", (CDec(oneCS("TotalPhysicalMemory").ToString) / 1048576D).ToString)
                        Exit For
                    Next

                    Dim oneSysInfo As Management.ManagementObject
                    colCSP = oSearcherWin32_ComputerSystemProduct.Get()
                    For Each oneSysInfo In colCSP
                        If Not (oneSysInfo("Vendor") Is Nothing) Then .Add("SysVendor", oneSysInfo("Vendor").ToString)
                        If Not (oneSysInfo("Name") Is Nothing) Then .Add("SysName", oneSysInfo("Name").ToString)
                        If Not (oneSysInfo("Caption") Is Nothing) Then .Add("SysCaption", oneSysInfo("Caption").ToString)
                        If Not (oneSysInfo("Version") Is Nothing) Then .Add("SysVersion", oneSysInfo("Version").ToString)
                        If Not (oneSysInfo("Description") Is Nothing) Then .Add("SysDescription", oneSysInfo("Description").ToString)
                        If Not (oneSysInfo("IdentifyingNumber") Is Nothing) Then .Add("SysIdentifyingNumber", oneSysInfo("IdentifyingNumber").ToString)
                        If Not (oneSysInfo("UUID") Is Nothing) Then .Add("UUID", oneSysInfo("UUID").ToString)
                        Exit For
                    Next

                    Dim oneCPU As Management.ManagementObject
                    colCPU = oSearcherCPU.Get()
                    For Each oneCPU In colCPU
                        If Not (oneCPU("Name") Is Nothing) Then .Add("CPUName", Trim(oneCPU("Name").ToString))
                        If Not (oneCPU("Manufacturer") Is Nothing) Then .Add("CPUManufacturer", oneCPU("Manufacturer").ToString)
                        If Not (oneCPU("ProcessorID") Is Nothing) Then .Add("ProcessorID", Trim(oneCPU("ProcessorID").ToString))
                        If Not (oneCPU("CurrentClockSpeed") Is Nothing) Then .Add("CurrentClockSpeed", oneCPU("CurrentClockSpeed").ToString)
                        ' WMI already gives clock speeds in MHz, so each "MHz" key holds the same
                        ' text as its plain key.
                        If Not (oneCPU("CurrentClockSpeed") Is Nothing) Then .Add("CurrentClockSpeedMHz", oneCPU("CurrentClockSpeed").ToString)
                        If Not (oneCPU("MaxClockSpeed") Is Nothing) Then .Add("MaxClockSpeed", oneCPU("MaxClockSpeed").ToString)
                        If Not (oneCPU("MaxClockSpeed") Is Nothing) Then .Add("MaxClockSpeedMHz", oneCPU("MaxClockSpeed").ToString)
                        If Not (oneCPU("ExtClock") Is Nothing) Then .Add("ExtClock", oneCPU("ExtClock").ToString)
                        If Not (oneCPU("ExtClock") Is Nothing) Then .Add("ExtClockMHz", oneCPU("ExtClock").ToString)
                        Exit For
                    Next

                    Dim oneMB As Management.ManagementObject
                    colMB = oSearcherMotherBoard.Get()
                    For Each oneMB In colMB
                        If Not (oneMB("Manufacturer") Is Nothing) Then .Add("BaseBoardManufacturer", oneMB("Manufacturer").ToString)
                        If Not (oneMB("SerialNumber") Is Nothing) Then .Add("MoBoSerialNumber", oneMB("SerialNumber").ToString)
                        Exit For
                    Next


                    Dim oneDM As Management.ManagementObject
                    Dim intDisplayCount As Integer
                    colDM = oSearcherDesktopMonitor.Get()
                    For Each oneDM In colDM
                        ' The counter is raised before use, so keys start at "ScreenWidth1".
                        ' Because of Exit For, only the first monitor is read and MonitorCount
                        ' ends up 0 or 1.
                        intDisplayCount = intDisplayCount + 1
                        ' CUInt turns the WMI numeric value into a plain unsigned number before it
                        ' is converted to text.
                        If Not (oneDM("ScreenWidth") Is Nothing) Then .Add("ScreenWidth" & intDisplayCount.ToString, CUInt(oneDM("ScreenWidth")).ToString)
                        If Not (oneDM("ScreenHeight") Is Nothing) Then .Add("ScreenHeight" & intDisplayCount.ToString, CUInt(oneDM("ScreenHeight")).ToString)
                        Exit For
                    Next
                    ' MonitorCount is "0" when WMI returns no Win32_DesktopMonitor rows; in that
                    ' case no screen-size keys exist.
                    .Add("MonitorCount", intDisplayCount.ToString)

                    Dim strBuffer() As String
                    ' sOSName is split on the class's Delimiters characters. Indexes 1 and 2
                    ' require at least three parts; with fewer, the IndexOutOfRangeException is
                    ' handled by the outer Catch, and the keys already added stay in the table.
                    strBuffer = sOSName.Split(Delimiters)
                    .Add("OSName", strBuffer(0))        ' 作業系統名稱
                    .Add("WindowsDirectory", strBuffer(1))  ' 作業系統目錄
                    .Add("Device", strBuffer(2))        ' 設備名稱

                    ' Added last, so its "True" value shows that every step above completed.
                    .Add("SystemRead", "True")
                End With
                Return hofHW
                Finally
                    If colOS IsNot Nothing Then colOS.Dispose()
                    If colCS IsNot Nothing Then colCS.Dispose()
                    If colCSP IsNot Nothing Then colCSP.Dispose()
                    If colCPU IsNot Nothing Then colCPU.Dispose()
                    If colMB IsNot Nothing Then colMB.Dispose()
                    If colDM IsNot Nothing Then colDM.Dispose()
                    oSearcherWin32_OperatingSystem.Dispose()
                    oSearcherWin32_ComputerSystem.Dispose()
                    oSearcherWin32_ComputerSystemProduct.Dispose()
                    oSearcherCPU.Dispose()
                    oSearcherMotherBoard.Dispose()
                    oSearcherDesktopMonitor.Dispose()
                End Try
            Catch ex As Exception
                ' Keys added before the failure remain in the table alongside SystemRead "False";
                ' the message box appears only when bPopMessage is True.
                hofHW.Add("SystemRead", "False")
                If bPopMessage Then
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "Read System Information")
                End If
                Return hofHW
            End Try
        Else
            ' 如果是舊系統則從系統資訊中抓
            Try
                With hofHW
                    .Clear()
                    ' The older-system branch stores Integers, not strings: the version numbers
                    ' under the service-pack keys, a zero screen size for monitor 1, and a
                    ' MonitorCount of 1. No SystemRead key is added when this branch succeeds.
                    .Add("ServicePackMajorVersion", Environment.OSVersion.Version.Major)
                    .Add("ServicePackMinorVersion", Environment.OSVersion.Version.Minor)
                    .Add("ScreenWidth" & CStr(1), 0)
                    .Add("ScreenHeight" & CStr(1), 0)
                    .Add("MonitorCount", 1)
                End With
                Return hofHW
            Catch ex As Exception
                hofHW.Add("SystemRead", "False")
                ' This branch shows the message box whatever bPopMessage is.
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Read System Information")
                Return hofHW
            End Try
        End If

    End Function

    ''' <summary>
    ''' 將 xx.xx.xx 版本號轉換為作業系統名稱
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 翻作業系統版本為名稱(ByVal sVersionNo As String) As String
        Dim s() As String
        Dim ver1, ver2, ver3 As Integer
        ' sVersionNo must not be Nothing, because Split is called on it directly; e.g. "6.1.7601"
        ' gives three parts.
        s = sVersionNo.Split(New Char() {"."c})

        ' UBound is the part count minus one. A four-part string from 取作業系統版本 also takes the first
        ' arm, and its extra part is ignored.
        Select Case UBound(s, 1)
            Case Is >= 2  ' 有三個以上版定碼 
                ' 先檢查版本號碼是否全部為數字
                If IsNumeric(s(0)) And IsNumeric(s(1)) And IsNumeric(s(2)) Then
                    ver1 = s(0)
                    ver2 = s(1)
                    ver3 = s(2)
                    ' Under 6.2 every build returns the same text; under 6.1 and 6.0, the build
                    ' picks a service-pack level.
                    Select Case ver1
                        Case 6
                            Select Case ver2
                                Case 2
                                    Select Case ver3
                                        Case 9200
                                            Return "Windows 8 or Server 2012"
                                        Case Else
                                            Return "Windows 8 or Server 2012"
                                    End Select
                                ' For example "6.1.7601" gives "Windows 7 or Server 2008 R2 SP1",
                                ' while an unlisted build such as "6.1.7000" gives the plain name.
                                Case 1
                                    Select Case ver3
                                        Case 8400
                                            Return "Windows Home Server 2011"
                                        Case 7601
                                            Return "Windows 7 or Server 2008 R2 SP1"
                                        Case 7600
                                            Return "Windows 7 or Server 2008 R2"
                                        Case Else
                                            Return "Windows 7 or Server 2008 R2"
                                    End Select
                                Case 0
                                    Select Case ver3
                                        Case 6002
                                            Return "Windows Vista or Server 2008 SP2"
                                        Case 6001
                                            Return "Windows Vista SP1 or Server 2008"
                                        Case 6000
                                            Return "Windows Vista"
                                        Case Else
                                            Return "Windows Vista or Server 2008"
                                    End Select
                                ' 6.3 and higher minors give the generic text. A Major above 6,
                                ' such as "10.0.19045", falls to "Unknow OS".
                                Case Else
                                    Return "Windows Vista / Server 2008 or higher"
                            End Select
                        Case 5
                            Select Case ver2
                                Case 2
                                    Return "Windows XP 64-Bit or Server 2003"
                                Case 1
                                    Return "Windows XP"
                                Case 0
                                    Return "Windows 2000"
                                Case Else
                                    Return "Windows 2000/XP or Server 2003"
                            End Select
                        Case 4
                            Select Case ver2
                                Case 90
                                    Return "Windows Me"
                                Case 10
                                    Select Case ver3
                                        ' Build 2222 marks Second Edition, the same rule that
                                        ' 取作業系統名稱 uses.
                                        Case 2222
                                            Return "Windows 98 Second Edition"
                                        Case 1998
                                            Return "Windows 98"
                                        Case Else
                                            Return "Windows 98"
                                    End Select
                                Case 0
                                    Select Case ver3
                                        Case 1381
                                            Return "Windows NT 4.0"
                                        Case 950
                                            Return "Windows 95"
                                        Case Else
                                            Return "Windows 95 or NT 4.0"
                                    End Select
                                Case Else
                                    Return "Windows 95/98/Me or NT 4"
                            End Select
                        Case 3
                            Return "Windows 3 or NT 3.51"
                        ' This also catches 0 and negative numbers, so "-1.0.0" returns "Windows
                        ' 1/2".
                        Case Is < 3
                            Return "Windows 1/2"
                        Case Else
                            Return "Unknow OS"
                    End Select
                Else
                    Return "Wrong Version"
                End If
            ' Two parts are mapped without a build, so "5.1" returns "Windows XP" and "4.0" cannot
            ' tell 95 from NT 4.
            Case 1 ' 兩個版定碼，不考慮Server，僅看ver1與ver2
                ' 先檢查版本號碼是否全部為數字
                If IsNumeric(s(0)) And IsNumeric(s(1)) Then
                    ver1 = s(0)
                    ver2 = s(1)
                    Select Case ver1
                        Case 6
                            Select Case ver2
                                Case 2
                                    Return "Windows 8 or Server 2012"
                                Case 1
                                    Return "Windows 7 or Server 2008 R2"
                                Case 0
                                    Return "Windows Vista or Server 2008"
                                Case Else
                                    Return "Windows Vista / Server 2008 or higher"
                            End Select
                        Case 5
                            Select Case ver2
                                Case 2
                                    Return "Windows XP 64-Bit or Server 2003"
                                Case 1
                                    Return "Windows XP"
                                Case 0
                                    Return "Windows 2000"
                                Case Else
                                    Return "Windows 2000/XP or Server 2003"
                            End Select
                        Case 4
                            Select Case ver2
                                Case 90
                                    Return "Windows Me"
                                Case 10
                                    Return "Windows 98"
                                Case 0
                                    Return "Windows 95 or NT 4"
                                Case Else
                                    Return "Windows 95/98/Me or NT 4"
                            End Select
                        Case 3
                            Return "Windows 3 or NT 3.51"
                        Case Is < 3
                            Return "Windows 1/2"
                        Case Else
                            Return "Unknow OS"
                    End Select
                Else
                    Return "Wrong Version"
                End If
            ' Splitting "" gives a single empty part, which fails IsNumeric, so an empty string
            ' returns "Not Version".
            Case 0 ' 只有ver1，不考慮Server，僅看ver1
                ' 先檢查版本號碼是否全部為數字
                If IsNumeric(s(0)) Then
                    ver1 = s(0)
                    Select Case ver1
                        Case 6
                            Return "Windows Vista/7/8 or Server 2008/2012"
                        Case 5
                            Return "Windows 2000/XP or Server 2003"
                        Case 4
                            Return "Windows 95/98/Me or NT 4"
                        Case 3
                            Return "Windows 3 or NT 3.51"
                        Case Is < 3
                            Return "Windows 1/2"
                        Case Else
                            Return "Unknow OS"
                    End Select
                Else
                    Return "Not Version"
                End If
            Case Else
                Return "Not Version"
        End Select

    End Function

    ''' <summary>
    ''' 取得檔案所在的文件夾，傳入的內容為含C:\或商業化的\資源管理員的檔案路徑
    ''' </summary>
    ''' <param name="pathFilePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 取文件夾路徑(ByVal pathFilePath As String) As String
        ' In VB, comparing a String with Nothing is also True for "", so both return "". Otherwise
        ' the trimmed path is cut just after its last backslash: "  C:\a\b.txt " gives "C:\a\",
        ' and text with no backslash gives "" (LastIndexOf -1 + 1 = 0). Forward slashes are not
        ' treated as separators.
        If pathFilePath = Nothing Then Return ""
        ' 將傳入的字串按照最後一箇\後分為兩段，前半段為資料夾[含\]
        Return pathFilePath.Trim.Substring(0, pathFilePath.Trim.LastIndexOf("\"c) + 1)
    End Function

    ''' <summary>
    ''' 取得檔案名稱，傳入的內容為含C:\或商業化的\資源管理員的檔案路徑
    ''' </summary>
    ''' <param name="pathFilePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 取路徑文件名(ByVal pathFilePath As String) As String
        ' Nothing and "" return "". Unlike 取文件夾路徑, the path is not trimmed before being handed to
        ' 取最後資料 with a backslash separator.
        If pathFilePath = Nothing Then Return ""
        ' 將傳入的字串按照\分割後，取最後一箇資料
        Return 取最後資料(pathFilePath, New Char() {"\"c})
    End Function

    ''' <summary>
    ''' 檢查是否是格式正確的文件夾路徑
    ''' </summary>
    ''' <param name="dirDirectory"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 檢文件夾格式正確(ByVal dirDirectory As String) As Boolean
        ' Nothing throws on Trim. The trimmed text must be at least three characters, with the
        ' first ':' at index 1 and the first '\' at index 2: "C:\x" passes, while "C:x\" and a UNC
        ' path such as "\\srv\share" fail. The first character itself is not checked.
        If dirDirectory.Trim.Length >= 3 Then
            'The second character is ":"
            'The third character is "\"
            If (dirDirectory.Trim.IndexOf(":"c) = 1) And (dirDirectory.Trim.IndexOf("\"c) = 2) Then
                Return True
            End If

            Return False
        End If

        Return False
    End Function

    ''' <summary>
    ''' 檢文件夾格式並將尾段的\修正為標準的\文件夾
    ''' </summary>
    ''' <param name="dirDirectory"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 檢改文件夾格式(ByVal dirDirectory As String) As String

        ' A valid path comes back trimmed and ending in exactly one added backslash if it lacked
        ' one: "C:\data" gives "C:\data\", and "C:\" is returned unchanged.
        If Me.檢文件夾格式正確(dirDirectory) Then

            ' 將最後的一個\提出來檢查
            If dirDirectory.Trim.LastIndexOf("\"c) = dirDirectory.Trim.Length - 1 Then
                Return dirDirectory.Trim
            Else
                Return dirDirectory.Trim + "\"
            End If
        End If

        ' An invalid format returns "", so callers should test for an empty result before using it
        ' as a folder.
        Return ""

    End Function

End Class ' NebulaClass
