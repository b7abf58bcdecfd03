Imports dissipativeChannel

''' <summary>The mends found by running the program, each failing before its mend.</summary>
Public Class MendTests

    <Fact>
    Public Sub SolitonShowsTeffBesideTheEffectivePeriodLabel()
        Dim form = OpenForm("Soliton")
        Press(form, "Button1", "Button2", "Button3")
        ' For a soliton, Period shows the effective period, and the EffT label beside it must be
        ' visible.
        Assert.True(Shown(form, "EffT"))
        Assert.Equal("6.222", Box(form, "Period"))
    End Sub

    <Fact>
    Public Sub StokesAndHyperbolicCanBeChosenAndSetUp()
        For Each waveType In {"Stokes", "Hyperbolic"}
            Dim form = OpenForm(waveType)
            Press(form, "Button1", "Button2", "Button3", "Button6")
            Assert.Equal(waveType, form.Wtype)
            Assert.Equal("4", Box(form, "Periodp"))
            ' Stokes and Hyperbolic each store their wavelength in their own field, and WaveL
            ' shows it with three decimals.
            Dim length = If(waveType = "Stokes", form.L3, form.L_Hyper)
            Assert.True(length > 0.0)
            Assert.Equal(length.ToString("f3"), Box(form, "WaveL"))
        Next
    End Sub

    <Fact>
    Public Sub CheckAfterARunStepReturnsTheEnergyShares()
        ' The tank's bottom has 31 nodes and its end wall 21.
        Dim form = Run("Regular", 2)
        ' The node counts 21 and 31 are passed twice, in the order wall, bottom, wall, bottom.
        form.Check(form.f1, form.f1b, form.f2, form.f2b, form.f3, form.f4, 21, 31, 21, 31, 4)
        Assert.False(Double.IsNaN(form.PTT))
        ' PTT and PPV are shares in percent, so they must sum to 100 to six decimal places.
        Assert.Equal(100.0, form.PTT + form.PPV, 6)
    End Sub
End Class
