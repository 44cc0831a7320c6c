' Subclasses the standard TextBox to filter typed characters by the chosen KeystrokeOption, and
' optionally to highlight all text on focus and trim spaces on leaving. The constructor reads the
' current culture's decimal, group and minus symbols once, and the numeric filter checks
' keystrokes against them. For each key, OnKeyDown runs before OnKeyPress and records whether the
' key was the numeric-pad decimal or the space bar. OnKeyPress then passes every character except
' backspace and enter to one Allow method, which rejects it through DumpKeystroke. A remapped
' numeric key is swallowed and the culture symbol is re-sent with SendKeys, and a flag lets that
' re-sent character through unchecked.
Option Strict On
Option Explicit On
Imports System.Globalization
Imports System.Threading

Public Class ExtendedTextbox
    Inherits TextBox

#Region "Enums"
    ''' <summary>
    ''' Selects which Allow method OnKeyPress calls; All applies no filtering at all.
    ''' </summary>
    Public Enum KeystrokeOption
        All
        LettersOnly
        NumbersOnly
        NoSpecialChar
        PhoneChar
    End Enum

    ''' <summary>
    ''' Only the two keys whose character NumbersOnly may replace are told apart; every other key is
    ''' NothingSpecial.
    ''' </summary>
    Private Enum KeyPressed
        NumberPadDecimal
        SpaceBar
        NothingSpecial
    End Enum
#End Region

#Region "Member Variables"
    ''' <summary>
    ''' Starts as All, the first member, so a box that is never configured filters nothing.
    ''' </summary>
    Private _meKeystrokeOption As KeystrokeOption
    Private _mbDecimalPoint As Boolean = True
    Private _mbHighlightText As Boolean = True
    Private _mbMinusSign As Boolean = True
    Private _mbThousandsSeparator As Boolean = True
    Private _mbTrimSpaces As Boolean = False

    'the following are based on the localized culture
    Private mtDecimal As String
    Private mtMinus As String
    Private mtSeparator As String
#End Region

#Region "Constants"
    Private Const mtLOWER_A As String = "a"
    Private Const mtUPPER_A As String = "A"

    Private Const mtLOWER_Z As String = "z"
    Private Const mtUPPER_Z As String = "Z"

    Private Const mtZERO As String = "0"
    Private Const mtNINE As String = "9"

    Private Const mtDASH As String = "-"
    Private Const mtLEFT_PAREN As String = "("
    Private Const mtRIGHT_PAREN As String = ")"
    Private Const mtSPACE As String = " "

    ''' <summary>
    ''' These are character codes, compared against Asc of the typed character in OnKeyPress, not
    ''' Keys values.
    ''' </summary>
    Private Const miKEY_BACKSPACE As Integer = 8
    Private Const miKEY_ENTER As Integer = 13
#End Region

#Region "Public Methods"
    Public Sub New()
        MyBase.New()

        ' The culture is read once here, so the symbols stay fixed for this control even if the
        ' thread culture changes later.
        Dim myCI As New CultureInfo(Thread.CurrentThread.CurrentCulture.ToString)
        Dim myNumberFormatInfo As NumberFormatInfo = myCI.NumberFormat

        mtDecimal = myNumberFormatInfo.NumberDecimalSeparator
        mtSeparator = myNumberFormatInfo.NumberGroupSeparator
        mtMinus = myNumberFormatInfo.NegativeSign

        myNumberFormatInfo = Nothing
        myCI = Nothing
    End Sub

    <System.ComponentModel.Description("Extension Property: Sets whether or not one decimal point is accepted when the _Keystrokes property is set to NumbersOnly")> Public Property _DecimalPoint() As Boolean
        Get
            Return _mbDecimalPoint
        End Get
        Set(ByVal Value As Boolean)
            _mbDecimalPoint = Value
        End Set
    End Property

    <System.ComponentModel.Description("Extension Property: Sets whether or not text in the textbox is highlighted when the textbox receives the focus")> Public Property _HighlightText() As Boolean
        Get
            Return _mbHighlightText
        End Get
        Set(ByVal Value As Boolean)
            _mbHighlightText = Value
        End Set
    End Property

    <System.ComponentModel.Description("Extension Property: Sets which subset of keystrokes is accepted by the textbox" & vbCrLf & vbCrLf & "All - all keystrokes like standard textbox" & vbCrLf & "LettersOnly - a-z, A-Z, space" & vbCrLf & "NumbersOnly - 0-9 plus minus sign, decimal point, thousands separator when allowed" & vbCrLf & "NoSpecialChar - a-z, A-Z, 0-9, space" & vbCrLf & "PhoneChar - 0-9, (), -, space")> Public Property _KeyStrokes() As KeystrokeOption
        Get
            Return _meKeystrokeOption
        End Get
        Set(ByVal Value As KeystrokeOption)
            _meKeystrokeOption = Value
        End Set
    End Property

    <System.ComponentModel.Description("Extension Property: Sets whether or not one minus sign is accepted in the first character position when the _Keystrokes property is set to NumbersOnly")> Public Property _MinusSign() As Boolean
        Get
            Return _mbMinusSign
        End Get
        Set(ByVal Value As Boolean)
            _mbMinusSign = Value
        End Set
    End Property

    <System.ComponentModel.Description("Extension Property: Sets whether or not thousands separators are accepted when the _Keystrokes property is set to NumbersOnly")> Public Property _ThousandsSeparator() As Boolean
        Get
            Return _mbThousandsSeparator
        End Get
        Set(ByVal Value As Boolean)
            _mbThousandsSeparator = Value
        End Set
    End Property

    <System.ComponentModel.Description("Extension Property: Sets whether or not leading and trailing spaces are removed from the text when the textbox loses the focus")> Public Property _TrimSpaces() As Boolean
        Get
            Return _mbTrimSpaces
        End Get
        Set(ByVal Value As Boolean)
            _mbTrimSpaces = Value
        End Set
    End Property
#End Region

#Region "Protected Methods"
    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        With Me
            If _mbHighlightText Then
                ' Selecting from 0 over the whole length highlights everything, so the first typed
                ' character replaces the old text.
                .SelectionStart = 0
                .SelectionLength = .Text.Length
            Else
                ' The length is cleared before the start moves to the end, which leaves a bare
                ' caret after the last character.
                .SelectionLength = 0
                .SelectionStart = .Text.Length
            End If
        End With
        MyBase.OnGotFocus(e)
    End Sub

    ''' <summary>
    ''' Written by OnKeyDown and read by AllowNumbersOnly on the KeyPress that follows the same key.
    ''' </summary>
    Dim meLastKeystroke As KeyPressed
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        ' Keys.Decimal and Keys.Space format as "Decimal" and "Space", which become "decimal" and
        ' "space" after lowering.
        Dim tKeyPressed As String = e.KeyCode.ToString.ToLower
        If tKeyPressed = "decimal" Then
            meLastKeystroke = KeyPressed.NumberPadDecimal
        ElseIf tKeyPressed = "space" Then
            meLastKeystroke = KeyPressed.SpaceBar
        Else
            meLastKeystroke = KeyPressed.NothingSpecial
        End If
        MyBase.OnKeyDown(e)
    End Sub

    ''' <summary>
    ''' Set when AllowNumbersOnly re-sends a symbol through SendKeys; the next NumbersOnly KeyPress,
    ''' which carries the sent character, clears it and is accepted without checks.
    ''' </summary>
    Private mbIgnoreKeystroke As Boolean = False
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        'need to allow backspace and enter, otherwise nothing works
        Select Case Asc(e.KeyChar)
            ' Backspace and Enter bypass every filter, so deleting and confirming work in all
            ' modes.
            Case miKEY_BACKSPACE, miKEY_ENTER
                'do nothing

            Case Else
                Select Case _meKeystrokeOption
                    Case KeystrokeOption.All
                        'do nothing
                    Case KeystrokeOption.LettersOnly
                        AllowLettersOnly(e)
                    Case KeystrokeOption.NumbersOnly
                        AllowNumbersOnly(e)
                    Case KeystrokeOption.NoSpecialChar
                        AllowNoSpecialChar(e)
                    Case KeystrokeOption.PhoneChar
                        AllowPhoneChar(e)
                End Select
        End Select
        ' The base handler still runs after a rejected key; the Handled flag set by DumpKeystroke
        ' is what stops the TextBox inserting the character.
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        'trim spaces if requested

        If _mbTrimSpaces Then
            ' Only runs when the flag is on; for example "  12 " becomes "12".
            Text = Text.Trim
        End If
        MyBase.OnLeave(e)
    End Sub
#End Region

#Region "Private Methods"
    Private Sub AllowLettersOnly(ByVal e As KeyPressEventArgs)
        With e
            ' Only a-z, A-Z and space pass; digits and punctuation are rejected with a beep.
            If (Not (.KeyChar >= mtLOWER_A And .KeyChar <= mtLOWER_Z)) AndAlso _
                (Not (.KeyChar >= mtUPPER_A And .KeyChar <= mtUPPER_Z)) AndAlso _
                .KeyChar <> mtSPACE Then

                DumpKeystroke(e)

            End If
        End With
    End Sub

    Private Sub AllowNumbersOnly(ByVal e As KeyPressEventArgs)
        'allow: 0-9
        '       minus sign in first char position (only if _MinusSign property is True)
        '       one decimal point (only if _DecimalPoint property is True)
        '       thousands separator (when _ThousandsSeparator property is True)

        If mbIgnoreKeystroke Then
            ' This keystroke is the one sent by SendKeys below, so it is already the culture
            ' symbol and needs no check.
            mbIgnoreKeystroke = False
        Else

            Dim tSelectedNumericChar As String = e.KeyChar
            Dim bSelectedNumericCharFromNumPad As Boolean = False

            ' The keypad decimal key always stands for the culture decimal symbol, whatever
            ' character the key itself produced.
            Select Case meLastKeystroke
                Case KeyPressed.NumberPadDecimal
                    tSelectedNumericChar = mtDecimal
                    bSelectedNumericCharFromNumPad = True

                Case KeyPressed.SpaceBar
                    ' Space is remapped only in this case; otherwise it stays " ", and Case Else
                    ' rejects it because it sorts below "0".
                    If Asc(mtSeparator) = 160 Then  'non-breaking space used as group separator
                        tSelectedNumericChar = mtSeparator
                        bSelectedNumericCharFromNumPad = True
                    End If
            End Select


            Dim bIgnoreKeystroke As Boolean = False
            ' Matching uses the mapped symbol, so a keypad decimal counts as mtDecimal even when
            ' its own character differs.
            Select Case tSelectedNumericChar
                Case mtMinus
                    If _mbMinusSign Then
                        ' The minus sign is accepted only with the caret at the start, and only
                        ' once. For example, with text "12" and the caret at 2, a minus is rejected.
                        If SelectionStart > 0 OrElse (Text.StartsWith(mtMinus) AndAlso SelectionLength = 0) Then
                            bIgnoreKeystroke = True
                        End If
                    Else
                        bIgnoreKeystroke = True
                    End If

                Case mtDecimal
                    If _mbDecimalPoint Then
                        ' Only the first character of the decimal symbol is searched for; with a
                        ' "." decimal, text "3.5" refuses another ".".
                        If Text.IndexOf(CChar(mtDecimal)) > -1 Then
                            bIgnoreKeystroke = True
                        ElseIf bSelectedNumericCharFromNumPad Then
                            ' The original key is swallowed silently and the culture symbol is
                            ' typed in its place; the flag lets the re-sent key skip these checks
                            ' on its way back through OnKeyPress.
                            DumpKeystroke(e, False)
                            mbIgnoreKeystroke = True
                            System.Windows.Forms.SendKeys.Send(mtDecimal)
                        End If
                    Else
                        bIgnoreKeystroke = True
                    End If

                Case mtSeparator
                    If _mbThousandsSeparator Then
                        ' A separator typed directly is accepted as it is, with no limit on count
                        ' or position; only a remapped Space is swapped, as the keypad decimal is.
                        If bSelectedNumericCharFromNumPad Then
                            DumpKeystroke(e, False)
                            mbIgnoreKeystroke = True
                            System.Windows.Forms.SendKeys.Send(mtSeparator)
                        End If
                    Else
                        bIgnoreKeystroke = True
                    End If

                Case Else
                    ' Tests the raw typed character, so anything outside 0-9 that matched no
                    ' symbol above is rejected.
                    If (e.KeyChar < mtZERO) OrElse (e.KeyChar > mtNINE) Then
                        bIgnoreKeystroke = True
                    End If
            End Select

            ' Rejections beep, while the swaps above stay silent.
            If bIgnoreKeystroke Then DumpKeystroke(e)
        End If
    End Sub

    Private Sub AllowNoSpecialChar(ByVal e As KeyPressEventArgs)
        ' Same test as AllowLettersOnly with digits added; punctuation such as "-" or "." is
        ' rejected.
        With e
            'a-z, A-Z, 0-9 and space
            If (Not (.KeyChar >= mtLOWER_A And .KeyChar <= mtLOWER_Z)) AndAlso _
                (Not (.KeyChar >= mtUPPER_A And .KeyChar <= mtUPPER_Z)) AndAlso _
                (Not (.KeyChar >= mtZERO And .KeyChar <= mtNINE)) AndAlso _
                .KeyChar <> mtSPACE Then

                DumpKeystroke(e)
            End If
        End With
    End Sub

    Private Sub AllowPhoneChar(ByVal e As KeyPressEventArgs)
        ' Each character is checked on its own; the order and count of digits, parentheses and
        ' dashes are not checked.
        With e
            'allow  0-9 - ( ) space
            If (Not ((.KeyChar >= mtZERO) And (.KeyChar <= mtNINE))) AndAlso _
                .KeyChar <> mtDASH AndAlso _
                .KeyChar <> mtLEFT_PAREN AndAlso _
                .KeyChar <> mtRIGHT_PAREN AndAlso _
                .KeyChar <> mtSPACE Then

                DumpKeystroke(e)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Setting Handled stops the base TextBox inserting the character; callers pass False for
    ''' soundBeep when a replacement symbol is sent, so the swap makes no sound.
    ''' </summary>
    Private Sub DumpKeystroke(ByVal e As KeyPressEventArgs, Optional ByVal soundBeep As Boolean = True)
        e.Handled = True

        If soundBeep Then Beep()

    End Sub
#End Region

End Class
