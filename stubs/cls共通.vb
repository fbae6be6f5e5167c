' Stand-in for the maker's shared library cls共通 (tax and rounding), which can't be had.
' Only the members that H0501MZ calls are here.
Namespace cls共通

    ''' <summary>税計算の種類</summary>
    Public Enum enmTaxCalcType
        税込 = 1
    End Enum

    Public Class mclsTAX
        ''' <summary>
        ''' 税込: returns the amount plus its tax, the tax being amount x rate / 100 (rate in percent)
        ''' rounded to whole yen by intRound (see fncRound).
        ''' </summary>
        Public Function GetPriceWithTax(ByVal decAmount As Decimal, ByVal decRate As Decimal, ByVal enmType As enmTaxCalcType, ByVal intRound As Integer) As Decimal
            Return decAmount + fncRound(decAmount * decRate / 100, 0, intRound)
        End Function
    End Class

    Public Module mdl共通
        ''' <summary>
        ''' 端数処理. intRound 0: truncate toward zero, 1: round half away from zero, 2: round up away
        ''' from zero; intDigits is the number of decimals kept.
        ''' </summary>
        Public Function fncRound(ByVal decValue As Decimal, ByVal intDigits As Integer, ByVal intRound As Integer) As Decimal
            Dim decScale As Decimal = CDec(10 ^ intDigits)
            Select Case intRound
                Case 0
                    Return Decimal.Truncate(decValue * decScale) / decScale
                Case 2
                    Return Math.Sign(decValue) * Math.Ceiling(Math.Abs(decValue) * decScale) / decScale
                Case Else
                    Return Math.Round(decValue, intDigits, MidpointRounding.AwayFromZero)
            End Select
        End Function
    End Module

End Namespace
