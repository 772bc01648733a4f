''' <summary>
''' 汇总公式计算：evaluates the sum formula (tzMsysSetup.D07) once gSumResultData has put each project's
''' score in place of its name, e.g. "80*0.6+(70+5)/2". Numbers, + - * /, parentheses and unary minus;
''' anything else, an unbalanced parenthesis or a division by zero throws, which the caller's Try catches.
''' </summary>
Public Class clsExpressionParser
    ''' <summary>
    ''' mText holds the formula without spaces, and mPos is the index of the next unread character.
    ''' The recursive parse methods share both, so ParseExpression must reset them before each
    ''' parse.
    ''' </summary>
    Private mText As String
    Private mPos As Integer

    Public Function ParseExpression(ByVal strFormula As String) As Double
        ' Appending "" turns Nothing into an empty string, so a missing formula fails with 公式为空
        ' instead of a null error.
        mText = Replace(strFormula & "", " ", "")
        mPos = 0
        If Len(mText) = 0 Then Throw New FormatException("公式为空")
        ParseExpression = ParseSum()
        ' Leftover text also fails. With "80)", 80 is read, mPos = 2 is less than the length 3,
        ' and the error quotes ")".
        If mPos < mText.Length Then Throw New FormatException("公式无法识别: " & mText.Substring(mPos))
    End Function

    ' sum := term { (+|-) term }
    Private Function ParseSum() As Double
        Dim dblValue As Double = ParseTerm()
        ' Operators fold left to right, so "10-3-2" gives 5, not 9. Products bind tighter, so
        ' "80*0.6+(70+5)/2" gives 48+37.5 = 85.5.
        Do While mPos < mText.Length AndAlso (mText(mPos) = "+"c Or mText(mPos) = "-"c)
            mPos += 1
            If mText(mPos - 1) = "+"c Then dblValue += ParseTerm() Else dblValue -= ParseTerm()
        Loop
        Return dblValue
    End Function

    ' term := factor { (*|/) factor }
    Private Function ParseTerm() As Double
        Dim dblValue As Double = ParseFactor()
        Dim dblRight As Double
        Do While mPos < mText.Length AndAlso (mText(mPos) = "*"c Or mText(mPos) = "/"c)
            mPos += 1
            If mText(mPos - 1) = "*"c Then
                dblValue *= ParseFactor()
            Else
                dblRight = ParseFactor()
                ' A zero divisor throws here, where plain Double division would give Infinity or
                ' NaN.
                If dblRight = 0 Then Throw New DivideByZeroException("公式除数为零")
                dblValue /= dblRight
            End If
        Loop
        Return dblValue
    End Function

    ' factor := -factor | ( sum ) | number
    Private Function ParseFactor() As Double
        Dim intStart As Integer
        Dim dblValue As Double
        If mPos >= mText.Length Then Throw New FormatException("公式不完整")
        ' Unary minus recurses, so "--5" gives 5 and "-(2+3)" gives -5.
        If mText(mPos) = "-"c Then
            mPos += 1
            Return -ParseFactor()
        End If
        If mText(mPos) = "("c Then
            mPos += 1
            dblValue = ParseSum()
            ' With "(80+70" the inner sum reaches the end, so this check throws 公式括号不匹配.
            If mPos >= mText.Length OrElse mText(mPos) <> ")"c Then Throw New FormatException("公式括号不匹配")
            mPos += 1
            Return dblValue
        End If
        intStart = mPos
        Do While mPos < mText.Length AndAlso (Char.IsDigit(mText(mPos)) Or mText(mPos) = "."c)
            mPos += 1
        Loop
        ' An empty run, such as a leftover letter, fails TryParse, and so does "1.2.3". The
        ' invariant culture with only AllowDecimalPoint rejects signs, exponents and thousands
        ' separators.
        If Not Double.TryParse(mText.Substring(intStart, mPos - intStart), Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.InvariantCulture, dblValue) Then
            Throw New FormatException("公式无法识别: " & mText.Substring(intStart))
        End If
        Return dblValue
    End Function
End Class
