Imports System.Math

''' <summary>
''' Category constants, separate from the unit IDs inside each enum. Every unit enum starts at 1, so
''' 0 is never a valid unit ID.
''' </summary>
Module Conversions
    ''' <summary>
    ''' Categories count up from 0, so they share numbers with unit IDs. A category passed where a
    ''' unit ID is expected is read as that unit: PressureUOM (2) would pick row 2, kg/cm2, in
    ''' PressureConvert.
    ''' </summary>
    Public Const TempUOM As Integer = 0
    Public Const ElevationUOM As Integer = 1
    Public Const PressureUOM As Integer = 2
    Public Const FlowUOM As Integer = 3
    Public Const PowerUOM As Integer = 4
    Public Const JacketHeatUOM As Integer = 5
    Public Const CoolingWaterFlowUOM As Integer = 6
    Public Const CoolingMediaUOM As Integer = 7
    Public Const OilFlowUOM As Integer = 8

    ''' <summary>
    ''' The values 1 and 2 are what TemperatureConvert switches on and what GetTempuratureUOMDT
    ''' stores in its ID column.
    ''' </summary>
    Public Enum UOMTemp
        Fahrenheit = 1
        Celcius = 2
    End Enum

    ''' <summary>
    ''' LengthConvert and ElevationToAtmPres use these IDs. AtmPresToElevation compares a pressure
    ''' unit ID against Feet, whose value 1 is also UOMPressure.Psi.
    ''' </summary>
    Public Enum UOMLength
        Feet = 1
        Meters = 2
    End Enum

    ''' <summary>
    ''' DropsPerMinuteConvert tests only for Standard, so any other value takes the Metric formula,
    ''' not just 2.
    ''' </summary>
    Public Enum UOMOilConsumption
        Standard = 1
        Metric = 2
    End Enum

    ''' <summary>
    ''' FlowConvert switches on these IDs, and GetCoolingWaterFlowUOMDT stores the same numbers.
    ''' </summary>
    Public Enum UOMFlow
        GPM = 1
        LPM = 2
    End Enum

    ''' <summary>
    ''' VolumeConvert has a branch for each of the 9 x 9 input and output pairs. The IDs must stay
    ''' equal to those in GetVolumeUOMDT and GetFlowDetail.
    ''' </summary>
    Public Enum UOMVolume
        ACFM = 1
        MSCFD = 2
        SCFM = 3
        m3Hr = 4
        KgHr = 5
        LbHr = 6
        Nm3Hr = 7
        Sm3Hr = 8
        e3m3D = 9
    End Enum

    ''' <summary>
    ''' The values 1 to 8 are the row and column indexes of Pres_Factor_Table. A ninth unit would
    ''' need a larger array bound, a full row and column of factors, and a row in GetPressureUOMDT.
    ''' </summary>
    Public Enum UOMPressure
        Psi = 1
        KgCm2 = 2
        mmWC = 3
        mmHg = 4
        inWC = 5
        inHg = 6
        Bar = 7
        kPa = 8
    End Enum

    ''' <summary>
    ''' PresTypeConvert returns the value unchanged when both types match. Otherwise it adds or
    ''' subtracts an atmosphere.
    ''' </summary>
    Public Enum UOMPresType
        Ablsolute = 1
        Gauge = 2
    End Enum
    ''' <summary>
    ''' EnergyConvert switches on these values, and GetJacketHeatUOMDT stores the same IDs.
    ''' </summary>
    Public Enum UOMEnergy
        BtuMin = 1
        KcalHr = 2
        KJHr = 3
    End Enum
    ''' <summary>
    ''' PowerConvert switches on these values. TorqueConvert reuses them as its own IDs 1 and 2.
    ''' </summary>
    Public Enum UOMPower
        HP = 1
        KW = 2
    End Enum

    ''' <summary>
    ''' Bounds are 0 to 8 in each dimension. Index 0 is never filled, so the unit IDs 1 to 8 can be
    ''' used as indexes directly.
    ''' </summary>
    Private Pres_Factor_Table(8, 8) As Single

    ''' <summary>
    ''' The fit takes pressure in pressure unit 1. At 14.696 it gives about -22 ft, so sea-level
    ''' pressure maps close to zero but not exactly to zero.
    ''' </summary>
    Public Function AtmPresToElevation(ByVal AtmPres As Double, ByVal AtmPresUOM As Integer)
        ' Only unit ID 1 skips the conversion. Any other ID is converted to ID 1 before the fit.
        If AtmPresUOM <> UOMLength.Feet Then
            ' PressureConvert does not round, so the fit gets the converted value at full
            ' precision. A unit ID of 0 gives 0 psi, and the 114083.3914 / AtmPres term then
            ' becomes Infinity instead of throwing.
            AtmPres = CDbl(PressureConvert(AtmPres, AtmPresUOM, UOMLength.Feet))
        End If
        ' Lower pressure gives higher elevation. At 12 psi the result is 12922.8112 - 16908.7968 +
        ' 9506.9493 ≈ 5521 ft. The result is not rounded, and with no declared return type it
        ' comes back as a boxed Double.
        Return 12922.8112 - (1409.0664 * AtmPres) + (114083.3914 / AtmPres)
    End Function

    ''' <summary>
    ''' Elevation is converted to feet and rounded to whole feet first. The polynomial gives
    ''' lbf/ft², and dividing by 144 gives psi. At 0 ft the result is 2116.224084 / 144 = 14.696
    ''' psi.
    ''' </summary>
    Public Function ElevationToAtmPres(ByVal Elevation As Double, ByVal ElevationUOM As Integer) As Double
        Dim tmpElevation As Double

        ' LengthConvert rounds to whole feet, so 100 m becomes 328.08 and then 328 ft before the
        ' polynomial. An unknown unit ID returns 0, which gives sea-level pressure.
        tmpElevation = CDbl(LengthConvert(Elevation, ElevationUOM, UOMLength.Feet))

        ' At 1000 ft the terms are 2116.224084 - 76.472643 + 1.122297 - 0.008811 + 0.000047 =
        ' 2040.864974. Divided by 144 this gives about 14.1727 psi. There is no output unit
        ' parameter, so other units need a PressureConvert call afterwards.
        Return ((2116.224084 - _
                (0.07647264279 * tmpElevation) + _
                (0.000001122297040 * (tmpElevation) ^ 2) - _
                (0.0000000000088112566 * (tmpElevation) ^ 3) + _
                (0.00000000000000004688616337 * (tmpElevation) ^ 4)) / 144)
    End Function

    ''' <summary>
    ''' BtuMin is multiplied by 60 to make it hourly before the per-Btu factors. The result is
    ''' rounded to whole units, so 100 Btu/min gives 100 * 60 * 0.252 = 1512 kcal/hr.
    ''' </summary>
    Public Function EnergyConvert(ByVal dblEnergy As Double, ByVal UOMIn As Integer, ByVal UOMOut As Integer) As Double
        ' dblRet starts at 0 and keeps that value when no branch matches.
        Dim dblRet As Double

        ' The outer Select picks the input unit and the inner one picks the output unit. A
        ' pass-through pair still goes through RoundIt, so 12.6 Btu/min in and out returns 13.
        Select Case UOMIn
            Case UOMEnergy.BtuMin
                Select Case UOMOut
                    Case UOMEnergy.BtuMin
                        dblRet = dblEnergy
                    Case UOMEnergy.KcalHr
                        dblRet = dblEnergy * 60 * 0.252
                    Case UOMEnergy.KJHr
                        ' For example, 10 Btu/min gives 10 * 60 * 1.054 = 632.4, which rounds to
                        ' 632 kJ/hr.
                        dblRet = dblEnergy * 60 * 1.054
                End Select
            Case UOMEnergy.KcalHr
                Select Case UOMOut
                    Case UOMEnergy.BtuMin
                        ' This reverses the BtuMin-to-KcalHr factor in the opposite order: 1512 /
                        ' 60 / 0.252 = 100 Btu/min. Because of the whole-unit rounding, a round
                        ' trip can drift when the intermediate value is fractional.
                        dblRet = (dblEnergy / 60) / 0.252
                    Case UOMEnergy.KcalHr
                        dblRet = dblEnergy
                    Case UOMEnergy.KJHr
                        ' For example, 1000 kcal/hr * 4.186 = 4186 kJ/hr. The reverse at the KJHr
                        ' branch divides by the same factor.
                        dblRet = dblEnergy * 4.186
                End Select
            Case UOMEnergy.KJHr
                Select Case UOMOut
                    Case UOMEnergy.BtuMin
                        dblRet = (dblEnergy / 60) / 1.054
                    Case UOMEnergy.KcalHr
                        dblRet = dblEnergy / 4.186
                    Case UOMEnergy.KJHr
                        dblRet = dblEnergy
                End Select
        End Select

        ' An unmatched unit ID leaves dblRet at 0, so the result is 0.
        Return RoundIt(dblRet)
    End Function

    ''' <summary>
    ''' Rounds to one decimal. For example, 10 GPM * 3.786 = 37.86, which becomes 37.9 LPM.
    ''' </summary>
    Public Function FlowConvert(ByVal dblFlow As Double, ByVal UOMIn As Integer, ByVal UOMOut As Integer) As Double
        ' dblRet stays 0 for an unmatched unit pair, so FlowConvert returns 0 for an unknown ID.
        Dim dblRet As Double

        Select Case UOMIn
            Case UOMFlow.GPM
                Select Case UOMOut
                    Case UOMFlow.GPM
                        dblRet = dblFlow
                    Case UOMFlow.LPM
                        dblRet = (dblFlow * 3.786)
                End Select
            Case UOMFlow.LPM
                Select Case UOMOut
                    Case UOMFlow.GPM
                        ' The reverse of the GPM case divides by the same factor. 37.9 LPM / 3.786
                        ' = 10.0106, which rounds to 10.0 GPM.
                        dblRet = (dblFlow / 3.786)
                    Case UOMFlow.LPM
                        dblRet = (dblFlow)
                End Select
        End Select

        ' One decimal place keeps the round trip close. Converting 10 GPM to 37.9 LPM and back
        ' gives 10.0.
        Return RoundIt(dblRet, 1)
    End Function

    ''' <summary>
    ''' Rounds to whole units. For example, 1000 ft * 0.3048 = 304.8, which becomes 305 m. An
    ''' unmatched unit ID returns 0.
    ''' </summary>
    Public Function LengthConvert(ByVal dblLen As Double, ByVal UOMIn As Integer, ByVal UOMOut As Integer)
        ' dblRet stays 0 when either ID is outside 1 and 2.
        Dim dblRet As Double

        Select Case UOMIn
            Case UOMLength.Feet
                Select Case UOMOut
                    Case UOMLength.Feet
                        dblRet = dblLen
                    Case UOMLength.Meters
                        dblRet = dblLen * 0.3048
                End Select
            Case UOMLength.Meters
                Select Case UOMOut
                    Case UOMLength.Feet
                        ' Whole-unit rounding makes round trips drift. 1000 ft becomes 305 m, and
                        ' 305 / 0.3048 = 1000.66 becomes 1001 ft.
                        dblRet = dblLen / 0.3048
                    Case UOMLength.Meters
                        dblRet = dblLen
                End Select
        End Select

        ' With no declared return type, the Double comes back boxed as Object, so callers such as
        ' ElevationToAtmPres apply CDbl.
        Return RoundIt(dblRet)
    End Function

    ''' <summary>
    ''' Rounds to one decimal. For example, 100 HP * 0.746 = 74.6 kW.
    ''' </summary>
    Public Function PowerConvert(ByVal dblPower As Double, ByVal UOMIn As Integer, ByVal UOMOut As Integer)
        ' dblRet stays 0 when either ID is unknown, so the result is 0.
        Dim dblRet As Double

        Select Case UOMIn
            Case UOMPower.HP
                Select Case UOMOut
                    Case UOMPower.HP
                        dblRet = dblPower
                    Case UOMPower.KW
                        dblRet = (dblPower * 0.746)
                End Select
            Case UOMPower.KW
                Select Case UOMOut
                    Case UOMPower.HP
                        ' The reverse divides by the same factor. 50 kW / 0.746 = 67.024, which
                        ' rounds to 67.0 HP.
                        dblRet = (dblPower / 0.746)
                    Case UOMPower.KW
                        dblRet = dblPower
                End Select
        End Select

        Return RoundIt(dblRet, 1)
    End Function

    ''' <summary>
    ''' The unit IDs compared here are 1 and 2, the same IDs as the GetTorqueUOMDT rows. The value
    ''' is multiplied by 1.3558179483 from lbf-ft to Nm, divided by it from Nm to lbf-ft, and
    ''' rounded to one decimal.
    ''' </summary>
    Public Function TorqueConvert(ByVal dblTorque As Double, ByVal UOMIn As Integer, ByVal UOMOUt As Integer)
        ' dblRet stays 0 for an unmatched pair. GetTorqueUOMID never produces such an ID, because
        ' it maps every string to 1 or 2.
        Dim dblRet As Double

        Select Case UOMIn
            Case UOMPower.HP
                Select Case UOMOUt
                    Case UOMPower.HP
                        dblRet = dblTorque
                    Case UOMPower.KW
                        ' For example, 100 lbf-ft * 1.3558179483 = 135.58, which rounds to 135.6
                        ' Nm.
                        dblRet = (dblTorque * 1.3558179483)
                End Select
            Case UOMPower.KW
                Select Case UOMOUt
                    Case UOMPower.HP
                        ' Dividing the rounded 135.6 Nm by the same factor gives 100.013, which
                        ' rounds to 100.0 lbf-ft.
                        dblRet = (dblTorque / 1.3558179483)
                    Case UOMPower.KW
                        dblRet = dblTorque
                End Select
        End Select

        Return RoundIt(dblRet, 1)
    End Function

    ''' <summary>
    ''' Factors are rewritten on every call, so no setup is needed before the first conversion. The
    ''' row is the input unit ID and the column is the output unit ID, both from UOMPressure. For
    ''' example, 100 psi to bar is 100 * Pres_Factor_Table(1, 7) = 6.894757. The result is not
    ''' rounded.
    ''' </summary>
    Public Function PressureConvert(ByVal PresIn As Double, ByVal UOMIn As Integer, ByVal UOMOut As Integer) As Double


        ' The diagonal is 1, so a same-unit request returns PresIn unchanged. The table is Single,
        ' so each factor keeps about seven significant digits before the product widens to Double.
        Pres_Factor_Table(1, 1) = 1
        Pres_Factor_Table(2, 2) = 1
        Pres_Factor_Table(3, 3) = 1
        Pres_Factor_Table(4, 4) = 1
        Pres_Factor_Table(5, 5) = 1
        Pres_Factor_Table(6, 6) = 1
        Pres_Factor_Table(7, 7) = 1
        Pres_Factor_Table(8, 8) = 1

        ' Row 1 converts from psi. For example, 10 psi * 703.0696 gives 7030.696 mm WC.
        Pres_Factor_Table(1, 2) = 0.07030696
        Pres_Factor_Table(1, 3) = 703.0696
        Pres_Factor_Table(1, 4) = 51.715076
        Pres_Factor_Table(1, 5) = 27.679905
        Pres_Factor_Table(1, 6) = 2.0360267
        Pres_Factor_Table(1, 7) = 0.06894757
        Pres_Factor_Table(1, 8) = 6.894757

        ' Row 2 converts from kg/cm2. For example, 2 kg/cm2 * 98.0665 gives 196.133 kPa.
        Pres_Factor_Table(2, 1) = 14.223343
        Pres_Factor_Table(2, 3) = 10000
        Pres_Factor_Table(2, 4) = 735.5613
        Pres_Factor_Table(2, 5) = 393.70078
        Pres_Factor_Table(2, 6) = 28.9591
        Pres_Factor_Table(2, 7) = 0.980665
        Pres_Factor_Table(2, 8) = 98.0665


        ' Row 3 converts from mm WC. The diagonal entry (3, 3) is set above, so it is not repeated
        ' here.
        Pres_Factor_Table(3, 1) = 0.0014223343
        Pres_Factor_Table(3, 2) = 0.0001
        Pres_Factor_Table(3, 4) = 0.0735561
        Pres_Factor_Table(3, 5) = 0.03937
        Pres_Factor_Table(3, 6) = 0.0028959
        Pres_Factor_Table(3, 7) = 0.0000980665
        Pres_Factor_Table(3, 8) = 0.00980665

        ' Row 4 converts from mm Hg. For example, 760 * 0.0193367 gives about 14.696 psi.
        Pres_Factor_Table(4, 1) = 0.0193367
        Pres_Factor_Table(4, 2) = 0.0013595
        Pres_Factor_Table(4, 3) = 13.5951
        Pres_Factor_Table(4, 5) = 0.5352386
        Pres_Factor_Table(4, 6) = 0.03937
        Pres_Factor_Table(4, 7) = 0.001333224
        Pres_Factor_Table(4, 8) = 0.1333224

        ' Row 5 converts from in WC. For example, 10 in WC * 25.4 gives 254 mm WC.
        Pres_Factor_Table(5, 1) = 0.03612729
        Pres_Factor_Table(5, 2) = 0.00254
        Pres_Factor_Table(5, 3) = 25.4
        Pres_Factor_Table(5, 4) = 1.86833
        Pres_Factor_Table(5, 6) = 0.073556
        Pres_Factor_Table(5, 7) = 0.002490889
        Pres_Factor_Table(5, 8) = 0.2490889

        ' Row 6 converts from in Hg. For example, 10 in Hg * 25.4 gives 254 mm Hg.
        Pres_Factor_Table(6, 1) = 0.49115273
        Pres_Factor_Table(6, 2) = 0.0345315
        Pres_Factor_Table(6, 3) = 345.315
        Pres_Factor_Table(6, 4) = 25.4
        Pres_Factor_Table(6, 5) = 13.5951
        Pres_Factor_Table(6, 7) = 0.03386389
        Pres_Factor_Table(6, 8) = 3.386389

        ' Row 7 converts from bar. For example, 2 bar * 100 gives 200 kPa, and column 8 of row 8
        ' reverses it with 0.01.
        Pres_Factor_Table(7, 1) = 14.50377
        Pres_Factor_Table(7, 2) = 1.019716
        Pres_Factor_Table(7, 3) = 10197.16
        Pres_Factor_Table(7, 4) = 750.0615
        Pres_Factor_Table(7, 5) = 401.4631
        Pres_Factor_Table(7, 6) = 29.52998
        Pres_Factor_Table(7, 8) = 100

        ' Row 8 converts from kPa. For example, 101.325 kPa * 0.1450377 gives 14.69594 psi.
        Pres_Factor_Table(8, 1) = 0.1450377
        Pres_Factor_Table(8, 2) = 0.01019716
        Pres_Factor_Table(8, 3) = 101.9716
        Pres_Factor_Table(8, 4) = 7.500615
        Pres_Factor_Table(8, 5) = 4.014631
        Pres_Factor_Table(8, 6) = 0.2952998
        Pres_Factor_Table(8, 7) = 0.01

        ' Unit ID 0 hits the unused zero row or column and returns 0. IDs above 8 throw
        ' IndexOutOfRangeException.
        Return (PresIn * Pres_Factor_Table(UOMIn, UOMOut))
    End Function

    ''' <summary>
    ''' The atmospheric pressure is first converted into the caller's pressure unit and rounded to 2
    ''' places, then added or subtracted. For example, 100 psig with an atmosphere of 14.696 psi
    ''' gives 100 + 14.70 = 114.7 psia.
    ''' </summary>
    Public Function PresTypeConvert(ByVal dblPres As Double, ByVal intPresUOM As Integer, ByVal TypeIn As Integer, ByVal TypeOut As Integer, ByVal dblAtm As Double, ByVal IntAtmUOM As Integer)
        ' The return type is not declared, so the result is Object. If TypeIn or TypeOut is
        ' neither 1 nor 2, no Return runs and the function returns Nothing.
        Select Case TypeIn
            Case UOMPresType.Ablsolute
                Select Case TypeOut
                    Case UOMPresType.Ablsolute
                        Return dblPres
                    Case UOMPresType.Gauge
                        ' The atmosphere is converted into intPresUOM, the caller's unit, before
                        ' rounding. 1 bar absolute with a 14.696 psi atmosphere subtracts 1.01325
                        ' rounded to 1.01, giving -0.01 bar gauge. A negative gauge result is
                        ' allowed.
                        Return dblPres - RoundIt(PressureConvert(dblAtm, IntAtmUOM, intPresUOM), 2)
                End Select
            Case UOMPresType.Gauge
                Select Case TypeOut
                    Case UOMPresType.Ablsolute
                        ' Here the rounded atmosphere is added. 100 kPa gauge with a 14.696 psi
                        ' atmosphere adds 101.325 rounded to 101.33, giving 201.33 kPa absolute.
                        Return dblPres + RoundIt(PressureConvert(dblAtm, IntAtmUOM, intPresUOM), 2)
                    Case UOMPresType.Gauge
                        Return dblPres
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Rounding goes through Decimal with AwayFromZero, so 2.5 becomes 3, not the banker's 2.
    ''' Values outside the Decimal range, NaN and Infinity make CDec throw. Places is cut to an
    ''' Integer by CInt.
    ''' </summary>
    Public Function RoundIt(ByVal Value As Object, _
                            Optional ByVal Places As Single = 0) As Double
        ' Value is an Object, so callers pass boxed Doubles. Converting to Decimal means the
        ' midpoint test runs on a base-10 value rather than on the binary Double.
        Dim decValue As Decimal = CDec(Value)

        ' AwayFromZero also applies to negatives, so -2.5 becomes -3. CInt rounds half to even, so
        ' Places 2.5 becomes 2. Decimal rounding accepts only 0 to 28 places, so a negative Places
        ' throws ArgumentOutOfRangeException.
        Return CDbl(Math.Round(decValue, CInt(Places), MidpointRounding.AwayFromZero))
    End Function

    ''' <summary>
    ''' Unlike the other converters, the result is not rounded. VB's / is floating-point division,
    ''' so 5 / 9 is not 0. For example, 212 °F gives (212 - 32) * 5 / 9 = 100 °C.
    ''' </summary>
    Public Function TemperatureConvert(ByVal dblTemp As Double, _
                                 ByVal UOMIn As Integer, _
                                 ByVal UOMOut As Integer) As Double

        ' dblRet stays 0 for an unknown ID. That is a real temperature, so the caller cannot tell
        ' it apart from a true 0.
        Dim dblRet As Double

        Select Case UOMIn
            Case UOMTemp.Fahrenheit
                Select Case UOMOut
                    Case UOMTemp.Fahrenheit
                        dblRet = dblTemp
                    Case UOMTemp.Celcius
                        ' For example, 32 °F gives 0 °C, and -40 °F gives -40 °C, where the two
                        ' scales meet.
                        dblRet = (dblTemp - 32) * (5 / 9)
                End Select
            Case UOMTemp.Celcius
                Select Case UOMOut
                    Case UOMTemp.Fahrenheit
                        ' For example, 100 °C gives 100 * 1.8 + 32 = 212 °F, the reverse of the
                        ' Fahrenheit-to-Celsius example in the summary.
                        dblRet = (dblTemp * (9 / 5) + 32)
                    Case UOMTemp.Celcius
                        dblRet = dblTemp
                End Select
        End Select

        Return (dblRet)
    End Function

    ''' <summary>
    ''' Temp must be absolute and Pres absolute psi, to match the 519.67, 518.67 and 491.67
    ''' reference temperatures and the 14.7 and 14.696 reference pressures used below. Zero Temp,
    ''' Pres or Mol gives Infinity rather than an exception.
    ''' </summary>
    Public Function VolumeConvert(ByVal Volume As Double, ByVal UOMIn As Integer, ByVal UOMOut As Integer, _
                                  ByVal Mol As Double, ByVal Temp As Double, ByVal Pres As Double)
        Dim clsSizingGases As New SelbeBex.GardeLia.clstblSizingGases
        Dim clsSizing As New SelbeBex.GardeLia.clstblSizings

        ' Division in these Double formulas does not throw. A zero Temp, Pres or Mol yields
        ' Infinity, and a zero Volume times Infinity yields NaN. Neither reaches the Catch.
        Try

            ' Input unit first, output unit second. An ID outside 1 to 9 matches nothing, and with
            ' no declared return type the function then returns Nothing.
            Select Case UOMIn
                Case UOMVolume.ACFM
                    Select Case UOMOut
                        Case UOMVolume.ACFM
                            Return Volume
                        Case UOMVolume.MSCFD
                            ' For example, 100 ACFM at 14.7 psi and 519.67 gives 100 SCFM, and 100
                            ' * 1.44 = 144 MSCFD.
                            Return (Volume * ((Pres / 14.7)) * ((519.67 / Temp)) * 1.44)
                        Case UOMVolume.SCFM
                            ' Actual flow is scaled by Pres / 14.7 and 519.67 / Temp. 100 ACFM at
                            ' 29.4 psi and 519.67 gives 200 SCFM.
                            Return (Volume * ((Pres / 14.7)) * ((519.67 / Temp)))
                        Case UOMVolume.m3Hr
                            ' No pressure or temperature term is used here. GetFlowDetail labels
                            ' both units with inlet conditions, so 100 ACFM gives 169.9 m3/hr.
                            Return (Volume * 1.699)
                        Case UOMVolume.KgHr
                            ' The flow is taken to SCFM first and then times Mol / 13.93. 100 SCFM
                            ' with Mol 27.86 gives 200 kg/hr. The LbHr case divides by 6.32
                            ' instead.
                            Return (Volume * (Pres / 14.7) * (519.67 / Temp) * (Mol / 13.93))
                        Case UOMVolume.LbHr
                            Return (Volume * (Pres / 14.7) * (519.67 / Temp) * (Mol / 6.32))
                        Case UOMVolume.Nm3Hr
                            ' The Nm3Hr and Sm3Hr cases use 14.696 and their own temperatures in
                            ' place of the 14.7 and 519.67 used for SCFM.
                            Return (Volume * ((Pres / 14.696)) * ((491.67 / Temp)) * 1.699)
                        Case UOMVolume.Sm3Hr
                            Return (Volume * ((Pres / 14.696)) * ((518.67 / Temp)) * 1.699)
                        Case UOMVolume.e3m3D
                            ' Sm3/hr times 24 / 1000 gives thousands per day, so 1000 Sm3/hr
                            ' becomes 24 e3m3/d.
                            Return (Volume * ((Pres / 14.696)) * ((518.67 / Temp)) * 1.699 * 24 / 1000)
                    End Select
                Case UOMVolume.MSCFD
                    Select Case UOMOut
                        Case UOMVolume.ACFM
                            ' The value is divided by 1.44 back to SCFM, and then the ACFM-to-SCFM
                            ' ratios are inverted: 14.7 / Pres and Temp / 519.67.
                            Return Volume / 1.44 * (14.7 / Pres) * (Temp / 519.67)
                        Case UOMVolume.MSCFD
                            Return Volume
                        Case UOMVolume.SCFM
                            ' Both units are standard volumes, so only the 1.44 factor applies.
                            ' 144 MSCFD gives 100 SCFM.
                            Return Volume / 1.44
                        Case UOMVolume.m3Hr
                            Return Volume / 1.44 * (14.7 / Pres) * (Temp / 519.67) * 1.699
                        Case UOMVolume.KgHr
                            ' Mass from a standard flow needs no Temp or Pres. 144 MSCFD with Mol
                            ' 27.86 gives 100 * 2 = 200 kg/hr.
                            Return Volume / 1.44 * (Mol / 13.93)
                        Case UOMVolume.LbHr
                            Return Volume / 1.44 * (Mol / 6.32)
                        Case UOMVolume.Nm3Hr
                            ' 0.9461196528566207 is 491.67 / 519.67, and 0.9980757018877364 below
                            ' is 518.67 / 519.67. They re-reference a 519.67-based flow to the Nm3
                            ' and Sm3 temperatures.
                            Return Volume / 1.44 * 0.9461196528566207 * 1.699
                        Case UOMVolume.Sm3Hr
                            Return Volume / 1.44 * 0.9980757018877364 * 1.699
                        Case UOMVolume.e3m3D
                            Return Volume / 1.44 * 0.9980757018877364 * 1.699 * 24 / 1000
                    End Select
                Case UOMVolume.SCFM
                    Select Case UOMOut
                        Case UOMVolume.ACFM
                            ' This is the inverse of the ACFM-to-SCFM case. 200 SCFM at 29.4 psi
                            ' and 519.67 gives 100 ACFM.
                            Return Volume * (14.7 / Pres) * (Temp / 519.67)
                        Case UOMVolume.MSCFD
                            Return Volume * 1.44
                        Case UOMVolume.SCFM
                            Return Volume
                        Case UOMVolume.m3Hr
                            Return Volume * (14.7 / Pres) * (Temp / 519.67) * 1.69894
                        Case UOMVolume.KgHr
                            ' This matches the SCFM-to-KgHr step inside the ACFM branch, without
                            ' the actual-to-standard ratios.
                            Return Volume * (Mol / 13.93)
                        Case UOMVolume.LbHr
                            Return Volume * (Mol / 6.32)
                        Case UOMVolume.Nm3Hr
                            Return Volume * 0.9461196528566207 * 1.699
                        Case UOMVolume.Sm3Hr
                            Return Volume * 0.9980757018877364 * 1.699
                        Case UOMVolume.e3m3D
                            Return Volume * 0.9980757018877364 * 1.699 * 24 / 1000
                    End Select
                Case UOMVolume.m3Hr
                    Select Case UOMOut
                        Case UOMVolume.ACFM
                            ' This is the inverse of the ACFM-to-m3Hr factor, with no conditions.
                            ' 169.9 m3/hr gives 100 ACFM.
                            Return Volume / 1.699
                        Case UOMVolume.MSCFD
                            Return Volume / 1.699 * (Pres / 14.7) * (519.67 / Temp) * 1.44
                        Case UOMVolume.SCFM
                            Return Volume / 1.699 * (Pres / 14.7) * (519.67 / Temp)
                        Case UOMVolume.m3Hr
                            Return Volume
                        Case UOMVolume.KgHr
                            Return Volume / 1.699 * (Pres / 14.7) * (519.67 / Temp) * (Mol / 13.93)
                        Case UOMVolume.LbHr
                            Return Volume / 1.699 * (Pres / 14.7) * (519.67 / Temp) * (Mol / 6.32)
                        Case UOMVolume.Nm3Hr
                            ' Both units are metric, so no volume factor applies, only the
                            ' pressure and temperature ratios. 100 m3/hr at 14.7 psi and Temp
                            ' 491.67 gives 100 Nm3/hr.
                            Return Volume * (Pres / 14.7) * (491.67 / Temp)
                        Case UOMVolume.Sm3Hr
                            Return Volume * (Pres / 14.7) * (518.67 / Temp)
                        Case UOMVolume.e3m3D
                            ' 0.001 * 24 is the same scale as the 24 / 1000 used in the other
                            ' e3m3D cases.
                            Return Volume * (Pres / 14.7) * (518.67 / Temp) * (0.001 * 24)
                    End Select
                Case UOMVolume.KgHr
                    Select Case UOMOut
                        Case UOMVolume.ACFM
                            ' The mass flow becomes SCFM through 13.93 / Mol, and then actual flow
                            ' through 14.7 / Pres and Temp / 519.67.
                            Return Volume * (13.93 / Mol) * (14.7 / Pres) * (Temp / 519.67)
                        Case UOMVolume.MSCFD
                            Return Volume * ((13.93 / Mol * 1.44))
                        Case UOMVolume.SCFM
                            Return Volume * ((13.93 / Mol))
                        Case UOMVolume.m3Hr
                            Return Volume * (13.93 / Mol) * (14.7 / Pres) * (Temp / 519.67) * 1.699
                        Case UOMVolume.KgHr
                            Return Volume
                        Case UOMVolume.LbHr
                            ' Dividing by 0.4536 turns kg into lb. 45.36 kg/hr gives 100 lb/hr,
                            ' and the LbHr branch multiplies back.
                            Return Volume / 0.4536
                        Case UOMVolume.Nm3Hr
                            ' With Mol 22.42, 1 kg/hr gives 1 Nm3/hr. Sm3Hr and e3m3D use 23.65
                            ' instead.
                            Return Volume * (22.42 / Mol)
                        Case UOMVolume.Sm3Hr
                            Return Volume * (23.65 / Mol)
                        Case UOMVolume.e3m3D
                            Return Volume * (23.65 / Mol) * 24 / 1000
                    End Select
                Case UOMVolume.LbHr
                    Select Case UOMOut
                        Case UOMVolume.ACFM
                            ' This is the same route as the KgHr branch, with 6.32 in place of
                            ' 13.93.
                            Return Volume * (6.32 / Mol) * (14.7 / Pres) * (Temp / 519.67)
                        Case UOMVolume.MSCFD
                            Return Volume * ((6.32 / Mol)) * 1.44
                        Case UOMVolume.SCFM
                            Return Volume * ((6.32 / Mol))
                        Case UOMVolume.m3Hr
                            Return Volume * (6.32 / Mol) * (14.7 / Pres) * (Temp / 519.67) * 1.699
                        Case UOMVolume.KgHr
                            Return Volume * 0.4536
                        Case UOMVolume.LbHr
                            Return Volume
                        Case UOMVolume.Nm3Hr
                            ' The per-lb factors are 10.17 for Nm3Hr and 10.72 for Sm3Hr. For
                            ' example, 100 lb/hr with Mol 10.17 gives 100 Nm3/hr.
                            Return Volume * (10.17 / Mol)
                        Case UOMVolume.Sm3Hr
                            Return Volume * (10.72 / Mol)
                        Case UOMVolume.e3m3D
                            Return Volume * (10.72 / Mol) * 24 / 1000
                    End Select
                Case UOMVolume.Nm3Hr
                    Select Case UOMOut
                        Case UOMVolume.ACFM
                            ' At 14.7 psi and Temp 491.67, 100 Nm3/hr gives 58.87 ACFM. Other
                            ' conditions scale this by 14.7 / Pres and Temp / 491.67.
                            Return Volume * 0.5887 * (14.7 / Pres) * (Temp / 491.67)
                        Case UOMVolume.MSCFD
                            ' 1.056948766449041 is 519.67 / 491.67, and 35.31467 turns cubic
                            ' meters into cubic feet. Times 24 / 1000 gives thousands per day.
                            ' Divided by 60 gives per minute.
                            Return Volume * 1.056948766449041 * 35.31467 * 24 / 1000
                        Case UOMVolume.SCFM
                            ' For example, 100 Nm3/hr * 1.056948766449041 * 35.31467 / 60 gives
                            ' about 62.21 SCFM.
                            Return Volume * 1.056948766449041 * 35.31467 / 60
                        Case UOMVolume.m3Hr
                            ' This is the inverse of the m3Hr-to-Nm3Hr case, with no volume
                            ' factor.
                            Return Volume * (14.7 / Pres) * (Temp / 491.67)
                        Case UOMVolume.KgHr
                            Return Volume * (Mol / 22.42)
                        Case UOMVolume.LbHr
                            Return Volume * (Mol / 10.17)
                        Case UOMVolume.Nm3Hr
                            Return Volume
                        Case UOMVolume.Sm3Hr
                            ' 1.0549148819330036 is 518.67 / 491.67. The inverse,
                            ' 0.9479437792816242, is used for Sm3Hr to Nm3Hr.
                            Return Volume * 1.0549148819330036
                        Case UOMVolume.e3m3D
                            ' Sm3/hr times 24 / 1000, so 100 Nm3/hr gives about 2.532 e3m3/d.
                            Return Volume * 1.0549148819330036 * 24 / 1000
                    End Select
                Case UOMVolume.Sm3Hr
                    Select Case UOMOut
                        Case UOMVolume.ACFM
                            Return Volume * 0.5887 * (14.7 / Pres) * (Temp / 518.67)
                        Case UOMVolume.MSCFD
                            ' This uses the same cubic-meter factor and day scaling as the Nm3Hr
                            ' branch, with its own temperature multiplier.
                            Return Volume * 1.0019280081747546 * 35.31467 * 24 / 1000
                        Case UOMVolume.SCFM
                            Return Volume * 1.0019280081747546 * 35.31467 / 60
                        Case UOMVolume.m3Hr
                            Return Volume * (14.7 / Pres) * (Temp / 518.67)
                        Case UOMVolume.KgHr
                            Return Volume * (Mol / 23.65)
                        Case UOMVolume.LbHr
                            Return Volume * (Mol / 10.72)
                        Case UOMVolume.Nm3Hr
                            ' This is the inverse of the Nm3Hr-to-Sm3Hr multiplier, so a round
                            ' trip returns the starting value.
                            Return Volume * 0.9479437792816242
                        Case UOMVolume.Sm3Hr
                            Return Volume
                        Case UOMVolume.e3m3D
                            ' e3m3D is hourly volume times 24 hours, divided by 1000.
                            Return Volume * 24 / 1000
                    End Select
                Case UOMVolume.e3m3D
                    Select Case UOMOut
                        Case UOMVolume.ACFM
                            ' Multiplying by 1000 gives m3 per day, and dividing by 60 * 24 gives
                            ' per minute. The 35.31467 gives cubic feet before the pressure and
                            ' temperature ratios are applied.
                            Return Volume * 35.31467 * (14.7 / Pres) * (Temp / 518.67) * 1000 / (60 * 24)
                        Case UOMVolume.MSCFD
                            ' Both units are thousands per day, so no time scaling applies. 1
                            ' e3m3/d gives about 35.38 MSCFD.
                            Return Volume * 1.0019280081747546 * 35.31467
                        Case UOMVolume.SCFM
                            Return Volume * 1.0019280081747546 * 35.31467 * 1000 / (60 * 24)
                        Case UOMVolume.m3Hr
                            ' Multiplying by 1000 / 24 undoes the day scaling, and then standard
                            ' conditions are turned into the caller's Temp and Pres.
                            Return Volume * (14.7 / Pres) * (Temp / 518.67) * 1000 / 24
                        Case UOMVolume.KgHr
                            Return Volume * (Mol / 23.65) * 1000 / 24
                        Case UOMVolume.LbHr
                            Return Volume * (Mol / 10.72) * 1000 / 24
                        Case UOMVolume.Nm3Hr
                            Return Volume * 0.9479437792816242 * 1000 / 24
                        Case UOMVolume.Sm3Hr
                            ' For example, 2.4 e3m3/d * 1000 / 24 gives 100 Sm3/hr.
                            Return Volume * 1000 / 24
                        Case UOMVolume.e3m3D
                            Return Volume
                    End Select
            End Select
        Catch ex As Exception
            ' After the message the function returns Nothing rather than rethrowing, so the caller
            ' gets no exception.
            MessageBox.Show("VolumeConvert-" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The IDs equal the UOMTemp values. AcceptChanges leaves every row Unchanged, so the table
    ''' starts with no pending edits.
    ''' </summary>
    Public Function GetTempuratureUOMDT() As DataTable
        Dim dt As DataTable
        Dim dr As DataRow

        ' A new table is built on each call, so changes a caller makes to its copy do not reach
        ' any other caller.
        dt = New DataTable

        ' Every table builder in this module uses these same two columns, an Integer ID and a
        ' String UOM.
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("UOM", GetType(String))

        dr = dt.NewRow
        dr("ID") = 1
        dr("UOM") = "F°"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 2
        dr("UOM") = "C°"
        dt.Rows.Add(dr)

        dt.AcceptChanges()

        Return dt
    End Function

    ''' <summary>
    ''' The IDs 1 and 2 name a medium, not a unit, and no converter in this module switches on them.
    ''' </summary>
    Public Function GetCoolingMediaUOMDT() As DataTable
        Dim dt As DataTable
        Dim dr As DataRow

        dt = New DataTable

        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("UOM", GetType(String))

        dr = dt.NewRow
        dr("ID") = 1
        dr("UOM") = "Water"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 2
        dr("UOM") = "60/40 Glycol/Water"
        dt.Rows.Add(dr)

        dt.AcceptChanges()

        Return dt
    End Function

    ''' <summary>
    ''' The IDs equal the UOMOilConsumption values used by DropsPerMinuteConvert.
    ''' </summary>
    Public Function GetOilFlowUOMDT() As DataTable
        ' DropsPerMinuteConvert treats any ID other than 1 as Metric, so only row 1 takes the
        ' Standard formula.
        Dim dt As DataTable
        Dim dr As DataRow

        dt = New DataTable

        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("UOM", GetType(String))

        dr = dt.NewRow
        dr("ID") = 1
        dr("UOM") = "Standard"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 2
        dr("UOM") = "Metric"
        dt.Rows.Add(dr)

        dt.AcceptChanges()

        Return dt
    End Function

    ''' <summary>
    ''' The IDs must equal the UOMPressure values, because PressureConvert uses them as table
    ''' indexes.
    ''' </summary>
    Public Function GetPressureUOMDT() As DataTable
        Dim dt As DataTable
        Dim dr As DataRow

        dt = New DataTable

        ' The rows are added in UOMPressure order, and the row IDs are the direct indexes into
        ' Pres_Factor_Table.
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("UOM", GetType(String))

        dr = dt.NewRow
        dr("ID") = 1
        dr("UOM") = "PSI"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 2
        dr("UOM") = "kg/cm2"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 3
        dr("UOM") = "mm WC"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 4
        dr("UOM") = "mm Hg"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 5
        dr("UOM") = "in WC"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 6
        dr("UOM") = "in Hg"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 7
        dr("UOM") = "bar"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 8
        dr("UOM") = "kPa"
        ' 8 is the highest ID and matches the upper bound of Pres_Factor_Table. A larger ID here
        ' would make PressureConvert throw.
        dt.Rows.Add(dr)

        dt.AcceptChanges()

        Return dt
    End Function

    ''' <summary>
    ''' The IDs equal the UOMLength values used by LengthConvert.
    ''' </summary>
    Public Function GetElevationUOMDT() As DataTable
        Dim dt As DataTable
        Dim dr As DataRow

        ' LengthConvert returns 0 for an ID that is neither 1 nor 2, so these two rows are the
        ' only valid choices.
        dt = New DataTable

        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("UOM", GetType(String))

        dr = dt.NewRow
        dr("ID") = 1
        dr("UOM") = "Feet"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 2
        dr("UOM") = "Meters"
        dt.Rows.Add(dr)

        dt.AcceptChanges()

        Return dt
    End Function

    ''' <summary>
    ''' The IDs must equal the UOMVolume values that VolumeConvert and GetFlowDetail switch on.
    ''' </summary>
    Public Function GetVolumeUOMDT() As DataTable
        Dim dt As DataTable
        Dim dr As DataRow

        ' Each row's ID selects a branch in VolumeConvert, so the order and numbering must stay as
        ' in UOMVolume.
        dt = New DataTable

        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("UOM", GetType(String))

        dr = dt.NewRow
        dr("ID") = 1
        dr("UOM") = "ACFM"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 2
        dr("UOM") = "MSCFD"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 3
        dr("UOM") = "SCFM"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 4
        dr("UOM") = "m3/hr"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 5
        dr("UOM") = "kg/hr"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 6
        dr("UOM") = "lb/hr"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 7
        dr("UOM") = "Nm3/hr"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 8
        dr("UOM") = "Sm3/hr"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 9
        dr("UOM") = "e3m3/d"
        dt.Rows.Add(dr)

        dt.AcceptChanges()

        Return dt
    End Function

    ''' <summary>
    ''' Gives the reference conditions for each volume unit. Mass flows and unknown IDs get an empty
    ''' string.
    ''' </summary>
    Public Function GetFlowDetail(ByVal argFlowUOM As Integer) As String
        ' The strings are labels only, and VolumeConvert does not read them. Actual-volume units
        ' show inlet conditions because VolumeConvert scales them by the caller's Temp and Pres.
        Select Case argFlowUOM
            Case UOMVolume.ACFM
                Return "Inlet Temp, Inlet Pressure"
            Case UOMVolume.MSCFD
                Return "60°F, 14.696 psi"
            Case UOMVolume.SCFM
                Return "60°F, 14.696 psi"
            Case UOMVolume.m3Hr
                Return "Inlet Temp, Inlet Pressure"
            Case UOMVolume.KgHr
                Return ""
            Case UOMVolume.LbHr
                Return ""
            Case UOMVolume.Nm3Hr
                Return "0°C, 101.325 kPa"
            Case UOMVolume.Sm3Hr
                Return "15°C, 101.325 kPa"
            Case UOMVolume.e3m3D
                Return "15°C, 101.325 kPa"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' The IDs 1 to 4 name a side, not a unit, and no method in this module reads them. The rows
    ''' come in the order Dischg, Top, Inlet, Bottom.
    ''' </summary>
    Public Function GetDriveSideDT() As DataTable
        Dim dt As DataTable
        Dim dr As DataRow

        dt = New DataTable

        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("UOM", GetType(String))

        dr = dt.NewRow
        dr("ID") = 1
        dr("UOM") = "Dischg"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 2
        dr("UOM") = "Top"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 3
        dr("UOM") = "Inlet"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 4
        dr("UOM") = "Bottom"
        dt.Rows.Add(dr)

        dt.AcceptChanges()

        Return dt
    End Function

    ''' <summary>
    ''' The IDs equal the UOMPower values used by PowerConvert.
    ''' </summary>
    Public Function GetHPUOMDT() As DataTable
        Dim dt As DataTable
        Dim dr As DataRow

        ' PowerConvert returns 0 for an ID outside these two rows.
        dt = New DataTable

        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("UOM", GetType(String))

        dr = dt.NewRow
        dr("ID") = 1
        dr("UOM") = "HP"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 2
        dr("UOM") = "kW"
        dt.Rows.Add(dr)

        dt.AcceptChanges()

        Return dt
    End Function

    ''' <summary>
    ''' The UOM texts must match GetTorqueUOM and GetTorqueUOMID, because GetTorqueUOMID compares
    ''' the string "lbf-ft" exactly to find ID 1.
    ''' </summary>
    Public Function GetTorqueUOMDT() As DataTable
        Dim dt As DataTable
        Dim dr As DataRow

        dt = New DataTable

        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("UOM", GetType(String))

        dr = dt.NewRow
        dr("ID") = 1
        dr("UOM") = "lbf-ft"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 2
        dr("UOM") = "Nm"
        dt.Rows.Add(dr)

        dt.AcceptChanges()

        Return dt
    End Function

    ''' <summary>
    ''' Every ID other than 1 maps to "Nm".
    ''' </summary>
    Public Function GetTorqueUOM(ByVal argUOMID As Integer) As String
        ' Any ID other than 1, such as 0 or 3, returns "Nm", so an invalid ID cannot be told apart
        ' from ID 2.
        If argUOMID = 1 Then
            Return "lbf-ft"
        Else
            Return "Nm"
        End If
    End Function

    ''' <summary>
    ''' Only the exact text "lbf-ft" gives 1. Anything else, including an empty string, gives 2.
    ''' </summary>
    Public Function GetTorqueUOMID(ByVal argUOM As String) As Integer
        ' A round trip through GetTorqueUOM returns the starting text only for "lbf-ft" and "Nm".
        ' Any other text comes back as "Nm".
        If argUOM = "lbf-ft" Then
            Return 1
        Else
            Return 2
        End If
    End Function

    ''' <summary>
    ''' The IDs equal the UOMEnergy values used by EnergyConvert.
    ''' </summary>
    Public Function GetJacketHeatUOMDT() As DataTable
        Dim dt As DataTable
        Dim dr As DataRow

        ' EnergyConvert returns 0 for an ID that none of these three rows holds.
        dt = New DataTable

        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("UOM", GetType(String))

        dr = dt.NewRow
        dr("ID") = 1
        dr("UOM") = "btu/min"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 2
        dr("UOM") = "kcal/hr"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 3
        dr("UOM") = "kJ/hr"
        dt.Rows.Add(dr)

        dt.AcceptChanges()

        Return dt
    End Function

    ''' <summary>
    ''' The IDs equal the UOMFlow values used by FlowConvert.
    ''' </summary>
    Public Function GetCoolingWaterFlowUOMDT() As DataTable
        Dim dt As DataTable
        Dim dr As DataRow

        ' FlowConvert rounds to one decimal, so values chosen with these IDs come back with at
        ' most one decimal place.
        dt = New DataTable

        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("UOM", GetType(String))

        dr = dt.NewRow
        dr("ID") = 1
        dr("UOM") = "gpm"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("ID") = 2
        dr("UOM") = "lpm"
        dt.Rows.Add(dr)

        dt.AcceptChanges()

        Return dt
    End Function

    ''' <summary>
    ''' Zero feeds returns 0 before dividing, because Decimal division by zero would throw. For
    ''' example, 6 drops per minute with 1 feed gives 6 / 60 * 14000 = 1400 in Standard units and 6
    ''' * 0.4731765 / 60 * 29582 ≈ 1399.8 in Metric units.
    ''' </summary>
    Public Function DropsPerMinuteConvert(ByVal argDropsPerMinute As Decimal, ByVal argUOM As Integer, ByVal argFeeds As Decimal) As Decimal
        If argFeeds = 0 Then
            Return 0
        End If

        If argUOM = UOMOilConsumption.Standard Then
            ' The Decimal division comes first, and then the arithmetic goes on in Double. The
            ' outer CDec throws OverflowException if the result exceeds the Decimal range. A
            ' negative feed count gives a negative result.
            Return CDec(CDbl(argDropsPerMinute / 60) * 14000 / CDbl(argFeeds))
        Else
            ' Any argUOM other than 1 lands here. Per drop this path multiplies by 0.4731765 *
            ' 29582 ≈ 13997.5 instead of 14000, which is why the two example results differ.
            Return CDec((CDbl(argDropsPerMinute) * 0.4731765 / 60) * 29582 / CDbl(argFeeds))
        End If
    End Function

    ''' <summary>
    ''' FindString does a case-insensitive prefix match and returns -1 when nothing matches, which
    ''' clears the selection. Empty text returns False and leaves the selection untouched.
    ''' </summary>
    Public Function ComboTextSelect(ByRef argCombo As ComboBox) As Boolean
        If argCombo.Text.Length = 0 Then
            Return False
        End If

        ' FindString returns the first matching item. Setting SelectedIndex raises
        ' SelectedIndexChanged when the index changes and sets Text to the matched item's full
        ' text, so a typed "ps" can become "PSI".
        argCombo.SelectedIndex = argCombo.FindString(argCombo.Text)

        ' After -1 is assigned, SelectedIndex reads back -1, so a failed match returns False with
        ' the selection cleared.
        If argCombo.SelectedIndex > -1 Then
            Return True
        Else
            Return False
        End If
    End Function
End Module
