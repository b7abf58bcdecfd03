' Builds a closed four-segment boundary as node coordinates, element lengths and a ramp array,
' then sums kernel terms over its elements for a point (xr, zr): a log-distance sum in PP, two
' derivative-style components in Ux and Wz, and energy-style totals in Check. Nodes are numbered
' segment after segment, and each corner node is repeated at the start of the next segment. For
' that reason the element loops stop one node short of each segment's end and map node j of
' segment inn to element j - inn + 1. Results and many counters live in class fields rather than
' locals, so the layout must be in place before Check runs.
Partial Public Class Form1
    Inherits Form


    ''' <summary>
    ''' Fills x and z with nodes on four straight segments in order: up the side at x = xls from z =
    ''' -d to 0, along z = 0 back to x = 0, down the slope to (slope, -d), then along z = -d to x =
    ''' xls. s gets one length per element, and b gets a 0-to-1 ramp followed by ones. Each segment
    ''' needs at least two nodes, since spacings divide by n - 1. Arrays are 1-based.
    ''' </summary>
    Sub BemLayout(x As Double(), z As Double(), s As Double(), b As Double(), n1 As Integer, n2 As Integer, n3 As Integer,
    n4 As Integer, nfr1 As Double, nfr2 As Double, d As Double, xls As Double, slope As Double)

        'nfr1=b1_node
        'nfr2=b2_node
        'nfr1=Nodefr1.Text  b1_node
        'nfr2=Nodefr2.Text  b2_node
        'd=Depth.Text       water depth
        'xls=Chainage.Text   e.g. 17.6 (stepping off point)
        'Slope=Slope.Text   stepping off point e.g. 3.8
        n11 = n1 - 1
        ' These counts go to class fields for the other methods. For n1..n4 = 11 each: np = 44,
        ' np2 = 22 and np3 = 33 are the last nodes of segments 2 and 3, and ns = 40, ns2 = 20 and
        ' ns3 = 30 are element totals.
        n21 = n2 - 1
        n31 = n3 - 1
        n41 = n4 - 1
        np2 = n1 + n2
        np3 = np2 + n3
        np = n1 + n2 + n3 + n4
        ns2 = n11 + n21
        ns3 = ns2 + n31
        ns = n11 + n21 + n31 + n41
        n1x = n11 - 1
        n2x = n21 - 1
        n3x = n31 - 1
        n4x = n41 - 1
        nfr = nfr1 + nfr2

        ' i = n1 gives z = -d + d = 0, so the side ends at the surface. With d = 10 and n1 = 11
        ' the nodes sit at -10, -9, ..., 0, and each of the 10 elements below is 1 long.
        For i = 1 To n1
            x(i) = xls
            z(i) = -d + (d / n11) * (i - 1)
        Next
        ' The first node repeats the corner (xls, 0) already stored as node n1, and the last node
        ' reaches x = 0.
        For i = 1 To n2
            z(i + n1) = 0.0
            x(i + n1) = xls - (xls / n21) * (i - 1)

        Next
        ' Starts at (0, 0), the same point as the last node of segment 2, and ends at (slope, -d).
        For i = 1 To n3
            x(i + np2) = (slope / n31) * (i - 1)
            z(i + np2) = -(d / n31) * (i - 1)
        Next
        ' Ends at (xls, -d), the position of node 1, which closes the boundary.
        For i = 1 To n4
            x(i + np3) = slope + ((xls - slope) / n41) * (i - 1)
            z(i + np3) = -d
        Next
        For i = 1 To n11
            s(i) = d / n11
        Next
        ' Segment 2 element i joins nodes n1 + i and n1 + i + 1 (k1 and k2), and its length is
        ' measured from their coordinates.
        For i = 1 To n21
            Dim k As Integer = i + n11
            Dim k1 As Integer = k + 1
            Dim k2 As Integer = k + 2
            s(k) = Math.Sqrt((x(k2) - x(k1)) ^ 2 + (z(k2) - z(k1)) ^ 2)
        Next
        ' The slope length is split evenly; with slope = 3 and d = 4 each element is 5 / n31.
        For i = 1 To n31
            s(i + ns2) = Math.Sqrt(slope ^ 2 + d ^ 2) / n31
        Next
        For i = 1 To n41
            s(i + ns3) = (xls - slope) / n41
        Next

        ' b(i) works out to (i - 1) / (nfr1 - 1), because FL cancels, provided FL is nonzero and
        ' nfr1 is at least 2. With nfr1 = 5 the ramp is 0, 0.25, 0.5, 0.75, 1.
        FL = Math.Abs(x(np2 - nfr2 - 1) - x(np2 - nfr))
        dFL = FL / (nfr1 - 1)

        For i = 1 To nfr1
            b(i) = ((dFL * (i - 1)) / FL) ^ 1
        Next
        ' The next nfr2 entries are 1, so b holds nfr entries in all.
        For i = 1 To nfr2
            b(i + nfr1) = 1.0
        Next
    End Sub

    ''' <summary>
    ''' Inverts the np-by-np matrix Ainv in place by Gauss-Jordan steps on the diagonal without row
    ''' exchanges, so each pivot reached must be at least eps in magnitude. Example for a 1-by-1
    ''' matrix holding 4: the row becomes 1, the column step writes -0.25, and the last step stores
    ''' 1 / 4 = 0.25.
    ''' </summary>
    Sub Inverse(Ainv As Double(,), np As Integer, eps As Double)

        Dim l As Double
        l = 1
        Do
            ' Manipulating the matrix  /*divide the l-th row by pivot*/
            pivot = Ainv(l, l)
            ' On a small pivot a message box is shown and the method returns, leaving the matrix
            ' partly transformed with no other signal to the caller.
            If Math.Abs(pivot) < eps Then
                MsgBox("當機")
                Exit Sub
            End If
            For jj = 1 To np
                Ainv(l, jj) = Ainv(l, jj) / pivot
            Next
            ' Column l is skipped here because its old values are still needed as the temp
            ' multipliers, and the next loop rewrites it.
            For ii = 1 To np
                If ii <> l Then
                    Dim temp As Double = Ainv(ii, l)
                    For jj = 1 To np
                        If jj <> l Then
                            Ainv(ii, jj) = Ainv(ii, jj) - temp * Ainv(l, jj)
                        End If
                    Next
                End If
            Next
            ' This briefly sets Ainv(l, l) to -1 / pivot, which the following line replaces with 1
            ' / pivot.
            For ii = 1 To np
                Ainv(ii, l) = -Ainv(ii, l) / pivot
            Next
            Ainv(l, l) = 1 / pivot
            ' l is a Double holding whole numbers, converted when used as an index. Do ... Loop
            ' While runs the l = 1 step even when np is below 1.
            l = l + 1
        Loop While l <= np
    End Sub

    ''' <summary>
    ''' Accumulates into the class field Ux over every element of the first id segments, taken in
    ''' order 1 to 4, at the point (xr, zr). On each element the nodal values are sampled at two
    ''' points zg half-lengths either side of the midpoint. The terms are built from first and
    ''' second derivatives of ln r, where r is the distance from (xr, zr); they are weighted by fb,
    ''' or by f times the nodal normals xn and zn.
    ''' </summary>
    Sub Volx(x As Double(), z As Double(), s As Double(), xn As Double(), zn As Double(), f1 As Double(), f1b As Double(),
         f2 As Double(), f2b As Double(), f3 As Double(), f3b As Double(), f4 As Double(), f4b As Double(),
         n1 As Integer, n2 As Integer, n3 As Integer, n4 As Integer, id As Integer, xr As Double, zr As Double)

        np2 = n1 + n2
        np3 = np2 + n3
        np = n1 + n2 + n3 + n4
        zg = 0.57735
        Dim a, c, e, g, Vxc, Vxu As Double
        Ux = 0
        ' Each pass picks one segment's node range js..je. Ux is cleared just before, so the
        ' result covers only this call.
        For inn = 1 To id
            If inn = 1 Then
                js = 1
                je = n1
            End If
            If inn = 2 Then
                js = n1 + 1
                je = np2
            End If
            If inn = 3 Then
                js = np2 + 1
                je = np3
            End If
            If inn = 4 Then
                js = np3 + 1
                je = np
            End If
            For j = js To je - 1
                ' jj is the node's position within its own segment, because f1..f4 and f1b..f4b
                ' are indexed from 1 per segment. a and c belong to the element's first node, e
                ' and g to its second.
                If inn = 1 Then jj = j
                If inn = 2 Then jj = j - n1
                If inn = 3 Then jj = j - np2
                If inn = 4 Then jj = j - np3
                jj1 = jj + 1
                If inn = 1 Then
                    a = f1(jj)
                    c = f1b(jj)
                End If
                If inn = 1 Then
                    e = f1(jj1)
                    g = f1b(jj1)
                End If
                If inn = 2 Then
                    a = f2(jj)
                    c = f2b(jj)
                End If
                If inn = 2 Then
                    e = f2(jj1)
                    g = f2b(jj1)
                End If
                If inn = 3 Then
                    a = f3(jj)
                    c = f3b(jj)
                End If
                If inn = 3 Then
                    e = f3(jj1)
                    g = f3b(jj1)
                End If
                If inn = 4 Then
                    a = f4(jj)
                    c = f4b(jj)
                End If
                If inn = 4 Then
                    e = f4(jj1)
                    g = f4b(jj1)
                End If
                ' Start and End point
                xj = x(j)
                zj = z(j)
                j1 = j + 1
                xjj = x(j1)
                zjj = z(j1)
                ' Segment inn has inn - 1 fewer elements than nodes before it. With n1 = 11,
                ' segment 2's first node j = 12 maps to element 11, right after segment 1's ten.
                jd1 = j - inn + 1
                sjj = s(jd1)
                x1 = (xjj + xj) / 2
                x2 = (xjj - xj) / 2
                z1 = (zjj + zj) / 2
                z2 = (zjj - zj) / 2
                ' Sample point 1 lies on the chord nearer node j, and point 2 nearer node j + 1.
                xe1 = x1 + x2 * (-zg)
                ze1 = z1 + z2 * (-zg)
                xe2 = x1 + x2 * zg
                ze2 = z1 + z2 * zg


                x11 = xe1 - xr
                z11 = ze1 - zr
                x22 = xe2 - xr
                z22 = ze2 - zr

                ' If (xr, zr) coincides with a sample point, the zero distance makes these terms
                ' infinite or NaN.
                rm1 = Math.Sqrt((x11 * x11) + (z11 * z11))
                rm2 = Math.Sqrt((x22 * x22) + (z22 * z22))


                Dim xcr1, xcr2, zcr1, zcr2 As Double
                xcr1 = x11 / rm1
                zcr1 = z11 / rm1
                xcr2 = x22 / rm2
                zcr2 = z22 / rm2


                Dim fxr1, fxr2, fzr1, fzr2, fxur1, fxur2, fzur1, fzur2 As Double
                ' Weight 1 + zg pairs each node with its nearer sample point, and 1 - zg with the
                ' farther one.
                fxr1 = 1 + zg
                fxr2 = 1 - zg
                fzr1 = 1 - zg
                fzr2 = 1 + zg

                ' Per sample point, xcr / rm is x / r^2, and 1 / r^2 - 2 (xcr / rm)^2 equals (z^2
                ' - x^2) / r^4, with x and z measured from (xr, zr). fxuzr uses 2 x z / r^4.
                fxur1 = (fxr1 * xcr1 / rm1 + fxr2 * xcr2 / rm2)
                fxur2 = (fzr1 * xcr1 / rm1 + fzr2 * xcr2 / rm2)
                fzur1 = (fxr1 * (1 / rm1 / rm1 - 2 * (xcr1 / rm1) * (xcr1 / rm1)) + fxr2 * (1 / rm2 / rm2 - 2 * (xcr2 / rm2) * (xcr2 / rm2)))
                fzur2 = (fzr1 * (1 / rm1 / rm1 - 2 * (xcr1 / rm1) * (xcr1 / rm1)) + fzr2 * (1 / rm2 / rm2 - 2 * (xcr2 / rm2) * (xcr2 / rm2)))

                Dim fxuzr1, fxuzr2 As Double
                fxuzr1 = (fxr1 * 2 * xcr1 * zcr1 / rm1 / rm1 + fxr2 * 2 * xcr2 * zcr2 / rm2 / rm2)
                fxuzr2 = (fzr1 * 2 * xcr1 * zcr1 / rm1 / rm1 + fzr2 * 2 * xcr2 * zcr2 / rm2 / rm2)

                Vxc = c * fxur1 + g * fxur2
                Vxu = a * xn(j) * fzur1 + e * xn(j1) * fzur2
                Dim Vxw As Double
                Vxw = a * zn(j) * fxuzr1 + e * zn(j1) * fxuzr2
                Dim sum2 As Double = Vxc - Vxu + Vxw
                ' Each element adds its sum times its length s(jd1), divided by 8 and by pi.
                Ux += sum2 * s(jd1) / 8 / pi
            Next
        Next
    End Sub
    ''' <summary>
    ''' Follows the same walk as Volx and leaves the result in Wz, with the roles of x and z
    ''' exchanged. The first-derivative terms use zcr, z^2 replaces x^2 in the second-derivative
    ''' terms, and zn pairs with the diagonal term while xn pairs with the mixed term.
    ''' </summary>
    Sub Volz(x As Double(), z As Double(), s As Double(), xn As Double(), zn As Double(), f1 As Double(), f1b As Double(),
         f2 As Double(), f2b As Double(), f3 As Double(), f3b As Double(), f4 As Double(), f4b As Double(),
         n1 As Integer, n2 As Integer, n3 As Integer, n4 As Integer, id As Integer, xr As Double, zr As Double)

        np2 = n1 + n2
        np3 = np2 + n3
        np = n1 + n2 + n3 + n4
        zg = 0.57735
        Dim a, c, e, g, Vzc, Vzu As Double
        Wz = 0.0
        For inn = 1 To id
            If inn = 1 Then
                js = 1
                je = n1
            End If
            If inn = 2 Then
                js = n1 + 1
                je = np2
            End If
            If inn = 3 Then
                js = np2 + 1
                je = np3
            End If
            If inn = 4 Then
                js = np3 + 1
                je = np
            End If
            For j = js To je - 1
                If inn = 1 Then jj = j
                If inn = 2 Then jj = j - n1
                If inn = 3 Then jj = j - np2
                If inn = 4 Then jj = j - np3
                jj1 = jj + 1
                If inn = 1 Then
                    a = f1(jj)
                    c = f1b(jj)
                End If
                If inn = 1 Then
                    e = f1(jj1)
                    g = f1b(jj1)
                End If
                If inn = 2 Then
                    a = f2(jj)
                    c = f2b(jj)
                End If
                If inn = 2 Then
                    e = f2(jj1)
                    g = f2b(jj1)
                End If
                If inn = 3 Then
                    a = f3(jj)
                    c = f3b(jj)
                End If
                If inn = 3 Then
                    e = f3(jj1)
                    g = f3b(jj1)
                End If
                If inn = 4 Then
                    a = f4(jj)
                    c = f4b(jj)
                End If
                If inn = 4 Then
                    e = f4(jj1)
                    g = f4b(jj1)
                End If
                ' Start and End point
                xj = x(j)
                zj = z(j)
                j1 = j + 1
                xjj = x(j1)
                zjj = z(j1)

                jd1 = j - inn + 1
                sjj = s(jd1)
                x1 = (xjj + xj) / 2
                x2 = (xjj - xj) / 2
                z1 = (zjj + zj) / 2
                z2 = (zjj - zj) / 2
                xe1 = x1 + x2 * (-zg)
                ze1 = z1 + z2 * (-zg)
                xe2 = x1 + x2 * zg
                ze2 = z1 + z2 * zg
                x11 = xe1 - xr
                z11 = ze1 - zr
                x22 = xe2 - xr
                z22 = ze2 - zr

                rm1 = Math.Sqrt((x11 * x11) + (z11 * z11))
                rm2 = Math.Sqrt((x22 * x22) + (z22 * z22))


                Dim xcr1, xcr2, zcr1, zcr2 As Double
                xcr1 = x11 / rm1
                zcr1 = z11 / rm1
                xcr2 = x22 / rm2
                zcr2 = z22 / rm2


                Dim fxr1, fxr2, fzr1, fzr2, fxur1, fxur2, fzur1, fzur2 As Double
                fxr1 = 1 + zg
                fxr2 = 1 - zg
                fzr1 = 1 - zg
                fzr2 = 1 + zg

                fxur1 = (fxr1 * zcr1 / rm1 + fxr2 * zcr2 / rm2)
                fxur2 = (fzr1 * zcr1 / rm1 + fzr2 * zcr2 / rm2)
                fzur1 = (fxr1 * (1 / rm1 / rm1 - 2 * (zcr1 / rm1) * (zcr1 / rm1)) + fxr2 * (1 / rm2 / rm2 - 2 * (zcr2 / rm2) * (zcr2 / rm2)))
                fzur2 = (fzr1 * (1 / rm1 / rm1 - 2 * (zcr1 / rm1) * (zcr1 / rm1)) + fzr2 * (1 / rm2 / rm2 - 2 * (zcr2 / rm2) * (zcr2 / rm2)))

                Dim fxuzr1, fxuzr2 As Double
                fxuzr1 = (fxr1 * 2 * xcr1 * zcr1 / rm1 / rm1 + fxr2 * 2 * xcr2 * zcr2 / rm2 / rm2)
                fxuzr2 = (fzr1 * 2 * xcr1 * zcr1 / rm1 / rm1 + fzr2 * 2 * xcr2 * zcr2 / rm2 / rm2)

                Vzc = c * fxur1 + g * fxur2
                Vzu = a * zn(j) * fzur1 + e * zn(j1) * fzur2
                Dim Vzw As Double
                Vzw = a * xn(j) * fxuzr1 + e * xn(j1) * fxuzr2
                Dim sum2 As Double = Vzc - Vzu + Vzw
                Wz += sum2 * s(jd1) / 8 / pi
            Next
        Next
    End Sub
    ''' <summary>
    ''' Adds into PP, for the point (xr, zr), each element's two-point sample of ln r weighted by c
    ''' and g, minus the signed-distance over r^2 term weighted by a and e. Each element's
    ''' contribution is scaled by its length divided by 8 and pi, and segments and values are chosen
    ''' as in Volx.
    ''' </summary>
    Sub Pot(x As Double(), z As Double(), s As Double(), xn As Double(), zn As Double(), f1 As Double(), f1b As Double(),
            f2 As Double(), f2b As Double(), f3 As Double(), f3b As Double(), f4 As Double(), f4b As Double(),
            n1 As Integer, n2 As Integer, n3 As Integer, n4 As Integer, id As Integer, xr As Double, zr As Double)

        np2 = n1 + n2
        np3 = np2 + n3
        np = n1 + n2 + n3 + n4
        zg = 0.57735
        Dim a, c, e, g As Double
        PP = 0.0
        For inn = 1 To id
            If inn = 1 Then
                js = 1
                je = n1
            End If
            If inn = 2 Then
                js = n1 + 1
                je = np2
            End If
            If inn = 3 Then
                js = np2 + 1
                je = np3
            End If
            If inn = 4 Then
                js = np3 + 1
                je = np
            End If
            For j = js To je - 1
                If inn = 1 Then jj = j
                If inn = 2 Then jj = j - n1
                If inn = 3 Then jj = j - np2
                If inn = 4 Then jj = j - np3
                jj1 = jj + 1
                If inn = 1 Then
                    a = f1(jj)
                    c = f1b(jj)
                End If
                If inn = 1 Then
                    e = f1(jj1)
                    g = f1b(jj1)
                End If
                If inn = 2 Then
                    a = f2(jj)
                    c = f2b(jj)
                End If
                If inn = 2 Then
                    e = f2(jj1)
                    g = f2b(jj1)
                End If
                If inn = 3 Then
                    a = f3(jj)
                    c = f3b(jj)
                End If
                If inn = 3 Then
                    e = f3(jj1)
                    g = f3b(jj1)
                End If
                If inn = 4 Then
                    a = f4(jj)
                    c = f4b(jj)
                End If
                If inn = 4 Then
                    e = f4(jj1)
                    g = f4b(jj1)
                End If
                ' Start and End point
                xj = x(j)
                zj = z(j)
                j1 = j + 1
                xjj = x(j1)
                zjj = z(j1)

                jd1 = j - inn + 1
                sjj = s(jd1)
                x1 = (xjj + xj) / 2
                x2 = (xjj - xj) / 2
                z1 = (zjj + zj) / 2
                z2 = (zjj - zj) / 2
                xe1 = x1 + x2 * (-zg)
                ze1 = z1 + z2 * (-zg)
                xe2 = x1 + x2 * zg
                ze2 = z1 + z2 * zg
                x11 = xe1 - xr
                z11 = ze1 - zr
                x22 = xe2 - xr
                z22 = ze2 - zr

                rm1 = Math.Sqrt((x11 * x11) + (z11 * z11))
                rm2 = Math.Sqrt((x22 * x22) + (z22 * z22))

                ' rrp is the perpendicular distance from (xr, zr) to the line through the element.
                ' |a1 + a2| is twice the cross product of the element direction with the vector
                ' from node j, and bb is the chord length. For the element (0, 0) to (2, 0) and
                ' the point (1, 1): a1 = -2, a2 = 0, bb = 2, rrp = 1.
                a1 = xr * 2 * z2 - zr * 2 * x2
                a2 = zj * 2 * x2 - xj * 2 * z2
                aa = Math.Abs(a1 + a2)
                bb = Math.Sqrt(2 * z2 * (2 * z2) + 2 * x2 * (2 * x2))
                rrp = aa / bb
                ' The sign comes from the cross product of the vectors from the point to the two
                ' nodes, so rrp changes sign with the side of the element the point is on. In the
                ' example v1 = 1 and v2 = -1, so rrp stays +1.
                Dim v1 As Double = (xj - xr) * (zjj - zr)
                Dim v2 As Double = (xjj - xr) * (zj - zr)
                If v1 < v2 Then
                    rrp = -rrp
                End If


                ' 1.57735 and 0.42265 equal 1 + zg and 1 - zg. Math.Log of a zero distance gives
                ' negative infinity.
                h1 = -sjj / 8 / pi * (1.57735 * rrp / rm1 / rm1 + 0.42265 * rrp / rm2 / rm2)
                g1 = -sjj / 8 / pi * (1.57735 * Math.Log(rm1) + 0.42265 * Math.Log(rm2))
                h2 = -sjj / 8 / pi * (0.42265 * rrp / rm1 / rm1 + 1.57735 * rrp / rm2 / rm2)
                g2 = -sjj / 8 / pi * (0.42265 * Math.Log(rm1) + 1.57735 * Math.Log(rm2))
                PP = PP + g1 * c + g2 * g - h1 * a - h2 * e

            Next
        Next
    End Sub

    ''' <summary>
    ''' Reads x, z, s and np from class fields rather than parameters, so the layout must already be
    ''' stored there. Totals are written to PTT, PVV, PM, PE and PPV.
    ''' </summary>
    Sub Check(f1 As Double(), f1b As Double(), f2 As Double(), f2b As Double(),
              f3 As Double(), f4 As Double(),
              n1 As Integer, n2 As Integer, n3 As Integer,
              n4 As Integer, id As Integer)
        PM = 0.0
        PTT = 0.0
        PVV = 0.0
        zg = 0.57735
        Dim a, c, e, g, Vxc, Vxu, Vxw As Double
        np2 = n1 + n2
        np3 = np2 + n3

        ' With f3b and f4b zeroed in the caller's arrays, every PTT term contains c or g, so
        ' segments 3 and 4 add nothing to PTT even when id is 4.
        For i = 1 To n3
            f3b(i) = 0.0
        Next

        For i = 1 To n4
            f4b(i) = 0.0
        Next
        For inn = 1 To id
            If inn = 1 Then
                js = 1
                je = n1
            End If
            If inn = 2 Then
                js = n1 + 1
                je = np2
            End If
            If inn = 3 Then
                js = np2 + 1
                je = np3
            End If
            If inn = 4 Then
                js = np3 + 1
                je = np
            End If
            For j = js To je - 1
                If inn = 1 Then jj = j
                If inn = 2 Then jj = j - n1
                If inn = 3 Then jj = j - np2
                If inn = 4 Then jj = j - np3
                jj1 = jj + 1
                If inn = 1 Then
                    a = f1(jj)
                    c = f1b(jj)
                End If
                If inn = 1 Then
                    e = f1(jj1)
                    g = f1b(jj1)
                End If
                If inn = 2 Then
                    a = f2(jj)
                    c = f2b(jj)
                End If
                If inn = 2 Then
                    e = f2(jj1)
                    g = f2b(jj1)
                End If
                If inn = 3 Then
                    a = f3(jj)
                    c = f3b(jj)
                End If
                If inn = 3 Then
                    e = f3(jj1)
                    g = f3b(jj1)
                End If
                If inn = 4 Then
                    a = f4(jj)
                    c = f4b(jj)
                End If
                If inn = 4 Then
                    e = f4(jj1)
                    g = f4b(jj1)
                End If

                jd1 = j - inn + 1
                sjj = s(jd1)

                ' Expands the sum over both sample points of the product of interpolated f and fb
                ' using weights 1 ± zg. The cross term gets 2 (1 - zg^2) because (1 + zg)(1 - zg)
                ' occurs at both points.
                Vxc = ((1 + zg) * (1 + zg) + (1 - zg) * (1 - zg)) * a * c
                Vxu = 2 * (1 - zg * zg) * (a * g + e * c)
                Vxw = ((1 - zg) * (1 - zg) + (1 + zg) * (1 + zg)) * e * g
                PTT += (Vxc + Vxu + Vxw) * sjj / 16

                ' Only segment 2 feeds PM and PVV, as trapezoid sums over |dx|. PVV averages 0.5 *
                ' gr * z |z| at the two nodes.
                If inn = 2 Then
                    PM += ((z(j + 1) + z(j)) * Math.Abs(x(j + 1) - x(j))) / 2
                    PVV += (0.5 * gr * (z(j + 1) * Math.Abs(z(j + 1)) + z(j) * Math.Abs(z(j))) * Math.Abs(x(j + 1) - x(j))) / 2
                End If

            Next
        Next
        ' PTT and PPV become percentages of PE that add to 100: for PTT = 3 and PVV = 1, PE = 4,
        ' PTT = 75 and PPV = 25. PVV keeps its raw value. If both are zero, PE is 0 and both
        ' results are NaN.
        PE = Math.Abs(PTT) + Math.Abs(PVV)
        PTT = (Math.Abs(PTT) / PE) * 100
        PPV = (Math.Abs(PVV) / PE) * 100

    End Sub


    ''' <summary>
    ''' These handlers have empty bodies, so their events do nothing. Those without a Handles clause
    ''' run only if attached with AddHandler.
    ''' </summary>
    Private Sub Depth_TextChanged(sender As Object, e As EventArgs) Handles Depth.TextChanged

    End Sub

    Private Sub Timestepp_TextChanged(sender As Object, e As EventArgs) Handles Timestepp.TextChanged

    End Sub

    Private Sub Nodefr2_TextChanged(sender As Object, e As EventArgs) Handles Nodefr2.TextChanged

    End Sub

    Private Sub Label16_Click(sender As Object, e As EventArgs) Handles Label16.Click

    End Sub

    Private Sub Label26_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label30_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Nodefr1_TextChanged(sender As Object, e As EventArgs) Handles Nodefr1.TextChanged

    End Sub

    Private Sub ConsZ_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Bed_Click(sender As Object, e As EventArgs)

    End Sub


    Private Sub Reflection_TextChanged(sender As Object, e As EventArgs) Handles Reflection.TextChanged

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub FriL2_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label21_Click(sender As Object, e As EventArgs) Handles Label21.Click

    End Sub

    Private Sub CheckedListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckedListBox1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Without parameters or a Handles clause, this declaration is not bound to the form's Load
    ''' event.
    ''' </summary>
    Private Sub Form_Load()

    End Sub
End Class
