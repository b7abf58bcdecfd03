' Form handlers that set up a wave model in a flume. Button1 reads the wave type through
' WaveSelect and fills default domain values (depth, channel length, slope, dissipation nodes);
' Button2 reads that domain and fills default wave inputs for the chosen type; Button3 reads the
' wave inputs and scales them by depth. Button3 also derives node counts and gauge positions, then
' shows model wave properties. The handlers share class-level values such as Wtype, xls, slope, H,
' TT, d and dt, so they are meant to run in the order Button1, Button2, Button3, with Button5
' resetting the form.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each Parse throws FormatException on blank or non-numeric text, so empty node or gauge boxes
    ''' stop this handler.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim nd1 As Integer = Integer.Parse(Node1.Text)
        Dim nd2 As Integer = Integer.Parse(Node2.Text)
        Dim nd3 As Integer = Integer.Parse(Node3.Text)
        Dim nd4 As Integer = Integer.Parse(Node4.Text)
        Dim gg1 As Integer = Integer.Parse(Guage1.Text)
        Dim gg2 As Integer = Integer.Parse(Guage2.Text)
        Dim gg3 As Integer = Double.Parse(Guage3.Text)
        Dim gg4 As Integer = Double.Parse(Guage4.Text)
    End Sub

    ''' <summary>
    ''' Scales prototype inputs to model units with depth as the length scale. Lengths are divided
    ''' by depth and times by its square root, so d always comes out as 1 for any non-zero depth.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim Dp As Double = Double.Parse(Depthp.Text)
        Dim Tp As Double = Double.Parse(Periodp.Text)
        Dim whp As Double = Double.Parse(Wheightp.Text)
        Dim Tst As Double = Double.Parse(Timestepp.Text)
        Dim G As Double = Double.Parse(RatioG.Text)
        Dim nfs As Integer = Integer.Parse(NumberS.Text)
        Dim minTime As Double = Double.Parse(MinP.Text)
        Dim maxTime As Double = Double.Parse(MaxP.Text)
        Dim Lscale As Double = Dp
        ' Example: wave height 0.2 at depth 1 gives H = 0.2, while height 0.8 at depth 4 also
        ' gives 0.2.
        H = whp / Lscale
        ' Example: period 4 at depth 4 gives TT = 4 / 2 = 2.
        TT = Tp / Math.Sqrt(Lscale)
        dt = Tst / Math.Sqrt(Lscale)
        d = Dp / Lscale
        ' The period range is a time, so it is scaled like TT. A depth of zero makes these
        ' divisions infinite or NaN.
        tmin = minTime / Math.Sqrt(Lscale)
        tmax = maxTime / Math.Sqrt(Lscale)

        ' sc is the node density per unit channel length, and it falls as the scaled period grows.
        ' TT ≤ 2 gives 4, 2 < TT ≤ 4 gives 3, and TT > 4 gives 2.
        Dim sc As Double = 4.0
        If TT > 2.0 Then
            sc = 3.0
        End If
        If TT > 4 Then
            sc = 2.0
        End If

        n1 = 21
        ' Example: xls = 60 and sc = 4 give n2 = 241.
        n2 = CInt(xls * sc + 1)
        n3 = 21
        ' n3 only grows with the slope length when the slope is longer than 10; otherwise it keeps
        ' the fixed 21.
        If slope > 10.0 Then
            n3 = slope * sc + 1
        End If
        ' n4 covers the channel beyond the slope. With no slope it equals n2; for example, xls =
        ' 60, slope = 20 and sc = 3 give n4 = 121.
        If slope = 0 Then
            n4 = xls * sc + 1
        End If
        If slope <> 0 Then
            n4 = (xls - slope) * sc + 1
        End If
        ' Soliton forces sc = 2 whatever TT is and recomputes n2 to n4. If slope ≤ 10, n3 keeps
        ' the value set above.
        If Wtype = "Soliton" Then
            sc = 2.0
            n2 = CInt(xls * sc + 1)
            If slope > 10.0 Then
                n3 = slope * sc + 1
            End If

            n4 = CInt(xls * sc + 1)
            If slope <> 0 Then
                n4 = (xls - slope) * sc + 1
            End If
        End If

        ' Gauges 2 to 4 are placed back from the end node n2. For example, n2 = 241 puts them at
        ' 206, 211 and 226, while gauge 1 stays at 20.
        Guage1.Text = 20
        Guage2.Text = n2 - 35
        Guage3.Text = n2 - 30
        Guage4.Text = n2 - 15

        Node1.Text = n1.ToString
        Node2.Text = n2.ToString
        Node3.Text = n3.ToString
        Node4.Text = n4.ToString

        ' Each wave type fills the output boxes from its own routine. Regular uses L from Newton
        ' for both the length and the d/L ratio.
        If Wtype = "Regular" Then
            Newton(d, TT)
            Wheight.Text = H.ToString("f3")
            Period.Text = TT.ToString("f3")
            WaveL.Text = L.ToString("f3")
            DtoL.Text = (d / L).ToString("f3")
        End If

        ' Stokes shows L3 and H3 from Newton3 instead of the linear L and H, and computes d/L from
        ' L3.
        If Wtype = "Stokes" Then
            Newton(d, TT)
            Newton3(H, TT, kd, k, C)
            WaveL.Text = L3.ToString("f3")
            Wheight.Text = H3.ToString("f3")
            Period.Text = TT.ToString("f3")
            DtoL.Text = (d / L3).ToString("f3")
        End If

        ' Soliton shows the effective period and length from SolitonProperty and hides the
        ' depth-to-length row.
        If Wtype = "Soliton" Then
            SolitonProperty(d, H)
            Period.Text = Teff.ToString("f3")
            WaveL.Text = Leff.ToString("f3")
            Wheight.Text = H.ToString("f3")
            DetphToLength.Visible = False
            DtoL.Visible = False
        End If

        If Wtype = "Hyperbolic" Then
            HyperbolicProperty(d, H, TT)
            WaveL.Text = L_Hyper.ToString("f3")
            Wheight.Text = H.ToString("f3")
            Period.Text = TT.ToString("f3")
            DtoL.Text = (d / L_Hyper).ToString("f3")
        End If

        ' Spectral types show the scaled period range and hide the depth-to-length row.
        If Wtype = "JONSWAP" Or Wtype = "BM0" Or Wtype = "BMS" Then
            Newton(d, TT)
            Wheight.Text = H.ToString("f3")
            Period.Text = TT.ToString("f3")
            WaveL.Text = L.ToString("f3")
            MinPeriod.Text = tmin.ToString("f3")
            MaxPeriod.Text = tmax.ToString("f3")
            DetphToLength.Visible = False
            DtoL.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Fills default wave inputs for the chosen Wtype from the domain values entered after Button1.
    ''' All six boxes must hold numbers, since each Parse throws otherwise.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim Dp As Double = Double.Parse(Depthp.Text)
        Dim ls As Double = Double.Parse(Channelp.Text)
        Dim SL As Double = Double.Parse(SlopeL.Text)
        Dim Dis As Double = Double.Parse(Disp.Text)
        Dim nfr1 As Integer = Integer.Parse(Nodefr1.Text)
        Dim nfr2 As Integer = Integer.Parse(Nodefr2.Text)
        ' A dissipation value of zero hides the two zone node boxes and their labels.
        If Dis = 0 Then
            Nodefr1.Visible = False
            Nodefr2.Visible = False
            Zone1.Visible = False
            Zone2.Visible = False

        End If

        'convert
        Dim Lscale As Double = Dp
        ' The default period is 3, or 4 for Stokes and Hyperbolic.
        Dim Tp As Double = 3.0
        If Wtype = "JONSWAP" Or Wtype = "BM0" Or Wtype = "BMS" Then
            Tp = 3.0
        End If
        If Wtype = "Stokes" Then
            Tp = 4.0
        End If
        If Wtype = "Hyperbolic" Then
            Tp = 4.0
        End If

        Dim whp As Double = 0.2
        If Wtype = "JONSWAP" Or Wtype = "BM0" Or Wtype = "BMS" Then
            whp = 0.2
        End If

        ' Soliton gets a finer default time step of 0.002 instead of 0.01.
        Dim tstepVal As Double = 0.01
        If Wtype = "Soliton" Then
            tstepVal = 0.002
        End If

        If Wtype = "Soliton" Then
            ratio = 1.0
        End If

        ' The default spectrum count is 64, shown in NumberS for the spectral types.
        nspec = 64
        Dim minTime As Double = 1.0
        Dim maxTime As Double = 10.0
        ' These scaled values are written to shared state now, and Button3 recomputes them from
        ' the boxes. With depth 1 they come out H = 0.2, d = 1, TT = 3 and dt = 0.01.
        H = whp / Lscale
        d = Dp / Lscale
        TT = Tp / Math.Sqrt(Lscale)
        dt = tstepVal / Math.Sqrt(Lscale)
        ' Channel length and slope are stored unscaled, and Button3 uses them directly for node
        ' counts.
        xls = ls
        slope = SL
        ' ratio ends as 1.0 on every path here.
        ratio = 1.0
        If Wtype = "Soliton" Then
            ratio = 1.0
        End If
        If slope <> 0 Then
            ratio = 1.0
        End If

        ' The defaults go into the prototype boxes as text, which Button3 reads back with Parse.
        MinP.Text = minTime
        MaxP.Text = maxTime
        Periodp.Text = Tp
        Wheightp.Text = whp
        Timestepp.Text = tstepVal
        RatioG.Text = ratio
        NumberS.Text = nspec
        ' Tstep shows the scaled time step, not the prototype one typed in Timestepp.
        Tstep.Text = dt.ToString

        ' Regular and Stokes show single-wave height and period labels instead of the
        ' significant-wave ones.
        If Wtype = "Regular" Or Wtype = "Stokes" Then
            Tproto.Visible = True
            HeghtP.Visible = True
            Tmodel.Visible = True
            WH.Visible = True
            T13P.Visible = False
            H13P.Visible = False
            T13M.Visible = False
            H13M.Visible = False
            Wheightp.Text = whp.ToString()
            Periodp.Text = Tp.ToString()
        End If
        If Wtype = "Soliton" Then
            Wheightp.Text = whp.ToString()
        End If

        If Wtype = "Hyperbolic" Then
            Wheightp.Text = whp.ToString()
            Periodp.Text = Tp.ToString()
        End If
        If Wtype = "JONSWAP" Or Wtype = "BM0" Or Wtype = "BMS" Then
            Wheightp.Text = whp.ToString()
            Periodp.Text = Tp.ToString()
            NumberS.Text = nspec.ToString()
        End If


    End Sub

    ''' <summary>
    ''' Disposes any earlier Graphics before drawing a new one on PictureBox2, and Button5 later
    ''' clears this same object.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If gBem IsNot Nothing Then gBem.Dispose()
        gBem = PictureBox2.CreateGraphics()

        ''Initial domain setup
        WaveSelect()
        Dim vShow As String = "no", pShow As String = "yes"
        Dim Dp As Double = 1.0
        ' Spectral types get a longer default channel of 100 instead of 60.
        Dim ls As Double = 60.0
        If Wtype = "JONSWAP" Or Wtype = "BM0" Or Wtype = "BMS" Then
            ls = 100.0
        End If
        Dim SL As Double = 0.0
        mu = 0.0
        nfr1 = 3
        nfr2 = 10

        ShowV.Text = vShow
        ShowP.Text = pShow
        Depthp.Text = Dp
        Channelp.Text = ls
        SlopeL.Text = SL
        Disp.Text = mu
        Nodefr1.Text = nfr1
        Nodefr2.Text = nfr2

        'convert
        Dim Lscale As Double = Dp
        d = Dp / Lscale
        xls = ls / Lscale
        slope = SL / Lscale
        xls = ls
        slope = SL
        Depth.Text = d

        ' Regular, Stokes and Hyperbolic set the same single-wave labels; Soliton also hides the
        ' period and length inputs and shows the effective period and length.
        If Wtype = "Regular" Then
            Tproto.Visible = True
            HeghtP.Visible = True
            Tmodel.Visible = True
            WH.Visible = True
            T13P.Visible = False
            H13P.Visible = False
            T13M.Visible = False
            H13M.Visible = False
        End If

        If Wtype = "Soliton" Then
            Tproto.Visible = False
            HeghtP.Visible = True
            Tmodel.Visible = False
            Wlength.Visible = False
            WH.Visible = True
            Periodp.Visible = False
            T13P.Visible = False
            H13P.Visible = False
            T13M.Visible = False
            H13M.Visible = False
            EffT.Visible = True
            EffL.Visible = True

        End If

        If Wtype = "Stokes" Then
            Tproto.Visible = True
            HeghtP.Visible = True
            Tmodel.Visible = True
            WH.Visible = True
            T13P.Visible = False
            H13P.Visible = False
            T13M.Visible = False
            H13M.Visible = False
        End If

        If Wtype = "Hyperbolic" Then
            Tproto.Visible = True
            HeghtP.Visible = True
            Tmodel.Visible = True
            WH.Visible = True
            T13P.Visible = False
            H13P.Visible = False
            T13M.Visible = False
            H13M.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Clears the drawing and every input and output box, then restores label visibility to the
    ''' single-wave layout with all spectral controls hidden. After this, Button2 and Button3 fail
    ''' on Parse until Button1 refills the defaults.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        gBem.Clear(SystemColors.Control)
        Depthp.Text = ""
        Periodp.Text = ""
        Wheightp.Text = ""
        Channelp.Text = ""
        SlopeL.Text = ""
        Timestepp.Text = ""
        Node1.Text = ""
        Node2.Text = ""
        Node3.Text = ""
        Node4.Text = ""
        Nodefr2.Text = ""
        Nodefr1.Text = ""
        Disp.Text = ""
        NumberS.Text = ""
        Depth.Text = " "
        Wheight.Text = " "
        Period.Text = " "
        WaveL.Text = ""
        Tstep.Text = ""
        RatioG.Text = ""
        ShowV.Text = "no"
        ShowP.Text = "yes"
        SpectrmNum.Visible = False
        NumberS.Visible = False
        Tproto.Visible = True
        Periodp.Visible = True
        Tmodel.Visible = True
        Period.Visible = True
        Wlength.Visible = True
        WaveL.Visible = True
        Nodefr1.Visible = True
        Nodefr2.Visible = True
        Zone1.Visible = True
        Zone2.Visible = True

        Tproto.Visible = True
        HeghtP.Visible = True
        Tmodel.Visible = True
        WH.Visible = True
        T13P.Visible = False
        H13P.Visible = False
        T13M.Visible = False
        H13M.Visible = False
        L13M.Visible = False
        EffT.Visible = False
        EffL.Visible = False
        DetphToLength.Visible = True
        DtoL.Visible = True

        MaxTp.Visible = False
        MinTp.Visible = False
        MinP.Visible = False
        MaxP.Visible = False
        MaxT.Visible = False
        MinT.Visible = False
        MinPeriod.Visible = False
        MaxPeriod.Visible = False
    End Sub

    ''' <summary>
    ''' Sets Wtype from the checked wave types; when several are checked, the last one wins. If none
    ''' is checked, Wtype and the layout stay as they were.
    ''' </summary>
    Sub WaveSelect()
        Dim itemIndex As Integer
        If CheckedListBox1.CheckedItems.Count <> 0 Then
            For itemIndex = 0 To CheckedListBox1.CheckedItems.Count - 1
                Wtype = CheckedListBox1.CheckedItems(itemIndex).ToString

            Next

            ' Spectral types swap the single-wave labels for significant-wave ones and show the
            ' spectrum count and period range controls.
            If Wtype = "JONSWAP" Or Wtype = "BM0" Or Wtype = "BMS" Then
                SpectrmNum.Visible = True
                NumberS.Visible = True
                Wlength.Visible = False
                WaveL.Visible = True
                Tproto.Visible = False
                HeghtP.Visible = False
                Tmodel.Visible = False
                WH.Visible = False
                T13P.Visible = True
                H13P.Visible = True
                T13M.Visible = True
                H13M.Visible = True
                L13M.Visible = True
                MaxTp.Visible = True
                MinTp.Visible = True
                MinP.Visible = True
                MaxP.Visible = True
                MaxT.Visible = True
                MinT.Visible = True
                MinPeriod.Visible = True
                MaxPeriod.Visible = True
            End If
            ' Soliton hides the period input, since its period is derived from the height and
            ' depth in Button3.
            If Wtype = "Soliton" Then
                Tproto.Visible = False
                Periodp.Visible = False
                T13P.Visible = False
            End If

        End If

    End Sub

End Class
