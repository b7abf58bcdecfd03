' Simulates a two-dimensional wave tank driven by a moving vertical boundary: the wave generators
' (regular, third-order Stokes, solitary, hyperbolic, and three random-sea spectra) each write a
' horizontal boundary velocity into the shared U field. Bem2D takes a velocity as its U argument
' and advances the whole boundary by one step of dt. In that step it solves a linear-element
' boundary integral system, moves the free-surface nodes with the fluid and updates their
' potential. It then regrids the other three segments. RegularWave and StokesWave call Newton only
' when time = 0 and rely on the kd and k it leaves in shared fields on every later call. All
' methods communicate through form fields (U, kd, k, S0, the hhh/ggg/hg matrices) and through
' arrays they change in place.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Half of the total travel of the solitary-wave boundary: SolitonWave's velocity is the time
    ''' derivative of xo*tanh(omega*(time - tc)), so the boundary moves 2*xo in all.
    ''' </summary>
    Public xo As Double


    ''' <summary>
    ''' Nodes lie in four consecutive blocks: 1..n1 is the moving vertical segment, n1+1..np2 is the
    ''' free surface, and the next n3 nodes lie on the line from (0,0) to (slope,-d); the last n4
    ''' nodes span x from slope to x(1). s numbers elements continuously with one element fewer than
    ''' nodes per segment. Known inputs are the normal derivative f1b on segment 1 and the potential
    ''' f2 on segment 2; the solve returns f1, f2b, f3 and f4, then x, z, s and f2 are advanced in
    ''' place.
    ''' </summary>
    Public Sub Bem2D(ByVal U As Double, ByVal x() As Double, ByVal z() As Double, ByVal s() As Double, ByVal n1 As Integer, ByVal n2 As Integer, ByVal n3 As Integer, ByVal n4 As Integer, ByVal nfr1 As Integer, ByVal nfr2 As Integer, ByVal d As Double, ByVal slope As Double, ByVal f1() As Double, ByVal f1b() As Double, ByVal f2() As Double, ByVal f2b() As Double, ByVal f3() As Double, ByVal f4() As Double, ByVal b() As Double)
        Dim x1, x2, z1, z2, s1, s2 As Double
        Dim a11, b11 As Double
        Dim xm1, xm2, xm3, xm4, zm1, zm2, zm3, zm4 As Double
        Dim d1, d2, d3, d4 As Double
        Dim r1, r2, gij, hij As Double
        Dim r3, r4, r5, r6, r11, r22, a1, a2, aa, ds, vn, v1, v2 As Double
        Dim a3, a4, a5, a9, a10, sn, cs As Double
        Dim ii, jj, jj1, jj2, m As Integer
        Dim i, j, jp, jm, nse, npe As Integer
        ' Two-point Gauss rule at ±zg (1/sqrt(3)) on each straight element; the weights 1.57735
        ' and 0.42265 used below are 1 ± zg, the linear shape function of node j at the two points.
        Dim nnn As Integer = 4
        ' n11..n41 are element counts per segment, np2 and np3 are the last node numbers of
        ' segments 2 and 3, and ns2 and ns3 are the last element numbers of segments 2 and 3.
        n11 = n1 - 1 : n21 = n2 - 1 : n31 = n3 - 1 : n41 = n4 - 1
        np2 = n1 + n2 : np3 = np2 + n3 : np = n1 + n2 + n3 + n4
        ns2 = n11 + n21 : ns3 = ns2 + n31 : ns = n11 + n21 + n31 + n41
        Dim n22 As Integer = n21 - 1
        nfr = nfr1 + nfr2
        For i = 1 To np
            For m = 1 To nnn
                ' Each column block is limited to one segment, so an element integral only ever
                ' joins two nodes of the same segment; a corner shared by two segments is two
                ' separate nodes.
                If m = 1 Then nse = 1 : npe = n1
                If m = 2 Then nse = n1 + 1 : npe = np2
                If m = 3 Then nse = np2 + 1 : npe = np3
                If m = 4 Then nse = np3 + 1 : npe = np
                For j = nse To npe

                    x1 = x(i) : z1 = z(i) : x2 = x(j) : z2 = z(j)
                    jm = j - 1 : jp = j + 1
                    If j <> nse Then xm1 = x(jm) : zm1 = z(jm)
                    ' The zero coordinates at segment ends are never used, because s1 or s2 is
                    ' also set to zero there and that element is skipped.
                    If j = nse Then xm1 = 0 : zm1 = 0
                    If j <> npe Then xm2 = x(jp) : zm2 = z(jp)
                    If j = npe Then xm2 = 0 : zm2 = 0
                    ' Subtracting m converts node number to element number, since each earlier
                    ' segment has one element fewer than nodes: for m = 2 and j = n1+1, jp = n1 =
                    ' n11+1, the first free-surface element.
                    jm = j - m : jp = j - m + 1
                    If j <> nse Then s1 = s(jm)
                    If j = nse Then s1 = 0
                    If j <> npe Then s2 = s(jp)
                    If j = npe Then s2 = 0
                    ' On the diagonal the node lies on both of its straight elements, so the
                    ' normal-derivative kernel is zero and the log kernel uses closed-form
                    ' expressions instead of Gauss sampling.
                    If i = j Then

                        a11 = 0 : b11 = 0
                        If s2 = 0 Then r1 = 0
                        If s2 <> 0 Then r1 = s2 / 2 / pi * (0.75 - 0.5 * Math.Log(s2 / 2))

                        If s1 = 0 Then r2 = 0
                        If s1 <> 0 Then r2 = s1 / 2 / pi * (1.25 - 1.5 * Math.Log(s1 / 2))

                    End If

                    If i <> j Then

                        If s2 = 0 Then a11 = 0 : r1 = 0
                        If s2 <> 0 Then

                            ' xm3 is the element midpoint and xm4 its half-vector from node j to
                            ' j+1, so xm3 ∓ zg*xm4 are the two Gauss points.
                            xm3 = (xm2 + x2) / 2
                            xm4 = (xm2 - x2) / 2
                            zm3 = (zm2 + z2) / 2
                            zm4 = (zm2 - z2) / 2
                            d1 = xm3 + xm4 * (-zg)
                            d3 = zm3 + zm4 * (-zg)
                            d2 = xm3 + xm4 * zg
                            d4 = zm3 + zm4 * zg
                            r3 = (d1 - x(i))
                            r4 = (d3 - z(i))
                            r5 = (d2 - x(i))
                            r6 = (d4 - z(i))
                            r11 = Math.Sqrt(r3 * r3 + r4 * r4)
                            r22 = Math.Sqrt(r5 * r5 + r6 * r6)

                            ' a1 + a2 equals twice the cross product of the half-vector with (node
                            ' i - node j); dividing by the full length ds gives vn, the
                            ' perpendicular distance from node i to the element's line.
                            a1 = x(i) * 2 * zm4 - z(i) * 2 * xm4
                            a2 = z2 * 2 * xm4 - x2 * 2 * zm4
                            aa = (Math.Abs(a1 + a2))
                            ds = Math.Sqrt(2 * zm4 * 2 * zm4 + 2 * xm4 * 2 * xm4)

                            vn = aa / ds
                            ' v1 - v2 is the cross product of (node j - node i) and (node j+1 -
                            ' node i); when it is negative, node i lies on the other side and vn
                            ' changes sign.
                            v1 = (x2 - x(i)) * (zm2 - z(i))
                            v2 = (xm2 - x(i)) * (z2 - z(i))
                            If v1 < v2 Then vn = -vn

                            a11 = -s2 / 4 / pi * (1.57735 * vn / r11 / r11 + 0.42265 * vn / r22 / r22)
                            r1 = -s2 / 4 / pi * (1.57735 * Math.Log(r11) + 0.42265 * Math.Log(r22))

                        End If

                        If s1 = 0 Then b11 = 0 : r2 = 0
                        If s1 <> 0 Then

                            ' Same construction for the element from node j-1 to node j, where
                            ' node j is the far end of the element.
                            xm3 = (x2 + xm1) / 2
                            xm4 = (x2 - xm1) / 2
                            zm3 = (z2 + zm1) / 2
                            zm4 = (z2 - zm1) / 2
                            d1 = xm3 + xm4 * (-zg)
                            d3 = zm3 + zm4 * (-zg)
                            d2 = xm3 + xm4 * zg
                            d4 = zm3 + zm4 * zg
                            r3 = (d1 - x(i))
                            r4 = (d3 - z(i))
                            r5 = (d2 - x(i))
                            r6 = (d4 - z(i))
                            r11 = Math.Sqrt(r3 * r3 + r4 * r4)
                            r22 = Math.Sqrt(r5 * r5 + r6 * r6)
                            a1 = x(i) * 2 * zm4 - z(i) * 2 * xm4
                            a2 = zm1 * 2 * xm4 - xm1 * 2 * zm4
                            aa = (Math.Abs(a1 + a2))
                            ds = Math.Sqrt(2 * zm4 * 2 * zm4 + 2 * xm4 * 2 * xm4)

                            vn = aa / ds
                            v1 = (xm1 - x(i)) * (z2 - z(i))
                            v2 = (x2 - x(i)) * (zm1 - z(i))
                            If v1 < v2 Then vn = -vn

                            ' The weights are swapped because node j sits at the +1 end here, so
                            ' its shape function is larger at the +zg point, whose distance is
                            ' r22.
                            b11 = -s1 / 4 / pi * (0.42265 * vn / r11 / r11 + 1.57735 * vn / r22 / r22)
                            r2 = -s1 / 4 / pi * (0.42265 * Math.Log(r11) + 1.57735 * Math.Log(r22))

                        End If
                    End If


                    hij = a11 + b11

                    gij = r1 + r2

                    ' Segment end nodes receive a contribution from one element only of their own
                    ' segment, and their H entry is doubled.
                    If j = nse Or j = npe Then
                        hij = hij * 2
                    End If

                    ' The 1 added on the diagonal is the free term of the integral equation.
                    If i = j Then
                        hij = hij + 1
                    End If

                    hhh(i, j) = hij
                    ggg(i, j) = gij
                Next
            Next
        Next

        ' After Inverse returns, hhh is used as the inverse of H, so hg = hhh*ggg gives every
        ' node's potential from the nodal normal derivatives.
        Call Inverse(hhh, np, eps)

        For i = 1 To np
            For j = 1 To np
                hg(i, j) = 0
                For kk = 1 To np
                    hg(i, j) = hg(i, j) + hhh(i, kk) * ggg(kk, j)
                Next kk
            Next
        Next

        ' ggg is rebuilt as the system matrix: identity columns where the potential is unknown
        ' (segments 1, 3, 4) and -hg columns where the normal derivative is unknown (segment 2);
        ' segment-2 rows get no identity entry because their potential is known.
        For i = 1 To np
            For j = 1 To np
                ggg(i, j) = 0
            Next j
        Next i

        For i = 1 To n1
            For j = 1 To n1
                If i = j Then ggg(i, j) = 1
            Next
        Next

        For i = 1 To np
            For j = 1 To n2
                jj1 = j + n1

                ggg(i, jj1) = -hg(i, jj1)
            Next
        Next

        For i = 1 To n3
            ii = i + np2
            For j = 1 To n3
                jj = j + np2
                If i = j Then ggg(ii, jj) = 1
            Next
        Next

        For i = 1 To n4
            ii = i + np3
            For j = 1 To n4
                jj = j + np3
                If i = j Then ggg(ii, jj) = 1
            Next
        Next

        Call Inverse(ggg, np, eps)

        ' The segment-2 columns of hg are replaced by -1 on the diagonal, so za(i) becomes the
        ' segment-1 sum of hg*f1b minus f2 on free-surface rows; segments 3 and 4 never add to za,
        ' so their normal derivative counts as zero.
        For i = 1 To np
            For j = 1 To n2
                jj1 = j + n1
                hg(i, jj1) = 0
            Next
        Next

        For i = 1 To n2
            ii = i + n1
            For j = 1 To n2
                jj = j + n1
                If ii = jj Then hg(ii, jj) = -1
            Next
        Next

        For i = 1 To np
            a3 = 0
            For j = 1 To n1
                a3 = a3 + hg(i, j) * f1b(j)
            Next j

            For j = 1 To n2
                jj1 = j + n1
                a3 = a3 + hg(i, jj1) * f2(j)
                za(i) = a3
            Next
        Next

        ' ggg was inverted in place above, so zb is the solution vector, unpacked below block by
        ' block.
        For i = 1 To np
            a3 = 0
            For j = 1 To np
                a3 = a3 + (ggg(i, j) * za(j))
            Next
            zb(i) = a3
        Next

        For i = 1 To n1
            f1(i) = zb(i)
        Next

        For i = 1 To n2
            ii = i + n1
            f2b(i) = zb(ii)
        Next

        For i = 1 To n3
            ii = i + np2
            f3(i) = zb(ii)
        Next

        For i = 1 To n4
            ii = i + np3
            f4(i) = zb(ii)
        Next

        ' The tangential velocity is a forward difference of the potential over each free-surface
        ' element, and an(i) is the angle of the line back to the preceding node.
        For i = 2 To n21
            ii = i + n1
            m = ii - 1
            f2s(i) = (f2(i + 1) - f2(i)) / s(ii - 1)
            an(i) = -Math.Atan2(z(m) - z(ii), x(m) - x(ii))
        Next

        ' The first surface node takes -U as its tangential value; the remaining ends copy their
        ' neighbours, and a vertical wall (slope = 0) zeroes the last.
        f2s(1) = -U
        an(1) = an(2)
        an(n2) = an(n21)
        f2s(n21) = f2s(n22)
        f2s(n2) = f2s(n21)
        If slope = 0 Then f2s(n2) = 0

        For i = 1 To n1
            xn(i) = 1
            zn(i) = 0
        Next

        For i = 1 To n2
            ii = i + n1
            xn(ii) = Math.Sin(an(i))
            zn(ii) = Math.Cos(an(i))
        Next


        For i = 1 To n3
            ii = i + np2
            ' The normal (-d, -slope)/norm is perpendicular to the wall direction (slope, -d).
            xn(ii) = -d / Math.Sqrt(d * d + slope * slope)
            zn(ii) = -slope / Math.Sqrt(d * d + slope * slope)
        Next

        For i = 1 To n4
            ii = i + np3
            xn(ii) = 0
            zn(ii) = -1
        Next

        ' Rotates the (normal, tangential) velocity pair by an into x and z components.
        For i = 1 To n2
            sn = Math.Sin(an(i))
            cs = Math.Cos(an(i))
            f2x(i) = f2b(i) * sn - f2s(i) * cs
            f2z(i) = f2b(i) * cs + f2s(i) * sn
        Next

        For i = 1 To n2
            ii = n1 + i
            z(ii) = z(ii) + f2z(i) * dt
            x(ii) = x(ii) + f2x(i) * dt
        Next
        ' The last surface node is put back on the wall line x = -z*slope/d so it cannot leave the
        ' wall; for a sloping wall the node before it takes the same height.
        If slope = 0 Then x(np2) = 0
        If slope <> 0 Then x(np2) = -z(np2) * slope / d
        If slope <> 0 Then z(np2 - 1) = z(np2)

        ' Lagrangian form of the dynamic condition: the potential grows by dt*(half the squared
        ' speed - gr*z). The last nfr nodes also lose mu*b*f2*dt; with n2 = 50 and nfr = 10, node
        ' 41 uses b(1) and node 50 uses b(10).
        For i = 1 To n2
            ii = i + n1 : a3 = f2s(i) : a4 = f2b(i) : a5 = z(ii)
            If i = n2 Then a5 = a5 / 2
            r1 = dt * (0.5 * (a3 * a3 + a4 * a4) - a5 * gr)
            If i <= n2 - nfr Then

                f2(i) = f2(i) + r1

            End If
            If i > n2 - nfr Then

                f2(i) = f2(i) + r1 - mu * b(i - n2 + nfr) * f2(i) * dt

            End If

        Next


        ' Segment 1 is respaced evenly from -d up to the surface height at node n1+1: with d = 1,
        ' z(n1+1) = 0.1 and n1 = 11, the spacing is 1.1/10 = 0.11.
        a9 = d + z(n1 + 1)
        For i = 1 To n1
            x(i) = x(i) + (U * dt)
            z(i) = -d + (a9 / n11) * (i - 1)
        Next

        ' Keeps the first surface node on the moving vertical segment.
        x(n1 + 1) = x(n1)

        a10 = d + z(np2)

        ' Segment 3 runs evenly from the contact point down to (slope, -d); a10 is the water depth
        ' at the contact point.
        For i = 1 To n3
            ii = np2 + i
            z(ii) = z(np2) - (a10 / n31 * (i - 1))
            If slope = 0 Then x(ii) = 0
            If slope <> 0 Then x(ii) = x(np2) + (slope - x(np2)) / n31 * (i - 1)
        Next

        For i = 1 To n4
            ii = np3 + i
            x(ii) = slope + (x(1) - slope) / n41 * (i - 1)

        Next

        ' Element lengths are rebuilt from the new coordinates; segment 1 is vertical, so its
        ' lengths are z differences.
        For i = 1 To n11
            s(i) = z(i + 1) - z(i)
        Next

        For i = 1 To n21
            ii = i + n11
            jj1 = ii + 1
            jj2 = ii + 2
            s(ii) = Math.Sqrt((x(jj2) - x(jj1)) * (x(jj2) - x(jj1)) + (z(jj2) - z(jj1)) * (z(jj2) - z(jj1)))
        Next

        For i = 1 To n31
            ii = i + ns2
            s(ii) = Math.Sqrt((a10 * a10) + ((slope - x(np2)) * (slope - x(np2)))) / n31
        Next

        For i = 1 To n41
            ii = ns3 + i
            s(ii) = (x(1) - slope) / n41
        Next

        s(ns + 1) = 0
        s(ns + 2) = 0
        s(ns + 3) = 0
        s(ns + 4) = 0


    End Sub


    Public Sub RegularWave(ByVal time As Double, ByVal d As Double, ByVal H As Double, ByVal TT As Double)

        ' kd and k are found once at time 0 and reused afterwards, so a depth or period changed
        ' later is not picked up.
        If time = 0 Then Call Newton(d, TT)

        ' Ewave is half the piston stroke S from linear wavemaker theory, S/H = (sinh kd cosh kd +
        ' kd)/(2 sinh² kd); at kd = 1 this gives Ewave ≈ 1.02*H/2.
        Ewave = (H / 2) * ((Math.Sinh(kd) * Math.Cosh(kd)) + kd) / 2 / Math.Sinh(kd) / Math.Sinh(kd)
        sigma = pi2 / TT
        ' This is the time derivative of Ewave*cos(sigma*time), so the boundary starts at +Ewave
        ' with zero velocity.
        U = -Ewave * sigma * Math.Sin(sigma * time)

    End Sub

    Public Sub StokesWave(ByVal time As Double, ByVal d As Double, ByVal H As Double, ByVal TT As Double)
        Dim c1, c2, cc3, a12, b1, b2, b3, d1, c01, c02, c03, th, r1, r2, r3, z1, z2, z3 As Double

        ' k and kd must come from Newton, which runs only on the time = 0 call.
        If time = 0 Then Call Newton(d, TT)

        sigma = pi2 / TT
        c1 = Math.Cos(1 * (-sigma * time))
        c2 = Math.Cos(2 * (-sigma * time))
        cc3 = Math.Cos(3 * (-sigma * time))
        a12 = H / 2
        b1 = k * a12
        b2 = b1 * b1
        b3 = b1 * b2
        d1 = Math.Sinh(kd)
        c01 = Math.Cosh(kd)
        c02 = Math.Cosh(2 * kd)
        c03 = Math.Cosh(3 * kd)
        th = Math.Tanh(kd)
        r1 = d1 * d1 * d1 * d1
        r2 = c01 * c01
        r3 = r2 * r2

        '1st
        z1 = b1 / d1
        '2nd
        z2 = 3 / 4 * b2 / r1
        '3rd
        z3 = 3 / 64 * b3 * (13 - 4 * r2) / Math.Pow(d1, 7)

        ' Linear celerity sqrt(gr/k*tanh kd) with a second-order amplitude correction. In Visual
        ' Basic / is floating-point, so 3 / 4 above is 0.75.
        C_Stokes = Math.Sqrt(gr / k * th * (1 + b2 * (8 * r3 - 8 * r2 + 9) / 8 / r1))
        U = z1 * c01 * c1 + z2 * c02 * c2 + z3 * c03 * cc3
        U = U * C_Stokes

        U = -U


    End Sub

    ''' <summary>
    ''' Computes the solitary-wave parameters without a velocity; gr is overwritten with 9.81.
    ''' </summary>
    Public Sub SolitonProperty(ByVal d As Double, ByVal H As Double)

        gr = 9.81

        ' For d = 1 and H = 0.3, Ce = 3.132*(1 + 0.15 - 0.00405) ≈ 3.589.
        Ce = (Math.Sqrt(gr * d) * (1 + H / 2 / d - 0.15 * (H / d) ^ 3))
        xo = d * Math.Sqrt(4 * H / 3 / (d + H))
        omega = Math.Sqrt(gr / d) * Math.Sqrt(3 / 4 * H / d * (1 + H / d))
        tc = pi / omega
        Leff = 9.57661 / Math.Sqrt(H / d)
        Teff = Leff / Ce

    End Sub

    Public Sub SolitonWave(ByVal time As Double, ByVal d As Double, ByVal H As Double)

        gr = 9.81

        Ce = (Math.Sqrt(gr * d) * (1 + H / 2 / d - 0.15 * (H / d) ^ 3))
        xo = d * Math.Sqrt(4 * H / 3 / (d + H))
        omega = Math.Sqrt(gr / d) * Math.Sqrt(3 / 4 * H / d * (1 + H / d))
        tc = pi / omega
        Leff = 9.57661 / Math.Sqrt(H / d)
        Teff = Leff / Ce

        ' The velocity peaks at -xo*omega when time = tc; with d = 1 and H = 0.3, xo ≈ 0.555,
        ' omega ≈ 1.694 and the peak speed is about 0.94.
        U = -xo * omega / (Math.Cosh(omega * (time - tc))) ^ 2

    End Sub

    Public Sub HyperbolicProperty(ByVal d As Double, ByVal H As Double, ByVal TT As Double)
        gr = 9.81
        Hd = H / d

        kk = 0
        ' kk uses one of two fitted expressions switched at H/d = 0.55, and both scale with the
        ' period TT.
        If Hd <= 0.55 Then kk = Math.Sqrt(3) / 4 * Math.Sqrt(Hd) * Math.Sqrt(1 - 1.3 * Hd * Hd) * TT * Math.Sqrt(gr / d)
        If Hd > 0.55 Then kk = Math.Sqrt(3) / 4 * Math.Sqrt(Hd) * (1 - 0.54 * Hd ^ 1.5) * TT * Math.Sqrt(gr / d)
        k1 = 1 / kk
        k1h = k1 * Hd
        k1h1 = 1 + k1h
        delta = k1 * H
        ht = d - delta

        C_Hyper = (1 - 0.5 * k1h) * (1 + k1h1 * Hd * (1 / 2 - k1) + (1 + 2 * k1h) * Hd * Hd * (k1 * (k1 - 1 / 4) - 3 / 20)) * Math.Sqrt(gr * d)

        L_Hyper = (1 - 1.5 * k1h) * 4 * kk / Math.Sqrt(3) * Math.Sqrt(d / H) / (1 - (1 + k1h) * 5 / 8 * Hd) * d

    End Sub

    Public Sub HyperbolicWave(ByVal time As Double, ByVal d As Double, ByVal H As Double, ByVal TT As Double)
        Dim a1, a2, a3, ee, ee2, e3 As Double

        gr = 9.81
        Hd = H / d

        kk = 0
        If Hd <= 0.55 Then kk = Math.Sqrt(3) / 4 * Math.Sqrt(Hd) * Math.Sqrt(1 - 1.3 * Hd * Hd) * TT * Math.Sqrt(gr / d)
        If Hd > 0.55 Then kk = Math.Sqrt(3) / 4 * Math.Sqrt(Hd) * (1 - 0.54 * Hd ^ 1.5) * TT * Math.Sqrt(gr / d)
        k1 = 1 / kk
        k1h = k1 * Hd
        k1h1 = 1 + k1h
        delta = k1 * H
        ht = d - delta

        a1 = k1h1 * Hd * (1 - 5 / 4 * k1h1 * Hd)
        a2 = (1 + 2 * k1h) * Hd * Hd * (5 / 4)
        a3 = k1h1 * Hd * k1 * (1 - k1h1 * hh * (k1 - 1 / 4))
        C_Hyper = (1 - 0.5 * k1h) * (1 + k1h1 * Hd * (1 / 2 - k1) + (1 + 2 * k1h) * Hd * Hd * (k1 * (k1 - 1 / 4) - 3 / 20)) * Math.Sqrt(gr * d)

        L_Hyper = (1 - 1.5 * k1h) * 4 * kk / Math.Sqrt(3) * Math.Sqrt(d / H) / (1 - (1 + k1h) * 5 / 8 * Hd) * d
        ' ee equals 1 at time 0 and grows either side, so U has its largest magnitude at time 0
        ' and tends toward the a3 term as ee grows.
        ee = Math.Cosh(2 * kk / L_Hyper * (-C_Hyper * time))
        ee2 = ee * ee
        e3 = ee2 * ee2
        U = (1 - 0.5 * k1h) * (a1 / ee2 + a2 / e3 - a3) * Math.Sqrt(gr * d)
        U = -U

    End Sub

    Public Sub JONSWAPWave(ByVal time As Double, ByVal tmin As Double, ByVal tmax As Double, ByVal H As Double, ByVal TT As Double, ByVal nspec As Integer)
        Dim dif As Double
        Dim fr3, fr4, omega5 As Double
        Dim i, istart, n555 As Integer
        fr3 = 1 / tmin
        fr4 = 1 / tmax
        dif = (fr3 - fr4) / nspec

        gamma = 3.3
        ' alpha and beta depend only on the peak enhancement gamma; tpeak is derived from TT
        ' through gamma.
        alpha = 0.0624 / (0.23 + 0.0336 * gamma - 0.185 / (1.9 + gamma))
        beta = alpha * (1.094 - 0.01915 * Math.Log(gamma))
        tpeak = TT / (1 - 0.132 * (gamma + 0.2) ^ (-0.559))
        fpeak = 1 / tpeak
        c1j = beta * H ^ 2 * tpeak ^ (-4)
        c2j = -1.25 * tpeak ^ (-4)


        For i = 1 To nspec
            ' The first bin has frequency zero, where f^-4 and f^-5 would divide by zero, so its
            ' energy is set to zero.
            If i = 1 Then S0(i) = 0
            If i <> 1 Then

                f = dif * (i - 1)
                If f < fpeak Then sigma = 0.07
                If f >= fpeak Then sigma = 0.09
                ff1 = c2j * f ^ (-4)
                ff2 = -((tpeak * f - 1) ^ 2) / (2 * sigma ^ 2)
                ' Exponents below -25 are treated as underflow: the enhancement factor becomes 1
                ' and the spectrum becomes zero.
                If ff2 < -25 Then f0 = 1
                If ff2 >= -25 Then f0 = (gamma ^ (Math.Exp(ff2)))
                If ff1 < -25 Then S0(i) = 0
                If ff1 >= -25 Then S0(i) = c1j * f ^ (-5) * (Math.Exp(ff1)) * f0
            End If
        Next

        ' The fixed seed makes every call regenerate the same phases, so successive calls build
        ' one continuous time series.
        istart = 29
        Dim frw As Double
        U = 0
        For i = 1 To nspec
            ' For any istart below 32768 the product stays under 2^31, so Integer arithmetic
            ' cannot overflow; the first step gives (12869*29 + 6925) Mod 32768 = 19678, a phase
            ' of about 3.773 radians.
            n555 = (12869 * istart + 6925) Mod 32768
            frw = n555 / (2 ^ 15) * pi2
            istart = n555

            omega5 = pi2 * dif * i
            If S0(i) <> 0 Then
                ' Each component has amplitude sqrt(2*dif*S0), and omega5 times that amplitude
                ' turns it into a velocity.
                U = U + omega5 * Math.Sqrt(2 * dif * S0(i)) * Math.Cos(omega5 * time - frw)
            End If
        Next

        U = -U
    End Sub

    ''' <summary>
    ''' Same grid and phase machinery as JONSWAPWave, with spectrum
    ''' 0.257*H²*TT^-4*f^-5*exp(-1.03*(TT*f)^-4).
    ''' </summary>
    Public Sub BM0Wave(ByVal time As Double, ByVal tmin As Double, ByVal tmax As Double, ByVal H As Double, ByVal TT As Double, ByVal nspec As Integer)
        Dim dif As Double
        Dim fr3, fr4, g1, d2, p1, p2, fq, xx, gg, omega5 As Double
        Dim i, istart, n555 As Integer
        fr3 = 1 / tmin
        fr4 = 1 / tmax
        dif = (fr3 - fr4) / nspec
        g1 = 0.257 * H * H
        d2 = TT ^ (-4)
        p2 = -1.03 * d2
        p1 = g1 * d2


        For i = 1 To nspec
            If i = 1 Then S0(i) = 0
            If i <> 1 Then

                fq = dif * (i - 1)
                xx = fq ^ (-4)
                gg = p2 * xx
                If gg < -25 Then S0(i) = 0
                If gg >= -25 Then S0(i) = p1 * xx / fq * (Math.Exp(gg))

            End If
        Next

        istart = 29
        Dim frw As Double
        U = 0
        For i = 1 To nspec
            n555 = (12869 * istart + 6925) Mod 32768
            frw = n555 / (2 ^ 15) * pi2
            istart = n555

            omega5 = pi2 * dif * i
            If S0(i) <> 0 Then
                U = U + omega5 * Math.Sqrt(2 * dif * S0(i)) * Math.Cos(omega5 * time - frw)
            End If
        Next

        U = -U
    End Sub

    ''' <summary>
    ''' Identical to BM0Wave except for the coefficients 0.205 and -0.75.
    ''' </summary>
    Public Sub BMSWave(ByVal time As Double, ByVal tmin As Double, ByVal tmax As Double, ByVal H As Double, ByVal TT As Double, ByVal nspec As Integer)
        Dim dif As Double
        Dim fr3, fr4, g1, d2, p1, p2, fq, xx, gg, omega5 As Double
        Dim i, istart, n555 As Integer
        fr3 = 1 / tmin
        fr4 = 1 / tmax
        dif = (fr3 - fr4) / nspec
        g1 = 0.205 * H ^ 2
        d2 = TT ^ (-4)
        p2 = -0.75 * d2
        p1 = g1 * d2


        For i = 1 To nspec
            If i = 1 Then S0(i) = 0
            If i <> 1 Then

                fq = dif * (i - 1)
                xx = fq ^ (-4)
                gg = p2 * xx
                If gg < -25 Then S0(i) = 0
                If gg >= -25 Then S0(i) = p1 * xx / fq * (Math.Exp(gg))

            End If
        Next

        istart = 29
        Dim frw As Double
        U = 0
        For i = 1 To nspec
            n555 = (12869 * istart + 6925) Mod 32768
            frw = n555 / (2 ^ 15) * pi2
            istart = n555

            omega5 = pi2 * dif * i
            If S0(i) <> 0 Then
                U = U + omega5 * Math.Sqrt(2 * dif * S0(i)) * Math.Cos(omega5 * time - frw)
            End If
        Next

        U = -U
    End Sub

    ''' <summary>
    ''' Solves x*tanh x = kd0 for x = kd, where kd0 = 2*pi*d divided by the deep-water length
    ''' gr*T²/(2*pi), using Newton steps on x - kd0*coth x.
    ''' </summary>
    Public Sub Newton(ByVal d As Double, ByVal T As Double)
        Dim x0, x1, diff, tol, sh, cth, sh2, kd0 As Double
        Dim limit As Integer = 100
        kd0 = pi2 * d / (gr * T * T / pi2)
        diff = 10
        tol = 0.00001
        x1 = 0
        ' Above 100, tanh is 1 to double precision, so kd equals kd0 and no iteration is needed.
        If kd0 > limit Then
            x1 = kd0
        ElseIf kd0 < 1 Then
            ' Shallow-water start: tanh x ≈ x gives x² ≈ kd0; for d = 0.5 and T = 2, kd0 ≈ 0.503
            ' and the start is 0.709.
            x0 = Math.Sqrt(kd0)
            Do While Math.Abs(diff) > tol
                sh = Math.Sinh(x0)
                cth = Math.Cosh(x0) / sh
                x1 = x0 - (x0 - kd0 * cth) / (1 + kd0 * (cth * cth - 1))
                ' Iteration stops when the relative change falls to 1e-5 or below.
                diff = 1 - x1 / x0
                x0 = x1
            Loop
        Else
            x0 = kd0
            Do While Math.Abs(diff) > tol
                sh = Math.Sinh(x0)
                cth = Math.Cosh(x0) / sh
                x1 = x0 - (x0 - kd0 * cth) / (1 + kd0 * (cth * cth - 1))
                diff = 1 - x1 / x0
                x0 = x1
            Loop
        End If
        ' L, C, Cg and k are left in shared fields for the wave generators and Newton3.
        kd = x1
        L = pi2 * d / kd
        C = pi2 * d / T / kd
        sh2 = Math.Sinh(2 * kd)
        Cg = C / 2 * (1 + 2 * kd / sh2)
        k = kd / d
    End Sub

    ''' <summary>
    ''' The parameters kd and k hide the fields of the same names, so the passed values are used,
    ''' not those Newton stored.
    ''' </summary>
    Public Sub Newton3(ByVal H As Double, ByVal T As Double, ByVal kd As Double, ByVal k As Double, ByVal c0 As Double)
        Dim a, b2, b3, b4, b5, b6, b7, b8, a1 As Double
        a = H / 2

        b2 = Math.Sinh(2 * kd)
        b3 = Math.Cosh(4 * kd)
        a1 = Math.Cosh(kd)
        b4 = Math.Sinh(kd)
        b5 = Math.Tanh(kd)

        b6 = 1 + (2 * kd / b2)

        b7 = 5 * (8 * Math.Pow(a1, 4) - 8 * Math.Pow(a1, 2) + 9)
        b8 = 6 * kd / b2 * (8 * Math.Pow(a1, 4) + 16 * Math.Pow(a1, 2) - 3)

        C3 = Math.Sqrt((1 + Math.Pow(k * a, 2) * (b3 + 8) / 8 / Math.Pow(b4, 4)) * 9.8 / k * b5)
        Cg3 = c0 / 2 * (b6 + Math.Pow(k * a, 2) / 32 / Math.Pow(b4, 4) * (b7 - b8))
        k3 = k
        L3 = gr * T * T / pi2 * b5 * (1 + (Math.Pow((k * a), 2) * (b3 + 8)) / 8 / Math.Pow(b4, 4))

        ' The wave height is scaled up by a correction that grows with (k*a)² and falls as
        ' sinh(kd)^6 grows.
        H3 = H * (1 + Math.Pow(a, 2) * Math.Pow(k, 2) * 3 / 16 * (8 * Math.Pow(a1, 6) + 1) / Math.Pow(b4, 6))
    End Sub

End Class
