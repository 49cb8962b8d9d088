' Provides a text box that screens keystrokes and then, each time its text, read-only state or
' enabled state changes, re-evaluates the text and publishes paired Is/Not flags for number,
' overflow, zero and error, recoloring itself to match. The flags change only in that change
' handler, so they describe the text as it was at the last change and all read False until the
' handler first runs. NumberMin, NumberMax, AllowZero and Mandatory feed that evaluation. Digit
' forces a fresh evaluation even when the same text is assigned again.
Imports System.ComponentModel 'The System.ComponentModel provides the ability to specify a different value for each of the properties.To specify a different value for the Category in the Properties Window, use either the CategoryAttribute with a pre-defined category name or specify your own category name. 

Public Class NumberBox

    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each Is/Not pair is written together by the change handler, so after it runs exactly one of
    ''' the two is True.
    ''' </summary>
    Dim _IsNumber As Boolean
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

    Private Sub NumberBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        With e
            ' Only digits, comma, period, minus and control characters get through, and
            ' Char.IsControl also passes Backspace and clipboard shortcuts. Several minus signs or
            ' separators can still be typed or pasted, so whether the text is a number is decided
            ' later by the change handler.
            If Not (Char.IsDigit(.KeyChar) Or .KeyChar = "," Or .KeyChar = "." Or .KeyChar = "-" Or Char.IsControl(.KeyChar)) Then
                .Handled = True
            End If
        End With
    End Sub

    Dim _IsOverflow As Boolean
    <CategoryAttribute("_Return"), Description("True when exceed NumberMin ~ NumberMax")>
    Public ReadOnly Property IsOverflow As Boolean
        Get
            Return _IsOverflow
        End Get
    End Property

    Dim _NotOverflow As Boolean
    <CategoryAttribute("_Return"), Description("True when within NumberMin ~ NumberMax")>
    Public ReadOnly Property NotOverflow As Boolean
        Get
            Return _NotOverflow
        End Get
    End Property

    Dim _IsZero As Boolean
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

    Dim _NotError As Boolean
    <CategoryAttribute("_Return")>
    Public ReadOnly Property NotError As Boolean
        Get
            Return _NotError
        End Get
    End Property

    ''' <summary>
    ''' Defaults to the largest value the setter allows; changing the bound does not re-evaluate the
    ''' current text until the next text change.
    ''' </summary>
    Dim _NumberMax As Decimal = 9999999999999.99D
    Property NumberMax As Decimal
        Get
            Return _NumberMax
        End Get
        Set(Value As Decimal)
            _NumberMax = Value
            ' Values above the cap are clamped to it. No check against NumberMin is made.
            If Value > 9999999999999.99 Then _NumberMax = 9999999999999.99D
        End Set
    End Property

    Dim _NumberMin As Decimal = -9999999999999.99D
    Property NumberMin As Decimal
        Get
            Return _NumberMin
        End Get
        Set(Value As Decimal)
            _NumberMin = Value
            ' Values below the floor are clamped to it.
            If Value < -9999999999999.99 Then _NumberMin = -9999999999999.99D
        End Set
    End Property

    ''' <summary>
    ''' Read only by the change handler, so toggling it takes effect at the next text, read-only or
    ''' enabled change.
    ''' </summary>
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
    <CategoryAttribute("_Configure"), Description("Tell user this Number Box MUST fill, color in Light Yellow")>
    Public Property Mandatory As Boolean
        Get
            Return _Mandatory
        End Get
        Set(Value As Boolean)
            _Mandatory = Value
            ' The color set here holds only until the next change event, when the handler
            ' recomputes BackColor from the text.
            If _Mandatory Then
                BackColor = Color.LightYellow
            Else
                BackColor = SystemColors.Window
            End If
        End Set
    End Property

    Dim _Digit As String
    <CategoryAttribute("_Enter"), Description("Use for Variable, on ToText, especially after NumberMin/Max set. To solve when the same digit is Paste/Pass to Box won't  trigger TextChange Event to judge whether within range.")>
    Public Property Digit As String
        Get
            Return _Digit
        End Get
        Set(value As String)
            _Digit = value
            ' Assigning the current text again would raise no TextChanged, so the box is cleared
            ' first and then refilled, giving two change events. For example, with Text "500" and
            ' NumberMax lowered to 100, setting Digit to "500" ends with IsOverflow True and an
            ' orange box. Empty or blank text skips the reset.
            If _Digit = Text And Trim(Text) <> "" Then
                ResetText()
            End If
            'assign digit value to textbox text
            Text = _Digit
        End Set
    End Property

    Private Sub NumberBox_TextReadOnlyChanged(sender As Object, e As EventArgs) Handles MyBase.TextChanged, MyBase.ReadOnlyChanged, MyBase.EnabledChanged

        ' A read-only or disabled box gets the Control color and the same flag logic, but no
        ' status colors.
        If Me.ReadOnly Or Not Enabled Then
            BackColor = SystemColors.Control
            If IsNumeric(Text) Then
                _IsNumber = True
                _NotNumber = False
                ' FitsDecimal is tested first with OrElse so CDec never throws. Numeric text too
                ' large for Decimal, such as "1E30", counts as overflow.
                If Not FitsDecimal(Text) OrElse CDec(Text) > _NumberMax OrElse CDec(Text) < _NumberMin Then
                    _IsOverflow = True
                    _NotOverflow = False
                Else
                    _IsOverflow = False
                    _NotOverflow = True
                End If
                ' Text that does not fit a Decimal is treated as not zero.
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
                ' When the text is not a number, the overflow and zero flags keep whatever values
                ' the previous evaluation left.
                _IsNumber = False
                _NotNumber = True
                _IsError = True
                _NotError = False
            End If
        Else
            ' In the editable branch, colors are assigned in order and the last one wins: Tomato
            ' for non-numeric text, Orange for out of range, then LightPink for a disallowed zero.
            ' For example, with NumberMin 1, AllowZero False and Text "0", the box is set to
            ' Orange first and ends LightPink.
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
                If Not FitsDecimal(Text) OrElse CDec(Text) > _NumberMax OrElse CDec(Text) < _NumberMin Then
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
    ''' IsNumeric and CDec parse with the current culture, which decides whether ',' or '.' is the
    ''' decimal separator. Only OverflowException is caught, and callers reach this function only
    ''' after IsNumeric has accepted the text.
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
