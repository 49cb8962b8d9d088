Option Explicit On
Option Strict On

Public Class PeriodComboBox

    ''' <summary>
    ''' Start of the date range for the selected period; it is recomputed on every selection change
    ''' and read together with pyDateTill. Both keep their default value until a selection is made.
    ''' </summary>
    Public pyDateFrom As System.DateTime
    Public pyDateTill As System.DateTime
    ''' <summary>
    ''' Text of the last selected item, written back on each key release while editing is off.
    ''' </summary>
    Private sLastText As String
    Private _AllowEdit As Boolean

    ''' <summary>
    ''' Read-only mode is shown by blue text. The backing field starts False, so typed text is
    ''' reverted until a caller sets this to True.
    ''' </summary>
    Public Property AllowEdit() As Boolean
        Get
            AllowEdit = _AllowEdit
        End Get
        Set(ByVal Value As Boolean)
            _AllowEdit = Value
            If _AllowEdit Then
                Me.ForeColor = System.Drawing.SystemColors.WindowText
            Else
                Me.ForeColor = System.Drawing.Color.Blue
            End If
        End Set
    End Property
    Public Sub LoadPeriod()
        sbrFillPeriod()
    End Sub

    ''' <summary>
    ''' Clears the list before refilling it, so calling LoadPeriod again does not duplicate items.
    ''' The item texts are matched literally in PeriodComboBox_SelectedIndexChanged, so a renamed or
    ''' added item needs a matching Case there, or it falls through to the full range.
    ''' </summary>
    Private Sub sbrFillPeriod()
        Dim cbItems As System.Windows.Forms.ComboBox.ObjectCollection

        cbItems = Me.Items
        cbItems.Clear()

        cbItems.Add("<All>")
        cbItems.Add("From Year 2000")
        cbItems.Add("This Year")
        cbItems.Add("This Half Year")
        cbItems.Add("This Quarter")
        cbItems.Add("This Month")
        cbItems.Add("This Week")
        cbItems.Add("Today")

        ' These items start a rolling span counted back from the current moment. The "From Last"
        ' items further down start on the first day of a calendar year, half, quarter or month
        ' instead.
        cbItems.Add("From Past 3 Years")
        cbItems.Add("From Past 2 Years")
        cbItems.Add("From Past 1 Year")
        cbItems.Add("From Past 6 Months")
        cbItems.Add("From Past 1 Quarter")
        cbItems.Add("From Past 1 Month")
        cbItems.Add("From Past 1 Week")
        cbItems.Add("From Past 3 Days")

        ' These items cover one whole previous calendar period, ending before the current one
        ' begins.
        cbItems.Add("Last Year")
        cbItems.Add("Last Half Year")
        cbItems.Add("Last Quarter")
        cbItems.Add("Last Month")
        cbItems.Add("Last Week")
        cbItems.Add("Yesterday")

        cbItems.Add("From Last 3 Years")
        cbItems.Add("From Last 2 Years")
        cbItems.Add("From Last Year")
        cbItems.Add("From Last Half Year")
        cbItems.Add("From Last Quarter")
        cbItems.Add("From Last Month")

        cbItems = Nothing
        ' Index 1 makes "From Year 2000" the default. The change of selection raises
        ' SelectedIndexChanged, which fills the date fields for it.
        Me.SelectedIndex = 1
        Me.sLastText = Me.Text

    End Sub
#Region "Change Back To Last Value"
    ''' <summary>
    ''' Typing is undone on every key release unless AllowEdit is True, so the text can then change
    ''' only by picking an item.
    ''' </summary>
    Private Sub Me_KeyUp(ByVal sender As Object,
              ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If Not _AllowEdit Then
            Me.Text = Me.sLastText
        End If
    End Sub

    ''' <summary>
    ''' Keeps the restore target in step with the selection, including selections made in code.
    ''' </summary>
    Private Sub Me_SelectedIndexChanged(ByVal sender As Object,
              ByVal e As System.EventArgs) Handles MyBase.SelectedIndexChanged
        Me.sLastText = Me.Text
    End Sub
#End Region

    ''' <summary>
    ''' Maps the selected text to a pair of dates with no time of day. Open-ended ranges use
    ''' 1/1/1920 as the start and 12/31/2078 as the end.
    ''' </summary>
    Private Sub PeriodComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged

        Select Case Me.Text
            Case "<All>"
                pyDateFrom = #1/1/1920#
                pyDateTill = #12/31/2078#
            Case "From Year 2000"
                pyDateFrom = #1/1/2000#
                pyDateTill = #12/31/2078#
            Case "This Year"
                pyDateFrom = New DateTime(Now.Year, 1, 1)
                pyDateTill = New DateTime(Now.Year, 12, 31)

            Case "This Half Year"
                ' Dividing by 6.1 rather than 6 keeps months 6 and 12 in their own half. For June,
                ' 6/6.1 is 0.98, giving months 1 to 6. For July, 7/6.1 is 1.15: the floor of 1
                ' makes the start month 7 and the ceiling of 2 makes the end month 12.
                pyDateFrom = New DateTime(Now.Year, CInt(Math.Floor(Now.Month / 6.1) * 6 + 1), 1)
                pyDateTill = New DateTime(Now.Year, CInt(Math.Ceiling(Now.Month / 6.1) * 6), _
                    DateTime.DaysInMonth(Now.Year, CInt(Math.Ceiling(Now.Month / 6.1) * 6)))
            Case "This Quarter"
                ' Same idea per quarter. For May, 5/3.1 is 1.61, so the start is month 4 and the
                ' end is month 6 with its day count. For March, 3/3.1 is 0.97, giving months 1 to
                ' 3.
                pyDateFrom = New DateTime(Now.Year, CInt(Math.Floor(Now.Month / 3.1) * 3 + 1), 1)
                pyDateTill = New DateTime(Now.Year, CInt(Math.Ceiling(Now.Month / 3.1) * 3), _
                    DateTime.DaysInMonth(Now.Year, CInt(Math.Ceiling(Now.Month / 3.1) * 3)))
            Case "This Month"
                pyDateFrom = New DateTime(Now.Year, Now.Month, 1)
                pyDateTill = New DateTime(Now.Year, Now.Month, DateTime.DaysInMonth(Now.Year, Now.Month))
            Case "This Week"
                ' DayOfWeek.Sunday is 0, so the offsets reach back to Sunday and forward to
                ' Saturday around today; on a Wednesday (3) they are -3 and +3. The round trip
                ' through ToShortDateString and CDate drops the time of day.
                pyDateFrom = CDate(DateAndTime.DateAdd(DateInterval.Day, DayOfWeek.Sunday - Now.DayOfWeek, Now).ToShortDateString)
                pyDateTill = CDate(DateAndTime.DateAdd(DateInterval.Day, DayOfWeek.Saturday - Now.DayOfWeek, Now).ToShortDateString)
            Case "Today"
                pyDateFrom = DateAndTime.Today
                pyDateTill = DateAndTime.Today

            Case "From Past 3 Years"
                ' Each of these cases steps back from now with DateAdd, strips the time of day and
                ' leaves the end open.
                pyDateFrom = CDate(DateAdd(DateInterval.Year, -3, Now).ToShortDateString)
                pyDateTill = #12/31/2078#
            Case "From Past 2 Years"
                pyDateFrom = CDate(DateAdd(DateInterval.Year, -2, Now).ToShortDateString)
                pyDateTill = #12/31/2078#
            Case "From Past 1 Year"
                pyDateFrom = CDate(DateAdd(DateInterval.Year, -1, Now).ToShortDateString)
                pyDateTill = #12/31/2078#
            Case "From Past 6 Months"
                ' Month steps clamp to the target month's last day, so six months before August 31
                ' gives the last day of February.
                pyDateFrom = CDate(DateAdd(DateInterval.Month, -6, Now).ToShortDateString)
                pyDateTill = #12/31/2078#
            Case "From Past 1 Quarter"
                pyDateFrom = CDate(DateAdd(DateInterval.Quarter, -1, Now).ToShortDateString)
                pyDateTill = #12/31/2078#
            Case "From Past 1 Month"
                pyDateFrom = CDate(DateAdd(DateInterval.Month, -1, Now).ToShortDateString)
                pyDateTill = #12/31/2078#
            Case "From Past 1 Week"
                pyDateFrom = CDate(DateAdd(DateInterval.Day, -7, Now).ToShortDateString)
                pyDateTill = #12/31/2078#
            Case "From Past 3 Days"
                pyDateFrom = CDate(DateAdd(DateInterval.Day, -3, Now).ToShortDateString)
                pyDateTill = #12/31/2078#

            Case "Last Year"
                pyDateFrom = New DateTime(Now.Year - 1, 1, 1)
                pyDateTill = New DateTime(Now.Year - 1, 12, 31)
            Case "Last Half Year"
                ' Before July, the previous half is July to December of last year. From July on,
                ' it is January to June of this year.
                If Now.Month < 7 Then
                    pyDateFrom = New DateTime(Now.Year - 1, 7, 1)
                    pyDateTill = New DateTime(Now.Year - 1, 12, 31)
                Else
                    pyDateFrom = New DateTime(Now.Year, 1, 1)
                    pyDateTill = New DateTime(Now.Year, 6, 30)
                End If
            Case "Last Quarter"
                ' January to March look back to last year's fourth quarter.
                If Now.Month < 4 Then
                    pyDateFrom = New DateTime(Now.Year - 1, 10, 1)
                    pyDateTill = New DateTime(Now.Year - 1, 12, 31)
                Else
                    ' Shifting the month back by 3 reuses the This Quarter formula for the prior
                    ' quarter. In May, (5 - 3)/3.1 is 0.65, giving months 1 to 3. In July, 4/3.1
                    ' is 1.29, giving months 4 to 6.
                    pyDateFrom = New DateTime(Now.Year, CInt(Math.Floor((Now.Month - 3) / 3.1) * 3 + 1), 1)
                    pyDateTill = New DateTime(Now.Year, CInt(Math.Ceiling((Now.Month - 3) / 3.1) * 3), _
                        DateTime.DaysInMonth(Now.Year, CInt(Math.Ceiling((Now.Month - 3) / 3.1) * 3)))
                End If
            Case "Last Month"
                ' Only January wraps round to December of the previous year.
                If Now.Month < 2 Then
                    pyDateFrom = New DateTime(Now.Year - 1, 12, 1)
                    pyDateTill = New DateTime(Now.Year - 1, 12, 31)
                Else
                    pyDateFrom = New DateTime(Now.Year, Now.Month - 1, 1)
                    pyDateTill = New DateTime(Now.Year, Now.Month - 1, DateTime.DaysInMonth(Now.Year, Now.Month - 1))
                End If
            Case "Last Week"
                ' The span runs from the Sunday one week before this week's Sunday to the Saturday
                ' just before it. On a Wednesday the offsets are -10 and -4.
                pyDateFrom = CDate(DateAndTime.DateAdd(DateInterval.Day, DayOfWeek.Sunday - Now.DayOfWeek - 7, Now).ToShortDateString)
                pyDateTill = CDate(DateAndTime.DateAdd(DateInterval.Day, DayOfWeek.Sunday - Now.DayOfWeek - 1, Now).ToShortDateString)
            Case "Yesterday"
                pyDateFrom = CDate(DateAdd(DateInterval.Day, -1, Now).ToShortDateString)
                pyDateTill = CDate(DateAdd(DateInterval.Day, -1, Now).ToShortDateString)


            Case "From Last 3 Years"
                ' These cases start on the first day of the named calendar period and leave the
                ' end open.
                pyDateFrom = New DateTime(Now.Year - 3, 1, 1)
                pyDateTill = #12/31/2078#
            Case "From Last 2 Years"
                pyDateFrom = New DateTime(Now.Year - 2, 1, 1)
                pyDateTill = #12/31/2078#
            Case "From Last Year"
                pyDateFrom = New DateTime(Now.Year - 1, 1, 1)
                pyDateTill = #12/31/2078#
            Case "From Last Half Year"
                If Now.Month < 7 Then
                    pyDateFrom = New DateTime(Now.Year - 1, 7, 1)
                Else
                    pyDateFrom = New DateTime(Now.Year, 1, 1)
                End If
                pyDateTill = #12/31/2078#
            Case "From Last Quarter"
                If Now.Month < 4 Then
                    pyDateFrom = New DateTime(Now.Year - 1, 10, 1)
                Else
                    pyDateFrom = New DateTime(Now.Year, CInt(Math.Floor((Now.Month - 3) / 3.1) * 3 + 1), 1)
                End If
                pyDateTill = #12/31/2078#
            Case "From Last Month"
                If Now.Month < 2 Then
                    pyDateFrom = New DateTime(Now.Year - 1, 12, 1)
                Else
                    pyDateFrom = New DateTime(Now.Year, Now.Month - 1, 1)
                End If
                pyDateTill = #12/31/2078#

            ' Covers empty text and any text that matches no item, such as text typed while
            ' AllowEdit is True, and falls back to the full range.
            Case Else
                pyDateFrom = #1/1/1920#
                pyDateTill = #12/31/2078#

        End Select
    End Sub


End Class
