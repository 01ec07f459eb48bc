' Stand-in for CoolProp (native thermophysical property library and its .NET wrapper class
' CoolProp.CoolProp). Only what the formula function TSat calls: PropsSI("T", "P", p, "Q", q, fluid),
' the saturation temperature in K at a pressure in Pa, worked out from published correlations:
'  - water: IAPWS-IF97 saturation-temperature equation (region 4 backward equation, IAPWS 2007);
'  - other fluids: the Ambrose-Walton corresponding-states vapour-pressure equation
'    (Poling, Prausnitz, O'Connell, "The Properties of Gases and Liquids", 5th ed., eq. 7-4.1)
'    with each fluid's critical temperature, critical pressure and acentric factor; the equation is
'    solved for T by bisection. Blends are treated as pseudo-pure fluids (bubble point).
' Like the real library, an unknown fluid, input or a pressure outside the saturation range gives
' +Infinity instead of an exception.
Namespace CoolProp

    Public Class CoolProp

        ''' <summary>Critical temperature (K), critical pressure (Pa), acentric factor.</summary>
        Private Structure Fluido
            Public Tc As Double
            Public Pc As Double
            Public Omega As Double
            Public Sub New(tc As Double, pc As Double, omega As Double)
                Me.Tc = tc : Me.Pc = pc : Me.Omega = omega
            End Sub
        End Structure

        Private Shared ReadOnly mFluidi As New Dictionary(Of String, Fluido)(StringComparer.OrdinalIgnoreCase) From {
            {"R134a", New Fluido(374.21, 4059300.0, 0.3268)},
            {"R22", New Fluido(369.295, 4990000.0, 0.2208)},
            {"R32", New Fluido(351.255, 5782000.0, 0.2769)},
            {"R125", New Fluido(339.173, 3617700.0, 0.3052)},
            {"R123", New Fluido(456.831, 3661800.0, 0.2819)},
            {"R12", New Fluido(385.12, 4136100.0, 0.1795)},
            {"R1234yf", New Fluido(367.85, 3382200.0, 0.276)},
            {"R1234ze(E)", New Fluido(382.513, 3634900.0, 0.313)},
            {"R410A", New Fluido(344.494, 4901200.0, 0.296)},
            {"Ammonia", New Fluido(405.4, 11333000.0, 0.256)},
            {"CarbonDioxide", New Fluido(304.1282, 7377300.0, 0.2239)},
            {"Propane", New Fluido(369.89, 4251200.0, 0.1521)},
            {"IsoButane", New Fluido(407.81, 3629000.0, 0.184)},
            {"n-Butane", New Fluido(425.125, 3796000.0, 0.201)},
            {"Nitrogen", New Fluido(126.192, 3395800.0, 0.0372)},
            {"Oxygen", New Fluido(154.581, 5043000.0, 0.0222)},
            {"Argon", New Fluido(150.687, 4863000.0, -0.00219)},
            {"Methane", New Fluido(190.564, 4599200.0, 0.01142)}
        }

        Private Shared ReadOnly mAlias As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"H2O", "Water"}, {"R718", "Water"},
            {"R717", "Ammonia"}, {"NH3", "Ammonia"},
            {"R744", "CarbonDioxide"}, {"CO2", "CarbonDioxide"},
            {"R290", "Propane"}, {"R600a", "IsoButane"}, {"R600", "n-Butane"}, {"Butane", "n-Butane"},
            {"N2", "Nitrogen"}, {"O2", "Oxygen"}, {"R50", "Methane"}, {"CH4", "Methane"}, {"R1234ze", "R1234ze(E)"}
        }

        ''' <summary>
        ''' Output <paramref name="output"/> at the state fixed by two inputs. Only saturation temperature
        ''' "T" from pressure "P" (Pa) and vapour quality "Q" (0 to 1), in this order, is served.
        ''' </summary>
        Public Shared Function PropsSI(output As String, name1 As String, prop1 As Double, name2 As String, prop2 As Double, fluidName As String) As Double
            If output <> "T" OrElse name1 <> "P" OrElse Not String.Equals(name2, "Q", StringComparison.OrdinalIgnoreCase) Then Return Double.PositiveInfinity
            If Double.IsNaN(prop1) OrElse prop2 < 0 OrElse prop2 > 1 OrElse fluidName Is Nothing Then Return Double.PositiveInfinity

            Dim nome As String = fluidName.Trim
            Dim altro As String = Nothing
            If mAlias.TryGetValue(nome, altro) Then nome = altro

            If String.Equals(nome, "Water", StringComparison.OrdinalIgnoreCase) Then Return tSatAcqua(prop1)
            Dim f As Fluido
            If mFluidi.TryGetValue(nome, f) Then Return tSatAmbroseWalton(f, prop1)
            Return Double.PositiveInfinity
        End Function

        ''' <summary>IAPWS-IF97 saturation temperature, valid from the triple point (611.213 Pa) to the critical point (22.064 MPa).</summary>
        Private Shared Function tSatAcqua(p As Double) As Double
            If p < 611.213 OrElse p > 22064000.0 Then Return Double.PositiveInfinity
            Const n1 As Double = 1167.0521452767, n2 As Double = -724213.16703206, n3 As Double = -17.073846940092
            Const n4 As Double = 12020.82470247, n5 As Double = -3232555.0322333, n6 As Double = 14.91510861353
            Const n7 As Double = -4823.2657361591, n8 As Double = 405113.40542057, n9 As Double = -0.23855557567849
            Const n10 As Double = 650.17534844798
            Dim beta As Double = (p / 1000000.0) ^ 0.25
            Dim e As Double = beta * beta + n3 * beta + n6
            Dim f As Double = n1 * beta * beta + n4 * beta + n7
            Dim g As Double = n2 * beta * beta + n5 * beta + n8
            Dim d As Double = 2 * g / (-f - Math.Sqrt(f * f - 4 * e * g))
            Return (n10 + d - Math.Sqrt((n10 + d) ^ 2 - 4 * (n9 + n10 * d))) / 2
        End Function

        ''' <summary>ln(p/pc) of the Ambrose-Walton equation at temperature t.</summary>
        Private Shared Function lnPrAmbroseWalton(f As Fluido, t As Double) As Double
            Dim tr As Double = t / f.Tc
            Dim tau As Double = 1 - tr
            Dim t15 As Double = tau ^ 1.5, t25 As Double = tau ^ 2.5, t5 As Double = tau ^ 5
            Dim f0 As Double = (-5.97616 * tau + 1.29874 * t15 - 0.60394 * t25 - 1.06841 * t5) / tr
            Dim f1 As Double = (-5.03365 * tau + 1.11505 * t15 - 5.41217 * t25 - 7.46628 * t5) / tr
            Dim f2 As Double = (-0.64771 * tau + 2.41539 * t15 - 4.26979 * t25 + 3.25259 * t5) / tr
            Return f0 + f.Omega * f1 + f.Omega * f.Omega * f2
        End Function

        ''' <summary>Temperature at which the Ambrose-Walton pressure equals p, between 0.3 Tc and Tc.</summary>
        Private Shared Function tSatAmbroseWalton(f As Fluido, p As Double) As Double
            If p <= 0 OrElse p > f.Pc Then Return Double.PositiveInfinity
            Dim target As Double = Math.Log(p / f.Pc)
            Dim lo As Double = 0.3 * f.Tc, hi As Double = f.Tc
            If target < lnPrAmbroseWalton(f, lo) Then Return Double.PositiveInfinity
            For i As Integer = 1 To 100
                Dim m As Double = (lo + hi) / 2
                If lnPrAmbroseWalton(f, m) < target Then lo = m Else hi = m
                If hi - lo < 0.000001 Then Exit For
            Next
            Return (lo + hi) / 2
        End Function

    End Class

End Namespace
