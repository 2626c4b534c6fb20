' Sizes rotary compressors and vacuum pumps for one sizing record, and for two-stage records
' matches the two stages to each other. Inputs come from the sizing rows into the public globals.
' StandardUnits converts them in place to °F/°R and psia and checks them. CalculateSizing then
' picks a model through the shared cursor rcdModel, runs Compressor_Calcs or Vacuum_Calcs and then
' Blade_Stress_Calc and Shaft_Stress_Calc, posting warnings as rows. For two stages, msSizeStage
' copies one stage's private fields into the globals, sizes it and copies the results back, while
' Select2Stage moves the interstage pressure until speeds and flows agree. Every method reads and
' writes the same globals and cursor, so calls must run one at a time in that order before
' msScatterValues writes the results back to the rows.
Option Strict Off
Imports Microsoft.VisualBasic
Imports System.Math
Imports SelbeBex.GardeLia

Module SizingCalcs
    ''' <summary>
    ''' Six-decimal value of pi used for the degree-to-radian conversions in Blade_Stress_Calc and
    ''' Shaft_Stress_Calc; CalculateOperationTorque uses Math.PI instead.
    ''' </summary>
    Public Const Pi As Double = 3.141593
    ''' <summary>
    ''' gsCompressorType and the model ModelType values are compared against BOOSTER and
    ''' SINGLE_STAGE. StandardUnits starts an unlocked search as SINGLE_STAGE, and CalculateSizing
    ''' switches to BOOSTER when a discharge pressure, stress or bearing-life limit is exceeded.
    ''' </summary>
    Public Const BOOSTER As String = "Booster"
    Public Const SINGLE_STAGE As String = "Single Stage"
    Public Const TWO_STAGE As String = "2STAGE"
    Public Const TWO_STAGE_PERF As String = "2STAGEPERF"
    'Max Iterations variable added as constant and set to 10
    Public Const MAX_ITERATIONS As Integer = 10

    Public Const MAX_PRESSURE_RATIO_DIFFERENCE As Double = 99.5
    ''' <summary>
    ''' Models looked up by name. CalculateSizing falls back to them when no model's range covers
    ''' the volume. LARGEST_SECOND_STAGE also raises the shaft stress limit from 8200 to 10520, and
    ''' Select2Stage stops trying further stage 1 models once it reaches LARGEST_FIRST_STAGE.
    ''' </summary>
    Public Const LARGEST_SECOND_STAGE As String = "219M"
    Public Const LARGEST_FIRST_STAGE As String = "19LE"
    Public Const Warning_Is_Fatal As Integer = -1
    Public Const Warning_Is_Not_Fatal As Integer = 0
    Public Const BLACK As Integer = 0
    Public Const DK_BLUE As Integer = 10485760
    Public Const LT_BLUE As Integer = 16711680
    Public Const DK_GRAY As Integer = 8421504
    Public Const LT_GRAY As Integer = 12632256
    Public Const RED As Integer = 255
    Public Const WHITE As Integer = 16777215
    Public Const YELLOW As Integer = 65535

    Public Yes As Integer
    'Need to set global variables to sizing values
    Public giStopCascade As Integer
    ''' <summary>
    ''' Set to -1 whenever CalculateSizing posts a fatal-flagged warning; at the end of each pass a
    ''' nonzero value adds the summary warning 1024 and resets it to 0.
    ''' </summary>
    Public giWarningSent As Integer
    ''' <summary>
    ''' Stage number stamped on each warning row by Post_Warning; msSizeStage sets it to 1 or 2
    ''' before each stage is sized.
    ''' </summary>
    Public giCurrentStage As Integer
    ''' <summary>
    ''' Read by CalculateSizing only when gAdminH2Warning is "On", where it posts warning 1022.
    ''' </summary>
    Public gbolHydrogenWarning As Boolean = False
    ''' <summary>
    ''' Model family for the search in CalculateSizing, compared with SINGLE_STAGE and BOOSTER.
    ''' StandardUnits resets it to SINGLE_STAGE whenever no model is locked, so any other starting
    ''' value must be set after that call, as msSizeStage does for a booster second stage.
    ''' </summary>
    Public gsCompressorType As String
    ''' <summary>
    ''' When 1 and a model is locked, CalculateSizing moves to the next model in select sequence,
    ''' unless that one is a booster, and clears the flag to 0; Select2Stage sets it through
    ''' miModelSelect1 to step stage 1 to the next model.
    ''' </summary>
    Public giModelSelect As Integer
    ''' <summary>
    ''' 0 lets CalculateSizing search for a model; any other value keeps gsModel. The fallback paths
    ''' set 1, the largest-second-stage fallback and Select2Stage set 2, and msScatterValues writes
    ''' the model back to the row only for 0 or 2.
    ''' </summary>
    Public giModelLocked As Integer
    ''' <summary>
    ''' Nonzero keeps gdblSpeed and derives the percent of capacity from it; 0 lets CalculateSizing
    ''' derive the speed from the required volume instead.
    ''' </summary>
    Public giSpeedLocked As Integer
    ''' <summary>
    ''' Nonzero keeps the user's gnPortAngle: Compressor_Calcs then requires it to be one of the
    ''' model's PO1 to PO3 angles, and vacuum sizing requires the model's VacuumPortAngle.
    ''' </summary>
    Public giPortAngleLocked As Integer
    ''' <summary>
    ''' In Shaft_Stress_Calc, 1 means direct drive with no belt load; any other value is treated as
    ''' belt drive using the sheave fields below. For stages 1 and 2 it is replaced from the stage
    ''' fields.
    ''' </summary>
    Public giDriveType As Integer
    ''' <summary>
    ''' Codes 1 to 4 for the side of the belt pull, turned into a sheave angle of 0, 90, 180 or 270
    ''' degrees in Shaft_Stress_Calc; the model's Sign decides whether codes 1 and 3 map to 0 and
    ''' 180 or the reverse.
    ''' </summary>
    Public giBeltDriveSide As Integer
    ''' <summary>
    ''' Unit codes for the matching values. Code 1 is the unit the calculations work in (°F for
    ''' temperature and psia for pressure, per the checks in StandardUnits), and StandardUnits
    ''' converts to it.
    ''' </summary>
    Public giCoolingWaterTempUOM As Integer
    Public giInletTempUOM As Integer
    Public giAtmPressureUOM As Integer
    Public giInletPressureUom As Integer
    ''' <summary>
    ''' Pressure type codes passed to PresTypeConvert together with the atmospheric pressure;
    ''' StandardUnits converts to type 1, the absolute form its messages call PSIA.
    ''' </summary>
    Public giInletPressureType As Integer
    Public giDischargePressureUOM As Integer
    Public giDischargePressureType As Integer
    Public giVolumeUOM As Integer
    ''' <summary>
    ''' A value of -1 makes CalculateSizing return at once; it is checked again between candidate
    ''' models in the search loop, so a search stops partway.
    ''' </summary>
    Public gbolstop As Integer
    Public gsModel As String
    ''' <summary>
    ''' Set by CalculateSizing to "Compressor", "Vacuum Pump" or "Vacuum Compressor"; the
    ''' single-stage pressure-ratio limit is 5.1 for "Compressor" and 11.1 otherwise.
    ''' </summary>
    Public gsModelUsage As String
    ''' <summary>
    ''' Integer percent; CheckForWaterVapor computes it and StandardUnits refuses a sizing when it
    ''' exceeds 100.
    ''' </summary>
    Public giSaturationPct As Integer
    ''' <summary>
    ''' Key of the sizing row, copied by Post_Warning into every warning row; msGatherValues fills
    ''' these fields.
    ''' </summary>
    Public gsYear As String
    Public gsSalesOffice As String
    Public gsID As String
    Public gsAlternate As String
    Public gsStage As String

    ''' <summary>
    ''' Sizing row in use. msModule1toGlobal and msModule2toGlobal switch it to the stage's own row,
    ''' so Clear_Warnings, Post_Warning and Shaft_Stress_Calc act on whichever stage is being sized.
    ''' </summary>
    Public giSizingID As Integer
    ''' <summary>
    ''' Calculated outputs of one sizing pass; ClearOutputs zeroes them after a failed pass, and
    ''' msGlobaltoModule1 and msGlobaltoModule2 copy them into the per-stage fields.
    ''' </summary>
    Public gdblAdjustment As Double
    Public gdblAirAcfm As Double
    Public gdblAirBhp As Double
    Public gdblEAP As Double
    Public gdblPabhp As Double
    Public gdblPAC As Double
    Public gdblPv As Double
    ''' <summary>
    ''' gdblPvfs is the required volume as a percent of the model's PAC-corrected air capacity,
    ''' clamped to the model's Prv1 to Prv2 band and tied to speed by linear interpolation in
    ''' CalculateSizing.
    ''' </summary>
    Public gdblPvfs As Double
    Public gdblBladeStress As Double
    Public gdblBladeTangForce As Double
    Public gdblRotorStress As Double
    Public gdblShaftStress As Double
    Public gdblBearingLife As Double
    Public gdblBearingLife2 As Double

    Public gdblActualVolume As Double
    Public gdblAtmPressure As Double
    Public gdblBHP As Double
    Public gdblCoolingWaterTemp As Double
    Public gdblCoolingWaterTempOut As Double
    Public giCoolingWaterTempOutUOM As Integer
    Public gdblCoolantTempAvg As Double
    Public giCoolingMediaUOM As Integer
    Public gdblDischargePressure As Decimal
    Public gdblDischargeTemp As Double
    Public gdblEAV As Double
    Public gdblGPM As Double
    Public gdblInletPressure As Double
    Public gdblInletTemp As Double
    Public gdblJacketHeat As Double
    ''' <summary>
    ''' Used as the exponent k in the (k - 1) / k terms of the horsepower and discharge temperature
    ''' formulas; values from 1.36 to 1.4 force the PABHP percentage to 100.
    ''' </summary>
    Public gdblKValue As Double
    Public gdblMW As Double
    Public gdblPressureRatio As Double
    Public gdblPvbhp As Double
    Public gdblSpecificGravity As Double
    Public gdblSpeed As Double
    Public gdblVolume As Double
    ''' <summary>
    ''' Belt drive geometry for Shaft_Stress_Calc. gnPortAngle, in degrees, also sets the blade
    ''' pressure terms in Blade_Stress_Calc; Compressor_Calcs chooses it when it is not locked, and
    ''' Vacuum_Calcs always replaces it.
    ''' </summary>
    Public gnHubWidth As Single
    Public gnSheaveDia As Single
    Public gnSheave2EndDist As Single
    Public gnPortAngle As Single

    ''' <summary>
    ''' Water vapour values in psia (gdblMaxPctWV is a percent). CalcMaxPctSaturation refreshes
    ''' gdblPsat, gdblPs and gdblMaxPctWV, and the two methods after it read them straight away.
    ''' </summary>
    Public gdblPsat As Double = 0.0
    Public gdblPs As Double = 0.0
    Public gdblwPv As Double = 0.0
    Public gdblMaxPctWV As Double = 0.0
    ''' <summary>
    ''' Speed range of the chosen model in rpm, set by CalculateSizing; Select2Stage passes stage
    ''' 1's range as the bounds for the first stage 2 search.
    ''' </summary>
    Public gdblMinSpeed As Double
    Public gdblMaxSpeed As Double

    Public intOldInletTempUOM As Integer
    Public intOldCoolingWaterTempUOM As Integer
    Public intOldCoolingWaterTempOutUOM As Integer
    Public intOldElevationUOM As Integer
    Public intOldAtmPresUOM As Integer
    Public intOldInletPresUOM As Integer
    Public intOldDischgPresUOM As Integer
    Public intOldVolumeUOM As Integer
    Public intOldActVolumeUOM As Integer
    Public intOldRequiredHPUOM As Integer
    Public intOldDischargeTempUOM As Integer
    Public intOldJacketHeatUOM As Integer
    Public intOldCoolingWaterFlowUOM As Integer
    Public intOldICTempUOM As Integer
    Public intOldICPressUOM As Integer
    Public intOldInletPresType As Integer
    Public intOldDischgPresType As Integer
    Public intOldOperatingTorque As Integer

    Public intOldInletTempUOM1 As Integer
    Public intOldCoolingWaterTempUOM1 As Integer
    Public intOldCoolingWaterTempOutUOM1 As Integer
    Public intOldInletPresUOM1 As Integer
    Public intOldDischgPresUOM1 As Integer
    Public intOldVolumeUOM1 As Integer
    Public intOldActVolumeUOM1 As Integer
    Public intOldRequiredHPUOM1 As Integer
    Public intOldDischargeTempUOM1 As Integer
    Public intOldJacketHeatUOM1 As Integer
    Public intOldCoolingWaterFlowUOM1 As Integer
    Public intOldInletPresType1 As Integer
    Public intOldDischgPresType1 As Integer

    Public intOldInletTempUOM2 As Integer
    Public intOldCoolingWaterTempUOM2 As Integer
    Public intOldCoolingWaterTempOutUOM2 As Integer
    Public intOldInletPresUOM2 As Integer
    Public intOldDischgPresUOM2 As Integer
    Public intOldVolumeUOM2 As Integer
    Public intOldActVolumeUOM2 As Integer
    Public intOldRequiredHPUOM2 As Integer
    Public intOldDischargeTempUOM2 As Integer
    Public intOldJacketHeatUOM2 As Integer
    Public intOldCoolingWaterFlowUOM2 As Integer
    Public intOldInletPresType2 As Integer
    Public intOldDischgPresType2 As Integer

    ''' <summary>
    ''' Stage 1 inputs and locks for a two-stage sizing, filled by msGatherValues from the first
    ''' row. msModule1toGlobal loads them into the globals before each stage 1 pass, and
    ''' msGlobaltoModule1 updates them from the results; Select2Stage changes pressures, speeds and
    ''' locks here between passes.
    ''' </summary>
    Private miSizingID1 As Integer
    Private miModelLocked1 As Integer
    Private miSpeedLocked1 As Integer
    Private miPortAngleLocked1 As Integer
    Private msModel1 As String 'Model
    Private mdblSpeed1 As Double
    Private mdblMinSpeed1 As Double
    Private mdblMaxSpeed1 As Double
    Private mdblBHP1 As Double
    Private mnPortAngle1 As Single
    Private msCompressorType1 As String
    Private mdblPR1 As Double
    Private mdblJacketHeat1 As Double
    Private mdblGPM1 As Double
    Private miInletTempUOM1 As Integer
    Private miInletPressureUom1 As Integer
    Private miInletPressureType1 As Integer
    Private miDischargePressureUOM1 As Integer
    Private miDischargePressureType1 As Integer
    Private mdblDischargeTemp1 As Double
    Private mdblInletPressure1 As Double
    Private mdblInletTemp1 As Double
    Private mdblDischargePressure1 As Double
    Private mdblVolume1 As Double
    Private miVolumeUOM1 As Integer
    Private msModelUsage1 As String
    Private miModelSelect1 As Integer
    Private mdblActVolume1 As Double
    Private mdblStdVolume1 As Double
    Private miSatPct1 As Integer
    Private miSatPct2 As Integer
    Private miDriveType1 As Integer
    Private mnHubWidth1 As Single
    Private mnSheaveDia1 As Single
    Private mnSheave2EndDist1 As Single
    Private miBeltDriveSide1 As Integer

    ''' <summary>
    ''' Stage 2 counterpart of the fields above, filled from the row found by Retrieve2ndStage;
    ''' msCompressorType2 is forced to BOOSTER or SINGLE_STAGE when the stage 2 model is not locked.
    ''' </summary>
    Private miSizingID2 As Integer
    Private miModelLocked2 As Integer
    Private miSpeedLocked2 As Integer
    Private miPortAngleLocked2 As Integer
    Private msModel2 As String 'Model
    Private mdblSpeed2 As Double
    Private mdblMinSpeed2 As Double
    Private mdblMaxSpeed2 As Double
    Private mdblBHP2 As Double
    Private mnPortAngle2 As Single
    Private msCompressorType2 As String
    Private mdblPR2 As Double
    Private mdblJacketHeat2 As Double
    Private mdblGPM2 As Double
    Private miInletTempUOM2 As Integer
    Private miInletPressureUom2 As Integer
    Private miInletPressureType2 As Integer
    Private miDischargePressureUOM2 As Integer
    Private miDischargePressureType2 As Integer
    Private mdblDischargeTemp2 As Double
    Private mdblInletPressure2 As Double
    Private mdblInletTemp2 As Double
    Private mdblDischargePressure2 As Double
    Private mdblVolume2 As Double
    Private miVolumeUOM2 As Integer
    Private miModelSelect2 As Integer
    Private mdblActVolume2 As Double
    Private mdblStdVolume2 As Double
    Private miDriveType2 As Integer
    Private mnHubWidth2 As Single
    Private mnSheaveDia2 As Single
    Private mnSheave2EndDist2 As Single
    Private miBeltDriveSide2 As Integer

    Private mbLX As Boolean
    ''' <summary>
    ''' Absolute temperatures (°F + 459.67) set by msSetInitialValues: stage 1 inlet, stage 2
    ''' discharge, and the intercooler discharge used as the stage 2 inlet temperature.
    ''' </summary>
    Private mdblTemp1 As Double
    Private mdblTemp2 As Double
    Private mdblTemp3 As Double
    ''' <summary>
    ''' Pressures in psia. mdblPress1 is the stage 1 inlet, mdblPress2 the stage 1 discharge between
    ''' stages, mdblPress3 the stage 2 inlet (mdblPress2 minus mdblDP), and mdblPress4 the final
    ''' stage 2 discharge. The matching loops move mdblPress2 and mdblPress3 by the same step.
    ''' </summary>
    Private mdblPress1 As Double
    Private mdblPress2 As Double
    Private mdblPress3 As Double
    Private mdblPress4 As Double
    ''' <summary>
    ''' Stage 1 volume in volume unit 1 (mdblACFM, copied to mdblACFM1) and the stage 2 inlet volume
    ''' that msSetACFM2 derives from it.
    ''' </summary>
    Private mdblACFM As Double
    Private mdblACFM1 As Double
    Private mdblACFM2 As Double
    ''' <summary>
    ''' Index into the per-iteration history arrays below, whose upper bound is MAX_ITERATIONS;
    ''' Select2Stage starts it at 1 and adds 1 each time it moves to a new stage 1 model.
    ''' </summary>
    Private miIteration As Integer
    ''' <summary>
    ''' Pressure subtracted from the interstage pressure to give the stage 2 inlet; read from the
    ''' intercooler discharge pressure field and converted to unit 1.
    ''' </summary>
    Private mdblDP As Double
    Private BHP1 As Double
    Private BHP2 As Double
    ''' <summary>
    ''' History of each Select2Stage iteration: which stage was faster when speed matching began,
    ''' the model pair, stage 1 speed, interstage pressure, and the absolute difference of the two
    ''' pressure ratios.
    ''' </summary>
    Private maiFast(MAX_ITERATIONS) As Integer
    Private masModels(2, MAX_ITERATIONS) As String
    Private madblSpeed(MAX_ITERATIONS) As Double
    Private madblmdblPress2(MAX_ITERATIONS) As Double
    Private madblDPR(MAX_ITERATIONS) As Double
    ''' <summary>
    ''' Pressure step in psi for the speed and flow matching loops in Select2Stage. It is cut to a
    ''' tenth or to half when the compared values cross over.
    ''' </summary>
    Private mnValueC As Single 'Speed Increment Integer,changed from double
    Private miValueJ As Integer
    Private miValueK As Integer
    ''' <summary>
    ''' Stage 1 results copied from the globals by msGlobaltoModule1 and written to the stage 1 row
    ''' by msScatterValues.
    ''' </summary>
    Private mdblAdjustment1 As Double
    Private mdblAirAcfm1 As Double
    Private mdblAirBhp1 As Double
    Private mdblEAP1 As Double
    Private mdblPabhp1 As Double
    Private mdblPAC1 As Double
    Private mdblPv1 As Double
    Private mdblPvfs1 As Double
    Private mdblBladeStress1 As Double
    Private mdblBladeTangForce1 As Double
    Private mdblRotorStress1 As Double
    Private mdblShaftStress1 As Double
    Private mdblBearingLife1 As Double
    Private mdblBearingLife12 As Double

    ''' <summary>
    ''' Stage 2 results copied by msGlobaltoModule2. mdblBearingLife2 is stage 2's non-drive-end
    ''' life taken from gdblBearingLife; the global gdblBearingLife2 goes to mdblBearingLife22.
    ''' </summary>
    Private mdblAdjustment2 As Double
    Private mdblAirAcfm2 As Double
    Private mdblAirBhp2 As Double
    Private mdblEAP2 As Double
    Private mdblPabhp2 As Double
    Private mdblPAC2 As Double
    Private mdblPv2 As Double
    Private mdblPvfs2 As Double
    Private mdblBladeStress2 As Double
    Private mdblBladeTangForce2 As Double
    Private mdblRotorStress2 As Double
    Private mdblShaftStress2 As Double
    Private mdblBearingLife2 As Double
    Private mdblBearingLife22 As Double

    Private msModelUsage2 As String = ""
    ''' <summary>
    ''' Timer whose elapsed milliseconds prefix the progress lines sent to WriteLog; Select2Stage
    ''' restarts it, and CalculateSizing restarts it only for a single-stage run (piStage 0).
    ''' </summary>
    Private stw As New Stopwatch

    ''' <summary>
    ''' Shared model cursor. CalculateSizing leaves it on the chosen model, and Compressor_Calcs,
    ''' Vacuum_Calcs, Blade_Stress_Calc, Shaft_Stress_Calc and msScatterValues read that record, so
    ''' nothing may move it between those calls.
    ''' </summary>
    Private rcdModel As New clstblModels

    ''' <summary>
    ''' Finds the water saturation pressure at the inlet temperature and the absolute inlet
    ''' pressure, both in psia, and the most water vapour the gas can hold as a mol percent, Psat /
    ''' Ps × 100. At 20 °C and 14.7 psia this gives Psat ≈ 0.3392 psia and gdblMaxPctWV ≈ 2.31.
    ''' </summary>
    Public Sub CalcMaxPctSaturation(ByVal argInletTemp As Double, ByVal argInletTempUOM As Integer, ByVal argInletPressure As Double, ByVal argInletPRessureUOM As Integer, ByVal argInletPressureUOMType As Integer, ByVal argAtmPressure As Double, ByVal argAtmPressureUOM As Integer)
        'pgdblPsat  is in Psia
        'pdblTemp is in F
        Dim ldblTemp As Decimal

        ' Converted to unit 2 because the fit below takes the temperature in Celsius.
        ldblTemp = TemperatureConvert(argInletTemp, argInletTempUOM, 2)

        ' The fit returns hPa, and 68.94757 hPa make one psi. At 20 °C: (18.678 - 20/234.5) × 20 /
        ' 277.14 = 1.3418; e^1.3418 × 6.1121 = 23.38 hPa; dividing by 68.94757 gives 0.3392 psia.
        gdblPsat = 6.1121 * Exp((18.678 - ldblTemp / 234.5) * ldblTemp / (257.14 + ldblTemp)) / 68.94757

        ' Brought to unit 1 and then to pressure type 1 against the atmospheric pressure, so the
        ' ratio below compares absolute pressures.
        gdblPs = PressureConvert(argInletPressure, argInletPRessureUOM, 1)
        gdblPs = PresTypeConvert(gdblPs, 1, argInletPressureUOMType, 1, argAtmPressure, argAtmPressureUOM)
        ' Double division, so a zero absolute pressure gives Infinity rather than an exception.
        gdblMaxPctWV = (gdblPsat / gdblPs) * 100
    End Sub

    ''' <summary>
    ''' Turns a percent saturation into a water-vapour mol percent and stores it on the sizing's
    ''' "Water Vapor" gas row; the row is created with the gas table's properties when it does not
    ''' exist yet.
    ''' </summary>
    Public Sub CalcMolFromPctSat(ByVal argSizingID As Integer, ByVal argInletTemp As Double, ByVal argInletTempUOM As Integer, ByVal argInletPressure As Double, ByVal argInletPRessureUOM As Integer, ByVal argInletPressureUOMType As Integer, ByVal argAtmPressure As Double, ByVal argAtmPressureUOM As Integer, ByVal argPctSaturation As Double)
        'PctSaturation value from Gather Inputs (88%)
        Dim lclsGases As New clstblGases
        Dim lcdlsSizingGases As New clstblSizingGases

        Dim ldblMolPct As Double

        '*******************************************************************
        'Determine Percent Saturation and MOL Percentage
        '*******************************************************************
        CalcMaxPctSaturation(argInletTemp, argInletTempUOM, argInletPressure, argInletPRessureUOM, argInletPressureUOMType, argAtmPressure, argAtmPressureUOM)

        ' Partial pressure of water in psia. With Psat 0.3392 and 88 % saturation this is 0.2985
        ' psia; at Ps 14.7 the mol percent below is 0.2985 / 14.7 × 100 = 2.0303.
        gdblwPv = gdblPsat * (argPctSaturation / 100) 'Pv in psia 
        ldblMolPct = RoundIt((gdblwPv / gdblPs) * 100, 4)

        '*******************************************************************
        'Determine Mol Percentage and Add Records to sizingGases if needed
        '*******************************************************************
        If ldblMolPct > 100 Then
            ' Capped at 100 because the partial pressure exceeds the total pressure whenever Psat
            ' is above the absolute inlet pressure, for example hot gas under vacuum.
            ldblMolPct = 100
        End If

        lcdlsSizingGases.RetrieveSizingWaterVapor(argSizingID)

        ' No water row yet: a new row is created and filled from the "Water Vapor" entry of the
        ' gas table before the amount is set.
        If lcdlsSizingGases.EOF Then
            lcdlsSizingGases.Create()
            lcdlsSizingGases.SizingID = argSizingID
            lcdlsSizingGases.GasName = "Water Vapor"

            lclsGases.Retrieve("Water Vapor")           'dec 2
            lcdlsSizingGases.SpecificGravity = lclsGases.SpecificGravity
            lcdlsSizingGases.KValue = lclsGases.KValue
            lcdlsSizingGases.MolecularWeight = lclsGases.MolecularWeight
        End If

        'Resave
        lcdlsSizingGases.GasAmount = ldblMolPct
        ' Save writes either the new row or the existing one; for an existing row only GasAmount
        ' is set here.
        lcdlsSizingGases.Save()

    End Sub

    ''' <summary>
    ''' Reverse of CalcMolFromPctSat. It reads the stored water mol percent, converts it to a
    ''' partial pressure and returns it as a percent of Psat rounded to 2 places; it returns 0 when
    ''' the sizing has no water row. A stored 2.0303 % at 14.7 psia and 20 °C returns 88.00.
    ''' </summary>
    Public Function CalcPctSatFromMolPct(ByVal argSizingID As Integer, ByVal argInletTemp As Double, ByVal argInletTempUOM As Integer, ByVal argInletPressure As Double, ByVal argInletPRessureUOM As Integer, ByVal argInletPressureUOMType As Integer, ByVal argAtmPressure As Double, ByVal argAtmPressureUOM As Integer) As Decimal
        'pctSaturation = gdblwPv / gdblPsat
        'pgdblwPv start in psia
        Dim lcdlsSizingGases As New clstblSizingGases

        CalcMaxPctSaturation(argInletTemp, argInletTempUOM, argInletPressure, argInletPRessureUOM, argInletPressureUOMType, argAtmPressure, argAtmPressureUOM)

        lcdlsSizingGases.RetrieveSizingWaterVapor(argSizingID)

        If lcdlsSizingGases.EOF Then
            Return 0
        Else
            gdblwPv = lcdlsSizingGases.GasAmount / 100 * gdblPs

            ' Liquid water check. Both sides are rounded to 5 places, and the partial pressure
            ' must exceed Psat by more than 0.00001 psia: a small allowance for the 4-place
            ' rounding used when a mol percent is set from Psat.
            If RoundIt(gdblwPv, 5) > RoundIt(gdblPsat, 5) + 0.00001 Then
                ' Modal prompt inside the calculation. Yes rewrites the mol percent to the
                ' saturated value; No leaves the row as it is, and the function returns more than
                ' 100.
                If MessageBox.Show("Inlet gas stream contains liquid water. Do you want mol pct adjusted?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    lcdlsSizingGases.GasAmount = RoundIt(gdblPsat / gdblPs * 100, 4)
                    lcdlsSizingGases.Save()

                    ' Recomputed from the saved, rounded amount, so the result is close to 100
                    ' rather than exactly 100.
                    gdblwPv = lcdlsSizingGases.GasAmount / 100 * gdblPs
                End If
            End If
            CalcPctSatFromMolPct = RoundIt(gdblwPv / gdblPsat * 100, 2)
        End If
    End Function

    ''' <summary>
    ''' Converts the sizing globals in place to base units, checks them, and computes the pressure
    ''' ratio, EAP, PAC and PABHP that CalculateSizing needs. Returns 0 when all checks pass and 1
    ''' after showing a message. Inlet temperature, pressures and volume are converted without
    ''' resetting their unit codes, so it must run once per fresh load of the globals; this is why
    ''' msSizeStage reloads them from the stage fields before each call.
    ''' </summary>
    Public Function StandardUnits() As Integer
        Dim ldblHp As Double
        Dim ldblPAC As Double
        Dim ldblMinPAC As Double
        Dim ldblMaxPAC As Double

        StandardUnits = 0

        'set all to '1' so that CalculateSizing will calc 
        gdblCoolingWaterTemp = TemperatureConvert(gdblCoolingWaterTemp, giCoolingWaterTempUOM, 1)
        gdblCoolingWaterTempOut = TemperatureConvert(gdblCoolingWaterTempOut, giCoolingWaterTempOutUOM, 1)
        giCoolingWaterTempUOM = 1
        giCoolingWaterTempOutUOM = 1
        ' Uses the code already set to 1, so the average that msGatherValues built in unit 1
        ' passes through as is.
        gdblCoolantTempAvg = TemperatureConvert(gdblCoolantTempAvg, giCoolingWaterTempUOM, 1)
        ' Stored in Rankine from here on. Later checks subtract 459.67 again, and
        ' CalculateSizing's 420 limit is about -40 °F.
        gdblInletTemp = TemperatureConvert(gdblInletTemp, giInletTempUOM, 1) + 459.67
        ' Atmospheric pressure becomes psia first because the pressure-type conversions below use
        ' it with unit code 1.
        gdblAtmPressure = RoundIt(PressureConvert(gdblAtmPressure, giAtmPressureUOM, 1), 2)
        giAtmPressureUOM = 1

        gdblInletPressure = RoundIt(PressureConvert(gdblInletPressure, giInletPressureUom, 1), 2)
        gdblInletPressure = PresTypeConvert(gdblInletPressure, 1, giInletPressureType, 1, gdblAtmPressure, 1)
        gdblInletPressure = RoundIt(gdblInletPressure, 2)

        ' Catches a gauge or vacuum reading that lies at or below absolute zero once the
        ' atmospheric pressure is applied.
        If gdblInletPressure <= 0 Then
            MessageBox.Show("Inlet pressure must be above zero PSIA")
            StandardUnits = 1
            GoTo Fin
        End If

        ' Discharge is converted the same way but not rounded. Zero passes this test but is
        ' stopped by the next one, because the inlet is already above zero.
        gdblDischargePressure = PressureConvert(gdblDischargePressure, giDischargePressureUOM, 1)
        gdblDischargePressure = PresTypeConvert(gdblDischargePressure, 1, giDischargePressureType, 1, gdblAtmPressure, 1)
        If gdblDischargePressure < 0 Then
            MessageBox.Show("Discharge Pressure cannot be below zero PSIA")
            StandardUnits = 1
            GoTo Fin
        End If

        ' Guarantees a pressure ratio above 1, which the Log and power terms in the later formulas
        ' rely on.
        If gdblInletPressure >= gdblDischargePressure Then
            MessageBox.Show("Discharge pressure must be greater than Inlet pressure")
            StandardUnits = 1
            GoTo Fin
        End If

        ' Admin mode skips the lower temperature limit; -20 °F is 439.67 °R in gdblInletTemp.
        If gAdminMode <> "Yes" Then
            If gdblInletTemp - 459.67 < -20 Then
                MessageBox.Show("Inlet temperature must be above -20 F.")
                StandardUnits = 1
                GoTo Fin
            End If
        End If

        If giSaturationPct > 100 Then
            MessageBox.Show("Percent Saturation is greater than 100 percent.  Return to Gas Analysis and lower the Mol % for Water Vapor.")
            StandardUnits = 1
            GoTo Fin
        End If

        ' Volume goes to unit 1 using the molecular weight and the Rankine temperature and psia
        ' pressure just computed, so this has to follow those conversions.
        gdblVolume = VolumeConvert(gdblVolume, giVolumeUOM, 1, gdblMW, gdblInletTemp, gdblInletPressure)

        gdblActualVolume = gdblVolume

        ' Absolute ratio, for example 29.4 / 14.7 = 2.
        gdblPressureRatio = Convert.ToDouble(gdblDischargePressure) / gdblInletPressure

        ' EAP scales the ratio to a 14.4 psia inlet: a ratio of 2 gives 14.4, and a ratio of 3
        ' gives 28.8.
        gdblEAP = 14.4 * (gdblPressureRatio - 1)

        'changed gdblHp to ldblHp in this block
        If gdblSpecificGravity < 0.2 Then
            ldblMaxPAC = Fnteneap(gdblSpecificGravity)
            ldblMinPAC = Fnfifeap(gdblSpecificGravity)
        ElseIf gdblSpecificGravity >= 1 Then
            ldblMaxPAC = Fntenfif(gdblSpecificGravity)
            ldblMinPAC = ldblMaxPAC
        Else
            ldblMaxPAC = Fnten2(gdblSpecificGravity)
            ldblMinPAC = fnfif2(gdblSpecificGravity)
        End If

        ' Linear in EAP between the two curves: EAP 10 gives the max value and EAP 50 the min, and
        ' EAP 14.4 gives max - 0.11 × (max - min). The result is then stored as a percent.
        ldblPAC = 10 - gdblEAP
        gdblPAC = ldblPAC / 40 * (ldblMaxPAC - ldblMinPAC) + ldblMaxPAC
        gdblPAC = gdblPAC * 100

        '9# Calculate PABHP---------------------------------------------
        Dim ldblDiff As Double
        Dim ldblLambda As Double
        Dim ldblTheta As Double

        ' PABHP is the ratio of two adiabatic power terms that share pressure and volume.
        ' ldblTheta uses the gas's k; ldblHp is the same expression at k = 1.4, where k / (k - 1)
        ' = 3.5 (0.0152727 = 3.5 × 0.0043636) and (k - 1) / k = 2/7. For k 1.3 and ratio 2 the
        ' ratio is 0.7517 / 0.7665, or 98.06 %.
        ldblDiff = gdblPressureRatio ^ ((gdblKValue - 1) / gdblKValue) - 1
        ldblTheta = 0.004363636486232281 * (gdblKValue / (gdblKValue - 1)) * gdblInletPressure * gdblVolume * ldblDiff
        ldblLambda = gdblPressureRatio ^ 0.28571428571428564 - 1
        ldblHp = 0.015272727701812984 * gdblInletPressure * gdblVolume * ldblLambda


        ' A zero volume or inlet pressure makes both terms zero, so PABHP becomes 0 instead of a
        ' 0/0 division.
        If ldblHp <> 0 Then gdblPabhp = (ldblTheta / ldblHp) * 100 Else gdblPabhp = 0

        ' Below k 1.36, k × ratio / 4 percent is added (1.3 × 2 / 4 = 0.65, so 98.06 becomes
        ' 98.71). From 1.36 to 1.4 the value is set to 100, and above 1.4 the ratio stands.
        If gdblKValue < 1.36 Then
            gdblPabhp = gdblPabhp + gdblKValue * gdblPressureRatio / 4
        ElseIf gdblKValue <= 1.4 Then
            gdblPabhp = 100
        End If


        ' An unlocked model is searched from the single-stage list first unless the caller changes
        ' the type afterwards, as msSizeStage does for a booster second stage; a locked one keeps
        ' the type it was loaded with.
        If giModelLocked = 0 Then
            gsCompressorType = SINGLE_STAGE
        End If

' Reached by every failed check with the return value already 1, leaving the globals partly
' converted.
Fin:
    End Function

    '*******************************************************************
    'Created Date - 10/17/07
    'Title - CheckForWaterVapor
    'Called by - GatherInputs
    'Calls - nothing
    'Description - Calculates percent saturation of water vapor
    '*******************************************************************
    Public Sub CheckForWaterVapor(ByVal Temp As Double, ByVal Pres As Double)
        'Temp & Pres must be in F & Psia

        'In PSIA
        Dim lcdlsSizingGases As New clstblSizingGases

        ' Only a sizing that has a water vapour gas row gets a saturation value; otherwise
        ' giSaturationPct and gdblPv keep their earlier values.
        lcdlsSizingGases.RetrieveSizingWaterVapor(giSizingID)

        If Not lcdlsSizingGases.EOF Then
            'In PSIA; the fit takes the temperature in Celsius, as in CalcMaxPctSaturation
            Temp = TemperatureConvert(Temp, 1, 2)
            ' Saturation pressure in psia, stored in gdblPv, the same field msScatterValues later
            ' writes as PV.
            gdblPv = 6.1121 * (Exp((18.678 - Temp / 234.5) * Temp / (257.14 + Temp))) / 68.94757
            ' Percent saturation = total pressure / Psat × mol percent, which follows from partial
            ' pressure = mol percent × total. It is stored in an Integer and so rounded: 14.7 /
            ' 0.3392 × 2.0303 ≈ 88.0 becomes 88.
            giSaturationPct = Pres / gdblPv * lcdlsSizingGases.GasAmount
        End If
    End Sub

    '*******************************************************************
    'Created Date - 2/21/08
    'Title - Clear_Warnings
    'Called by - GatherInputs
    '          CalculateSizing
    'Calls - nothing
    'Description - Clears warning Messages
    '*******************************************************************
    Public Sub Clear_Warnings()
        'Clear any warning messages.

        Dim lcdlsSizingWarnings As New clstblSizingWarnings

        ' Removes every warning row for the current giSizingID, so a stage switch changes which
        ' rows are cleared.
        lcdlsSizingWarnings.DeleteWarningsBySizingID(giSizingID)   'dec 1, 12
    End Sub

    ''' <summary>
    ''' Picks a model and operating point for the globals prepared by StandardUnits, then checks the
    ''' result against stress, bearing and pressure limits, posting warnings as it goes. It returns
    ''' 0 on success and 1 when a limit or the model search fails, which Select2Stage retries as a
    ''' booster search. It stays at 2 on early exits such as a stop request, a speed outside the
    ''' model range or an unusable vacuum model. piStage selects the stage data used by
    ''' Shaft_Stress_Calc, and the speed arguments bound the model search.
    ''' </summary>
    Public Function CalculateSizing(ByVal piStage As Integer, ByVal pdblMinSpeed As Double, ByVal pdblMaxSpeed As Double) As Integer
        Dim lcounter As Integer
        Dim physicalcounter As Integer
        Dim lsWarning As String         'April 10, 2013 Added
        Dim ls1stPhysicalModel As String
        Dim ls2ndPhysicalModel As String
        Dim lsPrevModel As String

        ' Stage 0 is a single-stage run and restarts the timer; two-stage passes keep the timer
        ' Select2Stage started.
        If piStage = 0 Then
            stw = Stopwatch.StartNew()
        End If
        WriteLog("StartCalcSizing-" & stw.ElapsedMilliseconds.ToString)

        ' Number of times the single-stage search has restarted after a failed stress check; each
        ' restart skips that many more fitting models.
        physicalcounter = 0
        giWarningSent = 0

        WriteLog("ClearWarnings-" & stw.ElapsedMilliseconds.ToString)
        Clear_Warnings()

        CalculateSizing = 2

        Try
            ' A stop request leaves with the return value 2.
            If gbolstop = -1 Then GoTo Fin1
            ' More than 80 psi above atmosphere: a locked single-stage model fails at once with
            ' warning 1000; otherwise gsCompressorType becomes BOOSTER.
            If gdblDischargePressure - gdblAtmPressure > 80 Then
                If giModelLocked <> 0 Then
                    If gsCompressorType = SINGLE_STAGE Then
                        Clear_Warnings()
                        lsWarning = "Maximum allowed discharge pressure is 80 psig for Low Pressure compressors. Select a High Pressure model for higher pressures."
                        Post_Warning(lsWarning, True, 1000)
                        ClearOutputs()
                        CalculateSizing = 1
                        GoTo Fin1
                    End If
                End If
                gsCompressorType = BOOSTER
            End If

' Re-entered from the stress checks below when a single-stage result has to be resized.
LookUpBoosterUnit:

            ' Locked model: the cursor walks the select sequence until it reaches gsModel.
            If giModelLocked <> 0 Then
                rcdModel.RetreiveBySelectSequence(gAdminMode)

                Do
                    If rcdModel.Model = gsModel Then Exit Do
                    rcdModel.MoveNext()
                    If rcdModel.EOF Then Exit Do
                Loop

                ' Requested step to the next model. A booster is not accepted, and the cursor goes
                ' back to gsModel; running off the end of the list returns 2.
                If giModelSelect = 1 Then
                    lsPrevModel = gsModel
                    rcdModel.MoveNext()
                    giModelSelect = 0
                    If Not rcdModel.EOF Then
                        If rcdModel.ModelType <> BOOSTER Then
                            gsModel = rcdModel.Model
                        Else
                            rcdModel.MoveBack()
                        End If
                    Else
                        GoTo Fin1
                    End If
                End If

                ' Air capacity of the model at this inlet pressure: Displacement - (Displacement -
                ' (C1 - C2 × ΔP)) × (14.4 / Pin)^Exponent. At Pin 14.4 the factor is 1 and
                ' capacity is C1 - C2 × ΔP: with Displacement 1000, C1 900, C2 2, ΔP 20 and
                ' exponent 1 that is 860, and at Pin 28.8 it is 1000 - 140 × 0.5 = 930.
                gdblAirAcfm = rcdModel.Displacement - (rcdModel.Displacement - (rcdModel.C1 - rcdModel.C2 * (Convert.ToDouble(gdblDischargePressure) - gdblInletPressure))) * (14.4 / gdblInletPressure) ^ rcdModel.Exponent
                ' Required volume as a percent of capacity corrected by PAC: 500 / (860 × 0.95) ×
                ' 100 = 61.2.
                gdblPvfs = gdblVolume / (gdblAirAcfm * gdblPAC / 100) * 100

                ' A locked model is clamped into its Prv1 to Prv2 band instead of being rejected.
                If gdblPvfs < rcdModel.Prv1 Then gdblPvfs = rcdModel.Prv1
                If gdblPvfs > rcdModel.Prv2 Then gdblPvfs = rcdModel.Prv2
                gdblMinSpeed = rcdModel.Minspd
                gdblMaxSpeed = rcdModel.Maxspd
            Else
                WriteLog("Select Model Start-" & stw.ElapsedMilliseconds.ToString)
                ' Candidate models for the current compressor type within the speed bounds, which
                ' CInt converts to Integer; stage 1 passes 0 for both.
                rcdModel.RetreiveModelsForSizing(gsCompressorType, CInt(pdblMinSpeed), CInt(pdblMaxSpeed), gAdminMode)

                If rcdModel.EOF = False Then
                    rcdModel.MoveFirst()
                End If

                ' The first candidate whose percent of capacity falls inside its Prv1 to Prv2 band
                ' is taken, in the order the query returns them.
                While rcdModel.EOF = False
                    gsModel = rcdModel.Model

                    gdblAirAcfm = rcdModel.Displacement - (rcdModel.Displacement - (rcdModel.C1 - rcdModel.C2 * (Convert.ToDouble(gdblDischargePressure) - gdblInletPressure))) * (14.4 / gdblInletPressure) ^ rcdModel.Exponent

                    ' Guards the division: a zero capacity or PAC gives 0 instead of dividing by
                    ' zero.
                    If gdblAirAcfm = 0 Or gdblPAC = 0 Then
                        gdblPvfs = 0
                    Else
                        gdblPvfs = gdblVolume / (gdblAirAcfm * gdblPAC / 100) * 100
                    End If

                    If gdblPvfs >= rcdModel.Prv1 And gdblPvfs <= rcdModel.Prv2 Then
                        ' After a restart, the cursor moves physicalcounter models past the first
                        ' fit and takes that model; its percent of capacity is recomputed for it.
                        If physicalcounter > 0 And gsCompressorType = SINGLE_STAGE Then
                            For lcounter = 1 To physicalcounter
                                rcdModel.MoveNext()
                                If rcdModel.EOF Then Exit For
                            Next lcounter

                            gsModel = rcdModel.Model

                            gdblAirAcfm = rcdModel.Displacement - (rcdModel.Displacement - (rcdModel.C1 - rcdModel.C2 * (Convert.ToDouble(gdblDischargePressure) - gdblInletPressure))) * (14.4 / gdblInletPressure) ^ rcdModel.Exponent

                            If gdblAirAcfm = 0 Or gdblPAC = 0 Then
                                gdblPvfs = 0
                            Else
                                gdblPvfs = gdblVolume / (gdblAirAcfm * gdblPAC / 100) * 100
                            End If
                        ElseIf physicalcounter = 0 And gsCompressorType = SINGLE_STAGE Then
                            ls1stPhysicalModel = rcdModel.Model
                        End If
                        Exit While
                    End If

                    If gbolstop = -1 Then GoTo Fin1
                    rcdModel.MoveNext()
                End While

                WriteLog("Select Model End-" & stw.ElapsedMilliseconds.ToString)

                ' No single-stage candidate fitted. The last computed percent decides the
                ' fallback: below the band gives model "2CC" at its minimum speed, otherwise
                ' LARGEST_FIRST_STAGE at its maximum. Both model and speed are locked, and a fatal
                ' warning is posted.
                If rcdModel.EOF Then
                    If gsCompressorType = SINGLE_STAGE Then
                        MessageBox.Show("Volume outside the range of any Low Pressure model.", "Sizing Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        lsWarning = "Sizing unsuccessful, review/adjust parameters or contact TelviRex Compressors for assistance."
                        Post_Warning(lsWarning, True, 1001)
                        ' Sizing goes on with the fallback, but the flag makes the pass end with
                        ' the "Please Consult Factory" summary.
                        giWarningSent = -1

                        If gdblPvfs < rcdModel.Prv1 Then
                            If rcdModel.FindModel("2CC") Then
                                gsModel = rcdModel.Model
                                giModelLocked = 1       'changed from Yes
                                giSpeedLocked = 1       'changed from Yes
                                gdblSpeed = rcdModel.Minspd
                                gdblAirAcfm = rcdModel.Displacement - (rcdModel.Displacement - (rcdModel.C1 - rcdModel.C2 * (Convert.ToDouble(gdblDischargePressure) - gdblInletPressure))) * (14.4 / gdblInletPressure) ^ rcdModel.Exponent
                                If gdblAirAcfm = 0 Or gdblPAC = 0 Then
                                    gdblPvfs = 0
                                Else
                                    gdblPvfs = gdblVolume / (gdblAirAcfm * gdblPAC / 100) * 100
                                End If
                            Else
                                CalculateSizing = 1
                                GoTo Fin1
                            End If
                        Else
                            If rcdModel.FindModel(LARGEST_FIRST_STAGE) Then
                                gsModel = rcdModel.Model
                                giModelLocked = 1       'changed from Yes
                                giSpeedLocked = 1
                                gdblSpeed = rcdModel.Maxspd
                                gdblAirAcfm = rcdModel.Displacement - (rcdModel.Displacement - (rcdModel.C1 - rcdModel.C2 * (Convert.ToDouble(gdblDischargePressure) - gdblInletPressure))) * (14.4 / gdblInletPressure) ^ rcdModel.Exponent
                                If gdblAirAcfm = 0 Or gdblPAC = 0 Then
                                    gdblPvfs = 0
                                Else
                                    gdblPvfs = gdblVolume / (gdblAirAcfm * gdblPAC / 100) * 100
                                End If
                            Else
                                CalculateSizing = 1
                                GoTo Fin1
                            End If
                        End If
                    Else
                        ' Booster list exhausted. The fallback is "206" at minimum speed when the
                        ' percent is below the band, otherwise LARGEST_SECOND_STAGE at maximum
                        ' speed with lock 2; the percent is then clamped to Prv2.
                        MessageBox.Show("Volume outside the range of any High Pressure model.", "Sizing Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        lsWarning = "Stresses were exceeded for any Low Pressure compressor and Volume is exceeded for any High Pressure compressor."
                        Post_Warning(lsWarning, True, 1002)
                        giWarningSent = -1

                        If gdblPvfs < rcdModel.Prv1 Then
                            If rcdModel.FindModel("206") Then
                                gsModel = rcdModel.Model
                                giModelLocked = 1
                                giSpeedLocked = 1
                                gdblSpeed = rcdModel.Minspd
                                gdblAirAcfm = rcdModel.Displacement - (rcdModel.Displacement - (rcdModel.C1 - rcdModel.C2 * (Convert.ToDouble(gdblDischargePressure) - gdblInletPressure))) * (14.4 / gdblInletPressure) ^ rcdModel.Exponent
                                If gdblAirAcfm = 0 Or gdblPAC = 0 Then
                                    gdblPvfs = 0
                                Else
                                    gdblPvfs = gdblVolume / (gdblAirAcfm * gdblPAC / 100) * 100
                                End If
                            Else
                                CalculateSizing = 1
                                GoTo Fin1
                            End If
                        Else
                            'retrieves maximum speed model
                            If rcdModel.FindModel(LARGEST_SECOND_STAGE) Then
                                gsModel = rcdModel.Model
                                giModelLocked = 2
                                giSpeedLocked = 1       '3 in old software, check difference and if necessary change 1-> 3
                                gdblSpeed = rcdModel.Maxspd
                                gdblAirAcfm = rcdModel.Displacement - (rcdModel.Displacement - (rcdModel.C1 - rcdModel.C2 * (Convert.ToDouble(gdblDischargePressure) - gdblInletPressure))) * (14.4 / gdblInletPressure) ^ rcdModel.Exponent
                                If gdblAirAcfm = 0 Or gdblPAC = 0 Then
                                    gdblPvfs = 0
                                Else
                                    gdblPvfs = gdblVolume / (gdblAirAcfm * gdblPAC / 100) * 100
                                End If
                            Else
                                CalculateSizing = 1
                                GoTo Fin1
                            End If
                        End If

                        If gdblPvfs > rcdModel.Prv2 Then
                            gdblPvfs = rcdModel.Prv2
                        End If
                    End If
                End If

                ' Lower clamp for every model: required volumes below the band are sized at Prv1.
                If gdblPvfs < rcdModel.Prv1 Then gdblPvfs = rcdModel.Prv1   'changed from rmdRecordset here and bloew
            End If

            ' Speed limits of the model now under the cursor, used by the speed warnings and
            ' copied to the stage fields.
            gdblMinSpeed = rcdModel.Minspd
            gdblMaxSpeed = rcdModel.Maxspd

            ' Volume the model delivers at this percent of PAC-corrected capacity; with the
            ' numbers above, 860 × 0.95 × 61.2 % ≈ 500.
            gdblActualVolume = gdblAirAcfm * gdblPAC / 100 * gdblPvfs / 100

            ' Returns 2 after the message.
            If gdblActualVolume < 0 Then
                MessageBox.Show("Calculated Actual Volume is less than 0, try again.")
                GoTo Fin1
            End If

            ' Speed fixed: percent of capacity is linear in speed through (Speed1, Prv1) and
            ' (Speed2, Prv2), and the delivered volume follows it. With 1000 rpm at 40 % and 2000
            ' rpm at 100 %, 1500 rpm gives 70 %.
            If giSpeedLocked Then

                gdblPvfs = (rcdModel.Prv2 - rcdModel.Prv1) / (rcdModel.Speed2 - rcdModel.Speed1) * (gdblSpeed - rcdModel.Speed1) + rcdModel.Prv1

                gdblActualVolume = gdblAirAcfm * gdblPAC / 100 * gdblPvfs / 100

            Else
                ' Speed free: the same line is solved for speed and rounded up to whole rpm, so
                ' 61.2 % gives 1353.3 and then 1354 rpm. The delivered volume is not recomputed
                ' for the rounded speed.
                gdblSpeed = (rcdModel.Speed2 - rcdModel.Speed1) / (rcdModel.Prv2 - rcdModel.Prv1) * (gdblPvfs - rcdModel.Prv1) + rcdModel.Speed1

                If gdblSpeed - Int(gdblSpeed) > 0 Then gdblSpeed = Int(gdblSpeed) + 1

            End If

            ' A speed below the model minimum is reported with the model's range and returns 2,
            ' which Select2Stage treats as a failure without a booster retry.
            If gdblSpeed < rcdModel.Minspd Then

                lsWarning = "Compressor speed is outside of model operating speed range. Allowable operating speed range for model " & _
                            rcdModel.Model & _
                            " is " & rcdModel.Minspd & " to " & rcdModel.Maxspd & " RPM."

                Post_Warning(lsWarning, True, 1003, rcdModel.Model, rcdModel.Minspd, rcdModel.Maxspd)

                MessageBox.Show(lsWarning)

                GoTo Fin1
            End If

            ' Same handling for speeds above the maximum.
            If gdblSpeed > rcdModel.Maxspd Then

                lsWarning = "Compressor speed is outside of model operating speed range. Allowable operating speed range for model " & _
                            rcdModel.Model & _
                            " is " & rcdModel.Minspd & " to " & rcdModel.Maxspd & " RPM."

                Post_Warning(lsWarning, True, 1003, rcdModel.Model, rcdModel.Minspd, rcdModel.Maxspd)

                MessageBox.Show(lsWarning)

                GoTo Fin1
            End If

            ' Provisional success; the limit checks below can change it to 1.
            CalculateSizing = 0

            ' Also removes warnings posted earlier in this pass, such as 1001 or 1002 from a
            ' fallback, though giWarningSent stays set.
            Clear_Warnings()
            ' An inlet no more than 5 psi below atmosphere counts as compressor duty; with 14.7
            ' psia atmosphere, an inlet of 9.7 psia or less goes to the vacuum branch.
            If gdblInletPressure > (gdblAtmPressure - 5) Then
                ' Compressor_Calcs returns False only for a locked port angle the model does not
                ' offer.
                If Compressor_Calcs() Then
                    gsModelUsage = "Compressor"
                Else
                    CalculateSizing = 1
                End If
            Else
                ' A zero Bhv1 leaves Vacuum_Calcs no power value to work from, so the pass returns
                ' 2.
                If rcdModel.Bhv1 = 0 Then
                    lsWarning = "High Pressure Compressor is not set up to run under Vacuum conditions."
                    Post_Warning(lsWarning, True, 1004)

                    MessageBox.Show(lsWarning)
                    GoTo Fin1
                End If
                ' Vacuum_Calcs always sets the port angle to the model's vacuum angle, so a locked
                ' angle must already match it.
                If giPortAngleLocked <> 0 Then
                    If gnPortAngle <> rcdModel.VacuumPortAngle Then

                        lsWarning = "Selected Port Angle for model " + rcdModel.Model + " is invalid for vacuum operation, " + _
                        CStr(rcdModel.VacuumPortAngle) + " is required. " + _
                        "Please contact TelviRex Compressors for assistance."

                        Post_Warning(lsWarning, True, 1005, rcdModel.Model, rcdModel.VacuumPortAngle)

                        MessageBox.Show(lsWarning)

                        CalculateSizing = 1

                        GoTo Fin1
                    End If
                End If

                Vacuum_Calcs()
                ' A discharge at or below 5 psi under atmosphere makes the unit a vacuum pump; any
                ' higher discharge makes it a vacuum compressor.
                If gdblDischargePressure <= gdblAtmPressure - 5 Then
                    gsModelUsage = "Vacuum Pump"
                Else
                    gsModelUsage = "Vacuum Compressor"
                End If

            End If

            ' The stress calculations need the speed, port angle and BHP just set by the
            ' performance branch, so they must follow it.
            Blade_Stress_Calc()
            Shaft_Stress_Calc(piStage)

            ' if single stage
            If gsCompressorType = SINGLE_STAGE Then
                ' check single stage result
                If gdblBladeStress > 5150 Then
                    ' Any one of these limits turns a single-stage result into a booster: blade
                    ' stress over 5150, tangential force over 216 with 8 blades or 368 with 12,
                    ' shaft stress over 8200, rotor stress over 10700, either bearing life under
                    ' 30000 hours, or more than 80 psi above atmosphere.
                    gsCompressorType = BOOSTER
                End If
                ' added in 02-2012
                If gdblBladeTangForce > 216 And rcdModel.NumberOfBlades = 8 Then
                    gsCompressorType = BOOSTER
                ElseIf gdblBladeTangForce > 368 And rcdModel.NumberOfBlades = 12 Then
                    gsCompressorType = BOOSTER
                End If

                If gdblShaftStress > 8200 Then
                    gsCompressorType = BOOSTER
                End If

                If gdblRotorStress > 10700 Then
                    gsCompressorType = BOOSTER
                End If

                If gdblBearingLife < 30000 Then
                    gsCompressorType = BOOSTER
                End If

                If gdblBearingLife2 < 30000 Then
                    gsCompressorType = BOOSTER
                End If

                If gdblDischargePressure - gdblAtmPressure > 80 Then
                    gsCompressorType = BOOSTER
                End If

                ' For a searched model the counter grows and the search restarts. Up to
                ' MAX_ITERATIONS \ 3 = 3 restarts stay single stage and try later models, and the
                ' fourth searches boosters. A locked model keeps BOOSTER and goes on to the
                ' warnings.
                If gsCompressorType = BOOSTER Then
                    If physicalcounter = 0 Then ls2ndPhysicalModel = rcdModel.Model

                    If giModelLocked = 0 Then
                        physicalcounter = physicalcounter + 1
                        If physicalcounter <= MAX_ITERATIONS \ 3 Then
                            gsCompressorType = SINGLE_STAGE
                        End If
                        GoTo LookUpBoosterUnit
                    End If
                End If
            End If

            ' for booster deal with model locked or auto search for booster model
            If gdblDischargePressure - gdblAtmPressure > 80 Then
                ' Non-fatal for any type; it does not change the return value.
                lsWarning = "High axial loads require shaft seals on both ends of compressor."
                Post_Warning(lsWarning, False, 1006)
            End If

            ' Compared with the model's own maximum; for boosters a fatal warning 1020 follows
            ' below.
            If gdblDischargePressure - gdblAtmPressure > rcdModel.MaxDischgPres Then
                lsWarning = "Maximum allowed discharge pressure is " + CStr(rcdModel.MaxDischgPres) + " PSI."
                Post_Warning(lsWarning, False, 1007)
            End If

            ' 420 °R is -39.67 °F, the "-40" in the message.
            If gdblInletTemp < 420 Then
                lsWarning = "Inlet temperature is below recommended minimum of -40 degrees F."

                Post_Warning(lsWarning, True, 1008)

                giWarningSent = -1
            End If

            ' Compared after RoundIt to whole degrees. Like the inlet temperature check, it flags
            ' a fatal warning without failing the pass.
            If RoundIt(gdblDischargeTemp, 0) > 350 Then
                lsWarning = "Discharge temperature exceeds recommended maximum of 350 degrees F."

                Post_Warning(lsWarning, True, 1009)

                giWarningSent = -1
            End If

            ' Blade, rotor and shaft stress limits fail the pass; the tangential force and bearing
            ' life checks below only flag warnings.
            If gdblBladeStress > 5150 Then
                lsWarning = "Exceeded maximum allowable Blade Stress."

                Post_Warning(lsWarning, True, 1010)

                giWarningSent = -1

                CalculateSizing = 1
            End If

            ' The final tangential force limits are 250 for 8 blades and 327 for any other count,
            ' not the 216 and 368 that trigger the booster switch above.
            If rcdModel.NumberOfBlades = 8 Then

                If gdblBladeTangForce > 250 Then
                    lsWarning = "Tangential blade force exceeded.  Please contact TelviRex Engineering for assistance."

                    Post_Warning(lsWarning, True, 1035)

                    giWarningSent = -1

                End If

            Else
                If gdblBladeTangForce > 327 Then
                    lsWarning = "Tangential blade force exceeded.  Please contact TelviRex Engineering for assistance."

                    Post_Warning(lsWarning, True, 1035)

                    giWarningSent = -1

                End If
            End If

            If gdblRotorStress > 10700 Then
                lsWarning = "Rotor Stress maximum of 10,700 is exceeded."

                Post_Warning(lsWarning, True, 1011)

                giWarningSent = -1

                CalculateSizing = 1
            End If

            ' LARGEST_SECOND_STAGE has a higher shaft stress limit of 10520; all other models use
            ' 8200.
            If rcdModel.Model = LARGEST_SECOND_STAGE Then
                If gdblShaftStress > 10520 Then
                    lsWarning = "Shaft Stress maximum of 10520 is exceeded."

                    Post_Warning(lsWarning, True, 1012)

                    giWarningSent = -1

                    CalculateSizing = 1
                End If
            Else
                If gdblShaftStress > 8200 Then
                    lsWarning = "Shaft Stress maximum of 8200 is exceeded."

                    Post_Warning(lsWarning, True, 1013)

                    giWarningSent = -1

                    CalculateSizing = 1
                End If
            End If

            If gdblBearingLife < 30000 Then
                lsWarning = "Bearing Life (Non-Drive End) is less than allowed minimum 30,000 hours."

                Post_Warning(lsWarning, True, 1014)

                giWarningSent = -1

            End If

            If gdblBearingLife2 < 30000 Then
                lsWarning = "Bearing Life (Drive End) is less than allowed minimum 30,000 hours."

                Post_Warning(lsWarning, True, 1015)

                giWarningSent = -1

            End If

            ' Non-fatal notices when the speed sits at either end of the model's range.
            If gdblSpeed <= gdblMinSpeed Then
                lsWarning = gsModel & " has reached its minimum speed."
                Post_Warning(lsWarning, False, 1016, gsModel)
            End If

            If gdblSpeed >= gdblMaxSpeed Then
                lsWarning = gsModel & " has reached its maximum speed."
                Post_Warning(lsWarning, False, 1017, gsModel)
            End If

            If giModelLocked Then
                If gdblDischargePressure - gdblAtmPressure > 80 And gsCompressorType = SINGLE_STAGE Then
                    lsWarning = "Special shaft and seal arrangement required due to high axial load."

                    Post_Warning(lsWarning, True, 1018)

                    giWarningSent = -1

                End If
            End If

            If gdblDischargePressure - gdblAtmPressure > 80 And gsCompressorType = SINGLE_STAGE Then
                lsWarning = "Maximum discharge pressure exceeded for a Low Pressure compressor."

                Post_Warning(lsWarning, True, 1019)


                giWarningSent = -1

                CalculateSizing = 1

            End If

            If gdblDischargePressure - gdblAtmPressure > rcdModel.MaxDischgPres And gsCompressorType = BOOSTER Then
                lsWarning = "Maximum discharge pressure exceeded for a High Pressure compressor."

                Post_Warning(lsWarning, True, 1020)

                giWarningSent = -1

                CalculateSizing = 1
            End If

            ' Recommended ratio limits are 5.1 for a single-stage compressor, 11.1 for
            ' single-stage vacuum duty and 7.1 for a booster; all flag fatal warnings without
            ' failing the pass.
            If gsCompressorType = SINGLE_STAGE Then
                If gsModelUsage = "Compressor" Then
                    If gdblDischargePressure / gdblInletPressure > 5.1 Then
                        lsWarning = "Exceeds recommended pressure ratios, please consult factory."

                        Post_Warning(lsWarning, True, 1034)

                        giWarningSent = -1

                    End If
                Else
                    If gdblDischargePressure / gdblInletPressure > 11.1 Then
                        lsWarning = "Exceeds recommended pressure ratios, please consult factory."

                        Post_Warning(lsWarning, True, 1034)

                        giWarningSent = -1

                    End If
                End If
            End If

            If gsCompressorType = BOOSTER And gdblDischargePressure / gdblInletPressure > 7.1 Then
                lsWarning = "Exceeds recommended pressure ratios, please consult factory."

                Post_Warning(lsWarning, True, 10934)

                giWarningSent = -1

            End If

            ' Hydrogen-related warnings apply only with the admin switch "On": a molecular weight
            ' under 12, or the hydrogen flag.
            If gAdminH2Warning = "On" Then

                If gdblMW < 12 Then
                    lsWarning = "Molecular Weight less than 12, please contact TelviRex Compressors for options."

                    Post_Warning(lsWarning, True, 1021)

                    giWarningSent = -1

                End If
                If gbolHydrogenWarning Then
                    lsWarning = "Hydrogen MOL % is greater than 50, please contact TelviRex Compressors for options."

                    Post_Warning(lsWarning, True, 1022)

                    giWarningSent = -1

                End If
            End If

            ' Models flagged for resizing only still size, with a fatal-flagged warning.
            If rcdModel.ResizeOnly Then
                lsWarning = "This model is no longer available for purchase, only valid for a resizing."
                Post_Warning(lsWarning, True, 1023)
                giWarningSent = -1
            End If

            ' Any fatal-flagged warning in this pass adds one summary warning and resets the flag.
            If giWarningSent Then
                lsWarning = "Please Consult Factory"
                Post_Warning(lsWarning, True, 1024)
                giWarningSent = 0
            End If

            ' A failed pass posts 1025. Outside admin mode the outputs are cleared so the failing
            ' figures are not kept; admin mode keeps them.
            If CalculateSizing = 1 Then         'changed from necessary
                lsWarning = "Sizing unsuccessful, review/adjust parameters or contact TelviRex Compressors for assistance."
                Post_Warning(lsWarning, True, 1025)
                If gAdminMode <> "Yes" Then ClearOutputs()      'changed
            End If

        Catch ex As Exception
            ' The function returns whatever value it held when the exception was raised, which may
            ' be 0, 1 or 2.
            MessageBox.Show("Error in CalculateSizing-" & ex.Message)
        End Try
Fin1:
    End Function

    ''' <summary>
    ''' Zeroes the calculated outputs after a failed pass. Model, speed and port angle are cleared
    ''' only when not locked, so user-fixed choices survive; the cooling water temperatures are
    ''' cleared too.
    ''' </summary>
    Private Sub ClearOutputs()
        If giModelLocked = 0 Then gsModel = ""
        If giSpeedLocked = 0 Then gdblSpeed = 0
        If giPortAngleLocked = 0 Then gnPortAngle = 0       'changed from 0 to ""

        gdblPressureRatio = 0
        gdblBHP = 0
        gdblDischargeTemp = 0
        gdblJacketHeat = 0
        gdblCoolingWaterTemp = 0
        gdblCoolingWaterTempOut = 0
        gdblEAP = 0
        gdblPAC = 0
        gdblPabhp = 0
        gdblAirAcfm = 0
        gdblAirBhp = 0
        gdblPvfs = 0
        gdblPv = 0
        gdblAdjustment = 0
        gdblGPM = 0
        gdblBladeStress = 0
        gdblRotorStress = 0
        gdblBearingLife = 0
        gdblBearingLife2 = 0
        gdblBladeTangForce = 0
        gdblShaftStress = 0
        gdblActualVolume = 0
    End Sub
    Public Sub CreateMultiStage()

    End Sub

    Public Sub Convert2Single()

    End Sub

    Public Sub DeleteAlternative()

    End Sub

    ''' <summary>
    ''' Ninth-degree fit in specific gravity, the lower PAC curve for gravities from 0.2 to under 1;
    ''' StandardUnits calls it only in that band.
    ''' </summary>
    Public Function fnfif2(ByVal dblSG As Double) As Double
        fnfif2 = -0.7128182677 + 25.72281776 * dblSG
        fnfif2 = fnfif2 - 196.2777344 * dblSG ^ 2 + 868.5693062 * dblSG ^ 3
        fnfif2 = fnfif2 - 2400.50046 * dblSG ^ 4 + 4290.983335 * dblSG ^ 5
        fnfif2 = fnfif2 - 4969.895149 * dblSG ^ 6 + 3604.250476 * dblSG ^ 7
        fnfif2 = fnfif2 - 1488.183317 * dblSG ^ 8 + 267.0436184 * dblSG ^ 9
    End Function

    ''' <summary>
    ''' Eighth-degree fit, the lower PAC curve for specific gravity below 0.2.
    ''' </summary>
    Public Function Fnfifeap(ByVal dblSG As Double) As Double
        Fnfifeap = -6.168262095 + 290.2438787 * dblSG
        Fnfifeap = Fnfifeap - 6736.602644 * dblSG ^ 2 + 100755.7368 * dblSG ^ 3
        Fnfifeap = Fnfifeap - 969061.0367 * dblSG ^ 4 + 5874391.696 * dblSG ^ 5
        Fnfifeap = Fnfifeap - _
               21587225.84 * dblSG ^ 6 + 43843423.14 * dblSG ^ 7 - _
               37733244.94 * dblSG ^ 8
    End Function

    ''' <summary>
    ''' Performance of the chosen model under vacuum: BHP from the model's Bhv1, discharge
    ''' temperature from one of six curves in EAV, then jacket heat and cooling flow. It reads
    ''' rcdModel, so CalculateSizing must already have positioned the cursor.
    ''' </summary>
    Public Sub Vacuum_Calcs()
        Dim lcdlsCoolantProps As clstblCoolantProps

        ' EAV rises from 0 toward 30 as the ratio grows: ratio 2 gives 15, and ratio 3 gives 20.
        gdblEAV = 30 - (30 / gdblPressureRatio)

        ' Correction percent from inlet pressure and ratio; the Log needs a ratio above 0.5, which
        ' StandardUnits ensures. At 7 psia and ratio 2: 100.55 - 10.24 + 0.27 = 90.57, times
        ' e^((ln 1.5 - 3.03)² / 55.4) = 1.1324, gives 102.56.
        gdblPvbhp = (100.55 - (1.4635 * gdblInletPressure) + (1.8658 / gdblInletPressure))
        gdblPvbhp = gdblPvbhp * Exp(((Log(gdblPressureRatio - 0.5) - 3.03) ^ 2) / 55.4)

        Dim ldblPabhpStandard As Double
        ' Same k-based power ratio as in StandardUnits, without the volume and pressure that
        ' cancel there, and with 0.2857 for 2/7.
        ldblPabhpStandard = (gdblKValue / (gdblKValue - 1) * (gdblPressureRatio ^ ((gdblKValue - 1) / gdblKValue) - 1)) / _
                            (3.5 * (gdblPressureRatio ^ 0.2857 - 1)) * 100
        If gdblKValue < 1.36 Then
            gdblPabhp = ldblPabhpStandard + gdblKValue * gdblPressureRatio / 4
        ElseIf gdblKValue <= 1.4 Then
            gdblPabhp = 100
        Else
            gdblPabhp = ldblPabhpStandard
        End If

        ' Vacuum duty uses the single Bhv1 value, with no interpolation in EAP as in
        ' Compressor_Calcs.
        gdblAirBhp = rcdModel.Bhv1

        ' Replaces any port angle, which is why CalculateSizing rejects a locked angle that
        ' differs.
        gnPortAngle = rcdModel.VacuumPortAngle

        ' Scales by discharge pressure, not the inlet pressure Compressor_Calcs uses. Bhv1 10,
        ' 14.7 psia, 1500 of 1800 rpm, PABHP 100 and correction 102.56 give 10 × 1.0208 × 0.8333 ×
        ' 1.0256 ≈ 8.72.
        gdblBHP = gdblAirBhp * gdblDischargePressure / 14.4 * gdblSpeed / rcdModel.RpmStd * gdblPabhp / 100 * gdblPvbhp / 100

        ' Curve chosen per model; a type outside 1 to 6 matches no Case, and the previous
        ' gdblDischargeTemp flows into the next line.
        Select Case rcdModel.VacTempCalcType
            Case 1
                gdblDischargeTemp = -239.6 + (16.22 * gdblEAV) + (2405 / gdblEAV)
            Case 2
                gdblDischargeTemp = 1 / (6.295E-07 * ((gdblEAV - 181.3) ^ 2) - 0.0121)
            Case 3

                gdblDischargeTemp = 149.5 * Exp((gdblEAV - 3.68) ^ 2 / 586)
            Case 4

                gdblDischargeTemp = 1 / (0.0000018 * (gdblEAV - 78.13) ^ 2 - 0.0022)
            Case 5

                gdblDischargeTemp = 1 / (0.000001819 * (gdblEAV - 79.12) ^ 2 - 0.0026)
            Case 6

                gdblDischargeTemp = 1 / (-2.024E-06 * (gdblEAV + 31.31) ^ 2 + 0.0088)

        End Select

        ' Adjusts the curve temperature to the gas and inlet: Tin × ratio^((k-1)/k) - (Tin ×
        ' ratio^(2/7) - (Tcurve + 459.67) × Tin / 535) × (1 + 2.5 × (k - 1.4)). The result is
        ' converted back to °F, plus 0.6 °F per degree the coolant average is over 85. At k 1.4,
        ' Tin 535 °R and coolant average 85, the result equals the curve value.
        gdblDischargeTemp = gdblInletTemp * gdblPressureRatio ^ ((gdblKValue - 1) / gdblKValue) - (gdblInletTemp * gdblPressureRatio ^ 0.28571428571428564 - (gdblDischargeTemp + 459.67) * (gdblInletTemp / 535)) * (1 + 2.5 * (gdblKValue - 1.4)) - 459.67 + 0.6 * (gdblCoolantTempAvg - 85)
        ' Coolant properties for the selected coolant, looked up by giCoolingMediaUOM.
        lcdlsCoolantProps = New clstblCoolantProps
        lcdlsCoolantProps.Retrieve(giCoolingMediaUOM)

        'added 8.345194228 to convert to lb. from gallons - June 18, 2013
        gdblJacketHeat = gdblBHP / (0.0091 * (gdblEAV - 48.15) ^ 2 - 0.1204) * 8.32 * 15
        ' Flow = heat / (Cp × 8.345194228 × SG × temperature rise), with both water temperatures
        ' in unit 1; equal inlet and outlet temperatures make the divisor zero and the result
        ' Infinity. The jacket heat above depends on BHP and a quadratic in EAV.
        gdblGPM = gdblJacketHeat / (lcdlsCoolantProps.Cp * 8.345194228 * lcdlsCoolantProps.SG * (TemperatureConvert(gdblCoolingWaterTempOut, giCoolingWaterTempOutUOM, 1) - TemperatureConvert(gdblCoolingWaterTemp, giCoolingWaterTempUOM, 1)))
    End Sub
    ''' <summary>
    ''' Ninth-degree fit, the upper PAC curve for specific gravity from 0.2 to under 1.
    ''' </summary>
    Public Function Fnten2(ByVal dblSG As Double) As Double
        Fnten2 = 0.4300301881 + 7.065877565 * dblSG
        Fnten2 = Fnten2 - 48.56057517 * dblSG ^ 2 + 196.0241942 * dblSG ^ 3
        Fnten2 = Fnten2 - 496.0987465 * dblSG ^ 4 + 820.4355836 * dblSG ^ 5
        Fnten2 = Fnten2 - 893.68673 * dblSG ^ 6 + 621.6843874 * dblSG ^ 7 - _
               251.2339328 * dblSG ^ 8 + 44.939961 * dblSG ^ 9
    End Function

    ''' <summary>
    ''' Eighth-degree fit, the upper PAC curve for specific gravity below 0.2.
    ''' </summary>
    Public Function Fnteneap(ByVal dblSG As Double) As Double
        Fnteneap = -15.40393934 + 743.6174433 * dblSG
        Fnteneap = Fnteneap - 14259.77105 * dblSG ^ 2 + 144868.4529 * dblSG ^ 3
        Fnteneap = Fnteneap - 796781.2379 * dblSG ^ 4 + 1916962.009 * dblSG ^ 5
        Fnteneap = Fnteneap + 1694632.1 * dblSG ^ 6 - 18833787.52 * dblSG ^ 7
        Fnteneap = Fnteneap + 28535103.38 * dblSG ^ 8
    End Function

    ''' <summary>
    ''' Adds one warning row for the current sizing and stage. argNumber identifies the message,
    ''' argIsFatal is saved as FatalWarning, and the four optional values fill the message's
    ''' parameters; numeric arguments such as speeds arrive as strings through Option Strict Off
    ''' conversion.
    ''' </summary>
    Public Sub Post_Warning(ByVal Warning As String, ByVal argIsFatal As Boolean, ByVal argNumber As Integer, Optional ByVal argParm1 As String = "", Optional ByVal argParm2 As String = "", Optional ByVal argParm3 As String = "", Optional ByVal argParm4 As String = "")
        Dim lclsSizingWarnings As New clstblSizingWarnings

        lclsSizingWarnings.Create()
        lclsSizingWarnings.SizingID = giSizingID
        lclsSizingWarnings.Year = gsYear
        lclsSizingWarnings.SalesOffice = gsSalesOffice
        lclsSizingWarnings.ID = gsID
        lclsSizingWarnings.Alternate = gsAlternate
        lclsSizingWarnings.Stage = giCurrentStage
        lclsSizingWarnings.Warning = Warning
        lclsSizingWarnings.Parm1 = argParm1
        lclsSizingWarnings.Parm2 = argParm2
        lclsSizingWarnings.Parm3 = argParm3
        lclsSizingWarnings.Parm4 = argParm4
        lclsSizingWarnings.SizeWarningNumber = argNumber
        lclsSizingWarnings.FatalWarning = argIsFatal
        lclsSizingWarnings.Save()
    End Sub

    ''' <summary>
    ''' Computes bearing loads, rotor and shaft stress, and bearing life from the gas load on the
    ''' rotor and the belt pull, then posts advice on sheave size or a jackshaft. Model geometry
    ''' comes from a second cursor on the current model and from rcdModel, so both must be on the
    ''' same model. Errors are posted as fatal warning 1033 instead of being raised.
    ''' </summary>
    Public Sub Shaft_Stress_Calc(ByVal piStage As Integer)
        'calculates the shaft and rotor stress and shows warnings if need be post sheave calcs
        'calculates bearing loads
        'calculates bearing life
        'piStage 0 = without multistage. piStage 1 still working on stage 1. piStage 2 working on stage 2
        Dim ldblBHP As Double
        Dim ldblFt As Double ' force of belt on compressor side
        Dim ldblFTLx As Double   ' X-coord force from belt on shaft
        Dim ldblFTLy As Double   ' Y-coord force from belt on shaft
        Dim ldblLpx As Double    ' load on non-drive end bearing
        Dim ldblRx As Double
        Dim ldblRy As Double
        Dim ldblLpy As Double    ' load on drive end bearing
        Dim ldblRx2 As Double
        Dim ldblRy2 As Double
        Dim ldblTy As Double     ' distance from sheave to impeller
        Dim ldblDynLoadRatio As Double
        Dim ldblDynLoadCoeff2 As Double
        Dim ldblSheaveAngle As Double
        Dim ldblTx As Double     ' distance from bearing to sheave
        Dim ldblFrad As Double   ' radial force from the gas on the rotor
        Dim ldblFrx As Double
        Dim ldblFry As Double
        Dim ldblMsx As Double    ' shaft moment in X plane
        Dim ldblMsy As Double    ' shaft moment in Y plane
        Dim llbtemp As Double    'minimum sheave diameter
        Dim ldblMrx As Double    ' rotor moment in X plane
        Dim ldblMry As Double    ' rotor moment in Y plane
        Dim liMomentA As Double
        Dim ldblFpx As Double
        Dim ldblSDMIN As Double
        Dim ldblSDMIN2 As Double
        Dim llbtemp1 As Double
        Dim ldblDynLoadCoeff As Double
        Dim ldblSheaveMoment As Double
        Dim ldblRootTerm As Double
        Dim lsWarning As String
        Dim lrsModels As clstblModels
        Dim lrssizings As clstblSizings
        Dim lsWarning2 As String

        Try
            lrssizings = New clstblSizings
            lrsModels = New clstblModels
            lrssizings.Retrieve(giSizingID)

            ' With a shared drive (MultiStageDrive 1), the stage the drive passes through carries
            ' both stages' power. Stage 2 adds stage 1's BHP when DriveThruStage is 2; otherwise
            ' stage 1 adds stage 2's, which is the value left by the last stage 2 pass.
            ldblBHP = gdblBHP
            If lrssizings.Stage > 0 Then
                If lrssizings.MultiStageDrive = 1 Then
                    If lrssizings.DriveThruStage = 2 Then
                        If piStage = 2 Then ldblBHP = ldblBHP + mdblBHP1
                        lrsModels.Retrieve(rcdModel.Model)
                    Else
                        If piStage = 1 Then ldblBHP = ldblBHP + mdblBHP2
                        lrsModels.Retrieve(rcdModel.Model)
                    End If
                Else
                    lrsModels.Retrieve(rcdModel.Model)
                End If
            Else
                lrsModels.Retrieve(rcdModel.Model)
            End If

            ' Torque in lb-in from power and speed: 50 hp at 1750 rpm gives 63025.36 × 50 / 1750 ≈
            ' 1800.7.
            ldblDynLoadCoeff = 63025.35746439055 * (ldblBHP / gdblSpeed)       'Changed from 63025.3574643905, 217 possible sig figs

            ' For a two-stage pass the drive type comes from that stage's fields; stage 0 keeps
            ' the global.
            If piStage > 0 Then
                If piStage = 1 Then
                    giDriveType = miDriveType1
                Else
                    giDriveType = miDriveType2
                End If
            End If


            If giDriveType = 1 Then ' Direct Drive

                ldblFt = 0
                ldblSheaveAngle = 0
                ldblTx = 0
                ldblTy = 0

            Else ' belt drive
                ' Belt geometry comes from the stage fields; stage 0 keeps the globals loaded by
                ' msGatherValues.
                If piStage = 1 Then
                    gnHubWidth = mnHubWidth1
                    gnSheaveDia = mnSheaveDia1
                    gnSheave2EndDist = mnSheave2EndDist1
                    giBeltDriveSide = miBeltDriveSide1
                    gnPortAngle = mnPortAngle1
                ElseIf piStage = 2 Then
                    gnHubWidth = mnHubWidth2
                    gnSheaveDia = mnSheaveDia2
                    gnSheave2EndDist = mnSheave2EndDist2
                    giBeltDriveSide = miBeltDriveSide2
                    gnPortAngle = mnPortAngle2
                End If

                'CHECK to see if mechanical seal size will fit on hub (BDS and SF)
                liMomentA = gnHubWidth / (lrsModels.PCraneSeal - 0.625)
                If liMomentA > 1.1 Then
                    MsgBox("Hub Width too large for double bellows (DBS) mechanical seal.")
                End If
                liMomentA = gnHubWidth / (lrsModels.PKPSeal - 0.625)
                If liMomentA > 1.1 Then
                    MsgBox("Hub Width too large for single face (SF) mechanical seal.")
                End If
                ' belt force is 3 * torque / sheave diameter
                If gnSheaveDia > 0 Then
                    ' With the torque above and a 6 in sheave this is 900.4; a zero diameter gives
                    ' no belt load.
                    ldblFt = 3 * ldblDynLoadCoeff / gnSheaveDia
                Else
                    ldblFt = 0
                End If
                ' added variables for belt force in 03-2012
                ldblTx = lrsModels.ShaftA - gnSheave2EndDist
                ldblTy = ldblTx - lrsModels.ShaftB

                ' Sign mirrors the layout: codes 2 and 4 give 90 and 270 either way, while codes 1
                ' and 3 give 0 and 180 or the reverse. Any other code leaves the angle at 0.
                If lrsModels.Sign = -1 Then
                    Select Case giBeltDriveSide
                        Case 1
                            ldblSheaveAngle = 0
                        Case 2
                            ldblSheaveAngle = 90
                        Case 3
                            ldblSheaveAngle = 180
                        Case 4
                            ldblSheaveAngle = 270
                    End Select
                Else
                    Select Case giBeltDriveSide
                        Case 1
                            ldblSheaveAngle = 180
                        Case 2
                            ldblSheaveAngle = 90
                        Case 3
                            ldblSheaveAngle = 0
                        Case 4
                            ldblSheaveAngle = 270
                    End Select
                End If

            End If                  ' end if on checking drive type

            ' Radial gas load from 0.85 × the pressure difference × ShaftL1 × ShaftD1.
            ldblFrad = 0.85 * (gdblDischargePressure - gdblInletPressure) * lrsModels.ShaftL1 * lrsModels.ShaftD1 '* pounds
            'find angle after port angle calculations
            If lrsModels.Sign = -1 Then
                ldblFpx = 90 + ((180 - gnPortAngle) / 2)
            Else
                ldblFpx = 270 + ((180 - gnPortAngle) / 2)
            End If

            ' Both loads are split into X and Y parts so they can be combined at each bearing.
            ldblFrx = ldblFrad * Cos(ldblFpx * (Pi / 180)) ' force of Fp on shaft in X dir
            ldblFry = ldblFrad * Sin(ldblFpx * (Pi / 180)) ' force of Fp on shaft in Y dir

            ldblFTLx = ldblFt * Cos(ldblSheaveAngle * (Pi / 180))
            ldblFTLy = ldblFt * Sin(ldblSheaveAngle * (Pi / 180))

            ' bearing load on non-drive end
            ldblRx = -1 * (ldblFrx * (rcdModel.ShaftL3 + rcdModel.ShaftL / 2) + ldblFTLx * (ldblTx - rcdModel.ShaftL3)) / (2 * rcdModel.ShaftL3 + rcdModel.ShaftL)
            ldblRy = -1 * ((ldblFry - rcdModel.RotorWeight) * (rcdModel.ShaftL3 + rcdModel.ShaftL / 2) + ldblFTLy * (ldblTx - rcdModel.ShaftL3)) / (2 * rcdModel.ShaftL3 + rcdModel.ShaftL)
            ldblLpx = Sqrt(ldblRx ^ 2 + ldblRy ^ 2)

            ' bearing load on drive end
            ldblRx2 = -1 * (ldblFrx * (rcdModel.ShaftL3 + rcdModel.ShaftL / 2) + ldblFTLx * (rcdModel.ShaftL3 + rcdModel.ShaftL + ldblTx)) / (2 * rcdModel.ShaftL3 + rcdModel.ShaftL)
            ldblRy2 = -1 * ((ldblFry - rcdModel.RotorWeight) * (rcdModel.ShaftL3 + rcdModel.ShaftL / 2) + ldblFTLy * (rcdModel.ShaftL3 + rcdModel.ShaftL + ldblTx)) / (2 * rcdModel.ShaftL3 + rcdModel.ShaftL)
            ldblLpy = Sqrt(ldblRx2 ^ 2 + ldblRy2 ^ 2)

            ' rotor stress
            ldblMrx = ldblRx2 * lrsModels.ShaftL3 + ldblFTLx * ldblTx
            ldblMry = ldblRy2 * lrsModels.ShaftL3 + ldblFTLy * ldblTx
            gdblRotorStress = 5.093 / lrsModels.ShaftD2 ^ 3 * Sqrt((2 * ldblMrx) ^ 2 + (2 * ldblMry) ^ 2 + (1.5 * ldblDynLoadCoeff) ^ 2)

            ' shaft stress
            ldblMsx = ldblFTLx * ldblTy
            ldblMsy = ldblFTLy * ldblTy
            gdblShaftStress = 5.093 / lrsModels.ShaftD3 ^ 3 * Sqrt((2 * ldblMsx) ^ 2 + (2 * ldblMsy) ^ 2 + (1.5 * ldblDynLoadCoeff) ^ 2)

            'This is the bearing calc using SKF eq = Bearing life hours in equation   --Change Order 17
            ldblDynLoadRatio = lrsModels.DynLoadRate / ldblLpx
            gdblBearingLife = ldblDynLoadRatio ^ (10 / 3) * 16667 / gdblSpeed

            'This is the bearing calc using SKF eq = Bearing life hours in equation   --Change Order 18
            ldblDynLoadCoeff2 = rcdModel.DynLoadRate / ldblLpy
            gdblBearingLife2 = ldblDynLoadCoeff2 ^ (10 / 3) * 16667 / gdblSpeed

            ' Sheave diameter at which the shaft stress would reach 8200 with the belt arm ShaftA
            ' - ShaftB, found by solving the shaft stress formula, with belt pull 3 × torque /
            ' diameter, for the diameter.
            llbtemp1 = 6 * (lrsModels.ShaftA - lrsModels.ShaftB) * ldblDynLoadCoeff / ((8200 * lrsModels.ShaftD3 ^ 3 / 5.093) ^ 2 - (1.5 * ldblDynLoadCoeff) ^ 2) ^ 0.5

            ' A minimum diameter above the model's largest sheave leaves no allowed sheave on the
            ' shaft, so a jackshaft warning is posted. In a shared-drive two-stage sizing, only
            ' the stage the drive passes through gets it.
            If llbtemp1 > lrsModels.SDMAX Then
                ' shaft diameter smaller when moment larger
                ' larger sheave diameter reduces moment

                If lrssizings.Stage > 0 Then
                    If lrssizings.MultiStageDrive = 1 Then
                        If lrssizings.DriveThruStage = piStage Then
                            lsWarning = "Jackshaft must be used if V-belt driven. Refer to the TelviRex Installation, Operation, and Maintenance Manual available on the TelviRex website for  more information."
                            Post_Warning(lsWarning, False, 1026)
                        End If
                    Else

                        lsWarning = "Jackshaft must be used if V-belt driven. Refer to the TelviRex Installation, Operation, and Maintenance Manual available on the TelviRex website for  more information."
                        Post_Warning(lsWarning, False, 1026)

                    End If
                Else

                    lsWarning = "Jackshaft must be used if V-belt driven. Refer to the TelviRex Installation, Operation, and Maintenance Manual available on the TelviRex website for  more information."
                    Post_Warning(lsWarning, False, 1026)

                End If


            Else
                ' Find the placement of the sheave that reduces moments of rotor
                ldblSheaveMoment = 3 * ldblDynLoadCoeff * (lrsModels.ShaftA - lrsModels.ShaftL3 * (lrsModels.ShaftL3 + lrsModels.ShaftL1 + lrsModels.ShaftA) / (2 * lrsModels.ShaftL3 + lrsModels.ShaftL1))
                ldblRootTerm = ((10700 * lrsModels.ShaftD2 ^ 3 / 2 / 5.093) ^ 2 - (1.5 * ldblDynLoadCoeff / 2) ^ 2 - (lrsModels.ShaftL3 / 2 * (ldblFry - lrsModels.RotorWeight)) ^ 2) ^ 0.5
                ldblSDMIN = ldblSheaveMoment / (ldblRootTerm + lrsModels.ShaftL3 * ldblFrx / 2)
                If ldblSDMIN > lrsModels.SDMAX Then
                    ldblSDMIN2 = -ldblSheaveMoment / (-ldblRootTerm + lrsModels.ShaftL3 * ldblFrx / 2)
                    If ldblSDMIN2 > lrsModels.SDMAX Then
                        If lrssizings.Stage > 0 Then
                            If lrssizings.MultiStageDrive = 1 Then
                                If lrssizings.DriveThruStage = piStage Then

                                    lsWarning = "Jackshaft must be used if V-belt driven. Refer to the TelviRex Installation, Operation, and Maintenance Manual available on the TelviRex website for  more information."
                                    Post_Warning(lsWarning, False, 1026)
                                End If
                            Else

                                lsWarning = "Jackshaft must be used if V-belt driven. Refer to the TelviRex Installation, Operation, and Maintenance Manual available on the TelviRex website for  more information."
                                Post_Warning(lsWarning, False, 1026)

                            End If
                        Else

                            lsWarning = "Jackshaft must be used if V-belt driven. Refer to the TelviRex Installation, Operation, and Maintenance Manual available on the TelviRex website for  more information."
                            Post_Warning(lsWarning, False, 1026)

                        End If
                    Else

                        ' The posted minimum is the largest of the rotor-based value, the
                        ' shaft-based value and the model's SDMIN.
                        If ldblSDMIN2 > llbtemp1 Then
                            llbtemp = ldblSDMIN2
                        Else
                            llbtemp = llbtemp1
                        End If
                        lsWarning2 = ""

                        If llbtemp < lrsModels.SDMIN Then
                            lsWarning = "Compressor may be V-belt driven with the sheave on the shaft from the inlet side only.  Minimum sheave diameter = " & Str(RoundIt(lrsModels.SDMIN, 3)) & " in."
                            lsWarning2 = Str(RoundIt(lrsModels.SDMIN, 3))
                        Else

                            lsWarning = "Compressor may be V-belt driven with the sheave on the shaft from the inlet side only.  Minimum sheave diameter = " & Str(RoundIt(llbtemp, 3)) & " in."
                            lsWarning2 = Str(RoundIt(llbtemp, 3))
                        End If

                        If lrssizings.Stage > 0 Then
                            If lrssizings.MultiStageDrive = 1 Then
                                If lrssizings.DriveThruStage = piStage Then
                                    Post_Warning(lsWarning, False, 1027, lsWarning2)
                                End If

                            Else
                                Post_Warning(lsWarning, False, 1027, lsWarning2)

                            End If
                        Else
                            Post_Warning(lsWarning, False, 1027, lsWarning2)
                        End If
                    End If
                Else

                    ' Same rule for the first candidate: the larger of it and the shaft-based
                    ' value, but never below the model's SDMIN.
                    If ldblSDMIN > llbtemp1 Then
                        llbtemp = ldblSDMIN
                    Else
                        llbtemp = llbtemp1
                    End If

                    If llbtemp > lrsModels.SDMIN Then
                        lsWarning = "Compressor may be V-belt driven with the sheave on the shaft.  Minimum sheave diameter = " & Str(RoundIt(llbtemp, 3)) & " in.  " & lrsModels.Model

                    Else
                        llbtemp = lrsModels.SDMIN
                        lsWarning = "Compressor may be V-belt driven with the sheave on the shaft.  Minimum sheave diameter = " & Str(RoundIt(llbtemp, 3)) & " in.  " & lrsModels.Model

                    End If

                    WriteLog("V-belt Warning-" & stw.ElapsedMilliseconds.ToString)
                    If lrssizings.Stage > 0 Then
                        If lrssizings.MultiStageDrive = 1 Then
                            If lrssizings.DriveThruStage = piStage Then
                                Post_Warning(lsWarning, False, 1028, Str(RoundIt(llbtemp, 3)), lrsModels.Model)
                            End If
                        Else

                            Post_Warning(lsWarning, False, 1028, Str(RoundIt(llbtemp, 3)), lrsModels.Model)

                        End If
                    Else
                        Post_Warning(lsWarning, False, 1028, Str(RoundIt(llbtemp, 3)), lrsModels.Model)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Outputs computed before the error stay in the globals.
            Post_Warning("shaft stress calc error-" & ex.Message, True, 1033)
        End Try
    End Sub

    ''' <summary>
    ''' Fifth-degree fit used for both PAC limits when specific gravity is 1 or more, which makes
    ''' PAC independent of EAP there.
    ''' </summary>
    Public Function Fntenfif(ByVal dblSG As Double) As Double
        Fntenfif = 0.9693655173 + 0.03349873539 * dblSG
        Fntenfif = Fntenfif + 0.0007686783585 * dblSG ^ 2 - _
               0.0049672441454 * dblSG ^ 3 + 0.001462356335 * dblSG ^ 4
        Fntenfif = Fntenfif - 0.0001280459779 * dblSG ^ 5
    End Function

    ''' <summary>
    ''' Performance of the chosen model for compressor duty. Air BHP is interpolated in EAP along
    ''' the model's points (Dsps1, Bh1) to (Dsps4, Bh4); each of the three segments belongs to a
    ''' port angle PO1 to PO3, so a free port angle follows from EAP and a locked one fixes the
    ''' segment. BHP then scales air BHP by inlet pressure / 14.4, speed / RpmStd and PABHP.
    ''' Discharge temperature is Tin × ratio^((k - 1)/k) plus 0.6 °F per degree the coolant average
    ''' is over 85. Returns False only for a locked port angle the model lacks.
    ''' </summary>
    Public Function Compressor_Calcs() As Boolean
        Dim sgPortAngles As String
        Dim lcdlsCoolantProps As clstblCoolantProps

        If giPortAngleLocked Then
            ' Locked at PO1: when PO1 equals PO2 (and PO3), the same angle covers several segments
            ' and EAP picks among them. When PO1 is unique, the first segment is used at any EAP,
            ' extending its line if needed.
            If gnPortAngle = rcdModel.PO1 Then
                If rcdModel.PO1 = rcdModel.PO2 Then
                    If rcdModel.PO1 = rcdModel.PO3 Then
                        If gdblEAP < rcdModel.Dsps2 Then
                            ' Segment interpolation, e.g. Dsps1 5, Dsps2 15, Bh1 8, Bh2 12 and EAP
                            ' 14.4 give 8 + 0.4 × 9.4 = 11.76.
                            gdblAirBhp = (rcdModel.Bh2 - rcdModel.Bh1) / (rcdModel.Dsps2 - rcdModel.Dsps1) * (gdblEAP - rcdModel.Dsps1) + rcdModel.Bh1
                            gnPortAngle = rcdModel.PO1
                        Else
                            If gdblEAP >= rcdModel.Dsps2 And gdblEAP < rcdModel.Dsps3 Then
                                gdblAirBhp = (rcdModel.Bh3 - rcdModel.Bh2) / (rcdModel.Dsps3 - rcdModel.Dsps2) * (gdblEAP - rcdModel.Dsps2) + rcdModel.Bh2
                                gnPortAngle = rcdModel.PO2
                            Else
                                gdblAirBhp = (rcdModel.Bh4 - rcdModel.Bh3) / (rcdModel.Dsps4 - rcdModel.Dsps3) * (gdblEAP - rcdModel.Dsps3) + rcdModel.Bh3
                                gnPortAngle = rcdModel.PO3
                            End If
                        End If

                    Else                    'else for po1 = po3

                        If gdblEAP < rcdModel.Dsps2 Then
                            gdblAirBhp = (rcdModel.Bh2 - rcdModel.Bh1) / (rcdModel.Dsps2 - rcdModel.Dsps1) * (gdblEAP - rcdModel.Dsps1) + rcdModel.Bh1
                            gnPortAngle = rcdModel.PO1
                        Else
                            gdblAirBhp = (rcdModel.Bh3 - rcdModel.Bh2) / (rcdModel.Dsps3 - rcdModel.Dsps2) * (gdblEAP - rcdModel.Dsps2) + rcdModel.Bh2
                            gnPortAngle = rcdModel.PO2
                        End If
                    End If

                Else

                    gdblAirBhp = (rcdModel.Bh2 - rcdModel.Bh1) / (rcdModel.Dsps2 - rcdModel.Dsps1) * (gdblEAP - rcdModel.Dsps1) + rcdModel.Bh1
                End If
            Else
                ' Locked at PO2 or PO3: that segment is used whatever the EAP.
                If gnPortAngle = rcdModel.PO2 Then
                    gdblAirBhp = (rcdModel.Bh3 - rcdModel.Bh2) / (rcdModel.Dsps3 - rcdModel.Dsps2) * (gdblEAP - rcdModel.Dsps2) + rcdModel.Bh2
                ElseIf gnPortAngle = rcdModel.PO3 Then
                    gdblAirBhp = (rcdModel.Bh4 - rcdModel.Bh3) / (rcdModel.Dsps4 - rcdModel.Dsps3) * (gdblEAP - rcdModel.Dsps3) + rcdModel.Bh3
                Else
                    ' Lists the offered angles, leaving PO1 out when it equals PO2: PO1 = PO2 = 90
                    ' and PO3 = 120 give "90, 120.".
                    sgPortAngles = ""

                    If rcdModel.PO1 <> rcdModel.PO2 Then
                        sgPortAngles = CStr(rcdModel.PO1) + ", "
                    End If
                    sgPortAngles = sgPortAngles + CStr(rcdModel.PO2) + ", " + CStr(rcdModel.PO3) + "."

                    MessageBox.Show("This Port Angle is not available on this model, try " + sgPortAngles)
                    Compressor_Calcs = False
                    ' Leaves with False before BHP, temperature and flow are recomputed, so those
                    ' globals keep earlier values.
                    GoTo Fin
                End If
            End If
        Else                  'If port angle is unlocked
            If gdblEAP < rcdModel.Dsps2 Then
                gdblAirBhp = (rcdModel.Bh2 - rcdModel.Bh1) / (rcdModel.Dsps2 - rcdModel.Dsps1) * (gdblEAP - rcdModel.Dsps1) + rcdModel.Bh1

                ' Admin mode always uses PO1 for the first segment. Otherwise a model flagged
                ' SkipPortAngle1 uses PO2 there, with the first segment's BHP line unchanged.
                If gAdminMode = "Yes" Then
                    gnPortAngle = rcdModel.PO1
                Else
                    If rcdModel.SkipPortAngle1 = False Then
                        gnPortAngle = rcdModel.PO1
                    Else
                        gnPortAngle = rcdModel.PO2
                    End If
                End If
            Else
                If gdblEAP >= rcdModel.Dsps2 And gdblEAP < rcdModel.Dsps3 Then

                    gdblAirBhp = (rcdModel.Bh3 - rcdModel.Bh2) / (rcdModel.Dsps3 - rcdModel.Dsps2) * (gdblEAP - rcdModel.Dsps2) + rcdModel.Bh2

                    gnPortAngle = rcdModel.PO2
                Else

                    gdblAirBhp = (rcdModel.Bh4 - rcdModel.Bh3) / (rcdModel.Dsps4 - rcdModel.Dsps3) * (gdblEAP - rcdModel.Dsps3) + rcdModel.Bh3
                    gnPortAngle = rcdModel.PO3

                End If
            End If
        End If

        '10# Calculate BHP---------------------------------------------
        gdblBHP = gdblAirBhp * gdblInletPressure / 14.4 * gdblSpeed / rcdModel.RpmStd * gdblPabhp / 100

        '12# Calculate Discharge Temp---------------------------------------------
        gdblDischargeTemp = gdblInletTemp * gdblPressureRatio ^ ((gdblKValue - 1) / gdblKValue) + _
                            0.6 * (gdblCoolantTempAvg - 85) - 459.67

        '14# Calculate Required Jacket Heat---------------------------------------------
        lcdlsCoolantProps = New clstblCoolantProps
        ' Coolant properties for the selected coolant, looked up by giCoolingMediaUOM.
        lcdlsCoolantProps.Retrieve(giCoolingMediaUOM)

        ' Jacket heat = BHP × 0.3 × 42.4, so 50 hp gives 636.
        gdblJacketHeat = gdblBHP * 0.3 * 42.4

        '15# Calculate Required Cooling WaterFlow---------------------------------------------

        gdblGPM = gdblJacketHeat / (lcdlsCoolantProps.Cp * 8.345194228 * lcdlsCoolantProps.SG * (TemperatureConvert(gdblCoolingWaterTempOut, giCoolingWaterTempOutUOM, 1) - TemperatureConvert(gdblCoolingWaterTemp, giCoolingWaterTempUOM, 1)))

        ' Reached only when a BHP line was found.
        Compressor_Calcs = True

Fin:
    End Function

    ''' <summary>
    ''' Bending stress and tangential force on a blade from the pressure difference across it.
    ''' Geometry comes from rcdModel and the port angle from Compressor_Calcs or Vacuum_Calcs, so it
    ''' must run after them. Results go to gdblBladeStress and gdblBladeTangForce, which
    ''' CalculateSizing checks.
    ''' </summary>
    Public Sub Blade_Stress_Calc()
        'Checks the blade stress to make sure that it doesn't make the compressor unusable at the inlet pressure and gamma
        ' Calculates the force on the blade.
        Dim temp2 As Double
        Dim thetab As Double
        Dim temp22 As Double
        Dim temp21 As Double
        Dim temp32 As Double
        Dim temp31 As Double
        Dim ldblBladeStress As Double
        Dim ldblBladeTangForce As Double

        'no 16+2 blade as of 1-28-08

        If rcdModel.NumberOfBlades = 8 Then
            ' With eight blades the offsets 45, 22.5 and 67.5 degrees equal 360/8 and its half and
            ' one and a half. The else branch uses 30, 15 and 45 for any other blade count, the
            ' same multiples of 360/12. Each temp3x is a pressure multiplier raised to -k.
            thetab = ((rcdModel.BladeD / 2 * Sin((gnPortAngle - 45) * (Pi / 180))) ^ 2 + (rcdModel.BladeD / 2 * Cos((gnPortAngle - 45) * (Pi / 180)) + (rcdModel.BladeD - rcdModel.BladeDD) / 2) ^ 2) ^ 0.5 - rcdModel.BladeDD / 2
            temp31 = (-0.00003579 * (gnPortAngle - 22.5 + 28.83) ^ 2 + 1.073) ^ -gdblKValue
            temp32 = (-0.00003579 * (gnPortAngle - 67.5 + 28.83) ^ 2 + 1.073) ^ -gdblKValue
        Else
            thetab = ((rcdModel.BladeD / 2 * Sin((gnPortAngle - 30) * (Pi / 180))) ^ 2 + (rcdModel.BladeD / 2 * Cos((gnPortAngle - 30) * (Pi / 180)) + (rcdModel.BladeD - rcdModel.BladeDD) / 2) ^ 2) ^ 0.5 - rcdModel.BladeDD / 2
            temp31 = (-0.00002185 * (gnPortAngle - 15.0 + 104.6) ^ 2 + 1.334) ^ -gdblKValue
            temp32 = (-0.00002185 * (gnPortAngle - 45.0 + 104.6) ^ 2 + 1.334) ^ -gdblKValue
        End If

        ' Multiplied by inlet pressure to give the pressures on either side of the blade.
        temp21 = temp31 * gdblInletPressure        'stream Tube1 when the blade passes the inlet
        temp22 = temp32 * gdblInletPressure        'stream Tube1 when the blade passes the outlet

        ' If the inlet-side pressure already exceeds discharge, the difference between the two
        ' sides is used; otherwise discharge minus the outlet-side value.
        If temp21 > gdblDischargePressure Then
            temp2 = temp21 - temp22
        Else
            temp2 = gdblDischargePressure - temp22
        End If

        ' Stress = 3 × Δp × thetab² / BladeT²; force = Δp × thetab × (BladeW - thetab/2) / (BladeW
        ' - thetab).
        ldblBladeStress = 3 * temp2 * (thetab ^ 2) / rcdModel.BladeT ^ 2
        ldblBladeTangForce = temp2 * thetab * (rcdModel.BladeW - thetab / 2) / (rcdModel.BladeW - thetab)
        gdblBladeStress = ldblBladeStress
        gdblBladeTangForce = ldblBladeTangForce

    End Sub

    ''' <summary>
    ''' Loads sizing rows into the globals and stage fields. Stage 0 loads one row straight into the
    ''' globals. Any other stage loads the first row into the stage 1 fields and the row from
    ''' Retrieve2ndStage into the stage 2 fields; the globals keep the shared gas, cooling and
    ''' atmosphere values plus stage 2's volume and discharge pressure. argSizeAsBooster only sets
    ''' the type of an unlocked stage 2.
    ''' </summary>
    Public Sub msGatherValues(ByVal argStage As Integer, ByVal argSizingID As Integer, ByVal argSizeAsBooster As Boolean)
        Dim lclsSizings As New clstblSizings
        lclsSizings.Retrieve(argSizingID)
        gsYear = lclsSizings.Year
        gsSalesOffice = lclsSizings.SalesOffice
        gsID = lclsSizings.ID
        gsAlternate = lclsSizings.Alternate
        gsStage = lclsSizings.Stage
        giSizingID = argSizingID

        Try

            Select Case argStage
                Case 0
                    giModelLocked = lclsSizings.ModelLocked
                    ' An unlocked model leaves gsCompressorType as it is; StandardUnits later sets
                    ' it to SINGLE_STAGE.
                    If giModelLocked <> 0 Then gsCompressorType = lclsSizings.ModelType
                    giSpeedLocked = lclsSizings.SpeedLocked
                    giPortAngleLocked = lclsSizings.PortAngleLocked
                    gsModel = lclsSizings.Model
                    gnPortAngle = lclsSizings.PortAngle
                    gdblSpeed = lclsSizings.Speed
                    gdblJacketHeat = lclsSizings.JacketHeat
                    gdblGPM = lclsSizings.CoolingWater
                    giInletTempUOM = lclsSizings.InletTempUOM
                    giInletPressureUom = lclsSizings.InletPresUOM
                    giInletPressureType = lclsSizings.InletPresType
                    giDischargePressureUOM = lclsSizings.DischgPresUOM
                    giDischargePressureType = lclsSizings.DischgPresType
                    gdblDischargeTemp = lclsSizings.DischargeTemp
                    gdblInletPressure = lclsSizings.InletPres
                    gdblInletTemp = lclsSizings.InletTemp
                    gdblDischargePressure = lclsSizings.DischgPres
                    giSaturationPct = lclsSizings.PctSaturation
                    giDriveType = lclsSizings.DriveType
                    gnSheaveDia = lclsSizings.SheaveDiameter
                    gnHubWidth = lclsSizings.HubWidth
                    gnSheave2EndDist = lclsSizings.SheaveToEndDistance
                    giBeltDriveSide = lclsSizings.BeltDriveSide
                    giCoolingWaterTempUOM = lclsSizings.CoolingWaterTempUOM
                    giAtmPressureUOM = lclsSizings.AtmPresUOM
                    giVolumeUOM = lclsSizings.VolumeUOM
                    gsModelUsage = lclsSizings.ModelUsage
                    giSaturationPct = lclsSizings.PctSaturation
                    gdblAtmPressure = lclsSizings.AtmPres
                    gdblCoolingWaterTemp = lclsSizings.CoolingWaterTemp
                    giCoolingWaterTempUOM = lclsSizings.CoolingWaterTempUOM
                    gdblCoolingWaterTempOut = lclsSizings.CoolingWaterTempOut
                    giCoolingWaterTempOutUOM = lclsSizings.CoolingWaterTempOutUOM
                    giCoolingMediaUOM = lclsSizings.CoolingMediaUOM
                    ' Average of coolant in and out in unit 1; 70 and 100 °F give 85, which
                    ' cancels the 0.6 × (average - 85) discharge temperature correction.
                    gdblCoolantTempAvg = (TemperatureConvert(gdblCoolingWaterTempOut, giCoolingWaterTempOutUOM, 1) + TemperatureConvert(gdblCoolingWaterTemp, giCoolingWaterTempUOM, 1)) / 2
                    giCoolingWaterTempOutUOM = lclsSizings.CoolingWaterTempOutUOM
                    gdblSpecificGravity = lclsSizings.SpecGravity
                    gdblKValue = lclsSizings.KValue
                    gdblMW = lclsSizings.MolecularWeight
                    gdblVolume = lclsSizings.Volume
                    gdblActualVolume = lclsSizings.ActInletVolume
                    gdblBearingLife = lclsSizings.BearingLife
                    gdblBearingLife2 = lclsSizings.BearingLife2
                Case Else

                    lclsSizings.Retrieve(argSizingID)
                    miSizingID1 = lclsSizings.SizingID
                    miModelLocked1 = lclsSizings.ModelLocked
                    miSpeedLocked1 = lclsSizings.SpeedLocked
                    miPortAngleLocked1 = lclsSizings.PortAngleLocked
                    msModel1 = lclsSizings.Model
                    msCompressorType1 = lclsSizings.ModelType
                    mnPortAngle1 = lclsSizings.PortAngle
                    mdblSpeed1 = lclsSizings.Speed
                    mdblJacketHeat1 = lclsSizings.JacketHeat
                    mdblGPM1 = lclsSizings.CoolingWater
                    miInletTempUOM1 = lclsSizings.InletTempUOM
                    miInletPressureUom1 = lclsSizings.InletPresUOM
                    miInletPressureType1 = lclsSizings.InletPresType
                    miDischargePressureUOM1 = lclsSizings.DischgPresUOM
                    miDischargePressureType1 = lclsSizings.DischgPresType
                    mdblDischargeTemp1 = lclsSizings.DischargeTemp
                    mdblInletPressure1 = lclsSizings.InletPres
                    mdblInletTemp1 = lclsSizings.InletTemp
                    mdblDischargePressure1 = lclsSizings.DischgPres
                    mdblVolume1 = lclsSizings.Volume
                    miVolumeUOM1 = lclsSizings.VolumeUOM
                    miSatPct1 = lclsSizings.PctSaturation
                    miDriveType1 = lclsSizings.DriveType
                    mnSheaveDia1 = lclsSizings.SheaveDiameter
                    mnHubWidth1 = lclsSizings.HubWidth
                    mnSheave2EndDist1 = lclsSizings.SheaveToEndDistance
                    miBeltDriveSide1 = lclsSizings.BeltDriveSide
                    ' Set from stage 1 here and replaced by stage 2's volume further down;
                    ' msModule1toGlobal restores stage 1's values before stage 1 is sized.
                    gdblVolume = lclsSizings.Volume
                    giCoolingWaterTempUOM = lclsSizings.CoolingWaterTempUOM
                    giAtmPressureUOM = lclsSizings.AtmPresUOM
                    gsModelUsage = lclsSizings.ModelUsage
                    gdblAtmPressure = lclsSizings.AtmPres
                    gdblCoolingWaterTemp = lclsSizings.CoolingWaterTemp
                    giCoolingWaterTempUOM = lclsSizings.CoolingWaterTempUOM
                    gdblCoolingWaterTempOut = lclsSizings.CoolingWaterTempOut
                    giCoolingWaterTempOutUOM = lclsSizings.CoolingWaterTempOutUOM
                    gdblCoolantTempAvg = (TemperatureConvert(gdblCoolingWaterTempOut, giCoolingWaterTempOutUOM, 1) + TemperatureConvert(gdblCoolingWaterTemp, giCoolingWaterTempUOM, 1)) / 2
                    giCoolingMediaUOM = lclsSizings.CoolingMediaUOM
                    gdblSpecificGravity = lclsSizings.SpecGravity
                    gdblKValue = lclsSizings.KValue
                    gdblMW = lclsSizings.MolecularWeight

                    giInletTempUOM = lclsSizings.InletTempUOM
                    giInletPressureUom = lclsSizings.InletPresUOM
                    giInletPressureType = lclsSizings.InletPresType
                    gdblInletPressure = lclsSizings.InletPres
                    gdblInletTemp = lclsSizings.InletTemp

                    'Get 2nd Stage
                    lclsSizings.Retrieve2ndStage(argSizingID)
                    miSizingID2 = lclsSizings.SizingID
                    miModelLocked2 = lclsSizings.ModelLocked
                    miSpeedLocked2 = lclsSizings.SpeedLocked
                    miPortAngleLocked2 = lclsSizings.PortAngleLocked
                    msModel2 = lclsSizings.Model
                    ' A locked stage 2 keeps its stored type; otherwise the caller's choice gives
                    ' BOOSTER or SINGLE_STAGE.
                    If miModelLocked2 <> 0 Then
                        msCompressorType2 = lclsSizings.ModelType
                    Else
                        If argSizeAsBooster Then
                            msCompressorType2 = BOOSTER
                        Else
                            msCompressorType2 = SINGLE_STAGE
                        End If
                    End If
                    mnPortAngle2 = lclsSizings.PortAngle
                    mdblSpeed2 = lclsSizings.Speed
                    mdblJacketHeat2 = lclsSizings.JacketHeat
                    mdblGPM2 = lclsSizings.CoolingWater

                    miInletTempUOM2 = lclsSizings.InletTempUOM
                    miInletPressureUom2 = lclsSizings.InletPresUOM
                    miInletPressureType2 = lclsSizings.InletPresType
                    miDischargePressureUOM2 = lclsSizings.DischgPresUOM
                    miDischargePressureType2 = lclsSizings.DischgPresType
                    mdblDischargeTemp2 = lclsSizings.DischargeTemp
                    mdblInletPressure2 = lclsSizings.InletPres
                    mdblInletTemp2 = lclsSizings.InletTemp
                    mdblDischargePressure2 = lclsSizings.DischgPres
                    mdblVolume2 = lclsSizings.Volume
                    miVolumeUOM2 = lclsSizings.VolumeUOM
                    miSatPct2 = lclsSizings.PctSaturation
                    miDriveType2 = lclsSizings.DriveType
                    mnSheaveDia2 = lclsSizings.SheaveDiameter
                    mnHubWidth2 = lclsSizings.HubWidth
                    mnSheave2EndDist2 = lclsSizings.SheaveToEndDistance
                    miBeltDriveSide2 = lclsSizings.BeltDriveSide
                    gdblVolume = lclsSizings.Volume
                    giVolumeUOM = lclsSizings.VolumeUOM
                    gdblActualVolume = lclsSizings.ActInletVolume
                    giDischargePressureUOM = lclsSizings.DischgPresUOM
                    giDischargePressureType = lclsSizings.DischgPresType
                    gdblDischargePressure = lclsSizings.DischgPres
                    gdblBearingLife = lclsSizings.BearingLife
                    gdblBearingLife2 = lclsSizings.BearingLife2

            End Select

        Catch ex As Exception
            MessageBox.Show("GatherValues-" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes results back to the sizing rows, from the globals for stage 0 or from the stage
    ''' fields for any other value, converting from base units into each row's units. A unit code of
    ''' 0 on the row is first set to 1.
    ''' </summary>
    Public Sub msScatterValues(ByVal piStage As Integer)
        Dim lclsSizings As New clstblSizings
        Dim lclsSizings2 As clstblSizings

        Try
            Select Case piStage
                Case 0
                    lclsSizings.Retrieve(giSizingID)
                    lclsSizings.Speed = RoundIt(gdblSpeed, 0)
                    lclsSizings.PortAngle = gnPortAngle
                    ' The model is written only when it was searched (0) or locked as 2 by
                    ' Select2Stage or a fallback, and then from rcdModel, so the cursor must still
                    ' be on the chosen model. Any other nonzero lock leaves the row's model as it
                    ' is.
                    If giModelLocked Then
                        If giModelLocked = 2 Then

                            If gsModel <> "" Then
                                lclsSizings.Model = rcdModel.Model
                                lclsSizings.ModelType = rcdModel.ModelType
                            End If
                        End If
                    Else
                        lclsSizings.Model = rcdModel.Model
                        lclsSizings.ModelType = gsCompressorType
                    End If
                    lclsSizings.ModelUsage = gsModelUsage
                    lclsSizings.PresRatio = RoundIt(gdblPressureRatio, 2)

                    If lclsSizings.RequiredHPUOM = 0 Then lclsSizings.RequiredHPUOM = 1
                    lclsSizings.RequiredHP = RoundIt(PowerConvert(gdblBHP, 1, lclsSizings.RequiredHPUOM), 1)
                    ' Torque uses the rounded HP and speed already stored on the row.
                    lclsSizings.OperatingTorque = CalculateOperationTorque(lclsSizings.RequiredHP, 0, lclsSizings.Speed, lclsSizings.RequiredHPUOM)
                    lclsSizings.OperatingTorqueUOM = lclsSizings.RequiredHPUOM
                    If lclsSizings.DischargeTempUOM = 0 Then lclsSizings.DischargeTempUOM = 1
                    lclsSizings.DischargeTemp = RoundIt(TemperatureConvert(gdblDischargeTemp, 1, lclsSizings.DischargeTempUOM), 0)
                    If lclsSizings.JacketHeatUOM = 0 Then lclsSizings.JacketHeatUOM = 1
                    lclsSizings.JacketHeat = RoundIt(EnergyConvert(gdblJacketHeat, 1, lclsSizings.JacketHeatUOM), 1)
                    If lclsSizings.CoolingWaterUOM = 0 Then lclsSizings.CoolingWaterUOM = 1
                    lclsSizings.CoolingWater = RoundIt(TemperatureConvert(gdblCoolingWaterTemp, 1, lclsSizings.CoolingWaterUOM), 0)
                    lclsSizings.EAP = gdblEAP
                    lclsSizings.PAC = gdblPAC
                    lclsSizings.PABHP = gdblPabhp
                    lclsSizings.AIRACFM = gdblAirAcfm
                    lclsSizings.AIRBHP = gdblAirBhp
                    lclsSizings.PVFS = gdblPvfs
                    lclsSizings.PV = gdblPv
                    lclsSizings.VolumeAdjustment = gdblAdjustment
                    lclsSizings.CoolingWater = RoundIt(FlowConvert(gdblGPM, 1, lclsSizings.CoolingWaterUOM), 1)
                    lclsSizings.BladeStress = gdblBladeStress
                    lclsSizings.RotorStress = gdblRotorStress
                    lclsSizings.BearingLife = gdblBearingLife
                    lclsSizings.BearingLife2 = gdblBearingLife2
                    lclsSizings.BladeTangentialForce = gdblBladeTangForce
                    lclsSizings.ShaftStress = gdblShaftStress
                    lclsSizings.ActInletVolume = RoundIt(gdblActualVolume, 1)
                    lclsSizings.ActInletVolumeUOM = giVolumeUOM

                    lclsSizings.Save()
                Case Else
                    ' Stage 1 row, written from the values msGlobaltoModule1 copied.
                    lclsSizings.Retrieve(miSizingID1)
                    lclsSizings.EAP = mdblEAP1
                    lclsSizings.PAC = mdblPAC1
                    lclsSizings.PABHP = mdblPabhp1
                    lclsSizings.AIRACFM = mdblAirAcfm1
                    lclsSizings.AIRBHP = mdblAirBhp1
                    lclsSizings.PVFS = mdblPvfs1
                    lclsSizings.PV = mdblPv1
                    lclsSizings.VolumeAdjustment = mdblAdjustment1
                    lclsSizings.BladeStress = mdblBladeStress1
                    lclsSizings.RotorStress = mdblRotorStress1
                    lclsSizings.BearingLife = mdblBearingLife1
                    lclsSizings.BearingLife2 = mdblBearingLife12
                    lclsSizings.BladeTangentialForce = mdblBladeTangForce1

                    lclsSizings.ShaftStress = mdblShaftStress1
                    lclsSizings.Model = msModel1
                    lclsSizings.Speed = mdblSpeed1
                    lclsSizings.PortAngle = mnPortAngle1
                    lclsSizings.ModelUsage = msModelUsage1
                    lclsSizings.ModelType = msCompressorType1
                    lclsSizings.PresRatio = mdblPR1
                    lclsSizings.DischgPres = mdblDischargePressure1
                    lclsSizings.DischgPresUOM = miDischargePressureUOM1
                    lclsSizings.DischgPresType = miDischargePressureType1

                    If lclsSizings.RequiredHPUOM = 0 Then lclsSizings.RequiredHPUOM = 1
                    lclsSizings.RequiredHP = RoundIt(PowerConvert(mdblBHP1, 1, lclsSizings.RequiredHPUOM), 1)
                    lclsSizings.OperatingTorque = CalculateOperationTorque(lclsSizings.RequiredHP, 0, lclsSizings.Speed, lclsSizings.RequiredHPUOM)
                    lclsSizings.OperatingTorqueUOM = lclsSizings.RequiredHPUOM
                    If lclsSizings.DischargeTempUOM = 0 Then lclsSizings.DischargeTempUOM = 1
                    lclsSizings.DischargeTemp = RoundIt(TemperatureConvert(mdblDischargeTemp1, 1, lclsSizings.DischargeTempUOM), 0)
                    If lclsSizings.JacketHeatUOM = 0 Then lclsSizings.JacketHeatUOM = 1
                    lclsSizings.JacketHeat = RoundIt(EnergyConvert(mdblJacketHeat1, 1, lclsSizings.JacketHeatUOM), 1)
                    If lclsSizings.CoolingWaterUOM = 0 Then lclsSizings.CoolingWaterUOM = 1
                    lclsSizings.CoolingWater = RoundIt(FlowConvert(mdblGPM1, 1, lclsSizings.CoolingWaterUOM), 1)

                    If lclsSizings.VolumeUOM = 0 Then lclsSizings.VolumeUOM = 1
                    ' Stage 1's delivered volume in the row's unit, converted at stage 1 inlet
                    ' temperature and pressure.
                    lclsSizings.ActInletVolume = VolumeConvert(mdblActVolume1, 1, lclsSizings.VolumeUOM, gdblMW, mdblTemp1, mdblPress1)
                    lclsSizings.ActInletVolumeUOM = lclsSizings.VolumeUOM

                    lclsSizings.Save()

                    ' Stage 2 row, including the inlet pressure Select2Stage moved; its volume is
                    ' converted at the intercooler temperature and stage 2 inlet pressure.
                    lclsSizings2 = New clstblSizings
                    lclsSizings2.Retrieve(miSizingID2)
                    lclsSizings2.EAP = mdblEAP2
                    lclsSizings2.PAC = mdblPAC2
                    lclsSizings2.PABHP = mdblPabhp2
                    lclsSizings2.AIRACFM = mdblAirAcfm2
                    lclsSizings2.AIRBHP = mdblAirBhp2
                    lclsSizings2.PVFS = mdblPvfs2
                    lclsSizings2.PV = mdblPv2
                    lclsSizings2.VolumeAdjustment = mdblAdjustment2
                    lclsSizings2.BladeStress = mdblBladeStress2
                    lclsSizings2.RotorStress = mdblRotorStress2
                    lclsSizings2.BearingLife = mdblBearingLife2
                    lclsSizings2.BearingLife2 = mdblBearingLife22
                    lclsSizings2.BladeTangentialForce = mdblBladeTangForce2
                    lclsSizings2.ShaftStress = mdblShaftStress2
                    lclsSizings2.InletPres = mdblInletPressure2
                    lclsSizings2.InletPresUOM = miInletPressureUom2
                    lclsSizings2.InletPresType = miInletPressureType2
                    lclsSizings2.Model = msModel2
                    lclsSizings2.Speed = mdblSpeed2
                    lclsSizings2.PortAngle = mnPortAngle2
                    lclsSizings2.ModelUsage = msModelUsage2
                    lclsSizings2.ModelType = msCompressorType2

                    If lclsSizings2.VolumeUOM = 0 Then lclsSizings2.VolumeUOM = 1

                    lclsSizings2.ActInletVolume = VolumeConvert(mdblActVolume2, 1, lclsSizings2.VolumeUOM, gdblMW, mdblTemp3, mdblPress3)
                    lclsSizings2.ActInletVolumeUOM = lclsSizings2.VolumeUOM

                    lclsSizings2.PresRatio = mdblPR2

                    If lclsSizings2.RequiredHPUOM = 0 Then lclsSizings2.RequiredHPUOM = 1
                    lclsSizings2.RequiredHP = RoundIt(PowerConvert(mdblBHP2, 1, lclsSizings2.RequiredHPUOM), 1)
                    ' The power goes in the second argument, which CalculateOperationTorque adds
                    ' to the first, so the result is the same.
                    lclsSizings2.OperatingTorque = CalculateOperationTorque(0, lclsSizings2.RequiredHP, lclsSizings2.Speed, lclsSizings2.RequiredHPUOM)
                    lclsSizings2.OperatingTorqueUOM = lclsSizings2.RequiredHPUOM

                    If lclsSizings2.DischargeTempUOM = 0 Then lclsSizings2.DischargeTempUOM = 1
                    lclsSizings2.DischargeTemp = RoundIt(TemperatureConvert(mdblDischargeTemp2, 1, lclsSizings2.DischargeTempUOM), 0)
                    If lclsSizings2.JacketHeatUOM = 0 Then lclsSizings2.JacketHeatUOM = 1
                    lclsSizings2.JacketHeat = RoundIt(EnergyConvert(mdblJacketHeat2, 1, lclsSizings2.JacketHeatUOM), 1)
                    If lclsSizings2.CoolingWaterUOM = 0 Then lclsSizings2.CoolingWaterUOM = 1
                    lclsSizings2.CoolingWater = RoundIt(FlowConvert(mdblGPM2, 1, lclsSizings2.CoolingWaterUOM), 1)
                    lclsSizings2.Save()
            End Select
        Catch ex As Exception
            MessageBox.Show("ScatterValues-" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Torque from the sum of the two powers and the speed. Unit code 1 gives HP × 33000 / (2π ×
    ''' rpm) in ft-lb, so 50 hp at 1750 rpm gives 150.06. Other codes use power × 1000 / (2π × rpm /
    ''' 60), N·m when power is in kW, so 37 at 1500 rpm gives 235.55. Zero speed returns 0.
    ''' </summary>
    Public Function CalculateOperationTorque(ByVal argHP As Decimal, ByVal argHP2 As Decimal, ByVal argSpeed As Decimal, ByVal argHPUOM As Integer) As Decimal
        Dim ldblTotalHP As Decimal
        Dim ldblTargetTorque As Decimal

        ldblTargetTorque = 0
        ldblTotalHP = argHP + argHP2

        If argSpeed = 0 Then
            ldblTargetTorque = 0
        Else
            If argHPUOM = 1 Then
                ldblTargetTorque = ldblTotalHP * 33000 / (2 * Math.PI * argSpeed)
            Else
                ldblTargetTorque = ldblTotalHP * 1000 / (2 * Math.PI * argSpeed / 60)
            End If
        End If

        CalculateOperationTorque = ldblTargetTorque
    End Function

    ''' <summary>
    ''' Loads the two-stage starting values: absolute temperatures in Rankine, pressures in psia,
    ''' the interstage pressure drop and the stage 1 volume in unit 1. The atmosphere comes from the
    ''' first row, and gdblMW must already be loaded for the volume conversion.
    ''' </summary>
    Private Sub msSetInitialValues()
        Dim lclsSizings As New clstblSizings
        Dim lclsSizings2 As New clstblSizings

        lclsSizings.Retrieve(giSizingID)
        lclsSizings2.Retrieve2ndStage(giSizingID)

        gdblSpecificGravity = lclsSizings.SpecGravity
        mdblDP = lclsSizings.IntercoolerDischargePress

        mdblTemp1 = lclsSizings.InletTemp
        mdblTemp2 = lclsSizings2.DischargeTemp
        mdblTemp3 = lclsSizings.IntercoolerDischargeTemp
        mdblPress1 = lclsSizings.InletPres
        mdblPress2 = lclsSizings2.DischgPres
        mdblACFM = lclsSizings.Volume
        mdblPress1 = PressureConvert(mdblPress1, lclsSizings.InletPresUOM, 1)
        mdblPress1 = PresTypeConvert(mdblPress1, 1, lclsSizings.InletPresType, 1, lclsSizings.AtmPres, lclsSizings.AtmPresUOM)
        mdblPress2 = PressureConvert(mdblPress2, lclsSizings2.DischgPresUOM, 1)
        mdblPress2 = PresTypeConvert(mdblPress2, 1, lclsSizings2.DischgPresType, 1, lclsSizings.AtmPres, lclsSizings.AtmPresUOM)
        mdblDP = PressureConvert(mdblDP, lclsSizings.ICDischargePressureUOM, 1)

        mdblTemp1 = TemperatureConvert(mdblTemp1, lclsSizings.InletTempUOM, 1) + 459.67
        mdblTemp2 = TemperatureConvert(mdblTemp2, lclsSizings2.DischargeTempUOM, 1) + 459.67
        mdblTemp3 = TemperatureConvert(mdblTemp3, lclsSizings.ICDischargeTempUOM, 1) + 459.67
        mdblACFM = VolumeConvert(mdblACFM, lclsSizings.VolumeUOM, 1, gdblMW, mdblTemp1, mdblPress1)
    End Sub

    Public Function Select2Stageold() As Integer

    End Function

    ''' <summary>
    ''' Sizes a two-stage unit. The interstage pressure starts where both stages share the pressure
    ''' ratio, and each stage is sized through msSizeStage. The interstage pressure is then stepped
    ''' until speeds match (shared drive only) and flows match. When stage 1 cannot reach the
    ''' required volume, speeds are raised by 1 rpm or stage 1 moves to the next model and matching
    ''' restarts. Returns 1 when stage 2 or a matching loop fails; a failure in the first stage 1
    ''' sizing or after a model change returns 0, because lgdblModelCount is not set on those paths.
    ''' </summary>
    Public Function Select2Stage() As Integer
        Dim lclsSizings As New clstblSizings
        lclsSizings.Retrieve(giSizingID)


        Dim liValueK As Integer
        Dim issizing As Integer
        Dim liFirstStageLocked As Short = 0
        Dim liSecondStageLocked As Short = 0
        Dim lder As String
        Dim lgdblModelCount As Integer = 0  'This Variable EQUALS 0 FOR NO MODEL ERRORS

        stw = Stopwatch.StartNew()
        Try
            miModelSelect1 = 0 'False
            miModelSelect2 = 0 'False
            ' Remembers user locks (value 1), because the stage locks are overwritten with 2 once
            ' both models are chosen.
            If miModelLocked1 = 1 Then liFirstStageLocked = 1
            If miModelLocked2 = 1 Then liSecondStageLocked = 1

            miIteration = 1
            msSetInitialValues()

            ' changed the unit of Patm to Psia
            gdblAtmPressure = PressureConvert(gdblAtmPressure, giAtmPressureUOM, 1)
            giAtmPressureUOM = 1
            ' mdblPress4 keeps the final discharge. Stage 2's discharge is converted back into its
            ' row's type and unit, the form msModule2toGlobal and StandardUnits expect.
            mdblPress4 = mdblPress2
            mdblDischargePressure2 = mdblPress4
            mdblDischargePressure2 = PresTypeConvert(mdblDischargePressure2, 1, 1, miDischargePressureType2, gdblAtmPressure, 1)
            mdblDischargePressure2 = PressureConvert(mdblDischargePressure2, 1, miDischargePressureUOM2)

            ' msSetPressure2 overwrites mdblPress2 with the interstage pressure and saves it as
            ' stage 1's discharge.
            Call msSetPressure2()
            mdblPress3 = mdblPress2 - mdblDP
            mdblInletPressure2 = mdblPress3
            mdblInletPressure2 = PresTypeConvert(mdblInletPressure2, 1, 1, miInletPressureType2, gdblAtmPressure, 1)
            mdblInletPressure2 = PressureConvert(mdblInletPressure2, 1, miInletPressureUom2)

            mdblACFM1 = mdblACFM

            Call msSetACFM2()

            ' a 1-17-08 decision to let 1st stage impeller be unlocked
            If msSizeStage(1, True, 0, 0) > 0 Then GoTo End_of_sizing
            WriteLog("Sized Stage 1-" & stw.ElapsedMilliseconds.ToString)

            ' An unlocked stage 2 takes stage 1's listed matching model, judged on stage 1's psia
            ' pressures still in the globals. It becomes a vacuum pump when the inlet is more than
            ' 5 psi under atmosphere and the interstage pressure is less than 5 psi above it, and
            ' a booster otherwise. The > "" test means the field is not empty.
            If miModelLocked2 = 0 Then
                Dim lcdrsModels As clstblModels
                lcdrsModels = New clstblModels
                lcdrsModels.Retrieve(msModel1)

                If lcdrsModels.EOF = False Then
                    If gdblInletPressure < (gdblAtmPressure - 5) And gdblDischargePressure < gdblAtmPressure + 5 Then
                        If lcdrsModels.MatchingVacuumPump > "" Then
                            msModel2 = lcdrsModels.MatchingVacuumPump
                            miModelLocked2 = 2
                        End If
                    Else
                        If lcdrsModels.MatchingBooster > "" Then
                            msModel2 = lcdrsModels.MatchingBooster
                            msCompressorType2 = BOOSTER

                            miModelLocked2 = 2
                        End If
                    End If

                End If
            End If

            Dim liCheck As Integer
            ' Stage 2 is searched within stage 1's speed range, which matters only while its model
            ' is unlocked.
            liCheck = msSizeStage(2, True, mdblMinSpeed1, mdblMaxSpeed1)
            If liCheck > 0 Then
                lgdblModelCount = 1
                GoTo End_of_sizing
            End If
            WriteLog("Sized stage 2-" & stw.ElapsedMilliseconds.ToString)

            ' Both models stay fixed (lock 2) for the matching passes.
            miModelLocked1 = 2
            miModelLocked2 = 2
            miModelSelect1 = 0 'False
            miModelSelect2 = 0 'False

            ' Speeds are matched only for a shared drive; otherwise only flows are matched.
            If lclsSizings.MultiStageDrive <> 1 Then GoTo Dont_do_a_thing
LookUpBooster:
            ' *****************Match Speeds************************
            ' Loop for a speed match if speeds are not
            ' near each other already, Launches msSizeStage routine
            ' if model is set up for booster
            ' if load happens to be outside the flow ratio
            ' set pressure difference enough so that flow ratio is within
            ' less than 100 tries or must try a smaller booster.
            ' if Jack shaft drive, temp3 = inlet temp of second stage
            ' else intercooler is involved.
            ' applies whether 2 or 4 pole motors

            If mdblSpeed1 > mdblSpeed2 Then      'Gains pressure if speed 1 is higher
                ' Records which stage was faster before speed matching starts.
                maiFast(miIteration) = 1
            Else
                maiFast(miIteration) = 2
            End If

            ' The initial step is a tenth of the total pressure rise, replaced by 2 when above 5:
            ' 100 and 14.7 psia give 8.53, so 2.
            mnValueC = (mdblPress4 - mdblPress1) / 10
            If mnValueC > 5 Then mnValueC = 2

            Do
                ' used to add and subtract fractions of pressure one at a time to match speeds
                WriteLog("Match Speed-" & stw.ElapsedMilliseconds.ToString)

                ' Within half an rpm the speeds count as matched, and both are locked (True stores
                ' -1).
                If Math.Abs(mdblSpeed1 - mdblSpeed2) < 0.5 Then
                    miSpeedLocked1 = True
                    miSpeedLocked2 = True
                    Exit Do
                End If

                ' The faster stage sets the direction: stage 2 faster raises both interstage
                ' pressures by the step, and stage 1 faster lowers them.
                If mdblSpeed2 > mdblSpeed1 Then
                    mdblPress2 = mdblPress2 + mnValueC
                    mdblPress3 = mdblPress3 + mnValueC
                    liValueK = 2
                Else
                    mdblPress2 = mdblPress2 - mnValueC
                    mdblPress3 = mdblPress3 - mnValueC
                    liValueK = 1
                End If

                ' Stage 1 discharge and stage 2 inlet are converted back into their rows' type and
                ' unit before the stages are resized.
                mdblDischargePressure1 = mdblPress2
                mdblDischargePressure1 = PresTypeConvert(mdblDischargePressure1, 1, 1, miDischargePressureType1, gdblAtmPressure, 1)
                mdblDischargePressure1 = PressureConvert(mdblDischargePressure1, 1, miDischargePressureUOM1)

                mdblInletPressure2 = mdblPress3
                mdblInletPressure2 = PresTypeConvert(mdblInletPressure2, 1, 1, miInletPressureType2, gdblAtmPressure, 1)
                mdblInletPressure2 = PressureConvert(mdblInletPressure2, 1, miInletPressureUom2)
                msSetACFM2()

                ' A result of 1 for a stage the user did not lock is retried once as a booster
                ' search with the model unlocked, then locked again. Any remaining failure ends
                ' matching with warning 1029.
                issizing = msSizeStage(1, True, 0, 0)

                If issizing = 1 Then
                    If liFirstStageLocked <> 1 Then
                        miModelLocked1 = 0  'Changed 0 to False
                        msCompressorType1 = BOOSTER
                        issizing = msSizeStage(1, True, 0, 0)
                        miModelLocked1 = 2
                    End If
                End If

                If issizing > 0 Then
                    lder = "Unable to match compressor speeds. Please Consult Factory."
                    Post_Warning(lder, True, 1029)
                    lgdblModelCount = 1
                    GoTo End_of_sizing
                End If

                issizing = msSizeStage(2, True, 0, 0)

                If issizing = 1 Then
                    If liSecondStageLocked <> 1 Then
                        miModelLocked2 = 0  'Changed 0 to False
                        msCompressorType2 = BOOSTER

                        issizing = msSizeStage(2, True, 0, 0)
                        miModelLocked2 = 2
                    End If
                End If

                If issizing > 0 Then
                    lder = "Unable to match compressor speeds. Please Consult Factory."
                    Post_Warning(lder, True, 1029)
                    lgdblModelCount = 1
                    GoTo End_of_sizing
                End If

                ' When the speeds cross over after a step, the step is cut to a tenth. Speeds are
                ' whole rpm, so they may never meet; once the step falls below 0.001 the match
                ' fails as a sizing failure does.
                If liValueK = 2 Then
                    If mdblSpeed2 < mdblSpeed1 Then
                        mnValueC = mnValueC / 10
                    End If
                Else
                    If mdblSpeed2 > mdblSpeed1 Then
                        mnValueC = mnValueC / 10
                    End If

                End If

                If mnValueC < 0.001 Then
                    lder = "Unable to match compressor speeds. Please Consult Factory."
                    Post_Warning(lder, True, 1029)
                    lgdblModelCount = 1
                    GoTo End_of_sizing
                End If
            Loop

Dont_do_a_thing:
            mnValueC = 10
            ' Try to match the flow if it is not already
            mnValueC = (mdblPress4 - mdblPress1) / 10
            ' The step is a tenth of the total rise, kept from 1 to 5 and replaced by 2 above 5: a
            ' rise of 30 psi gives 3, 85.3 gives 2, and 4 gives 1.
            If mnValueC < 1 Then mnValueC = 1
            If mnValueC > 5 Then mnValueC = 2
            Do
                'Math only matches the inlet acfm if intercoolers are used and the inlet actual CFM is under consideration
                WriteLog("Match FLow-" & stw.ElapsedMilliseconds.ToString)
                ' Flows are compared after conversion to unit 3 at each stage's own inlet
                ' temperature and pressure; within 0.5 they count as matched.
                mdblStdVolume1 = VolumeConvert(mdblActVolume1, 1, 3, gdblMW, mdblTemp1, mdblPress1)
                mdblStdVolume2 = VolumeConvert(mdblActVolume2, 1, 3, gdblMW, mdblTemp3, mdblPress3)

                If Math.Abs(mdblStdVolume1 - mdblStdVolume2) < 0.5 Then
                    WriteLog("Match Flow Done-" & stw.ElapsedMilliseconds.ToString)
                    GoTo Speed_Locked
                End If

                ' If stage 2 carries less, both interstage pressures rise by the step; if it
                ' carries more, they fall.
                If mdblStdVolume2 < mdblStdVolume1 Then
                    mdblPress2 = mdblPress2 + mnValueC
                    mdblPress3 = mdblPress3 + mnValueC
                    liValueK = 1
                Else
                    mdblPress2 = mdblPress2 - mnValueC
                    mdblPress3 = mdblPress3 - mnValueC
                    liValueK = 2
                End If

                mdblDischargePressure1 = mdblPress2
                mdblDischargePressure1 = PresTypeConvert(mdblDischargePressure1, 1, 1, miDischargePressureType1, gdblAtmPressure, 1)
                mdblDischargePressure1 = PressureConvert(mdblDischargePressure1, 1, miDischargePressureUOM1)

                mdblInletPressure2 = mdblPress3
                mdblInletPressure2 = PresTypeConvert(mdblInletPressure2, 1, 1, miInletPressureType2, gdblAtmPressure, 1)
                mdblInletPressure2 = PressureConvert(mdblInletPressure2, 1, miInletPressureUom2)
                msSetACFM2()

                WriteLog("Match size stage 1-" & stw.ElapsedMilliseconds.ToString)
                issizing = msSizeStage(1, True, 0, 0)
                If issizing = 1 Then
                    If liFirstStageLocked <> 1 Then
                        miModelLocked1 = 0  'Changed 0 to False
                        msCompressorType1 = BOOSTER
                        issizing = msSizeStage(1, True, 0, 0)
                        miModelLocked1 = 2
                    End If
                End If

                If issizing > 0 Then
                    lder = "Unable to match compressor flows. Please Consult Factory."
                    Post_Warning(lder, True, 1030)
                    lgdblModelCount = 1
                    GoTo End_of_sizing
                End If

                WriteLog("Match size stage 2-" & stw.ElapsedMilliseconds.ToString)
                issizing = msSizeStage(2, True, 0, 0)
                If issizing = 1 Then
                    If liSecondStageLocked <> 1 Then
                        miModelLocked2 = 0  'Changed 0 to False
                        msCompressorType2 = BOOSTER

                        issizing = msSizeStage(2, True, 0, 0)
                        miModelLocked2 = 2
                    End If
                End If

                If issizing > 0 Then
                    lder = "Unable to match compressor flows. Please Consult Factory."
                    Post_Warning(lder, True, 1030)
                    lgdblModelCount = 1
                    GoTo End_of_sizing
                End If

                mdblStdVolume1 = VolumeConvert(mdblActVolume1, 1, 3, gdblMW, mdblTemp1, mdblPress1)
                mdblStdVolume2 = VolumeConvert(mdblActVolume2, 1, 3, gdblMW, mdblTemp3, mdblPress3)

                ' A crossover halves the step. Once the step falls below 0.001 the flows are
                ' accepted as matched; the speed loop treats the same case as a failure.
                If liValueK = 2 Then
                    If mdblStdVolume2 < mdblStdVolume1 Then
                        mnValueC = mnValueC / 2
                    End If
                Else
                    If mdblStdVolume2 > mdblStdVolume1 Then
                        mnValueC = mnValueC / 2
                    End If
                End If

                If mnValueC < 0.001 Then GoTo Speed_Locked

            Loop

Speed_Locked:

            ' History for this iteration.
            masModels(1, miIteration) = msModel1
            masModels(2, miIteration) = msModel2
            madblSpeed(miIteration) = mdblSpeed1
            madblmdblPress2(miIteration) = mdblPress2
            madblDPR(miIteration) = Math.Abs(mdblPR1 - mdblPR2)

            ' With a user-locked stage nothing else is tried.
            If liFirstStageLocked = 1 Then GoTo End_of_sizing
            If liSecondStageLocked = 1 Then GoTo End_of_sizing
            ' Check to see if the second stage volume is within the acceptable range
            ' of the intake model

            ' Other side of Speed Match Loop
            If mdblVolume1 > RoundIt(VolumeConvert(mdblActVolume1, 1, miVolumeUOM1, gdblMW, mdblTemp1, mdblPress1), 1) Then
                Dim lclsModels1 As clstblModels
                lclsModels1 = New clstblModels

                lclsModels1.Retrieve(msModel1)

                If lclsModels1.Maxspd > mdblSpeed1 Then
                    mdblSpeed1 = mdblSpeed1 + 1
                Else
                    GoTo Speed_Raised 'goes to speed_raised to resize if needed
                End If

                lclsModels1.Retrieve(msModel2)
                If lclsModels1.Maxspd > mdblSpeed2 Then
                    mdblSpeed2 = mdblSpeed2 + 1
                Else
                    GoTo Speed_Raised
                End If

                miSpeedLocked1 = True
                miSpeedLocked2 = True

                mdblActVolume1 = mdblActVolume1 + 1
                mdblActVolume2 = mdblActVolume2 - 1

                WriteLog("Redo Match Flow-" & stw.ElapsedMilliseconds.ToString)
                GoTo Dont_do_a_thing
            End If

            GoTo End_of_sizing

' Unlocks stage 2 and both speeds, and has CalculateSizing step stage 1 to the next model
' (miModelSelect1 = 1). If stage 1 is already LARGEST_FIRST_STAGE, sizing ends with a non-fatal
' warning instead.
Speed_Raised:
            miModelLocked2 = 0 'Changed 0 to False
            miModelSelect1 = 1
            miSpeedLocked1 = 0 'Changed 0 to False
            miSpeedLocked2 = 0  'Changed 0 to False
            If msModel1 = LARGEST_FIRST_STAGE Then
                lder = "Compressor did not meet flow requirement."
                Post_Warning(lder, False, 1031)
                GoTo End_of_sizing
            End If
            miIteration = miIteration + 1

            ' Marks the new iteration's ratio difference with 99 until Speed_Locked records it.
            madblDPR(miIteration) = 99

            'Finds a 1st stage model that can do the flow.
            If msSizeStage(1, True, 0, 0) > 0 Then
                GoTo End_of_sizing
            End If

            'Finds a 2nd phase model.
            If miModelLocked2 = 0 Then
                Dim lclsModels As clstblModels
                lclsModels = New clstblModels
                lclsModels.Retrieve(msModel1)   'Retreives the BoosterModel for LPS

                If Not lclsModels.EOF Then
                    If lclsModels.MatchingBooster > "" Then
                        msModel2 = lclsModels.MatchingBooster
                        miModelLocked2 = 2  'Changed from 2 to True
                        msCompressorType2 = BOOSTER
                    End If
                End If
            End If

            ' A failure here also returns 0, since lgdblModelCount is not set on this path.
            If msSizeStage(2, True, 0, 0) > 0 Then
                GoTo End_of_sizing
            End If

            ' Resets the step to 1 and locks both models before returning to LookUpBooster. That
            ' label sits below the MultiStageDrive test, so the next pass starts with speed
            ' matching.
            mnValueC = 1
            miModelSelect1 = 0 'False
            miModelSelect2 = 0 'False
            miModelLocked1 = 2
            miModelLocked2 = 2
            GoTo LookUpBooster

        Catch ex As Exception
            ' An exception shows a message, and the function returns the count as it stood.
            MessageBox.Show("Select2Stage-" & ex.Message)
        End Try

End_of_sizing:
        Return lgdblModelCount
    End Function

    ''' <summary>
    ''' Interstage pressure that gives both stages the same ratio: x = (DP + √(DP² + 4·P1·P4)) / 2
    ''' solves x / P1 = P4 / (x - DP). With P1 14.7, P4 100 and DP 2 it gives 39.35, with both
    ''' ratios about 2.68. The value is saved, rounded to 2 places, as stage 1's discharge in the
    ''' row's type and unit.
    ''' </summary>
    Private Sub msSetPressure2()
        Dim lclsSizings As New clstblSizings

        lclsSizings.Retrieve(giSizingID)

        mdblPress2 = 0.5 * (mdblDP + (mdblDP ^ 2 + 4 * mdblPress1 * mdblPress4) ^ 0.5)
        Dim newVal As Double

        newVal = mdblPress2
        newVal = RoundIt(newVal, 2)
        newVal = PresTypeConvert(newVal, 1, 1, lclsSizings.DischgPresType, gdblAtmPressure, 1)
        newVal = PressureConvert(newVal, 1, lclsSizings.DischgPresUOM)
        lclsSizings.DischgPres = newVal
        lclsSizings.Save()

        mdblDischargePressure1 = newVal

    End Sub

    ''' <summary>
    ''' Stage 2 inlet volume from stage 1's by the ideal-gas ratio ACFM1 × (P1/P3) × (T3/T1); a zero
    ''' P3 drops the pressure factor. 500 at 14.7 psia and 535 °R into 37.35 psia and 560 °R gives
    ''' about 206. The result is saved on the stage 2 row as both its volume and its actual inlet
    ''' volume, in stage 1's volume unit.
    ''' </summary>
    Private Sub msSetACFM2()
        Dim lclsSizings As New clstblSizings
        Dim lclsSizings2 As New clstblSizings

        lclsSizings.Retrieve(giSizingID)
        lclsSizings2.Retrieve2ndStage(giSizingID)

        If mdblPress3 = 0 Then
            mdblACFM2 = mdblACFM1 * 1 * (mdblTemp3 / mdblTemp1)
        Else
            mdblACFM2 = mdblACFM1 * (mdblPress1 / mdblPress3) * (mdblTemp3 / mdblTemp1)
        End If

        ' mdblACFM2 should be Inlet actual volume & units of volume
        lclsSizings2.ActInletVolume = VolumeConvert(mdblACFM2, 1, lclsSizings.VolumeUOM, gdblMW, mdblTemp3, mdblPress3)
        lclsSizings2.ActInletVolumeUOM = lclsSizings.VolumeUOM
        lclsSizings2.Volume = lclsSizings2.ActInletVolume
        lclsSizings2.VolumeUOM = lclsSizings2.ActInletVolumeUOM
        mdblVolume2 = lclsSizings2.Volume
        miVolumeUOM2 = lclsSizings2.VolumeUOM
        lclsSizings2.Save()

    End Sub

    ''' <summary>
    ''' Saves pbSet as the ModelLocked value of the stage 1 or stage 2 row.
    ''' </summary>
    Private Sub msSetModelLock(ByVal piStage As Integer, ByVal pbSet As Boolean)
        Dim lclsSizings As New clstblSizings

        Select Case piStage
            Case 1
                lclsSizings.Retrieve(giSizingID)
                lclsSizings.ModelLocked = pbSet
            Case 2
                lclsSizings.Retrieve2ndStage(giSizingID)
                lclsSizings.ModelLocked = pbSet
        End Select

        lclsSizings.Save()
    End Sub

    ''' <summary>
    ''' Loads stage 1's inputs, still in its row's units, into the globals so StandardUnits can
    ''' convert them afresh for this pass.
    ''' </summary>
    Private Sub msModule1toGlobal()
        giSizingID = miSizingID1
        gdblSpeed = mdblSpeed1
        giModelLocked = miModelLocked1
        giSpeedLocked = miSpeedLocked1
        giPortAngleLocked = miPortAngleLocked1
        gnPortAngle = mnPortAngle1
        giModelSelect = miModelSelect1
        gsModel = msModel1
        gsCompressorType = msCompressorType1
        giInletTempUOM = miInletTempUOM1
        gdblInletTemp = mdblInletTemp1
        giInletPressureUom = miInletPressureUom1
        gdblInletPressure = mdblInletPressure1
        giInletPressureType = miInletPressureType1
        giDischargePressureUOM = miDischargePressureUOM1
        gdblDischargePressure = mdblDischargePressure1
        giDischargePressureType = miDischargePressureType1
        giVolumeUOM = miVolumeUOM1
        gdblVolume = mdblVolume1
        giSaturationPct = miSatPct1

    End Sub

    ''' <summary>
    ''' Copies the results of a stage 1 pass back, including the chosen model, the computed speed
    ''' and a possibly changed compressor type, so the next pass and msScatterValues use them.
    ''' </summary>
    Private Sub msGlobaltoModule1()

        mdblEAP1 = gdblEAP
        mdblPAC1 = gdblPAC
        mdblPabhp1 = gdblPabhp
        mdblAirAcfm1 = gdblAirAcfm
        mdblAirBhp1 = gdblAirBhp
        mdblPvfs1 = gdblPvfs
        mdblPv1 = gdblPv
        mdblAdjustment1 = gdblAdjustment
        mdblBladeStress1 = gdblBladeStress
        mdblBladeTangForce1 = gdblBladeTangForce
        mdblRotorStress1 = gdblRotorStress
        mdblShaftStress1 = gdblShaftStress
        mdblBearingLife1 = gdblBearingLife
        mdblBearingLife12 = gdblBearingLife2
        mdblSpeed1 = gdblSpeed
        msModel1 = gsModel
        mdblPR1 = gdblPressureRatio
        mdblBHP1 = gdblBHP
        mdblJacketHeat1 = gdblJacketHeat
        mdblGPM1 = gdblGPM
        mnPortAngle1 = gnPortAngle
        msModelUsage1 = gsModelUsage
        mdblDischargeTemp1 = gdblDischargeTemp
        msCompressorType1 = gsCompressorType
        mdblActVolume1 = gdblActualVolume
        mdblMinSpeed1 = gdblMinSpeed
        mdblMaxSpeed1 = gdblMaxSpeed

    End Sub

    ''' <summary>
    ''' Stage 2 counterpart of msModule1toGlobal.
    ''' </summary>
    Private Sub msModule2toGlobal()
        giSizingID = miSizingID2
        gdblSpeed = mdblSpeed2
        giModelLocked = miModelLocked2
        giSpeedLocked = miSpeedLocked2
        giPortAngleLocked = miPortAngleLocked2
        gnPortAngle = mnPortAngle2
        giModelSelect = miModelSelect2
        gsModel = msModel2
        gsCompressorType = msCompressorType2
        giInletTempUOM = miInletTempUOM2
        gdblInletTemp = mdblInletTemp2
        giInletPressureUom = miInletPressureUom2
        gdblInletPressure = mdblInletPressure2
        giInletPressureType = miInletPressureType2
        giDischargePressureUOM = miDischargePressureUOM2
        gdblDischargePressure = mdblDischargePressure2
        giDischargePressureType = miDischargePressureType2
        giVolumeUOM = miVolumeUOM2
        gdblVolume = mdblVolume2
        giSaturationPct = miSatPct2
    End Sub

    ''' <summary>
    ''' Stage 2 counterpart of msGlobaltoModule1.
    ''' </summary>
    Private Sub msGlobaltoModule2()
        mdblEAP2 = gdblEAP
        mdblPAC2 = gdblPAC
        mdblPabhp2 = gdblPabhp
        mdblAirAcfm2 = gdblAirAcfm
        mdblAirBhp2 = gdblAirBhp
        mdblPvfs2 = gdblPvfs
        mdblPv2 = gdblPv
        mdblAdjustment2 = gdblAdjustment
        mdblBladeStress2 = gdblBladeStress
        mdblBladeTangForce2 = gdblBladeTangForce
        mdblRotorStress2 = gdblRotorStress
        mdblShaftStress2 = gdblShaftStress
        mdblBearingLife2 = gdblBearingLife
        mdblBearingLife22 = gdblBearingLife2
        mdblSpeed2 = gdblSpeed
        msModel2 = gsModel
        mdblPR2 = gdblPressureRatio
        mdblBHP2 = gdblBHP
        mdblJacketHeat2 = gdblJacketHeat
        mdblGPM2 = gdblGPM
        mnPortAngle2 = gnPortAngle
        msModelUsage2 = gsModelUsage
        mdblDischargeTemp2 = gdblDischargeTemp
        msCompressorType2 = gsCompressorType
        mdblActVolume2 = gdblActualVolume
        mdblMinSpeed2 = gdblMinSpeed
        mdblMaxSpeed2 = gdblMaxSpeed
    End Sub

    ''' <summary>
    ''' Sizes one stage: loads its fields into the globals, clears its warnings, runs StandardUnits
    ''' and CalculateSizing, then copies the results back. Returns CalculateSizing's code, or 1 when
    ''' StandardUnits fails or an exception occurs. A StandardUnits failure skips both
    ''' CalculateSizing and the copy back.
    ''' </summary>
    Private Function msSizeStage(ByVal piStage As Integer, ByVal pbSetLock As Boolean, ByVal pdblMinSpeed As Double, ByVal pdblMaxSpeed As Double) As Integer
        Dim liResult As Integer

        Try
            msSizeStage = 1
            ' Warnings posted during this pass carry this stage number.
            giCurrentStage = piStage
            Select Case piStage
                Case 1
                    msModule1toGlobal()
                Case 2
                    msModule2toGlobal()
            End Select

            Clear_Warnings()
            If StandardUnits() > 0 Then GoTo bleep

            ' StandardUnits has just reset an unlocked model's type to SINGLE_STAGE, so a booster
            ' second stage is set again here.
            If piStage = 2 And msCompressorType2 = BOOSTER Then
                gsCompressorType = BOOSTER
            End If

            liResult = CalculateSizing(piStage, pdblMinSpeed, pdblMaxSpeed)

            Select Case piStage
                Case 1
                    msGlobaltoModule1()
                Case 2
                    msGlobaltoModule2()

            End Select

            msSizeStage = liResult

        Catch ex As Exception
            MessageBox.Show("SizeStage-" & ex.Message)
        End Try
bleep:
    End Function

    ''' <summary>
    ''' Recomputes lube oil use and grade for a sizing and its second stage. The gas multiplier is
    ''' the sum of each returned gas row's share times its multiplier, or 2 when there are none.
    ''' Consumption scales the model's pints per hour by speed / Speed2 and the multiplier. The oil
    ''' grade follows the higher discharge temperature of the stages in °F.
    ''' </summary>
    Public Sub RecalcLubeOil(ByVal argSizingID As Integer)
        Dim ldblOilGasMultiplier As Decimal = 0
        Dim lclsSizingGases As New clstblSizingGases
        Dim lclsSizing As New clstblSizings
        Dim lclsModels As New clstblModels

        Dim lclsSizing2 As New clstblSizings
        Dim lclsModels2 As New clstblModels
        Dim lrsGases As DataTable

        lclsSizing.Retrieve(argSizingID)

        lclsModels.Retrieve(lclsSizing.Model)

        Dim lintOilGradeIndex As Integer

        Dim ldblTemp1 As Decimal
        Dim ldblConsumption As Decimal
        Dim ldblTemp2 As Decimal
        Dim ldblTempMedDischgTemp As Decimal

        ' Without a model row, the multiplier is set to 2 on the object, but the method returns
        ' before Save.
        If lclsModels.EOF Then
            lclsSizing.Multiplier = 2
            Exit Sub
        End If

        lrsGases = lclsSizingGases.RetrieveDTGasesByLubeOil(argSizingID)

        If lrsGases.Rows.Count = 0 Then
            lclsSizing.Multiplier = 2
        Else
            ldblOilGasMultiplier = 0

            Dim larrRow As DataRow

            For Each larrRow In lrsGases.Rows
                ' Each gas adds its share times its multiplier, rounded to 2 places: 80 % at 1 and
                ' 20 % at 3 give 0.8 + 0.6 = 1.4. A total of 0 keeps the stored multiplier.
                ldblOilGasMultiplier = ldblOilGasMultiplier + RoundIt(((larrRow.Item("GasAmount") / 100) * larrRow.Item("Multiplier")), 2)
            Next

            If ldblOilGasMultiplier > 0 Then
                lclsSizing.Multiplier = ldblOilGasMultiplier
            End If
        End If

        ' 0.5 pints per hour at Speed2 1800, run at 1500 rpm with multiplier 1.4, gives 0.5 ×
        ' 0.8333 × 1.4 = 0.583.
        ldblConsumption = CDec(RoundIt(lclsModels.PintsPerHr * lclsSizing.Speed / lclsModels.Speed2 * lclsSizing.Multiplier, 3))
        lclsSizing.OilConsumption = ldblConsumption

        ldblConsumption = CDec(RoundIt(lclsModels.PintsPerHrFR * lclsSizing.Speed / lclsModels.Speed2 * lclsSizing.Multiplier, 3))
        lclsSizing.OilConsumptionFR = ldblConsumption

        If lclsSizing.OilConsumptionUOM = 0 Then lclsSizing.OilConsumptionUOM = 1

        'Calc higher discharge temp
        ldblTemp1 = CDec(TemperatureConvert(lclsSizing.DischargeTemp, lclsSizing.DischargeTempUOM, 1))

        ' A second stage uses the first stage's multiplier and raises the temperature used for the
        ' grade when it runs hotter; without its model row its consumption is 0.
        If lclsSizing.Stage > 0 Then
            lclsSizing2.Retrieve2ndStage(argSizingID)

            ldblTemp2 = CDec(TemperatureConvert(lclsSizing2.DischargeTemp, lclsSizing2.DischargeTempUOM, 1))

            If ldblTemp2 > ldblTemp1 Then
                ldblTemp1 = ldblTemp2
            End If

            lclsSizing2.Multiplier = lclsSizing.Multiplier

            lclsModels2.Retrieve(lclsSizing2.Model)

            If lclsModels2.EOF Then
                lclsSizing2.Multiplier = 0
                ldblConsumption = 0
            Else
                ldblConsumption = CDec(RoundIt(lclsModels2.PintsPerHr * lclsSizing2.Speed / lclsModels2.Speed2 * lclsSizing2.Multiplier, 3))
            End If

            lclsSizing2.OilConsumption = ldblConsumption

            If lclsModels2.EOF Then
                ldblConsumption = 0
            Else
                ldblConsumption = CDec(RoundIt(lclsModels2.PintsPerHrFR * lclsSizing2.Speed / lclsModels2.Speed2 * lclsSizing2.Multiplier, 3))
            End If

            lclsSizing2.OilConsumptionFR = ldblConsumption
            lclsSizing2.OilConsumptionUOM = lclsSizing.OilConsumptionUOM
        End If

        lintOilGradeIndex = 0

        ldblTempMedDischgTemp = ldblTemp1

        ' Under 200 °F, 200 to under 250, 250 to under 300, and 300 or more select the four
        ' grades.
        If ldblTempMedDischgTemp < 200 Then
            lintOilGradeIndex = 1
        Else
            If ldblTempMedDischgTemp < 250 Then
                lintOilGradeIndex = 2
            Else
                If ldblTempMedDischgTemp < 300 Then
                    lintOilGradeIndex = 3
                Else
                    If ldblTempMedDischgTemp >= 300 Then
                        lintOilGradeIndex = 4
                    End If
                End If
            End If
        End If

        Select Case lintOilGradeIndex
            Case 1
                lclsSizing.OilGrade = "SAE 20 (ISO VG 32-68)"
            Case 2
                lclsSizing.OilGrade = "SAE 30 (ISO VG 68-100)"
            Case 3
                lclsSizing.OilGrade = "SAE 40 (ISO VG 150)"
            Case 4
                lclsSizing.OilGrade = "SAE 50 (ISO VG 220)"
            Case 11
                lclsSizing.OilGrade = "SAE 5W-20 (ISO VG 32-68)"
            Case 12
                lclsSizing.OilGrade = "SAE 10W-30 (ISO VG 68-100)"
            Case 13
                lclsSizing.OilGrade = "SAE 20W-40 (ISO VG 150)"
            Case 14
                lclsSizing.OilGrade = "SAE 20W-50 (ISO VG 220)"
        End Select

        lclsSizing.Save()

        ' The second stage row is saved only when the sizing has a second stage.
        If lclsSizing.Stage > 0 Then
            lclsSizing2.Save()
        End If
    End Sub
    ''' <summary>
    ''' Appends a timestamped line to Logs\Day.&lt;day of month&gt;.log under the program folder. A
    ''' file whose last write was not today is deleted first, so each file holds a single day and is
    ''' reused on the same day of the next month. Every error is swallowed, so logging never
    ''' interrupts a sizing.
    ''' </summary>
    Public Sub WriteLog(ByVal argMessage As String)
        Dim lFileName As String
        Dim lFileStream As System.IO.FileStream
        Dim lStreamWriter As System.IO.StreamWriter

        Try
            lFileName = System.Windows.Forms.Application.StartupPath() & "\Logs\Day." & Date.Today.Day & ".log"

            If System.IO.Directory.Exists((System.Windows.Forms.Application.StartupPath() & "\Logs")) = False Then
                System.IO.Directory.CreateDirectory((System.Windows.Forms.Application.StartupPath() & "\Logs"))
            End If
            ' For a missing file, GetLastWriteTime returns a fixed early date rather than
            ' throwing, and File.Delete of a missing file does nothing, so the first call of the
            ' day starts a fresh file.
            If System.IO.File.GetLastWriteTime(lFileName).Date <> Date.Today Then System.IO.File.Delete(lFileName)
            lFileStream = New System.IO.FileStream(lFileName, IO.FileMode.Append)

            lStreamWriter = New System.IO.StreamWriter(lFileStream)
            lStreamWriter.WriteLine(Date.Now() & "-" & argMessage)
            lStreamWriter.Close()
            lFileStream.Close()
        Catch ex As Exception

        End Try

    End Sub
End Module
