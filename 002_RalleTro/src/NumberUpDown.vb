' Provides a right-aligned up-down number control with thousands separators that recomputes the
' same paired Is/Not flags and status colors as the number text box whenever its text or enabled
' state changes, checking against the base Minimum and Maximum. The UpdateEditText and
' OnValueChanged overrides keep the displayed text in step with Value, so the TextChanged-driven
' evaluation sees the current number. The flag fields start out describing a valid zero, and they
' change only when that handler runs.
Imports System.ComponentModel 'The System.ComponentModel provides the ability to specify a different value for each of the properties.To specify a different value for the Category in the Properties Window, use either the CategoryAttribute with a pre-defined category name or specify your own category name. 

Public Class NumberUpDown

    Sub New()
        InitializeComponent()
        ' Mono lays the text box over the buttons unless it is in front of them.
        Controls.OfType(Of TextBox).Single.BringToFront()
        Me.TextAlign = HorizontalAlignment.Right
        ' The displayed text carries group separators, and the change handler parses this
        ' formatted text rather than Value, so it depends on IsNumeric and CDec accepting the
        ' current culture's grouping.
        ThousandsSeparator = True
    End Sub

    ' Mono leaves ChangingText set when the new text equals the old, so the user's next edit
    ' never reaches Value; .NET clears it after each update.
    Protected Overrides Sub UpdateEditText()
        MyBase.UpdateEditText()
        ChangingText = False
    End Sub

    ' Bring Text in line with Value, which ValueChanged reports before the text is redrawn.
    Protected Overrides Sub OnValueChanged(e As EventArgs)
        ' While the user is typing, UserEdit is True and the text is left alone so keystrokes are
        ' not overwritten. When Value is set from code or the buttons, the text is reformatted
        ' first, and the resulting TextChanged refreshes the flags before ValueChanged subscribers
        ' run.
        If Not UserEdit Then UpdateEditText()
        MyBase.OnValueChanged(e)
    End Sub

    ''' <summary>
    ''' These initial values are IsNumber, NotOverflow, IsZero and NotError True. They hold until
    ''' the first text or enabled change, even if AllowZero is False.
    ''' </summary>
    Dim _IsNumber As Boolean = True
    <CategoryAttribute("_Return")>
    Public ReadOnly Property IsNumber As Boolean
        Get
            Return _IsNumber
        End Get
    End Property

    Dim _NotNumber As Boolean
    <CategoryAttribute("_Return")>
    Public ReadOnly Property NotNumber As Boolean
        Get
            Return _NotNumber
        End Get
    End Property

    Dim _IsOverflow As Boolean
    <CategoryAttribute("_Return"), Description("True when exceed Minimum ~ Maximum")>
    Public ReadOnly Property IsOverflow As Boolean
        Get
            Return _IsOverflow
        End Get
    End Property

    Dim _NotOverflow As Boolean = True
    <CategoryAttribute("_Return"), Description("True when within Minimum ~ Maximum")>
    Public ReadOnly Property NotOverflow As Boolean
        Get
            Return _NotOverflow
        End Get
    End Property

    Dim _IsZero As Boolean = True
    <CategoryAttribute("_Return")>
    Public ReadOnly Property IsZero As Boolean
        Get
            Return _IsZero
        End Get
    End Property

    Dim _NotZero As Boolean
    <CategoryAttribute("_Return")>
    Public ReadOnly Property NotZero As Boolean
        Get
            Return _NotZero
        End Get
    End Property

    Dim _IsError As Boolean
    <CategoryAttribute("_Return")>
    Public ReadOnly Property IsError As Boolean
        Get
            Return _IsError
        End Get
    End Property

    Dim _NotError As Boolean = True
    <CategoryAttribute("_Return")>
    Public ReadOnly Property NotError As Boolean
        Get
            Return _NotError
        End Get
    End Property

    Dim _AllowZero As Boolean = True
    <CategoryAttribute("_Configure"), Description("If False, IsError will return True when zero, color turn Light Pink.")>
    Public Property AllowZero As Boolean
        Get
            Return _AllowZero
        End Get
        Set(value As Boolean)
            _AllowZero = value
        End Set
    End Property

    Dim _Mandatory As Boolean
    <CategoryAttribute("_Configure"), Description("Tell user this Number Up Down MUST fill, color in Light Yellow")>
    Public Property Mandatory As Boolean
        Get
            Return _Mandatory
        End Get
        Set(Value As Boolean)
            ' The color set here holds only until the next text or enabled change, when the
            ' handler recomputes BackColor.
            _Mandatory = Value
            If _Mandatory Then
                BackColor = Color.LightYellow
            Else
                BackColor = SystemColors.Window
            End If
        End Set
    End Property

    ''' <summary>
    ''' ReadOnlyChanged is not handled here, so only a disabled control takes the Control color. A
    ''' read-only control is colored like an editable one.
    ''' </summary>
    Private Sub NumberUpDown_TextEnabledChanged(sender As Object, e As EventArgs) Handles MyBase.TextChanged, MyBase.EnabledChanged

        If Not Enabled Then
            BackColor = SystemColors.Control
            If IsNumeric(Text) Then
                _IsNumber = True
                _NotNumber = False
                ' Typed text can lie outside Minimum and Maximum before the base control commits
                ' it to Value, so the range is checked on Text. FitsDecimal guards CDec with
                ' OrElse so it never throws.
                If Not FitsDecimal(Text) OrElse CDec(Text) > Maximum OrElse CDec(Text) < Minimum Then
                    _IsOverflow = True
                    _NotOverflow = False
                Else
                    _IsOverflow = False
                    _NotOverflow = True
                End If
                ' Text too large for a Decimal counts as not zero.
                If FitsDecimal(Text) AndAlso CDec(Text) = 0 Then
                    _IsZero = True
                    _NotZero = False
                Else
                    _IsZero = False
                    _NotZero = True
                End If
                ' The error flag is set when the text is out of range, or when it is zero and
                ' AllowZero is False.
                If _NotOverflow Then
                    If _AllowZero = False And _IsZero Then
                        _IsError = True
                        _NotError = False
                    Else
                        _IsError = False
                        _NotError = True
                    End If
                Else
                    _IsError = True
                    _NotError = False
                End If
            Else
                ' For non-numeric text, the overflow and zero flags keep their previous values.
                _IsNumber = False
                _NotNumber = True
                _IsError = True
                _NotError = False
            End If
        Else
            ' Colors are applied in order and the last one wins: Tomato for non-numeric text,
            ' Orange for out of range, then LightPink for a disallowed zero. For example, with
            ' Minimum 1, AllowZero False and text "0", the control ends LightPink.
            If IsNumeric(Text) Then
                If _Mandatory Then
                    BackColor = Color.LightYellow
                Else
                    BackColor = SystemColors.Window
                End If
            Else
                BackColor = Color.Tomato
            End If
            If IsNumeric(Text) Then
                _IsNumber = True
                _NotNumber = False
                If Not FitsDecimal(Text) OrElse CDec(Text) > Maximum OrElse CDec(Text) < Minimum Then
                    _IsOverflow = True
                    _NotOverflow = False

                    BackColor = Color.Orange

                Else
                    _IsOverflow = False
                    _NotOverflow = True
                    If _Mandatory Then
                        BackColor = Color.LightYellow
                    Else
                        BackColor = SystemColors.Window
                    End If
                End If
                If FitsDecimal(Text) AndAlso CDec(Text) = 0 Then
                    _IsZero = True
                    _NotZero = False
                    If _AllowZero = False Then
                        BackColor = Color.LightPink
                    End If
                Else
                    _IsZero = False
                    _NotZero = True
                End If
                If _NotOverflow Then
                    If _AllowZero = False And _IsZero Then
                        _IsError = True
                        _NotError = False
                    Else
                        _IsError = False
                        _NotError = True
                    End If
                Else
                    _IsError = True
                    _NotError = False
                End If
            Else
                _IsNumber = False
                _NotNumber = True
                _IsError = True
                _NotError = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only OverflowException is caught, and callers reach this function only after IsNumeric has
    ''' accepted the text.
    ''' </summary>
    Private Function FitsDecimal(s As String) As Boolean
        Try
            Dim d As Decimal = CDec(s)
            Return True
        Catch ex As OverflowException
            Return False
        End Try
    End Function

End Class
