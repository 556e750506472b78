Module ModGEO

    '#####################  CRITERIO DI ROTTURA DI HOEK BROWN #########################################
    Public Criterion() As String
    Public CriteriGEO As String
    Public Criterio1 As String
    Public TipoLavoro As String

    Public ComprHB() As Single
    Public miHB() As Single
    Public GSIHB() As Single
    Public DHB() As Single
    Public AltezzaPendioHB As Single
    Public GammaPendioHB As Single

    Public PhiHB() As Single
    Public CoeHB() As Single
    Public EYHB() As Single

    Public Sub HOEKBROWNCrit(ByVal SciH, ByVal miH, ByVal GSIH, ByVal DH, ByVal GammaXH, ByRef PhiH, ByRef CoeH, ByRef EYH)
        Dim s, a, b, c, d As Single
        Dim Val99 As Double
        TipoLavoro = "SLOPE"

        'EYH
        Val99 = (1 - DH / 2) * Math.Pow(10, (GSIH - 10) / 40)
        EYH = Val99
        If SciH < 100000 Then
            EYH = EYH * Math.Sqrt(SciH / 100000)
        End If
        EYH = EYH * 1000000

        'Phi e Coesione

        a = 0.5 + 1 / 6 * (Math.Exp(-GSIH / 15) - Math.Exp(-20 / 3))

        ' DH must stay below 2, or the divisor 28 - 14 * DH on the next line is zero or negative;
        ' 9 - 3 * DH is then positive too.
        s = Math.Exp((GSIH - 100) / (9 - 3 * DH))
        Val99 = Math.Exp((GSIH - 100) / (28 - 14 * DH))
        c = miH * Val99

        Val99 = (c / 4 + s) ^ (a - 1)
        Val99 = Val99 * (c + 4 * s - a * (c - 8 * s))
        Val99 = Val99 / (2 * (1 + a) * (2 + a))

        Dim SigmaHB As Single = (SciH * Val99)
        Dim sigBarr As Single
        If TipoLavoro = "SLOPE" Then
            ' GammaXH must be non-zero. TipoLavoro is set to SLOPE above, so this branch sets
            ' sigBarr.
            Val99 = Math.Pow(SigmaHB / GammaXH, -0.91)
            sigBarr = 0.72 * SigmaHB * Val99
        End If
        If TipoLavoro = "TUNNEL" Then
            Val99 = Math.Pow(SigmaHB / GammaXH, -0.94)
            sigBarr = 0.47 * SigmaHB * Val99
        End If
        Dim xH As Single = sigBarr / SciH

        Val99 = s + (c * xH)
        Val99 = 6 * a * c * Val99 ^ (a - 1)
        b = 2 * (1 + a) * (2 + a) + Val99

        Val99 = s + (c * xH)
        Val99 = Val99 ^ (a - 1)
        d = 6 * a * c * Val99

        Val99 = d / b
        ' The angle is in radians. d / b stays below 1 because b is d plus a positive term.
        PhiH = Math.Asin(Val99)

        Val99 = s + (c * xH)
        Val99 = Val99 ^ (a - 1)

        d = SciH * Val99

        Val99 = (1 + 2 * a) * s + (1 - a) * c * xH
        Val99 = Math.Abs(Val99)
        d = d * Val99

        Val99 = s + (c * xH)
        Val99 = Val99 ^ (a - 1)
        Val99 = Val99 * 6 * a * c
        Val99 = Val99 / ((1 + a) * (2 + a))
        Val99 = 1 + Val99
        Val99 = Val99 ^ 0.5
        b = (1 + a) * (2 + a) * Val99
        CoeH = d / b
    End Sub

End Module
