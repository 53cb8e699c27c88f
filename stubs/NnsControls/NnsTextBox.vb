' Stand-in for the maker's input box NnsTextBox: a TextBox that checks its value (a date or a
' number in range) when it is left, limits typing to a Shift_JIS byte count, moves on with Enter
' and selects its text on entry.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Namespace NnsTextBox

    Public Class NnsTextBox
        Inherits TextBox

        Public Enum CHAR_MODE
            ALL
        End Enum

        Public Enum USE_MODE
            [DATE]
            ALL_
            NONE
        End Enum

        ''' <summary>While False, no box checks its value when it is left.</summary>
        Public Shared NnsExitCheckSh As Boolean = True

        Private Shared ReadOnly ShiftJis As Encoding = Encoding.GetEncoding("Shift_JIS")

        Public Property NnsCharMode As CHAR_MODE
        Public Property NnsDecimal As Integer
        Public Property NnsDefault As String
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean
        Public Property NnsFormat As String
        Public Property NnsMaxByte As Integer
        Public Property NnsMaxValue As Decimal
        Public Property NnsMinValue As Decimal
        Public Property NnsMode As USE_MODE
        Public Property NnsMsg As String
        Public Property NnsNextFocus As Boolean
        Public Property NnsOnlyChar As String
        Public Property NnsSelAll As Boolean
        Public Property Nnsﾏｲﾅｽ As Boolean

        ' The check comes first so that the form's LostFocus handlers read the new NnsErrValue. A bad
        ' value is said once the focus has moved on, and then the focus comes back to the box; not
        ' when the box has gone with its closed form, whose program must end.
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            If NnsExitCheck AndAlso NnsExitCheckSh Then
                NnsErrValue = Not IsValueGood()
                If NnsErrValue Then
                    BeginInvoke(New MethodInvoker(Sub()
                                                      If IsDisposed Then Return
                                                      MsgBox(NnsMsg)
                                                      Focus()
                                                  End Sub))
                End If
            End If
            MyBase.OnLostFocus(e)
        End Sub

        Private Function IsValueGood() As Boolean
            If Text = "" Then Return True
            Select Case NnsMode
                Case USE_MODE.DATE
                    Return IsDateGood()
                Case USE_MODE.ALL_
                    Return IsNumberGood()
            End Select
            Return True
        End Function

        ''' <summary>Takes yyyymmdd or yyyy/mm/dd and shows it as yyyy/MM/dd. NnsMinValue and
        ''' NnsMaxValue (0 and 99999999, the open ends) pass although they are no dates.</summary>
        Private Function IsDateGood() As Boolean
            Dim digits As String
            If Regex.IsMatch(Text, "^[0-9]{8}$") Then
                digits = Text
            ElseIf Regex.IsMatch(Text, "^[0-9]{4}/[0-9]{2}/[0-9]{2}$") Then
                digits = Text.Replace("/", "")
            Else
                Return False
            End If

            Dim value As Decimal = Decimal.Parse(digits, CultureInfo.InvariantCulture)
            Dim d As Date
            If value <> NnsMinValue AndAlso value <> NnsMaxValue AndAlso
                Not Date.TryParseExact(digits, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
                Return False
            End If
            Text = digits.Insert(6, "/").Insert(4, "/")
            Return True
        End Function

        Private Function IsNumberGood() As Boolean
            Dim pattern As String = "^" & If(Nnsﾏｲﾅｽ, "-?", "") & "[0-9]+" &
                If(NnsDecimal > 0, "(\.[0-9]{1," & NnsDecimal & "})?", "") & "$"
            Dim value As Decimal
            Return Regex.IsMatch(Text, pattern) AndAlso
                Decimal.TryParse(Text, NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, value) AndAlso
                value >= NnsMinValue AndAlso value <= NnsMaxValue
        End Function

        ' Only typing is limited: a longer text set by the form (e.g. a default of 13 nines in a
        ' 5-byte box) stays and passes the exit check.
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If Not Char.IsControl(e.KeyChar) Then
                Dim newText As String = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, e.KeyChar)
                If ShiftJis.GetByteCount(newText) > NnsMaxByte Then e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub

        ' Tab reaches KeyDown as well, since the form's handlers look for it beside Enter.
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return keyData = Keys.Tab OrElse MyBase.IsInputKey(keyData)
        End Function

        ' The form's own KeyDown handlers run first: they mark Enter or Tab before the LostFocus
        ' that follows the move.
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If Not e.Handled AndAlso (e.KeyData = Keys.Tab OrElse e.KeyCode = Keys.Enter AndAlso NnsNextFocus) Then
                e.SuppressKeyPress = True
                FindForm().SelectNextControl(Me, True, True, True, True)
            End If
        End Sub

        ' Posted, so that a click that brought the focus has placed its caret before all is selected.
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If NnsSelAll Then BeginInvoke(New MethodInvoker(AddressOf SelectAll))
        End Sub

    End Class

End Namespace
