Imports dissipativeChannel

''' <summary>The calculations the jobs rest on, against values worked out by hand.</summary>
Public Class CalculationTests

    ''' <summary>
    ''' The tolerance is relative once |expected| exceeds 1 and absolute below that. For expected
    ''' 8.69294 and tolerance 0.00001 the gap may reach about 0.0000869, while for expected 0 it may
    ''' reach 0.00001.
    ''' </summary>
    Private Shared Sub Near(expected As Double, actual As Double, Optional tolerance As Double = 0.0001)
        Assert.True(Math.Abs(expected - actual) <= tolerance * Math.Max(1.0, Math.Abs(expected)),
                    $"expected {expected}, got {actual}")
    End Sub

    ''' <summary>
    ''' A 4 m by 1 m tank laid out by BemLayout with 6, 21, 6 and 21 nodes and a damping zone of
    ''' 5 ramped and 3 full nodes, its arrays sized as Button4_Click sizes them.
    ''' </summary>
    Private Shared Function Tank(slope As Double) As Form1
        Dim form As New Form1()
        ' 54 is the node count 6 + 21 + 6 + 21. Each array is declared with upper bound np, so
        ' indices 1 to 54 are usable and the tests leave index 0 unused.
        Dim np = 54
        form.x = New Double(np) {} : form.z = New Double(np) {} : form.s = New Double(np) {}
        ' b has upper bound 8 to hold one weight for each of the 5 ramped and 3 full damping
        ' nodes.
        form.b = New Double(8) {} : form.xn = New Double(np) {} : form.zn = New Double(np) {}
        form.hhh = New Double(np, np) {} : form.ggg = New Double(np, np) {} : form.hg = New Double(np, np) {}
        form.za = New Double(np) {} : form.zb = New Double(np) {}
        form.f2x = New Double(21) {} : form.f2z = New Double(21) {} : form.f2s = New Double(21) {} : form.an = New Double(21) {}
        form.f1 = New Double(6) {} : form.f1b = New Double(6) {} : form.f2 = New Double(21) {} : form.f2b = New Double(21) {}
        form.f3 = New Double(6) {} : form.f3b = New Double(6) {} : form.f4 = New Double(21) {} : form.f4b = New Double(21) {}
        ' Bem2DMovesThePaddleAndDampsOnlyTheZone works out its expected moves from this step of
        ' 0.01.
        form.dt = 0.01
        ' The depth is 1.0 and the length 4.0. The slope sets the end wall's lean: slope 0 gives a
        ' rectangle and slope 2 moves the wall's foot to x = 2.
        form.BemLayout(form.x, form.z, form.s, form.b, 6, 21, 6, 21, 5, 3, 1.0, 4.0, slope)
        Return form
    End Function

    Private Shared Sub Step2D(form As Form1, paddle As Double)
        form.Bem2D(paddle, form.x, form.z, form.s, 6, 21, 6, 21, 5, 3, 1.0, 0.0,
                   form.f1, form.f1b, form.f2, form.f2b, form.f3, form.f4, form.b)
    End Sub

    ''' <summary>
    ''' Puts the potential phi = x (alongX) or phi = z on the rectangular tank's boundary, with the
    ''' outward normals: paddle +x, surface +z, end wall -x, bottom -z.
    ''' </summary>
    Private Shared Sub UniformFlow(form As Form1, alongX As Boolean)
        ' Each tuple holds a side's values, its normal derivatives, the node offset before its
        ' first node, and its outward normal (nx, nz). Offsets 0, 6, 27 and 33 put the paddle at
        ' nodes 1-6, the surface at 7-27, the end wall at 28-33 and the bottom at 34-54.
        Dim sides = {(form.f1, form.f1b, 0, 1.0, 0.0), (form.f2, form.f2b, 6, 0.0, 1.0),
                     (form.f3, form.f3b, 27, -1.0, 0.0), (form.f4, form.f4b, 33, 0.0, -1.0)}
        For Each side In sides
            ' Length - 1 skips the unused index 0, so the paddle arrays of upper bound 6 fill
            ' nodes 1 to 6.
            For i = 1 To side.Item1.Length - 1
                Dim node = side.Item3 + i
                side.Item1(i) = If(alongX, form.x(node), form.z(node))
                ' The normal derivative of phi = x is nx and that of phi = z is nz, since the
                ' gradient is (1, 0) or (0, 1).
                side.Item2(i) = If(alongX, side.Item4, side.Item5)
                form.xn(node) = side.Item4
                form.zn(node) = side.Item5
            Next
        Next
    End Sub

    <Theory>
    <InlineData(0.1, 0.0156131)>
    <InlineData(3.0, 8.69294)>
    <InlineData(1.0, 1.56032)>
    Public Sub NewtonSolvesTheDispersionRelationOnEachBranch(period As Double, length As Double)
        ' kd0 = 402 (deep water as it is), 0.447 (shallow start) and 4.02 (deep start).
        Dim form As New Form1()
        form.Newton(1.0, period)
        ' With depth 1, kd0 is the deep-water wavenumber ω²/g; for period 1 it is 4π²/9.81 ≈ 4.02.
        Dim kd0 = 4 * Math.PI ^ 2 / (9.81 * period * period)
        ' The kd returned must satisfy the dispersion relation kd tanh kd = kd0.
        Near(kd0, form.kd * Math.Tanh(form.kd), 0.000001)
        Near(length, form.L, 0.00001)
        Near(form.L / period, form.C, 0.000001)
        ' k equals kd only because the depth passed to Newton is 1.
        Near(form.kd, form.k, 0.000001)
        ' The group velocity is C/2 (1 + 2kd / sinh 2kd), which runs from C/2 in deep water to C
        ' in shallow water.
        Near(form.C / 2 * (1 + 2 * form.kd / Math.Sinh(2 * form.kd)), form.Cg, 0.000001)
    End Sub

    <Fact>
    Public Sub Newton3LengthensAndRaisesTheWaveWithItsHeight()
        Dim form As New Form1()
        form.Newton(1.0, 4.0)
        ' At zero height the third-order correction vanishes, so L3 reproduces Newton's linear
        ' length and H3 is 0.
        form.Newton3(0.0, 4.0, form.kd, form.k, form.C)
        Near(form.L, form.L3, 0.00001)
        Assert.Equal(0.0, form.H3)
        form.Newton3(0.2, 4.0, form.kd, form.k, form.C)
        Assert.True(form.L3 > form.L * 1.001, "a finite height lengthens the wave")
        Assert.True(form.H3 > 0.2)
        ' The celerity carries the same third-order correction as the length.
        Near(form.L3 / form.L, form.C3 ^ 2 * form.k / 9.8 / Math.Tanh(form.kd), 0.000001)
    End Sub

    <Fact>
    Public Sub RegularWaveMovesThePaddleByThePistonTransferFunction()
        Dim form As New Form1()
        form.RegularWave(0.0, 1.0, 0.2, 3.0)
        Near(8.69294, form.L, 0.00001)
        Assert.Equal(0.0, form.U)
        form.RegularWave(0.75, 1.0, 0.2, 3.0)
        Dim kd = form.kd
        ' The piston transfer function H/S = 2 sinh² kd / (sinh kd cosh kd + kd) turns the wave
        ' height into the paddle stroke S.
        Dim heightToStroke = 2 * Math.Sinh(kd) ^ 2 / (Math.Sinh(kd) * Math.Cosh(kd) + kd)
        ' At time 0.75, a quarter of the 3 s period, the expected paddle speed is half the stroke
        ' times ω = 2π/3, with a negative sign.
        Near(-(0.2 / heightToStroke) / 2 * (2 * Math.PI / 3.0), form.U, 0.000001)
    End Sub

    <Fact>
    Public Sub StokesWaveTendsToLinearTheoryForASmallHeight()
        ' Paddle speed a σ coth kd, the surface particle speed of a linear wave at its crest.
        Dim form As New Form1()
        ' A height of 0.002 gives amplitude a = 0.001, small enough for the result to match linear
        ' theory within the 0.001 tolerance.
        form.StokesWave(0.0, 1.0, 0.002, 3.0)
        Near(-0.001 * (2 * Math.PI / 3.0) / Math.Tanh(form.kd), form.U, 0.001)
        Near(form.C, form.C_Stokes, 0.0001)
        ' At a finite height the celerity carries Newton3's third-order correction of the length.
        form.StokesWave(0.0, 1.0, 0.2, 3.0)
        form.Newton3(0.2, 3.0, form.kd, form.k, form.C)
        Near(form.L3 / form.L, form.C_Stokes ^ 2 * form.k / 9.81 / Math.Tanh(form.kd), 0.000001)
    End Sub

    <Fact>
    Public Sub SolitonPassesThePaddleAtTcAtFullSpeed()
        Dim form As New Form1()
        form.SolitonProperty(1.0, 0.2)
        Near(3.44154, form.Ce, 0.00001)
        Near(21.4140, form.Leff, 0.00001)
        Near(6.22220, form.Teff, 0.00001)
        ' At tc the paddle must move at its full speed, which is the product checked here.
        form.SolitonWave(form.tc, 1.0, 0.2)
        Near(-0.471405 * 1.328834, form.U, 0.00001)
        form.SolitonWave(0.0, 1.0, 0.2)
        ' At time 0 the speed must have the same sign as the reference value and be less than 1%
        ' of it, so the paddle starts from near rest.
        Assert.InRange(form.U / -0.626418, 0.0, 0.01)
    End Sub

    <Theory>
    <InlineData(0.2, 2.362187, 12.31939, -0.374155)>
    <InlineData(0.6, 3.147534, 12.10599, -1.334777)>
    Public Sub HyperbolicWaveSwitchesItsShapeAtHdOf055(height As Double, kk As Double, length As Double, paddle As Double)
        Dim form As New Form1()
        ' The depth is 1 and the period 4, with H/d of 0.2 and 0.6 on either side of 0.55.
        form.HyperbolicProperty(1.0, height, 4.0)
        Near(kk, form.kk, 0.000001)
        Near(length, form.L_Hyper, 0.000001)
        ' Clearing L_Hyper shows that HyperbolicWave works out the length again instead of reusing
        ' the value HyperbolicProperty left.
        form.L_Hyper = 0.0
        form.HyperbolicWave(0.0, 1.0, height, 4.0)
        Near(length, form.L_Hyper, 0.000001)
        Near(paddle, form.U, 0.000001)
    End Sub

    <Theory>
    <InlineData("JONSWAP", 1.0 / 16)>
    <InlineData("BM0", 0.257 / 4 / 1.03)>
    <InlineData("BMS", 0.205 / 4 / 0.75)>
    Public Sub SpectraHoldTheirEnergyAndKeepTheirPhases(spectrum As String, m0PerHeightSquared As Double)
        Dim form As New Form1()
        Dim wave As Action(Of Double) =
            Sub(time)
                ' Each call passes periods 1 and 10, height 0.2, period 3.0 and 64 bins, the
                ' values the energy check below relies on.
                If spectrum = "JONSWAP" Then form.JONSWAPWave(time, 1, 10, 0.2, 3.0, 64)
                If spectrum = "BM0" Then form.BM0Wave(time, 1, 10, 0.2, 3.0, 64)
                If spectrum = "BMS" Then form.BMSWave(time, 1, 10, 0.2, 3.0, 64)
            End Sub
        wave(1.3)
        Dim later = form.U
        ' The bins run from f = 0, where the spectrum is 0, in steps of (1/tmin - 1/tmax) / nspec.
        Assert.Equal(0.0, form.S0(1))
        ' The zeroth moment m0 is the bin sum times the bin width (1/1 - 1/10) / 64 = 0.9/64 ≈
        ' 0.01406.
        Dim m0 = Enumerable.Range(1, 64).Sum(Function(i) form.S0(i)) * 0.9 / 64
        ' m0 must lie within 7% of the spectrum's expected multiple of H² for H = 0.2.
        Assert.InRange(m0 / (m0PerHeightSquared * 0.2 * 0.2), 0.93, 1.07)
        wave(0.0)
        Assert.NotEqual(later, form.U)
        wave(1.3)
        ' Returning to time 1.3 must give exactly the earlier speed, so the phases are kept
        ' between calls rather than drawn again.
        Assert.Equal(later, form.U)
    End Sub

    <Fact>
    Public Sub BemLayoutClosesTheBoundaryAndRampsTheDampingWeights()
        Dim form = Tank(2.0)
        ' Each tuple is node, x, z. The paddle runs from (4, -1) up to (4, 0), the surface back to
        ' (0, 0), the sloped wall down to (2, -1) and the bottom back to (4, -1), so node 54
        ' closes onto node 1.
        Dim corners = {(1, 4.0, -1.0), (6, 4.0, 0.0), (7, 4.0, 0.0), (27, 0.0, 0.0), (28, 0.0, 0.0),
                       (33, 2.0, -1.0), (34, 2.0, -1.0), (54, 4.0, -1.0)}
        For Each corner In corners
            Near(corner.Item2, form.x(corner.Item1), 0.000000001)
            Near(corner.Item3, form.z(corner.Item1), 0.000000001)
        Next
        ' s is indexed by segment, not by node: the 50 segments run 1-5 on the paddle, 6-25 on the
        ' surface, 26-30 on the wall and 31-50 on the bottom.
        Dim sideLength = Function(first As Integer, last As Integer) Enumerable.Range(first, last - first + 1).Sum(Function(i) form.s(i))
        Near(1.0, sideLength(1, 5), 0.000000001)
        Near(4.0, sideLength(6, 25), 0.000000001)
        ' The wall drops 1 over a run of 2, so its length is √(2² + 1²) = √5.
        Near(Math.Sqrt(5.0), sideLength(26, 30), 0.000000001)
        Near(2.0, sideLength(31, 50), 0.000000001)
        ' The 5 ramped weights rise in steps of 1/4 from 0 to 1, and the 3 full ones stay at 1.
        Dim weights = {0.0, 0.25, 0.5, 0.75, 1.0, 1.0, 1.0, 1.0}
        For i = 1 To 8
            Near(weights(i - 1), form.b(i), 0.000000001)
        Next
    End Sub

    <Fact>
    Public Sub InverseInvertsInPlace()
        Dim a(3, 3) As Double
        ' a is [[2,1,0],[0,1,1],[1,0,1]] with determinant 3, so its inverse is the adjugate in
        ' expected divided by 3.
        a(1, 1) = 2 : a(1, 2) = 1 : a(2, 2) = 1 : a(2, 3) = 1 : a(3, 1) = 1 : a(3, 3) = 1
        Dim expected = {{1.0, -1.0, 1.0}, {1.0, 2.0, -2.0}, {-1.0, 1.0, 2.0}}
        Dim form As New Form1()
        ' The result overwrites a, using only indices 1 to 3.
        form.Inverse(a, 3, form.eps)
        For i = 1 To 3
            For j = 1 To 3
                Near(expected(i - 1, j - 1) / 3, a(i, j), 0.000000001)
            Next
        Next
    End Sub

    <Fact>
    Public Sub Bem2DKeepsStillWaterStill()
        Dim form = Tank(0.0)
        ' ToArray copies the nodes before the step, so the comparison is against the old layout.
        Dim x = form.x.ToArray(), z = form.z.ToArray(), s = form.s.ToArray()
        Step2D(form, 0.0)
        For i = 1 To 54
            Near(x(i), form.x(i), 0.000000001)
            Near(z(i), form.z(i), 0.000000001)
        Next
        For i = 1 To 50
            Near(s(i), form.s(i), 0.000000001)
        Next
        ' With zero potential and zero paddle speed nothing drives the flow, so every value must
        ' stay exactly zero.
        Assert.All(form.f1.Concat(form.f2).Concat(form.f2b).Concat(form.f3).Concat(form.f4), Sub(v) Assert.Equal(0.0, v))
    End Sub

    <Fact>
    Public Sub Bem2DMovesThePaddleAndDampsOnlyTheZone()
        Dim plain = Tank(0.0), damped = Tank(0.0)
        ' Only mu differs between the two tanks, so any gap in f2 comes from the damping.
        damped.mu = 2.0
        For Each form In {plain, damped}
            For i = 1 To 21
                form.f2(i) = 0.1
            Next
            For i = 1 To 6
                form.f1b(i) = -0.05
            Next
            Step2D(form, -0.05)
        Next
        ' A paddle speed of -0.05 over one step of 0.01 moves the paddle nodes from x = 4 to
        ' 3.9995.
        Near(4.0 - 0.05 * 0.01, plain.x(1), 0.000000001)
        ' Nodes 6 and 7 are the same corner seen from the paddle and from the surface, and they
        ' must stay together.
        Assert.Equal(plain.x(6), plain.x(7))
        Near(4.0 - 0.05 * 0.01, plain.x(54), 0.000000001)
        ' Nodes 14 to 21 are the zone, with weights 0, 0.25, 0.5, 0.75 and then 1.
        Dim weights = {0.0, 0.25, 0.5, 0.75, 1.0, 1.0, 1.0, 1.0}
        For i = 1 To 21
            Dim weight = If(i < 14, 0.0, weights(i - 14))
            ' The damped potential is lowered by mu b f2 dt. At node 16, with weight 0.5, that is
            ' 2 × 0.5 × 0.1 × 0.01 = 0.001.
            Near(plain.f2(i) - 2.0 * weight * 0.1 * 0.01, damped.f2(i), 0.000000001)
        Next
    End Sub

    <Fact>
    Public Sub VolxVolzAndPotRecoverAUniformFlow()
        Dim form = Tank(0.0)
        Dim sample = Sub(xr As Double, zr As Double)
                         form.Volx(form.x, form.z, form.s, form.xn, form.zn, form.f1, form.f1b, form.f2, form.f2b,
                                   form.f3, form.f3b, form.f4, form.f4b, 6, 21, 6, 21, 4, xr, zr)
                         form.Volz(form.x, form.z, form.s, form.xn, form.zn, form.f1, form.f1b, form.f2, form.f2b,
                                   form.f3, form.f3b, form.f4, form.f4b, 6, 21, 6, 21, 4, xr, zr)
                         form.Pot(form.x, form.z, form.s, form.xn, form.zn, form.f1, form.f1b, form.f2, form.f2b,
                                  form.f3, form.f3b, form.f4, form.f4b, 6, 21, 6, 21, 4, xr, zr)
                     End Sub
        UniformFlow(form, True)
        ' For phi = x at this interior point the velocity is (1, 0) and the potential equals xr.
        sample(1.7, -0.45)
        Near(1.0, form.Ux)
        Near(0.0, form.Wz)
        Near(1.7, form.PP)

        UniformFlow(form, False)
        ' For phi = z the velocity is (0, 1) and the potential equals zr.
        sample(2.9, -0.3)
        Near(0.0, form.Ux)
        Near(1.0, form.Wz)
        Near(-0.3, form.PP)
    End Sub

    <Fact>
    Public Sub CheckSharesTheEnergyBetweenMotionAndElevation()
        ' phi = x gives a kinetic energy of half the tank's area, 2; a surface raised by 0.1 holds
        ' a volume of 0.4 and a potential energy of g 0.1² 4 / 2 = 0.1962.
        Dim form = Tank(0.0)
        UniformFlow(form, True)
        For i = 7 To 27
            ' Raising surface nodes 7 to 27 to 0.1 over the 4 m length gives the volume PM of 0.4.
            form.z(i) = 0.1
        Next
        ' The end wall and the bottom are taken as closed, whatever their normal derivatives hold.
        For i = 1 To 6
            form.f3(i) = 1.0
            form.f3b(i) = 1.0
        Next
        For i = 1 To 21
            form.f4b(i) = 1.0
        Next
        form.Check(form.f1, form.f1b, form.f2, form.f2b, form.f3, form.f4, 6, 21, 6, 21, 4)
        Near(0.4, form.PM, 0.000000001)
        ' PE is the total energy: kinetic 2 plus potential 0.1962.
        Near(2.1962, form.PE, 0.000000001)
        ' PTT and PPV are the kinetic and potential shares of PE, in percent.
        Near(2.0 / 2.1962 * 100, form.PTT, 0.000000001)
        Near(0.1962 / 2.1962 * 100, form.PPV, 0.000000001)
    End Sub
End Class
