' Runs a two-dimensional wave-channel simulation and animates it in PictureBox2 when Button4 is
' pressed. The handler reads the channel, wave and display settings from the text boxes, scales
' them by the water depth into shared fields, and sizes the shared node and matrix arrays from the
' four segment node counts. It then calls Newton and BemLayout once. Each frame calls the wave
' generator chosen by Wtype, passes U into Bem2D, and draws the boundary, the second-segment
' surface line, velocity arrows and a grid of moving tracers from the shared arrays. Time advances
' by the scaled dt per frame until the form is disposed.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler does not return while the animation runs; the DoEvents call inside the loop is
    ''' what keeps the form responding.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        gBem = PictureBox2.CreateGraphics
        Dim Dp As Double, TP As Double, whp As Double, ls As Double
        Dim slp As Double, delt As Double
        Dim nd1 As Integer, nd2 As Integer, nd3 As Integer, nd4 As Integer
        Dim displ As Double
        Dim nfr1 As Integer, nfr2 As Integer
        Dim rr As Double, nSpec As Integer, G1 As Integer, G2 As Integer, G3 As Integer, G4 As Integer
        Dim Pmin As Double, Pmax As Double, showvel As String, showpart As String
        ' Each Parse throws on empty or non-numeric text, so the handler stops before the scaling
        ' and layout below run.
        Dp = Double.Parse(Depthp.Text)
        TP = Double.Parse(Periodp.Text)
        whp = Double.Parse(Wheightp.Text)
        ls = Double.Parse(Channelp.Text)
        slp = Double.Parse(SlopeL.Text)
        delt = Double.Parse(Timestepp.Text)
        nd1 = Integer.Parse(Node1.Text)
        nd2 = Integer.Parse(Node2.Text)
        nd3 = Integer.Parse(Node3.Text)
        nd4 = Integer.Parse(Node4.Text)
        displ = Double.Parse(Disp.Text)
        ' mu keeps the raw value of Disp; a nonzero displ also switches on the drawing of the
        ' dissipation zone in every frame.
        mu = displ
        nfr1 = Integer.Parse(Nodefr1.Text)
        nfr2 = Integer.Parse(Nodefr2.Text)
        rr = Double.Parse(RatioG.Text)
        nSpec = Integer.Parse(NumberS.Text)
        G1 = Integer.Parse(Guage1.Text)
        G2 = Integer.Parse(Guage2.Text)
        G3 = Double.Parse(Guage3.Text)
        G4 = Double.Parse(Guage4.Text)
        Pmin = Double.Parse(MinP.Text)
        Pmax = Double.Parse(MaxP.Text)
        showvel = ShowV.Text
        showpart = ShowP.Text
        ' Lengths are scaled by the water depth and times by its square root, so d is always 1.
        ' For example, depth 2, whp 0.2 and TP 4 give H = 0.1 and TT = 4/1.414 = 2.83.
        Dim Lscale As Double = Dp
        H = whp / Lscale
        d = Dp / Lscale
        TT = TP / Math.Sqrt(Lscale)
        tmin = Pmin / Math.Sqrt(Lscale)
        tmax = Pmax / Math.Sqrt(Lscale)
        dt = delt / Math.Sqrt(Lscale)
        xls = ls
        slope = slp
        ' The n*1 values are segment node counts less one, and np2, np3 and np are running node
        ' totals. For example nd1 = 10, nd2 = 40 and nd3 = nd4 = 10 give np2 = 50, np3 = 60, np =
        ' 70 and ns = 66, so the second segment covers nodes 11 to 50.
        n11 = nd1 - 1
        n21 = nd2 - 1
        n31 = nd3 - 1
        n41 = nd4 - 1
        np2 = nd1 + nd2
        np3 = np2 + nd3
        np = nd1 + nd2 + nd3 + nd4
        ns2 = n11 + n21
        ns3 = ns2 + n31
        ns = n11 + n21 + n31 + n41
        nfr = nfr1 + nfr2
        ' Arrays are sized from the totals just computed; ReDim without Preserve discards the
        ' values of an earlier run, and ggg, hhh, hg and Ainv grow with the square of np.
        ReDim x(np), z(np), s(np), b(nfr), f2x(nd2), f2z(nd2), f2s(nd2), an(nd2)
        ReDim xn(np), zn(np)
        ReDim ggg(np, np), hhh(np, np), hg(np, np), Ainv(np, np)
        ReDim za(np), zb(np)
        ReDim f1(nd1), f1b(nd1), f2(nd2), f2b(nd2), f3(nd3), f4(nd4), f3b(nd3), f4b(nd4)
        Dim nclx As Integer, ncly As Integer
        Dim i1sw As Integer, i2sw As Integer
        ' The tracer grid has i2sw + 1 = 31 columns and j1sw + 1 = 22 rows of start points.
        nclx = 50
        ncly = 29
        i1sw = 20
        i2sw = ncly + 1
        Dim j1sw As Integer
        j1sw = i1sw + 1
        Dim Bedheight As Integer, Beddx As Integer, Beddy As Integer, Scalefactor As Integer
        Dim cljxpix As Integer, cljypix As Double, latspacing As Double
        ' The still water line sits Bedheight = 100 px from the top, the bed lies at Beddy +
        ' Bedheight, and the channel starts nclx = 50 px from the left. latspacing converts x to
        ' pixels and cljypix converts z. For example, a 650 px wide picture and xls = 10 give
        ' Scalefactor = 600 and 60 px per length unit.
        Bedheight = 100
        Beddx = Bedheight - 20
        Beddy = PictureBox2.Height - Bedheight
        Scalefactor = PictureBox2.Width - nclx
        cljxpix = slope * Scalefactor / xls
        latspacing = Scalefactor / xls
        cljypix = Beddy / d
        Dim cljxpix1 As Integer, cljypix1 As Integer
        cljxpix1 = Scalefactor / i2sw
        cljypix1 = Beddy / j1sw
        Dim xbed As Double, zbed As Double
        Dim xpt As Double, zpt As Double
        Dim be(i2sw, j1sw) As Double, bf(i2sw, j1sw) As Double
        Dim he As Integer, ix2 As Integer, iz2 As Integer, ix2b As Integer, iz2b As Integer
        ' BemLayout receives x, z, s and b with the node counts before any frame reads them; the
        ' drawing below takes x(nd1) and x(np2 - nfr2) from x.
        Call Newton(d, TT)
        Call BemLayout(x, z, s, b, nd1, nd2, nd3, nd4, nfr1, nfr2, d, xls, slope)
        time = 0.0
        For i = 1 To nd2
            f2(i) = 0.0
        Next
        ' Start positions are pixels relative to nclx. Columns run leftward from Scalefactor in
        ' steps of Scalefactor / 30, and rows run down from the still water line in steps of Beddy
        ' / 21. Both steps are whole pixels because cljxpix1 and cljypix1 are Integer.
        For ix = 0 To i2sw
            For iz = 0 To j1sw
                xbed = Scalefactor - ix * cljxpix1
                zbed = iz * cljypix1 + Bedheight
                be(ix, iz) = xbed
                bf(ix, iz) = zbed
            Next
        Next
        Ux = 0.0
        Wz = 0.0
        PP = 0.0
        ' Each pass draws one time step and then clears the picture. The loop ends when the form
        ' is closed.
        Do
            pen.Color = Color.Red
            pen.Width = 5
            Dim xbdy As Integer
            ' The red line marks the end of the first segment, x(nd1) scaled to pixels.
            xbdy = Math.Round(x(nd1) * latspacing)
            ix2 = nclx + xbdy
            gBem.DrawLine(pen, ix2, 0, ix2, Beddy + Bedheight)
            pen.Color = Color.Black
            gBem.DrawLine(pen, nclx + Scalefactor, 0, nclx + Scalefactor, Beddy + Bedheight)
            Dim cly2 As Integer
            If slope = 0.0 Then
                pen.Color = Color.Black
                pen.Width = 3
                cly2 = 0
                gBem.DrawLine(pen, nclx, cly2, nclx, Beddy + Bedheight)
                pen.Width = 5
                gBem.DrawLine(pen, nclx + cljxpix, Beddy + Bedheight, nclx + xbdy, Beddy + Bedheight)
                pen.Width = 1
                pen.Color = Color.Red
                gBem.DrawLine(pen, nclx, Bedheight, nclx + xbdy, Bedheight)
            End If
            If slope <> 0.0 Then
                pen.Color = Color.Black
                pen.Width = 3
                ' cly2 extends the slope line to the left picture edge, so the line passes through
                ' the still water line at nclx and meets the bed at the toe, cljxpix.
                cly2 = nclx / cljxpix * Beddy
                gBem.DrawLine(pen, 0, Bedheight - cly2, nclx + cljxpix, Beddy + Bedheight)
                pen.Width = 5
                gBem.DrawLine(pen, nclx + cljxpix, Beddy + Bedheight, nclx + xbdy, Beddy + Bedheight)
                pen.Width = 1
                pen.Color = Color.Red
                gBem.DrawLine(pen, nclx, Bedheight, nclx + xbdy, Bedheight)
            End If
            pen.Color = Color.Black
            pen.Width = 1
            Dim xfr1 As Integer, xfr2 As Integer
            ' The dissipation zone spans nodes np2-nfr to np2-nfr2 at the end of the free-surface
            ' segment. It is drawn as a trapezoid from 20 px above the still water line down to
            ' it.
            xfr1 = x(np2 - nfr2) * Scalefactor / xls
            xfr2 = x(np2 - nfr) * Scalefactor / xls
            If displ <> 0.0 Then
                gBem.DrawLine(pen, nclx, Beddx, nclx + xfr1, Beddx)
                gBem.DrawLine(pen, nclx, Beddx, nclx, Bedheight)
                gBem.DrawLine(pen, nclx, Bedheight, nclx + xfr2, Bedheight)
                gBem.DrawLine(pen, nclx + xfr1, Beddx, nclx + xfr2, Bedheight)

                ' Hatch lines are spaced 5 px apart across the top of the zone.
                i = 1
                xfr1 = 0
                ' The test uses the position drawn on the previous pass, so the last hatch line
                ' can fall up to 5 px past the top edge of the zone.
                Do While xfr1 <= x(np2 - nfr2) * Scalefactor / xls
                    xfr1 = i
                    gBem.DrawLine(pen, nclx + xfr1, Beddx, nclx + xfr1, Bedheight)
                    i += 5
                Loop
            End If
            If slope = 0.0 Then
                pen.Color = Color.Gray
                gBem.DrawLine(pen, nclx, 0, nclx, Beddy + Bedheight)
                If displ <> 0.0 Then
                    Dim xmp As Integer
                    pen.DashStyle = Drawing2D.DashStyle.Dash
                    xmp = nfr * Scalefactor / xls
                    gBem.DrawLine(pen, nclx + xmp, Bedheight, nclx + xmp, Beddy + Bedheight)
                End If
                pen.DashStyle = Drawing2D.DashStyle.Dash
                pen.Color = Color.Gray
                pen.DashStyle = Drawing2D.DashStyle.Solid
            End If
            If slope <> 0.0 Then
                pen.DashStyle = Drawing2D.DashStyle.Dash
                pen.Color = Color.Gray
            End If
            pen.DashStyle = Drawing2D.DashStyle.Solid
            ' Wtype selects a generator by exact, case-sensitive match; with no match, no
            ' generator runs and the frame uses whatever U already holds.
            If Wtype = "Regular" Then
                Call RegularWave(time, d, H, TT)
            End If
            If Wtype = "Soliton" Then
                Call SolitonWave(time, d, H)
            End If
            If Wtype = "JONSWAP" Then
                Call JONSWAPWave(time, tmin, tmax, H, TT, nSpec)
            End If
            If Wtype = "BM0" Then
                Call BM0Wave(time, tmin, tmax, H, TT, nSpec)
            End If
            If Wtype = "BMS" Then
                Call BMSWave(time, tmin, tmax, H, TT, nSpec)
            End If
            If Wtype = "Stokes" Then
                Call StokesWave(time, d, H, TT)
            End If
            If Wtype = "Hyperbolic" Then
                Call HyperbolicWave(time, d, H, TT)
            End If
            ' Every first-segment node gets the same value U in f1b before Bem2D uses it.
            For i = 1 To nd1
                f1b(i) = U
            Next
            Call Bem2D(U, x, z, s, nd1, nd2, nd3, nd4, nfr1, nfr2,
                   d, slope, f1, f1b, f2, f2b, f3, f4, b)
            Dim lx As Integer, ly As Integer, lxp1 As Integer, lypn As Integer, lypnp As Integer
            Dim lx2b As Integer, ly2b As Integer
            pen.Color = Color.Blue
            pen.Width = 3
            ' Surface heights are multiplied by rr so that small waves show; rr changes only this
            ' line and not the dots or tracers.
            For i = 1 To nd2 - 1
                lx = nclx + x(i + nd1) * latspacing
                lxp1 = nclx + x(i + nd1 + 1) * latspacing
                lypn = (Math.Round(-z(i + nd1) * cljypix * rr + Bedheight))
                lypnp = (Math.Round(-z(i + nd1 + 1) * cljypix * rr + Bedheight))
                gBem.DrawLine(pen, lx, lypn, lxp1, lypnp)
            Next
            dot = 5
            brush.Color = Color.Black
            Ux = 0.0
            Wz = 0.0
            PP = 0.0
            ' Every other second-segment node gets a dot shifted sideways by one dt of Ux, with
            ' its height unshifted, and an arrow whose length is the velocity over one time unit.
            For ix = 1 To n21 Step 2 'Particle Velocities
                xbed = x(nd1 + ix) * latspacing
                zbed = -(z(nd1 + ix)) * cljypix
                Ux = f2x(ix)
                Wz = f2z(ix)
                ' Points on or below the line z = -x/slope, with x up to slope, lie under the
                ' sloping bed drawn from the left wall and get zero velocity.
                If slope <> 0.0 And xbed / latspacing <= slope And -zbed / cljypix <= -(xbed) / latspacing / slope Then
                    Ux = 0
                    Wz = 0
                    PP = 0
                End If
                he = Math.Round(xbed + Ux * dt * latspacing)
                iz2 = Math.Round(-(z(nd1 + ix)) * cljypix)
                ix2b = Math.Round(xbed + Ux * latspacing)
                iz2b = Math.Round(zbed + Wz * cljypix)
                brush.Color = Color.Black
                gBem.FillEllipse(brush, nclx + he, Bedheight + iz2, dot, dot)
                pen.Color = Color.Red
                gBem.DrawLine(pen, nclx + he, Bedheight + iz2, nclx + ix2b, Bedheight + iz2b)
            Next
            For ix = 3 To ncly - 2
                For iz = 5 To i1sw - 4 Step 2
                    xbed = be(ix, iz)
                    zbed = bf(ix, iz)
                    xpt = xbed / latspacing
                    zpt = -(zbed - Bedheight) / cljypix
                    ' xpt and zpt turn the stored pixel position back into scaled x and z. Ux and
                    ' Wz are set in this loop only by the slope test, so the move below uses the
                    ' values they hold after Volx and Volz.
                    Volx(x, z, s, xn, zn, f1, f1b, f2, f2b, f3, f3b, f4, f4b, nd1, nd2, nd3, nd4, id, xpt, zpt)
                    Volz(x, z, s, xn, zn, f1, f1b, f2, f2b, f3, f3b, f4, f4b, nd1, nd2, nd3, nd4, id, xpt, zpt)
                    ' This is the same under-the-slope test as for the surface nodes, applied to
                    ' the tracer's scaled position.
                    If slope <> 0.0 And xpt <= slope And
                 zpt <= -xpt / slope Then
                        Ux = 0
                        Wz = 0
                        PP = 0
                    End If
                    ' Each tracer is moved by one dt step and stored back, so the next pass
                    ' continues from the new position. Only the drawn position is rounded to whole
                    ' pixels, so moves under half a pixel a step still add up.
                    lx = Math.Round(xbed + Ux * dt * latspacing)
                    ly = Math.Round(zbed + Wz * dt * cljypix)
                    be(ix, iz) = xbed + Ux * dt * latspacing
                    bf(ix, iz) = zbed + Wz * dt * cljypix
                    lx2b = Math.Round(xbed + Ux * latspacing)
                    ly2b = Math.Round(zbed + Wz * cljypix)
                    brush.Color = Color.Black
                    If showpart = "yes" Then
                        gBem.FillEllipse(brush, nclx + lx, ly, dot, dot)
                    End If
                    pen.Color = Color.Red
                    If showvel = "yes" Then
                        gBem.DrawLine(pen, nclx + lx, ly, nclx + lx2b, ly2b)
                    End If
                Next
            Next

            ' The form handles its messages here, which also shows the frame during the pause below.
            Application.DoEvents()
            ' Once DoEvents has handled the closing of the form, IsDisposed ends the loop before
            ' gBem is used again.
            If IsDisposed Then Exit Do
            ' The nested counting loop only spends time between frames; it draws nothing and
            ' changes only i, j and jj.
            For i = 1 To 1000000
                For j = 1 To 1000000
                    For jj = 1 To 1000000
                        i = i + Math.Sqrt(2)
                        j = j + Math.Sqrt(2)
                        jj = jj + Math.Sqrt(2)
                        i = i + Math.Sqrt(2)
                        j = j + Math.Sqrt(2)
                        jj = jj + Math.Sqrt(2)
                    Next
                Next
            Next
            ' time advances by the scaled step. The clear removes this frame, since drawing done
            ' through CreateGraphics is not kept and the next pass redraws everything.
            time += dt
            gBem.Clear(SystemColors.Control)
        Loop
    End Sub

    ''' <summary>
    ''' Form1_Load does nothing; the simulation starts only from Button4.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
