''' <summary>
''' Decides, one typed character at a time, whether the character is refused in a numeric text: each
''' function returns True to refuse it and False to accept it. Digits and backspace are always
''' accepted. Any other character is refused unless IsNumeric accepts it on its own, apart from the
''' decimal separator and, in the negative variants, the minus sign. The separator and the minus
''' sign are refused only once the text already holds one, so at most one of each gets in.
''' </summary>
Public Class Decimali

    Public Shared Function txtNumbersWithoutDecimalOnly(ByVal pstrChar As Char, ByVal oTextBox As String, ByVal sep As Char) As Boolean

        ' The separator is refused outright here, so only whole numbers can be typed.
        If (Convert.ToString(pstrChar) = Convert.ToString(sep)) Then
            Return True
        ElseIf (Convert.ToString(pstrChar) <> Convert.ToString(sep) And pstrChar <> vbBack) Then
            ' IsNumeric on the lone character gives True for a digit, which is turned into False
            ' (accepted); a non-digit gives True (refused).
            Return IIf(IsNumeric(pstrChar), False, True)
        Else
            Return False
        End If

    End Function

    Public Shared Function txtNumbersWithDecimalOnly(ByVal pstrChar As Char, ByVal oTextBox As String, ByVal sep As Char) As Boolean

        ' InStr returns the 1-based position of the separator, or 0 if it is absent, and And with
        ' a Boolean works bitwise: True is -1. For text "12,5" and sep ",", this gives -1 And 3 =
        ' 3, which is non-zero, so a second separator is refused. With no separator yet, InStr
        ' gives 0, the ElseIf fails because the character is the separator, and the Else accepts
        ' it.
        If ((Convert.ToString(pstrChar) = Convert.ToString(sep)) And InStr(oTextBox, sep)) Then
            Return True
        ElseIf (Convert.ToString(pstrChar) <> Convert.ToString(sep) And pstrChar <> vbBack) Then
            Return IIf(IsNumeric(pstrChar), False, True)
        Else
            Return False
        End If
    End Function
    Public Shared Function txtNumbersWithDecimalAndNegative(ByVal pstrChar As Char, ByVal _TextBox As Windows.Forms.TextBox, ByVal sep As Char) As Boolean

        Dim XStr As String
        XStr = _TextBox.Text

        If ((Convert.ToString(pstrChar) = Convert.ToString(sep)) And InStr(XStr, sep)) Then
            Return True
        ElseIf ((Convert.ToString(pstrChar) = "-") And InStr(XStr, "-")) Then
            If _TextBox.SelectedText <> "" Then
                Dim XX As Integer
                XX = InStr(_TextBox.SelectedText, "-")
                If XX > 0 Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Else
            If (Convert.ToString(pstrChar) <> Convert.ToString(sep) And pstrChar <> vbBack And Convert.ToString(pstrChar) <> "-") Then
                Return IIf(IsNumeric(pstrChar), False, True)
            Else
                Return False
            End If

        End If
    End Function
    Public Shared Function txtNumbersWithDecimalAndNegative(ByVal pstrChar As Char, ByVal oTextBox As String, ByVal sep As Char) As Boolean

        ' Same rules as the TextBox overload, but with only the text to go on, a minus is refused
        ' whenever one is already present.
        If ((Convert.ToString(pstrChar) = Convert.ToString(sep)) And InStr(oTextBox, sep)) Then
            Return True
        ElseIf ((Convert.ToString(pstrChar) = "-") And InStr(oTextBox, "-")) Then
            Return True
        ElseIf (Convert.ToString(pstrChar) <> Convert.ToString(sep) And pstrChar <> vbBack And Convert.ToString(pstrChar) <> "-") Then
            Return IIf(IsNumeric(pstrChar), False, True)
        Else
            Return False
        End If

    End Function
End Class
