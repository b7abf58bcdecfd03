Imports dissipativeChannel

''' <summary>One test a job, through the buttons of the form.</summary>
Public Class JobTests

    <Fact>
    Public Sub ChoosingTheWaveTypeFillsTheTankDefaults()
        Dim form = OpenForm("Regular")
        ' Button1 reads the checked wave type into Wtype and fills the tank boxes with their
        ' defaults, so every later press in these tests starts with Button1.
        Press(form, "Button1")
        Assert.Equal("Regular", form.Wtype)
        AssertBoxes(form, "Depthp", "1", "Channelp", "60", "SlopeL", "0", "Disp", "0", "Nodefr1", "3",
                    "Nodefr2", "10", "ShowV", "no", "ShowP", "yes", "Depth", "1")

        ' The three spectral types share one layout: a 100 channel, the spectrum inputs shown and
        ' the prototype period box hidden.
        For Each spectral In {"JONSWAP", "BM0", "BMS"}
            form = OpenForm(spectral)
            Press(form, "Button1")
            Assert.Equal("100", Box(form, "Channelp"))
            For Each name In {"NumberS", "MinP", "MaxP", "T13P", "H13P", "T13M", "H13M"}
                Assert.True(Shown(form, name), spectral & " hides " & name)
            Next
            Assert.False(Shown(form, "Tproto"))
        Next

        ' With nothing checked the type stays what it was, and the defaults are filled all the same.
        form = OpenForm(Nothing)
        ' No type button is checked, so Wtype is set by hand to see whether Button1 keeps it.
        form.Wtype = "Soliton"
        Press(form, "Button1")
        Assert.Equal("Soliton", form.Wtype)
        Assert.Equal("1", Box(form, "Depthp"))
    End Sub

    <Fact>
    Public Sub SettingUpTheTankFillsTheWaveInputs()
        Dim form = OpenForm("Regular")
        ' Button2 needs the tank boxes that Button1 fills, so the order of the presses matters.
        Press(form, "Button1", "Button2")
        AssertBoxes(form, "Periodp", "3", "Wheightp", "0.2", "Timestepp", "0.01", "RatioG", "1",
                    "NumberS", "64", "MinP", "1", "MaxP", "10")
        ' The default coefficient 0 hides the dissipation zone.
        For Each name In {"Nodefr1", "Nodefr2", "Zone1", "Zone2"}
            ' With a coefficient of 0 in Disp, all four dissipation-zone controls must stay
            ' hidden.
            Assert.False(Shown(form, name), name)
        Next

        form = OpenForm("Soliton")
        Press(form, "Button1")
        ' A nonzero coefficient is typed between the two presses, so that Button2 reads it and
        ' shows the zone.
        form.Controls("Disp").Text = "0.5"
        Press(form, "Button2")
        Assert.Equal("0.002", Box(form, "Timestepp"))
        Assert.True(Shown(form, "Nodefr1") AndAlso Shown(form, "Zone2"))
    End Sub

    <Fact>
    Public Sub WaveSettingsScaleTheWaveAndCountTheNodes()
        Dim form = OpenForm("Regular")
        ' Button3 turns the tank and wave inputs into node counts, gauge positions and the scaled
        ' wave; DtoL 0.115 is the depth of 1 over the 8.693 wavelength.
        Press(form, "Button1", "Button2", "Button3")
        AssertBoxes(form, "Node1", "21", "Node2", "181", "Node3", "21", "Node4", "181",
                    "Guage1", "20", "Guage2", "146", "Guage3", "151", "Guage4", "166",
                    "Wheight", "0.200", "Period", "3.000", "WaveL", "8.693", "DtoL", "0.115")

        form = OpenForm("Soliton")
        Press(form, "Button1", "Button2", "Button3")
        Assert.Equal("121", Box(form, "Node2"))
        Assert.Equal("21.414", Box(form, "WaveL"))

        form = OpenForm("JONSWAP")
        Press(form, "Button1", "Button2", "Button3")
        ' 181 for the 60 channel and 301 for the 100 channel both equal the length times 3 plus 1.
        Assert.Equal("301", Box(form, "Node2"))
        Assert.Equal("1.000", Box(form, "MinPeriod"))
        Assert.Equal("10.000", Box(form, "MaxPeriod"))
        ' Spectral waves have no single wavelength, so Button3 hides the depth-to-length box.
        Assert.False(Shown(form, "DtoL"))
        ' Periods are times, so a 4 m prototype depth halves them.
        form = OpenForm("JONSWAP")
        Press(form, "Button1")
        ' The depth is changed after Button1 has filled its default and before Button2 reads it;
        ' √4 = 2 turns the periods 3, 1 and 10 into 1.5, 0.5 and 5.
        form.Controls("Depthp").Text = "4"
        Press(form, "Button2", "Button3")
        AssertBoxes(form, "Period", "1.500", "MinPeriod", "0.500", "MaxPeriod", "5.000")

        ' A slope longer than 10 gets its own node density; the bottom keeps the rest.
        form = OpenForm("Regular")
        Press(form, "Button1")
        form.Controls("SlopeL").Text = "20"
        Press(form, "Button2", "Button3")
        ' 61 equals 20 × 3 + 1, and 121 equals (60 − 20) × 3 + 1.
        Assert.Equal("61", Box(form, "Node3"))
        Assert.Equal("121", Box(form, "Node4"))
    End Sub

    <Fact>
    Public Sub NodeSettingsReadTheBoxesThatWaveSettingsFill()
        Dim form = OpenForm("Regular")
        Press(form, "Button1", "Button2")
        ' Before Button3 the boxes that Button6 parses are still empty, so it throws
        ' FormatException; after Button3 the same press must succeed.
        Assert.Throws(Of FormatException)(Sub() Press(form, "Button6"))
        Press(form, "Button3", "Button6")
    End Sub

    <Fact>
    Public Sub TheRunMovesThePaddleAndRaisesTheSurface()
        Dim form = Run("Regular", 4)
        ' The test expects x(1) to leave 10 and to end up below it.
        Assert.NotEqual(10.0, form.x(1))
        Assert.True(form.x(1) < 10.0, "the paddle moved out of the tank")
        Assert.True(form.U <> 0.0)
        ' Range(22, 31) covers z(22) through z(52), 31 entries; at least one of them must rise
        ' above 0.
        Dim top = Enumerable.Range(22, 31).Max(Function(i) form.z(i))
        Assert.True(top > 0.0, "the free surface stayed flat")

        ' A damping coefficient, a slope and a 4 m depth: the coefficient reaches the run, which
        ' goes on alike, and the period range is scaled by the depth's square root.
        form = Run("Regular", 4, Sub(f)
                                     f.Controls("Disp").Text = "0.5"
                                     f.Controls("SlopeL").Text = "5"
                                     f.Controls("Depthp").Text = "4"
                                 End Sub)
        ' The coefficient in Disp reaches mu, and tmin and tmax are the 1 and 10 defaults divided
        ' by √4.
        Assert.Equal(0.5, form.mu)
        Assert.Equal(0.5, form.tmin)
        Assert.Equal(5.0, form.tmax)
        Assert.True(form.x(1) < 10.0)
        Assert.True(Enumerable.Range(22, 31).Max(Function(i) form.z(i)) > 0.0)
    End Sub

    <Theory>
    <InlineData("Soliton")>
    <InlineData("JONSWAP")>
    <InlineData("BM0")>
    <InlineData("BMS")>
    <InlineData("Stokes")>
    <InlineData("Hyperbolic")>
    Public Sub EveryWaveTypeDrivesThePaddle(waveType As String)
        Dim form = Run(waveType, 3)
        Assert.NotEqual(10.0, form.x(1))
        ' Only the paddle moving and a number at z(np2) are checked for each type, not the size of
        ' the wave.
        Assert.False(Double.IsNaN(form.z(form.np2)))
    End Sub

    <Fact>
    Public Sub ResetEmptiesTheInputsAndRestoresTheLayout()
        Dim form = OpenForm("JONSWAP")
        Press(form, "Button1", "Button2", "Button3")
        Assert.False(Shown(form, "DtoL"))
        ' Button5 clears the boxes, puts back the no/yes display defaults and shows again what the
        ' spectral setup hid.
        Press(form, "Button5")
        For Each name In {"Depthp", "Channelp", "Periodp", "Node2", "Disp", "WaveL", "Tstep", "RatioG"}
            Assert.Equal("", Box(form, name))
        Next
        Assert.Equal("no", Box(form, "ShowV"))
        Assert.Equal("yes", Box(form, "ShowP"))
        Assert.True(Shown(form, "DtoL") AndAlso Shown(form, "DetphToLength"))
        Assert.False(Shown(form, "MinP"))
    End Sub
End Class
