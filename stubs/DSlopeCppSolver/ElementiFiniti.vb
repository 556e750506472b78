' Stands in for the outside C++ solver DSlopeCppSolver.exe (the computing part): 8-node plane-strain
' quadrilaterals with 2x2 Gauss points, banded Cholesky solve, and the strength-reduction phases with
' Mohr-Coulomb visco-plastic iterations at constant stiffness. Units as in 0FEM.FEA: m, kN, kPa.
Module ElementiFiniti

    Public Eq(,) As Integer          ' Eq(nodo, 1|2): equation of x|y, 0 where fixed
    Public Steer(,) As Integer       ' Steer(elem, 1..16): equations of the element's freedoms
    Public BG(,)() As Double         ' B (3 x 16, by rows) at each Gauss point
    Public WG(,) As Double           ' |J| x weight at each Gauss point
    Public KB(,) As Double, Banda As Integer
    Public Forze(), U() As Double, FGauss(,) As Double

    ' Local co-ordinates of nodes 1..8: 1,3,5,7 corners (bottom-left, top-left, top-right, bottom-right).
    Private ReadOnly XiN() As Double = {0, -1, -1, -1, 0, 1, 1, 1, 0}
    Private ReadOnly EtaN() As Double = {0, -1, 0, 1, 1, 1, 0, -1, -1}
    Private ReadOnly G3 As Double = 1 / Math.Sqrt(3)
    Private ReadOnly XiG() As Double = {0, -1, -1, 1, 1}
    Private ReadOnly EtaG() As Double = {0, -1, 1, 1, -1}

    ' Shape functions (as the viewer's ModuloGradienteColori) and their local derivatives.
    Sub Forma(Xi As Double, Eta As Double, N() As Double, DXi() As Double, DEta() As Double)
        For I = 1 To 8
            Dim A = XiN(I), B = EtaN(I)
            If A <> 0 And B <> 0 Then
                N(I) = (1 + A * Xi) * (1 + B * Eta) * (A * Xi + B * Eta - 1) / 4
                DXi(I) = A * (1 + B * Eta) * (2 * A * Xi + B * Eta) / 4
                DEta(I) = B * (1 + A * Xi) * (A * Xi + 2 * B * Eta) / 4
            ElseIf A = 0 Then
                N(I) = (1 - Xi * Xi) * (1 + B * Eta) / 2
                DXi(I) = -Xi * (1 + B * Eta)
                DEta(I) = B * (1 - Xi * Xi) / 2
            Else
                N(I) = (1 + A * Xi) * (1 - Eta * Eta) / 2
                DXi(I) = A * (1 - Eta * Eta) / 2
                DEta(I) = -Eta * (1 + A * Xi)
            End If
        Next
    End Sub

    ' Plane-strain elastic matrix on (x, y, xy, z).
    Function MatriceD(S As Integer) As Double(,)
        Dim L = EY(S) * Mu(S) / ((1 + Mu(S)) * (1 - 2 * Mu(S))), G = EY(S) / (2 * (1 + Mu(S)))
        Return {{L + 2 * G, L, 0, L}, {L, L + 2 * G, 0, L}, {0, 0, G, 0}, {L, L, 0, L + 2 * G}}
    End Function

    ' Numbering, B matrices, banded stiffness (factorised once) and loads: weight, quake, surcharges.
    Sub PreparaModello()
        ReDim Eq(NrPunti, 2), Steer(NrElem, 16), BG(NrElem, 4), WG(NrElem, 4), FGauss(NrElem, 4)
        Dim NEq = 0
        For N = 1 To NrPunti
            For K = 1 To 2
                If LIBERTA(N, K) <> 0 Then NEq += 1 : Eq(N, K) = NEq
            Next
        Next
        NrEquaz = NEq
        Banda = 0
        For E = 1 To NrElem
            Dim Min = Integer.MaxValue, Max = 0
            For I = 1 To 8
                For K = 1 To 2
                    Steer(E, 2 * I - 2 + K) = Eq(ELEM(E, I), K)
                    If Eq(ELEM(E, I), K) > 0 Then Min = Math.Min(Min, Eq(ELEM(E, I), K)) : Max = Math.Max(Max, Eq(ELEM(E, I), K))
                Next
            Next
            If Max > 0 Then Banda = Math.Max(Banda, Max - Min)
        Next
        ReDim KB(NrEquaz, Banda), Forze(NrEquaz), U(NrEquaz)

        Dim N8(8), DXi(8), DEta(8) As Double
        For E = 1 To NrElem
            Dim S = MatElem(E), D = MatriceD(S)
            Dim Gama = If(Falda = "Y" And TipologiaFalda <> 0, Gama1(S), Gamat(S))
            For P = 1 To 4
                Forma(XiG(P) * G3, EtaG(P) * G3, N8, DXi, DEta)
                Dim J11 = 0.0, J12 = 0.0, J21 = 0.0, J22 = 0.0, Yg = 0.0
                For I = 1 To 8
                    Dim X = XP(ELEM(E, I)), Y = YP(ELEM(E, I))
                    J11 += DXi(I) * X : J12 += DXi(I) * Y : J21 += DEta(I) * X : J22 += DEta(I) * Y : Yg += N8(I) * Y
                Next
                Dim Det = J11 * J22 - J12 * J21
                Dim B(47) As Double
                For I = 1 To 8
                    Dim Dx = (J22 * DXi(I) - J12 * DEta(I)) / Det, Dy = (-J21 * DXi(I) + J11 * DEta(I)) / Det
                    B(2 * I - 2) = Dx : B(16 + 2 * I - 1) = Dy : B(32 + 2 * I - 2) = Dy : B(32 + 2 * I - 1) = Dx
                Next
                BG(E, P) = B : WG(E, P) = Math.Abs(Det)
                ' Stiffness: B' D B |J| into the upper band.
                For A = 0 To 15
                    Dim IA = Steer(E, A + 1)
                    If IA = 0 Then Continue For
                    For C = 0 To 15
                        Dim IC = Steer(E, C + 1)
                        If IC < IA Then Continue For
                        Dim Somma = 0.0
                        For R = 0 To 2
                            For T = 0 To 2
                                Somma += B(16 * R + A) * D(R, T) * B(16 * T + C)
                            Next
                        Next
                        KB(IA, IC - IA) += Somma * WG(E, P)
                    Next
                Next
                ' Self-weight down; quake body forces scaled by S, linear in height between bottom and top.
                Dim Sa = 0.0
                If EaQuake = "Y" Then
                    Sa = EaQuakeStBot
                    If EaQuakeTop > EaQuakeBot Then Sa = EaQuakeStBot + (EaQuakeStTop - EaQuakeStBot) * Math.Min(1, Math.Max(0, (Yg - EaQuakeBot) / (EaQuakeTop - EaQuakeBot)))
                End If
                For I = 1 To 8
                    Dim Peso = N8(I) * Gama * WG(E, P)
                    If Steer(E, 2 * I - 1) > 0 Then Forze(Steer(E, 2 * I - 1)) += Peso * EaQuakeAccH * Math.Sign(EaQuakeVERSOH) * Sa
                    If Steer(E, 2 * I) > 0 Then Forze(Steer(E, 2 * I)) += -Peso + Peso * EaQuakeAccV * Math.Sign(EaQuakeVERSOV) * Sa
                Next
            Next
        Next
        For K = 1 To NrCarichi
            Forze(CInt(CarichiEq(0, K))) += CarichiEq(1, K)
        Next
        Fattorizza()
    End Sub

    ' Banded Cholesky K = U'U in place; KB(i, k) holds row i, column i + k.
    Sub Fattorizza()
        For I = 1 To NrEquaz
            For K = 0 To Math.Min(Banda, NrEquaz - I)
                Dim J = I + K, S = KB(I, K)
                For M = Math.Max(1, J - Banda) To I - 1
                    S -= KB(M, I - M) * KB(M, J - M)
                Next
                KB(I, K) = If(K = 0, Math.Sqrt(S), S / KB(I, 0))
            Next
        Next
    End Sub

    Sub Risolvi(V() As Double)
        For I = 1 To NrEquaz
            For M = Math.Max(1, I - Banda) To I - 1
                V(I) -= KB(M, I - M) * V(M)
            Next
            V(I) /= KB(I, 0)
        Next
        For I = NrEquaz To 1 Step -1
            For J = I + 1 To Math.Min(NrEquaz, I + Banda)
                V(I) -= KB(I, J - I) * V(J)
            Next
            V(I) /= KB(I, 0)
        Next
    End Sub

    ' Mohr-Coulomb yield function (tension positive) from the principal stresses, and the flow
    ' direction dQ/dsigma on (x, y, xy, z) of the potential with dilation sin(psi).
    Function Snervamento(Sig() As Double, SenPhi As Double, CCos As Double, SenPsi As Double, DQ() As Double) As Double
        Dim Cx = (Sig(0) + Sig(1)) / 2, R = Math.Sqrt(((Sig(0) - Sig(1)) / 2) ^ 2 + Sig(2) ^ 2)
        Dim Th = Math.Atan2(2 * Sig(2), Sig(0) - Sig(1)) / 2, Co = Math.Cos(Th), Si = Math.Sin(Th)
        Dim P1() As Double = {Co * Co, Si * Si, 2 * Si * Co, 0}, P2() As Double = {Si * Si, Co * Co, -2 * Si * Co, 0}
        Dim PZ() As Double = {0, 0, 0, 1}
        Dim SMax = Cx + R, PMax = P1, SMin = Cx - R, PMin = P2
        If Sig(3) > SMax Then SMax = Sig(3) : PMax = PZ
        If Sig(3) < SMin Then SMin = Sig(3) : PMin = PZ
        For K = 0 To 3
            DQ(K) = (1 + SenPsi) / 2 * PMax(K) + (SenPsi - 1) / 2 * PMin(K)
        Next
        Return (SMax - SMin) / 2 + (SMax + SMin) / 2 * SenPhi - CCos
    End Function

    ' One phase at reduction factor Fatt: c/Fatt, atan(tan(phi)/Fatt), same for psi; visco-plastic
    ' iterations until the displacement change is within TOL of the largest displacement, at most ITS.
    Function Riduzione(Fatt As Double, ByRef Iter As Integer) As Boolean
        Dim SenPhi(NrStrati), CCos(NrStrati), SenPsi(NrStrati), Dt As Double, D(NrStrati)(,) As Double
        Dt = Double.MaxValue
        For S = 1 To NrStrati
            Dim Pf = Math.Atan(Math.Tan(Phi(S) * Math.PI / 180) / Fatt)
            SenPhi(S) = Math.Sin(Pf) : CCos(S) = Coe(S) / Fatt * Math.Cos(Pf)
            SenPsi(S) = Math.Sin(Math.Atan(Math.Tan(Psi(S) * Math.PI / 180) / Fatt))
            D(S) = MatriceD(S)
            If MostraSTR(S) <> -20 Then Dt = Math.Min(Dt, 4 * (1 + Mu(S)) * (1 - 2 * Mu(S)) / (EY(S) * (1 - 2 * Mu(S) + SenPhi(S) ^ 2)))
        Next
        Dim Evpt(NrElem, 4)() As Double, Corpo(NrEquaz), Vecchi(NrEquaz), Eps(3), Sig(3), DQ(3) As Double
        For E = 1 To NrElem
            For P = 1 To 4 : Evpt(E, P) = New Double(3) {} : Next
        Next
        Dim Convergente = False
        Iter = 0
        Do
            Iter += 1
            For I = 1 To NrEquaz : U(I) = Forze(I) + Corpo(I) : Next
            Risolvi(U)
            Dim Salto = 0.0, Massimo = 0.0
            For I = 1 To NrEquaz
                Salto = Math.Max(Salto, Math.Abs(U(I) - Vecchi(I))) : Massimo = Math.Max(Massimo, Math.Abs(U(I)))
                Vecchi(I) = U(I)
            Next
            Convergente = Iter > 1 And Salto <= TOL * Massimo
            For E = 1 To NrElem
                Dim S = MatElem(E)
                For P = 1 To 4
                    Dim B = BG(E, P), Ev = Evpt(E, P)
                    For R = 0 To 2
                        Eps(R) = 0
                        For A = 0 To 15
                            If Steer(E, A + 1) > 0 Then Eps(R) += B(16 * R + A) * U(Steer(E, A + 1))
                        Next
                    Next
                    Eps(3) = 0
                    For R = 0 To 3 : Eps(R) -= Ev(R) : Next
                    For R = 0 To 3
                        Sig(R) = 0
                        For T = 0 To 3 : Sig(R) += D(S)(R, T) * Eps(T) : Next
                    Next
                    Dim F = Snervamento(Sig, SenPhi(S), CCos(S), SenPsi(S), DQ)
                    FGauss(E, P) = F
                    If F < 0 Or MostraSTR(S) = -20 Or Convergente Or Iter >= ITS Then Continue For
                    ' Visco-plastic strain increment and the body loads that carry it.
                    For R = 0 To 3 : DQ(R) *= Dt * F : Ev(R) += DQ(R) : Next
                    For R = 0 To 2
                        Dim DS = 0.0
                        For T = 0 To 3 : DS += D(S)(R, T) * DQ(T) : Next
                        For A = 0 To 15
                            If Steer(E, A + 1) > 0 Then Corpo(Steer(E, A + 1)) += B(16 * R + A) * DS * WG(E, P)
                        Next
                    Next
                Next
            Next
        Loop Until Convergente Or Iter >= ITS
        Return Convergente
    End Function

    ' Nodal yield values: the 2x2 Gauss values extrapolated bilinearly to each node, averaged over elements.
    Function YieldNodi() As Double()
        Dim Somma(NrPunti), Conta(NrPunti) As Double
        For E = 1 To NrElem
            For I = 1 To 8
                Dim V = 0.0
                For P = 1 To 4
                    V += (1 + XiN(I) * XiG(P) * Math.Sqrt(3)) * (1 + EtaN(I) * EtaG(P) * Math.Sqrt(3)) / 4 * FGauss(E, P)
                Next
                Somma(ELEM(E, I)) += V : Conta(ELEM(E, I)) += 1
            Next
        Next
        For N = 1 To NrPunti
            If Conta(N) > 0 Then Somma(N) /= Conta(N)
        Next
        Return Somma
    End Function

End Module
