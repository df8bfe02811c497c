''' <summary>
''' Standard normal distribution and Log-Pearson III frequency factors for probability plots.
''' </summary>
Friend Module modProbability

    ''' <summary>Standard normal cumulative probability P(Z &lt;= z) (Abramowitz and Stegun 26.2.17, error &lt; 7.5E-8).</summary>
    Friend Function Normal(ByVal z As Double) As Double
        Dim t As Double = 1 / (1 + 0.2316419 * Math.Abs(z))
        Dim q As Double = Math.Exp(-z * z / 2) / Math.Sqrt(2 * Math.PI) *
            t * (0.31938153 + t * (-0.356563782 + t * (1.781477937 + t * (-1.821255978 + t * 1.330274429))))
        Return If(z >= 0, 1 - q, q)
    End Function

    ''' <summary>Standard normal deviate z with Normal(z) = p, 0 &lt; p &lt; 1 (Acklam's rational approximation, relative error &lt; 1.2E-9).</summary>
    Friend Function NormalInv(ByVal p As Double) As Double
        Dim a() As Double = {-39.69683028665376, 220.9460984245205, -275.9285104469687, 138.357751867269, -30.66479806614716, 2.506628277459239}
        Dim b() As Double = {-54.47609879822406, 161.5858368580409, -155.6989798598866, 66.80131188771972, -13.28068155288572}
        Dim c() As Double = {-0.007784894002430293, -0.3223964580411365, -2.400758277161838, -2.549732539343734, 4.374664141464968, 2.938163982698783}
        Dim d() As Double = {0.007784695709041462, 0.3224671290700398, 2.445134137142996, 3.754408661907416}
        Const pLow As Double = 0.02425
        Dim q, r As Double
        If p < pLow OrElse p > 1 - pLow Then
            ' tails: the upper one by symmetry
            q = Math.Sqrt(-2 * Math.Log(If(p < pLow, p, 1 - p)))
            Dim x As Double = (((((c(0) * q + c(1)) * q + c(2)) * q + c(3)) * q + c(4)) * q + c(5)) /
                ((((d(0) * q + d(1)) * q + d(2)) * q + d(3)) * q + 1)
            Return If(p < pLow, x, -x)
        End If
        q = p - 0.5
        r = q * q
        Return (((((a(0) * r + a(1)) * r + a(2)) * r + a(3)) * r + a(4)) * r + a(5)) * q /
            (((((b(0) * r + b(1)) * r + b(2)) * r + b(3)) * r + b(4)) * r + 1)
    End Function

    ''' <summary>Log-Pearson III frequency factor K for non-exceedance probability p and skew (Wilson-Hilferty).</summary>
    Friend Function LP3(ByVal p As Double, ByVal Skew As Double) As Double
        Dim z As Double = NormalInv(p)
        If Math.Abs(Skew) < 0.000001 Then Return z
        Return 2 / Skew * ((1 + Skew * z / 6 - Skew * Skew / 36) ^ 3 - 1)
    End Function

End Module
