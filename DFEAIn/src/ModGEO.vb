''' <summary>
''' Converts Hoek-Brown rock mass inputs (intact strength, mi, GSI, disturbance D and a slope stress
''' term) into an equivalent friction angle, cohesion and deformation modulus. The module-level
''' arrays hold per-layer inputs and results, while HOEKBROWNCrit works on one set of scalars and
''' returns results through its ByRef arguments. The method also writes the shared TipoLavoro field,
''' which picks the confining-stress formula.
''' </summary>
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

    ''' <summary>
    ''' PhiH is returned in radians, since it comes straight from Math.Asin.
    ''' </summary>
    Public Sub HOEKBROWNCrit(ByVal SciH, ByVal miH, ByVal GSIH, ByVal DH, ByVal GammaXH, ByRef PhiH, ByRef CoeH, ByRef EYH)
        Dim s, a, b, c, d As Single
        Dim Valore As Double
        TipoLavoro = "SLOPE"

        'EYH
        Valore = (1 - DH / 2) * Math.Pow(10, (GSIH - 10) / 40)
        EYH = Valore
        If SciH < 100000 Then
            EYH = EYH * Math.Sqrt(SciH / 100000)
        End If
        EYH = EYH * 1000000

        'Phi e Coesione

        a = 0.5 + 1 / 6 * (Math.Exp(-GSIH / 15) - Math.Exp(-20 / 3))

        s = Math.Exp((GSIH - 100) / (9 - 3 * DH))
        Valore = Math.Exp((GSIH - 100) / (28 - 14 * DH))
        c = miH * Valore

        Valore = (c / 4 + s) ^ (a - 1)
        Valore = Valore * (c + 4 * s - a * (c - 8 * s))
        Valore = Valore / (2 * (1 + a) * (2 + a))

        ' SigmaHB is the global rock mass strength. Its ratio to GammaXH sets sigBarr, the upper
        ' confining stress for the fit.
        Dim SigmaHB As Single = (SciH * Valore)
        Dim sigBarr As Single
        If TipoLavoro = "SLOPE" Then
            Valore = Math.Pow(SigmaHB / GammaXH, -0.91)
            sigBarr = 0.72 * SigmaHB * Valore
        End If
        If TipoLavoro = "TUNNEL" Then
            Valore = Math.Pow(SigmaHB / GammaXH, -0.94)
            sigBarr = 0.47 * SigmaHB * Valore
        End If
        ' xH is that confining stress normalised by SciH. Both the friction angle and the cohesion
        ' use it.
        Dim xH As Single = sigBarr / SciH

        Valore = s + (c * xH)
        Valore = 6 * a * c * Valore ^ (a - 1)
        b = 2 * (1 + a) * (2 + a) + Valore

        Valore = s + (c * xH)
        Valore = Valore ^ (a - 1)
        d = 6 * a * c * Valore

        Valore = d / b
        PhiH = Math.Asin(Valore)

        Valore = s + (c * xH)
        Valore = Valore ^ (a - 1)

        d = SciH * Valore

        Valore = (1 + 2 * a) * s + (1 - a) * c * xH
        Valore = Math.Abs(Valore)
        d = d * Valore

        Valore = s + (c * xH)
        Valore = Valore ^ (a - 1)
        Valore = Valore * 6 * a * c
        Valore = Valore / ((1 + a) * (2 + a))
        Valore = 1 + Valore
        Valore = Valore ^ 0.5
        ' The square root here is the same ratio, d over b, that the friction angle uses.
        b = (1 + a) * (2 + a) * Valore
        CoeH = d / b
    End Sub

End Module
