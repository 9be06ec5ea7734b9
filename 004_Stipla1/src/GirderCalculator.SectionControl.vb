Imports Globals.GlobalParameter
Imports Globals.GlobalStipla

Partial Public Module GirderCalculator
    Function ClwPos(ByVal ce, ByVal cp, ByVal hw, ByVal tw, ByVal epsilon)
        Dim Psi As Single = hw / tw
        Dim alfa As Single = (hw - cp) / hw
        ' For 0 < ce < hw, kappa is negative, and it is above -1 only while ce < hw/2. For
        ' example, ce = 300 and hw = 800 give kappa = -300/500 = -0.6.
        Dim kappa As Single = -ce / (hw - ce)

        ' A negative cp makes alfa exceed 1, so alfa is capped at 1.
        If alfa > 1 Then alfa = 1
        ' alfa below zero means cp is larger than hw, and the section is then class 1 without any
        ' slenderness check.
        If alfa < 0 Then Return 1

        ' When alfa > 0.5 the class 1 and 2 limits scale with 1/(13·alfa - 1). For hw = 800, tw =
        ' 10, cp = 200 and epsilon = 1, Psi is 80 and alfa is 0.75, so the limits are 396/8.75 =
        ' 45.3 and 456/8.75 = 52.1. Psi exceeds both, so the check falls through to the class 3/4
        ' test.
        If alfa > 0.5 Then
            If Psi <= 396 * epsilon / (13 * alfa - 1) Then
                Return 1
            ElseIf Psi <= 456 * epsilon / (13 * alfa - 1) Then
                Return 2
            Else
                ' With kappa = -0.6 and epsilon = 1, the class 3 limit is 42/(0.67 - 0.198) ≈
                ' 89.0. A Psi of 80 therefore gives class 3.
                If kappa > -1 Then
                    If Psi <= 42 * epsilon / (0.67 + 0.33 * kappa) Then
                        Return 3
                    Else
                        Return 4
                    End If
                Else
                    ' This branch is reached only when kappa ≤ -1, so -kappa is positive and the
                    ' square root is defined.
                    If Psi <= 62 * epsilon * (1 - kappa) * Math.Sqrt(-kappa) Then
                        Return 3
                    Else
                        Return 4
                    End If
                End If
            End If
        Else
            ' When alfa ≤ 0.5 the limits scale with 1/alfa. For example, alfa = 0.4 with epsilon =
            ' 1 gives 90 for class 1 and 103.75 for class 2.
            If Psi <= 36 * epsilon / alfa Then
                Return 1
            ElseIf Psi <= 41.5 * epsilon / alfa Then
                Return 2
            Else
                If kappa > -1 Then
                    If Psi <= 42 * epsilon / (0.67 + 0.33 * kappa) Then
                        Return 3
                    Else
                        Return 4
                    End If
                Else
                    If Psi <= 62 * epsilon * (1 - kappa) * Math.Sqrt(-kappa) Then
                        Return 3
                    Else
                        Return 4
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads the shared lg, l1 and l2 and stores the mean of myk·l1 and mym·l2 in the shared ce.
    ''' For each side, a ratio lg/(l·√3) above 1 uses the power expression capped at 1. For example,
    ''' lg = 6 and l1 = 2 give a ratio of 1.732, which raised to 1.6 is 2.41, and myk = 1.12/(1 +
    ''' 1.75/2.41) ≈ 0.649.
    ''' </summary>
    Sub calcbeff_yield()
        Dim myk As Single
        If lg / (l1 * Math.Sqrt(3)) > 1 Then
            myk = (lg / (l1 * Math.Sqrt(3))) ^ 1.6
            myk = 1.12 / (1 + (1.75 / myk))
            If myk > 1 Then myk = 1
        Else
            myk = 0.4 + 7 * (lg / (l1 * Math.Sqrt(3)))
        End If

        Dim mym As Single
        If lg / (l2 * Math.Sqrt(3)) > 1 Then
            mym = (lg / (l2 * Math.Sqrt(3))) ^ 1.6
            mym = 1.12 / (1 + (1.75 / mym))
            If mym > 1 Then mym = 1
        Else
            mym = 0.4 + 7 * (lg / (l2 * Math.Sqrt(3)))
        End If

        ' The result is stored in shared state rather than returned, so the code that reads ce
        ' relies on this sub having run first.
        ce = (myk * l1 + mym * l2) / 2
    End Sub

    ''' <summary>
    ''' Each ResG.RP_GiSectControl77x array is filled in the same pattern. Slot 0 holds the formula
    ''' label and slot 1 the formula with numbers to one decimal, with the shear term myy to three
    ''' decimals. Slot 2 holds the utilisation to two decimals, slot 3 the limit text and slot 4 the
    ''' numeric limit ufAllowRP. The same myy term is added in every formula.
    ''' </summary>
    Function CalcGirderSectionControl(ByRef dnv As sStipla)
        Dim uf As Single 'utnyttelsesgrad

        'Utnyttelsesgrad bjelketverrsnitt
        myy = (TauSd / taurdy) ^ 2

        'UF feltsnitt side 1
        uf = (Ng1 / nksrd1) + (m1max / ms1rd) + myy
        ResG.RP_GiSectControl769(0) = "UF1g=N1/NkGRd+ M1/Ms1Rd+my = "
        Dim myt As String
        myt = Format(Ng1, "0.0") & "/" & Format(nksrd1, "0.0") & "+"
        ResG.RP_GiSectControl769(1) = myt & Format(m1max, "0.0") & "/" & Format(ms1rd, "0.0") & "+" & Format(myy, "0.000") & "= "
        ResG.RP_GiSectControl769(2) = Format(uf, "0.00")
        ResG.RP_GiSectControl769(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.69)"
        ResG.RP_GiSectControl769(4) = ufAllowRP

        'UF opplager side 1
        uf = (Ng1 / nksrd1) + (m1max / mp1rd) + myy
        ResG.RP_GiSectControl770(0) = "UF1p=N1/NkGRd+ M1/Mp1Rd+my = "
        myt = Format(Ng1, "0.0") & "/" & Format(nksrd1, "0.0") & "+"
        ResG.RP_GiSectControl770(1) = myt & Format(m1max, "0.0") & "/" & Format(mp1rd, "0.0") & "+" & Format(myy, "0.000") & "= "
        ResG.RP_GiSectControl770(2) = Format(uf, "0.00")
        ResG.RP_GiSectControl770(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.70)"
        ResG.RP_GiSectControl770(4) = ufAllowRP

        'UF opplager side 2
        uf = (Ng2 / nksrd1) + (m2max / mp2rd) + myy
        ResG.RP_GiSectControl771(0) = "UF2p=N1/NkGRd+ M1/Mp1Rd+my = "
        myt = Format(Ng2, "0.0") & "/" & Format(nksrd1, "0.0") & "+"
        ResG.RP_GiSectControl771(1) = myt & Format(m2max, "0.0") & "/" & Format(mp2rd, "0.0") & "+" & Format(myy, "0.000") & "= "
        ResG.RP_GiSectControl771(2) = Format(uf, "0.00")
        ResG.RP_GiSectControl771(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.71)"
        ResG.RP_GiSectControl771(4) = ufAllowRP

        'UF feltsnitt side 2
        uf = (Ng2 / nksrd1) + (m2max / ms2rd) + myy
        ResG.RP_GiSectControl772(0) = "UF2g=N2/NkGRd+ M2/Ms2Rd+my = "
        myt = Format(Ng2, "0.0") & "/" & Format(nksrd1, "0.0") & "+"
        ResG.RP_GiSectControl772(1) = myt & Format(m2max, "0.0") & "/" & Format(ms2rd, "0.0") & "+" & Format(myy, "0.000") & "= "
        ResG.RP_GiSectControl772(2) = Format(uf, "0.00")
        ResG.RP_GiSectControl772(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.72)"
        ResG.RP_GiSectControl772(4) = ufAllowRP

        ' The extra Ng3 checks run only when Ng3 differs from Ng2. Otherwise the 7.73 and 7.74
        ' arrays are left as they were.
        If Ng3 <> Ng2 Then
            'UF feltsnitt (krage) side 1
            uf = (Ng3 / nksrd1) + (m1max / ms1rd) + myy
            ResG.RP_GiSectControl773(0) = "UF3g=N3/NkGRd+ M1/Ms3Rd+my = "
            myt = Format(Ng3, "0.0") & "/" & Format(nksrd1, "0.0") & "+"
            ResG.RP_GiSectControl773(1) = myt & Format(m1max, "0.0") & "/" & Format(ms1rd, "0.0") & "+" & Format(myy, "0.000") & "= "
            ResG.RP_GiSectControl773(2) = Format(uf, "0.00")
            ResG.RP_GiSectControl773(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.73)"
            ResG.RP_GiSectControl773(4) = ufAllowRP

            'UF opplagerrsnitt (krage) side 1
            uf = (Ng3 / nksrd1) + (m1max / mp1rd) + myy
            ResG.RP_GiSectControl774(0) = "UF3p=N3/NkGRd+ M1/Mp1Rd+my = "
            myt = Format(Ng3, "0.0") & "/" & Format(nksrd1, "0.0") & "+"
            ResG.RP_GiSectControl774(1) = myt & Format(m1max, "0.0") & "/" & Format(mp1rd, "0.0") & "+" & Format(myy, "0.000") & "= "
            ResG.RP_GiSectControl774(2) = Format(uf, "0.00")
            ResG.RP_GiSectControl774(3) = "  < " & Format(ufAllowRP, "0.00") & " (Eq 7.74)"
            ResG.RP_GiSectControl774(4) = ufAllowRP
        End If
        'tar maksim utnyttelsesgrad
        If uf1s > uf Then uf = uf1s
        ' At this point uf holds the last formula computed above, either Eq 7.72 or Eq 7.74. It is
        ' then raised to the largest of the shared uf1s, uf1p, uf2s and uf2p, which are not the
        ' values written to the tables here.
        If uf1p > uf Then uf = uf1p
        If uf2s > uf Then uf = uf2s
        If uf2p > uf Then uf = uf2p
        ' A nonzero response_12 blanks the first buckling report entries and the text1p1 and
        ' text1s1 strings.
        If response_12 <> 0 Then
            ResG.RP_GiBuckSt1(0) = ""

            ResG.RP_GiBuckPl1(0) = ""
            text1p1 = ""
            text1s1 = ""
        End If

        ' The Single utilisation is returned through an untyped function, so callers receive it as
        ' Object.
        Return uf
    End Function


End Module
