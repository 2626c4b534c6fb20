''' <summary>
''' Each Conversions function family, and the torque the sizing stores, on a value known by hand.
''' </summary>
Public Class ConversionsTests

    <Fact>
    Public Sub EachFamilyConvertsAKnownValue()
        Assert.Equal(100, TemperatureConvert(212, UOMTemp.Fahrenheit, UOMTemp.Celcius), 9)
        Assert.Equal(6.894757, PressureConvert(100, UOMPressure.Psi, UOMPressure.Bar), 5)
        ' Assert.Equal's third argument is the decimal places compared, so 9 places against 114.7
        ' (100 psi gauge plus 14.696 atmospheric is 114.696) needs a result already rounded to one
        ' place.
        Assert.Equal(114.7, CDbl(PresTypeConvert(100, UOMPressure.Psi, UOMPresType.Gauge, UOMPresType.Ablsolute, 14.696, UOMPressure.Psi)), 9)
        Assert.Equal(14.696, ElevationToAtmPres(0, UOMLength.Feet), 3)
        Assert.Equal(-22, CDbl(AtmPresToElevation(14.696, UOMPressure.Psi)), 0)
        ' Exact equality: 1000 ft is 304.8 m, so 305 holds only for a rounded result.
        Assert.Equal(305, CDbl(LengthConvert(1000, UOMLength.Feet, UOMLength.Meters)))
        Assert.Equal(144, CDbl(VolumeConvert(100, UOMVolume.ACFM, UOMVolume.MSCFD, 28.96, 519.67, 14.7)), 9)
        Assert.Equal(1512, EnergyConvert(100, UOMEnergy.BtuMin, UOMEnergy.KcalHr))
        Assert.Equal(37.9, FlowConvert(10, UOMFlow.GPM, UOMFlow.LPM))
        Assert.Equal(74.6, CDbl(PowerConvert(100, UOMPower.HP, UOMPower.KW)))
        Assert.Equal(67.8, CDbl(TorqueConvert(50, 1, 2)))
        Assert.Equal(1400D, DropsPerMinuteConvert(6, UOMOilConsumption.Standard, 1))
        ' 2.5 giving 3 pins halves rounding up, where Math.Round's default would give 2.
        Assert.Equal(3, RoundIt(2.5))
        Assert.Equal(262.6, RoundIt(CalculateOperationTorque(50, 0, 1000, 1), 1))
    End Sub

End Class
