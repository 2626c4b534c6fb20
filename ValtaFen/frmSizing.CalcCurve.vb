' Builds a performance curve of power and inlet volume against speed for the current sizing,
' either single-stage (Stage 0) or a two-stage pair. It sizes the machine at the lowest and
' highest allowed speed, stores these as sequence 0 and 50, and fills sequences 5 to 45 by
' straight-line interpolation between them. Two passes then re-run the sizing at each stored
' speed, mark points that raise fatal warnings with Alternate = 1, and insert interpolated rows
' near the first point without warnings before trimming the extra points. State is shared through
' the form-level records clsSizing, clsSizing2, clsSizingCurve and clsModels and through globals
' such as gdblSpeed, so every step must run in order, and the routine ends by sizing again with
' the user's own settings.
Option Strict Off
Option Explicit On

Imports ValtaFen.DataApplication_SizingConversion
Imports ValtaFen.PerformanceConstants
Imports SelbeBex.GardeLia
Partial Public Class frmSizing
    Inherits System.Windows.Forms.Form

#Region "Create Curve Button"
    ''' <summary>
    ''' Each sizing run overwrites the shared records and globals, so every point is sized first and
    ''' only then read back: from gdblBHP and gdblActualVolume for one stage, or from the re-read
    ''' stage records for two stages.
    ''' </summary>
    Private Sub CalcCurve()
        ' d1, d2 and i1 to i4 hold the two-stage speeds and lock flags taken before the curve runs
        ' overwrite them; they are written back at the end.
        Dim d1 As Double, d2 As Double
        Dim i1 As Integer, i2 As Integer, i3 As Integer, i4 As Integer
        Dim dBEPPower As Double, dSpeed1 As Double, dBEPVol As Double, dSpeed As Double
        Dim dEndSpeed As Double, dNewSpeed As Double, dBEPHPPerSPD As Double
        Dim sPerformanceUOM As String
        Dim dCP As Double, dNewPower As Double
        Dim dInletHeadTemp As Double, dInlePress As Double, dMWeight As Double, dNewVolume As Double
        Dim dVolumeRange As Double
        Dim i As Integer
        Dim dBasePowerPerSeq As Double, dBaseVolPerSeq As Double
        Dim iLoopSeq As Integer
        Dim clsSizingCalcExtend As clstblSizingPerformanceCurve
        ' dBEPVol2, like dBEPHPPerSPD, is a slope per unit of speed, not a volume.
        Dim dBEPVol2 As Double

        ' Earlier curve rows for this sizing are cleared under both second-argument values 0 and
        ' 1, which match the two Alternate values written below, so the curve is rebuilt from
        ' nothing.
        clsSizingCurve.DeleteBySizing(clsSizing.SizingID, 0)
        clsSizingCurve.DeleteBySizing(clsSizing.SizingID, 1)

        clsSizingCurve.Create()
        clsSizingCurve.SizingID = clsSizing.SizingID
        clsSizingCurve.ID = 0
        clsSizingCurve.Alternate = 0
        clsSizingCurve.Sequence = 0

        If clsSizing.Stage = 0 Then
            Call msGatherValues(0, clsSizing.SizingID, False)
            ' A nonzero result from StandardUnits ends the routine before any new point is saved.
            If StandardUnits() > 0 Then Exit Sub

            giModelLocked = 1
            gsCompressorType = clsSizing.ModelType
            giSpeedLocked = 1
            clsModels.Retrieve(clsSizing.Model)
            ' With model and speed locked, the sizing is forced to run at the model's minimum
            ' speed.
            gdblSpeed = clsModels.Minspd


            If CalculateSizing(0, 0, 0) > 0 Then
                MessageBox.Show("Sizing failed for Curve calculation.")
                Exit Sub
            End If
        Else
            clsModels.Retrieve(clsSizing.Model)
            gdblSpeed = clsModels.Minspd
            clsModels.Retrieve(clsSizing2.Model)

            ' The two-stage curve starts at the larger of the two minimum speeds so that both
            ' models stay in range; for example, minimums of 3000 and 3200 give 3200.
            If clsModels.Minspd > gdblSpeed Then gdblSpeed = clsModels.Minspd

            ' The original values are captured only here, before the first overwrite; the later
            ' passes must not capture them again, or the restore at the end would bring back a
            ' trial speed.
            d1 = clsSizing.Speed
            d2 = clsSizing2.Speed
            i1 = clsSizing.ModelLocked
            i2 = clsSizing2.ModelLocked
            i3 = clsSizing.SpeedLocked
            i4 = clsSizing2.SpeedLocked

            clsSizing.Speed = gdblSpeed
            clsSizing.ModelLocked = 1
            clsSizing.SpeedLocked = 1
            clsSizing.Save()

            clsSizing2.Speed = gdblSpeed
            clsSizing2.ModelLocked = 1
            clsSizing2.SpeedLocked = 1
            clsSizing2.Save()

            Call msGatherValues(1, clsSizing.SizingID, rdoSizeAsBooster.Checked)

            gsCompressorType = clsSizing.ModelType
            ' In the two-stage path a failed Select2Stage is only logged, so the curve and the
            ' final restore still run with whatever values it left.
            If Select2Stage() <> 0 Then
                WriteLog("CalcCurve-Sizing unsuccessful at minimum speed, please check warnings.")
            End If

            Call msScatterValues(1)
            ' Both stage records are re-read so that RequiredHP and ActInletVolume reflect the run
            ' that was just made.
            clsSizing.Retrieve(clsSizing.SizingID)
            clsSizing2.Retrieve2ndStage(clsSizing.SizingID)

        End If


        If clsSizing.RequiredHPUOM = Units.English Then
            clsSizingCurve.UOM = "English"
        Else
            clsSizingCurve.UOM = "Metric"
        End If

        ' Adding Power
        If clsSizing.Stage = 0 Then
            ' gdblBHP is held in English units and is converted to the sizing's power unit; two
            ' stages instead add the two stored powers, and both cases round to one decimal.
            clsSizingCurve.Power = RoundIt(PowerConvert(gdblBHP, Units.English, clsSizing.RequiredHPUOM), 1)
        Else
            clsSizingCurve.Power = RoundIt((clsSizing.RequiredHP + clsSizing2.RequiredHP), 1)
        End If

        'adding VolumeUOM
        If clsSizing.Stage = 0 Then
            clsSizingCurve.VolumeUOM = cboActInletVolumeUOM.Text
        Else
            clsSizingCurve.VolumeUOM = cboActInletVolumeUOMS1.Text
        End If

        dInlePress = clsSizing.InletPres
        ' Adding 459.67 turns degrees Fahrenheit into absolute Rankine, the form the volume
        ' conversion takes.
        dInletHeadTemp = TemperatureConvert(clsSizing.InletTemp, clsSizing.InletTempUOM, Units.English) + 459.67
        dInlePress = PressureConvert(dInlePress, clsSizing.InletPresUOM, Units.English)
        ' The pressure is put on the inlet pressure type's basis using the stored atmospheric
        ' pressure, after it has been made English.
        dInlePress = PresTypeConvert(dInlePress, Units.English, clsSizing.InletPresType, Units.English, clsSizing.AtmPres, clsSizing.AtmPresUOM)

        dMWeight = clsSizing.MolecularWeight

        If clsSizing.Stage = 0 Then
            ' The single-stage volume comes from a global in English units, so converting it to
            ' the user's unit needs molecular weight, absolute temperature and pressure.
            clsSizingCurve.Volume = VolumeConvert(gdblActualVolume, Units.English, clsSizing.ActInletVolumeUOM, dMWeight, dInletHeadTemp, dInlePress)
        Else
            clsSizingCurve.Volume = clsSizing.ActInletVolume
        End If

        ' Adding Speed
        clsSizingCurve.Speed = gdblSpeed

        ' The minimum-speed point is kept as the lower end of the interpolation line.
        dBEPPower = clsSizingCurve.Power
        dBEPVol = clsSizingCurve.Volume
        dSpeed1 = clsSizingCurve.Speed

        'Adding the Point to the Power Performance Curve
        clsSizingCurve.Save()

        'Now start the Maxspeed Calculation
        clsSizingCurve.Create()
        clsSizingCurve.SizingID = clsSizing.SizingID
        clsSizingCurve.Alternate = 0
        ' Sequence 50 is the top end; the nine points in between take sequences 5 to 45.
        clsSizingCurve.Sequence = 50


        If clsSizing.Stage = 0 Then
            Call msGatherValues(0, clsSizing.SizingID, False)
            If StandardUnits() > 0 Then Exit Sub

            giModelLocked = 1
            gsCompressorType = clsSizing.ModelType
            giSpeedLocked = 1
            ' clsModels still holds the model retrieved for the minimum-speed point, so this is
            ' that model's maximum speed.
            gdblSpeed = clsModels.Maxspd

            If CalculateSizing(0, 0, 0) > 0 Then
                ' A failure at maximum speed ends the routine without a message, leaving only the
                ' minimum-speed point saved.
                Exit Sub
            End If
        Else
            clsModels.Retrieve(clsSizing.Model)

            gdblSpeed = clsModels.Maxspd

            clsModels.Retrieve(clsSizing2.Model)

            ' The upper end uses the smaller of the two maximum speeds so that neither model is
            ' run above its limit.
            If clsModels.Maxspd < gdblSpeed Then gdblSpeed = clsModels.Maxspd

            clsSizing.Speed = gdblSpeed
            clsSizing.ModelLocked = 1
            clsSizing.SpeedLocked = 1
            clsSizing.Save()

            clsSizing2.Speed = gdblSpeed
            clsSizing2.ModelLocked = 1
            clsSizing2.SpeedLocked = 1
            clsSizing2.Save()

            Call msGatherValues(1, clsSizing.SizingID, rdoSizeAsBooster.Checked)

            gsCompressorType = clsSizing.ModelType
            If Select2Stage() <> 0 Then
                WriteLog("CalcCurve-Sizing unsuccessful, please check warnings.")
            End If

            Call msScatterValues(1)
            clsSizing.Retrieve(clsSizing.SizingID)
            clsSizing2.Retrieve2ndStage(clsSizing.SizingID)
        End If

        If clsSizing.RequiredHPUOM = Units.English Then
            clsSizingCurve.UOM = "English"
        Else
            clsSizingCurve.UOM = "Metric"
        End If

        If clsSizing.Stage = 0 Then
            clsSizingCurve.Power = RoundIt(PowerConvert(gdblBHP, Units.English, clsSizing.RequiredHPUOM), 1)
        Else
            clsSizingCurve.Power = RoundIt((clsSizing.RequiredHP + clsSizing2.RequiredHP), 1)
        End If

        'adding VolumeUOM
        If clsSizing.Stage = 0 Then
            clsSizingCurve.VolumeUOM = cboActInletVolumeUOM.Text
        Else
            clsSizingCurve.VolumeUOM = cboActInletVolumeUOMS1.Text
        End If

        dInletHeadTemp = TemperatureConvert(clsSizing.InletTemp, clsSizing.InletTempUOM, Units.English) + 459.67
        dInlePress = clsSizing.InletPres
        dInlePress = PressureConvert(dInlePress, clsSizing.InletPresUOM, Units.English)
        dInlePress = PresTypeConvert(dInlePress, Units.English, clsSizing.InletPresType, Units.English, clsSizing.AtmPres, clsSizing.AtmPresUOM)
        dMWeight = clsSizing.MolecularWeight

        If clsSizing.Stage = 0 Then
            clsSizingCurve.Volume = VolumeConvert(gdblActualVolume, Units.English, clsSizing.ActInletVolumeUOM, dMWeight, dInletHeadTemp, dInlePress)
        Else
            clsSizingCurve.Volume = clsSizing.ActInletVolume
        End If

        ' Adding Speed
        clsSizingCurve.Speed = gdblSpeed

        ' The maximum-speed values become the upper end of the line.
        dCP = clsSizingCurve.Power
        dVolumeRange = clsSizingCurve.Volume
        dEndSpeed = clsSizingCurve.Speed

        'Adding the Point to the Power Performance Curve
        clsSizingCurve.Save()

        sPerformanceUOM = clsSizingCurve.UOM

        'Compute the slopes of volume and power line
        If dSpeed1 = dEndSpeed Then
            dBEPHPPerSPD = 0
            dBEPVol2 = 0
        Else
            ' Example: power 100 at 3000 and 200 at 4000 gives a slope of 0.1 per speed unit and
            ' an intercept of 100 - 0.1*3000 = -200.
            dBEPHPPerSPD = RoundIt((dCP - dBEPPower) / (dEndSpeed - dSpeed1), 6)
            dBEPVol2 = RoundIt((dVolumeRange - dBEPVol) / (dEndSpeed - dSpeed1), 6)
        End If

        ' These are the line intercepts at speed zero, so power = slope*speed + intercept at any
        ' speed.
        dBasePowerPerSeq = RoundIt(dBEPPower - (dBEPHPPerSPD * dSpeed1), 6)
        dBaseVolPerSeq = RoundIt(dBEPVol - (dBEPVol2 * dSpeed1), 6)

        dSpeed = dEndSpeed - dSpeed1
        ' The step is one tenth of the speed range, rounded to three decimals; 3000 to 4000 gives
        ' a step of 100.
        dSpeed = RoundIt(dSpeed / 10, 3)

        dNewSpeed = dSpeed1 + dSpeed
        ' Nine rows are written at speeds min+step to min+9*step, with sequences 5 to 45; with the
        ' example above, sequence 5 sits at 3100 with power 0.1*3100 - 200 = 110.
        For iLoopSeq = 1 To 9
            'Create new rows/performance points in the PerformanceCurve table.
            clsSizingCurve.Create()
            clsSizingCurve.SizingID = clsSizing.SizingID
            clsSizingCurve.Alternate = 0
            clsSizingCurve.Sequence = iLoopSeq * 5

            dNewPower = RoundIt((dBEPHPPerSPD * dNewSpeed) + dBasePowerPerSeq, 5)
            clsSizingCurve.Power = dNewPower

            dNewVolume = RoundIt((dBEPVol2 * dNewSpeed) + dBaseVolPerSeq, 5)
            clsSizingCurve.Volume = dNewVolume

            clsSizingCurve.Speed = dNewSpeed

            clsSizingCurve.UOM = sPerformanceUOM

            clsSizingCurve.VolumeUOM = If(clsSizing.Stage = 0, cboActInletVolumeUOM.Text, cboActInletVolumeUOMS1.Text)

            clsSizingCurve.Save()

            dNewSpeed = dNewSpeed + dSpeed

        Next

        'Retrieve the Data into Index
        clsSizingCurve.RetrieveBySizing(clsSizing.SizingID, True)


        'CHECK WARNING POINTS TO EXTEND CURVE PAST MAXSPEED
        Dim iOldSpeed As Integer, iNewSpeed As Integer
        ' iOldSpeed and iNewSpeed are Integers, so the speeds stored in them lose their fraction;
        ' iRowCount stays 0 until rows are inserted and is 3 afterward.
        Dim iRowCount As Integer
        iRowCount = 0
        iOldSpeed = 0
        iNewSpeed = 0
        ' The first pass relies on rows coming back in rising sequence, since it repositions at
        ' Sequence + 5 and stops once Sequence reaches 50.
        Do While Not clsSizingCurve.EOF
            If clsSizing.Stage = 0 Then
                Call msGatherValues(0, clsSizing.SizingID, False)
                If StandardUnits() > 0 Then Exit Sub

                giModelLocked = 1
                gsCompressorType = clsSizing.ModelType
                giSpeedLocked = 1
                ' Each stored point is sized again at its own speed to see whether it raises fatal
                ' warnings.
                gdblSpeed = clsSizingCurve.Speed

                If CalculateSizing(0, 0, 0) > 0 Then
                    Exit Sub
                End If
            Else
                clsModels.Retrieve(clsSizing.Model)

                gdblSpeed = clsModels.Maxspd

                clsModels.Retrieve(clsSizing2.Model)

                If clsModels.Maxspd < gdblSpeed Then gdblSpeed = clsModels.Maxspd

                ' Both stages are run at the point's stored speed.
                clsSizing.Speed = clsSizingCurve.Speed
                clsSizing.ModelLocked = 1
                clsSizing.SpeedLocked = 1
                clsSizing.Save()

                clsSizing2.Speed = clsSizingCurve.Speed
                clsSizing2.ModelLocked = 1
                clsSizing2.SpeedLocked = 1
                clsSizing2.Save()

                Call msGatherValues(1, clsSizing.SizingID, rdoSizeAsBooster.Checked)
                gsCompressorType = clsSizing.ModelType
                If Select2Stage() <> 0 Then
                    WriteLog("CalcCurve-Sizing unsuccessful, please check warnings.")
                End If

                Call msScatterValues(1)
                clsSizing.Retrieve(clsSizing.SizingID)
                clsSizing2.Retrieve2ndStage(clsSizing.SizingID)
            End If

            ' Stage one is checked first, and stage two's fatal warnings are read only when stage
            ' one has none.
            clsSizingWarnings.RetrieveSizingWarningByFatal(clsSizing.SizingID)
            'CHECKING IF THIS POINT IS 2ND STAGE
            If clsSizingWarnings.EOF And clsSizing.Stage > 0 Then
                clsSizingWarnings.RetrieveSizingWarningByFatal(clsSizing2.SizingID)
            End If
            'IF THERE ARE NO MORE WARNINGS EXTEND THE CURVE FROM THIS POINT
            If Not clsSizingWarnings.EOF Then
                ' A point with warnings is kept but marked Alternate = 1, and its speed is
                ' remembered as one end for the rows inserted later.
                iNewSpeed = clsSizingCurve.Speed
                clsSizingCurve.Alternate = 1
                clsSizingCurve.Save()
            Else
                clsSizingCalcExtend = New clstblSizingPerformanceCurve()
                'CREATEING ROWS TO EXTEND CURVE
                If clsSizingCurve.Sequence < 50 Then
                    ' The first point without warnings gets three inserted rows; a later such
                    ' point takes the trimming branch.
                    If iRowCount = 0 Then
                        iRowCount = 3
                        iOldSpeed = clsSizingCurve.Speed
                        For i = 1 To iRowCount
                            clsSizingCalcExtend.Create()
                            clsSizingCalcExtend.SizingID = clsSizing.SizingID
                            ' The rows sit at 1/4, 1/2 and 3/4 of the way from this point's speed
                            ' toward the last warned speed; warned at 3100 and clean at 3200, they
                            ' fall at 3175, 3150 and 3125.
                            dSpeed = iOldSpeed + ((iNewSpeed - iOldSpeed) * (0.25 * i))
                            clsSizingCalcExtend.Alternate = 0
                            ' Sequences Sequence+1 to Sequence+3 fit between the original points,
                            ' which are spaced 5 apart.
                            clsSizingCalcExtend.Sequence = clsSizingCurve.Sequence + i
                            dNewPower = RoundIt((dBEPHPPerSPD * dSpeed) + dBasePowerPerSeq, 5)
                            clsSizingCalcExtend.Power = dNewPower

                            dNewVolume = RoundIt((dBEPVol2 * dSpeed) + dBaseVolPerSeq, 5)
                            clsSizingCalcExtend.Volume = dNewVolume

                            clsSizingCalcExtend.Speed = dSpeed

                            clsSizingCalcExtend.UOM = sPerformanceUOM

                            clsSizingCalcExtend.VolumeUOM = If(clsSizing.Stage = 0, cboActInletVolumeUOM.Text, cboActInletVolumeUOMS1.Text)

                            clsSizingCalcExtend.Save()
                        Next
                        'RETRIEVE THE DATA INTO INDEX
                        clsSizingCurve.RetrieveBySizingSequence(clsSizing.SizingID, clsSizingCurve.Sequence + 5, True)
                    Else
                        'DELETING EXTRA POINTS
                        clsSizingCalcExtend.Create()
                        ' The second point without warnings is saved again as a copy with
                        ' Alternate = 1 at the same sequence and speed, then the stored points the
                        ' delete call selects by this speed are removed.
                        clsSizingCalcExtend.SizingID = clsSizingCurve.SizingID
                        clsSizingCalcExtend.Sequence = clsSizingCurve.Sequence
                        clsSizingCalcExtend.Speed = clsSizingCurve.Speed
                        clsSizingCalcExtend.Alternate = 1
                        clsSizingCalcExtend.Power = clsSizingCurve.Power
                        clsSizingCalcExtend.Volume = clsSizingCurve.Volume
                        clsSizingCalcExtend.Save()


                        clsSizingCalcExtend.DeleteBySizingExtraWarningPoints(clsSizingCurve.SizingID, clsSizingCurve.Speed)
                        Exit Do
                    End If
                Else
                    ' Reaching sequence 50 without another insertion ends this pass.
                    Exit Do
                End If
            End If

            clsSizingCurve.MoveNext()
        Loop

        ' The second pass reads with False and relies on falling sequence, since it repositions at
        ' Sequence - 5 and stops at sequence 0.
        clsSizingCurve.RetrieveBySizing(clsSizing.SizingID, False)

        ' These must be reset, because a leftover iRowCount of 3 would send the second pass
        ' straight to trimming at its first point without warnings.
        iRowCount = 0
        iOldSpeed = 0
        iNewSpeed = 0

        Do While Not clsSizingCurve.EOF
            If clsSizing.Stage = 0 Then
                Call msGatherValues(0, clsSizing.SizingID, False)
                If StandardUnits() > 0 Then Exit Sub

                giModelLocked = 1
                gsCompressorType = clsSizing.ModelType
                giSpeedLocked = 1
                gdblSpeed = clsSizingCurve.Speed

                If CalculateSizing(0, 0, 0) > 0 Then
                    Exit Sub
                End If
            Else
                'START-----CHECKING WARNING POINTS TO EXTEND CURVE PAST MINSPEED
                clsModels.Retrieve(clsSizing.Model)

                ' The two-stage branch below still sizes at the point's own speed, as in the first
                ' pass.
                gdblSpeed = clsModels.Minspd

                clsModels.Retrieve(clsSizing2.Model)

                If clsModels.Minspd > gdblSpeed Then gdblSpeed = clsModels.Minspd

                clsSizing.Speed = clsSizingCurve.Speed
                clsSizing.ModelLocked = 1
                clsSizing.SpeedLocked = 1
                clsSizing.Save()

                clsSizing2.Speed = clsSizingCurve.Speed
                clsSizing2.ModelLocked = 1
                clsSizing2.SpeedLocked = 1
                clsSizing2.Save()

                Call msGatherValues(1, clsSizing.SizingID, rdoSizeAsBooster.Checked)
                gsCompressorType = clsSizing.ModelType
                If Select2Stage() <> 0 Then
                    WriteLog("CalcCurve-Sizing unsuccessful, please check warnings.")
                End If

                Call msScatterValues(1)
                clsSizing.Retrieve(clsSizing.SizingID)
                clsSizing2.Retrieve2ndStage(clsSizing.SizingID)
            End If

            'CHECKING IF THERE WARNINGS
            clsSizingWarnings.RetrieveSizingWarningByFatal(clsSizing.SizingID)
            'CHECKING IF THIS POINT IS SECOND STAGE
            If clsSizingWarnings.EOF And clsSizing.Stage > 0 Then
                clsSizingWarnings.RetrieveSizingWarningByFatal(clsSizing2.SizingID)
            End If
            'IF THERE ARE NO MORE WARNINGS EXTEND THE CURVE FROM THIS POINT
            If Not clsSizingWarnings.EOF Then
                ' Here the warned point's speed becomes iOldSpeed, the other end of the inserted
                ' range in this pass.
                iOldSpeed = clsSizingCurve.Speed
                clsSizingCurve.Alternate = 1
                clsSizingCurve.Save()
            Else
                clsSizingCalcExtend = New clstblSizingPerformanceCurve()
                ' CREATEING ROWS TO EXTEND CURVE
                If clsSizingCurve.Sequence > 0 Then
                    If iRowCount = 0 Then
                        iRowCount = 3
                        iNewSpeed = clsSizingCurve.Speed

                        For i = 1 To iRowCount
                            clsSizingCalcExtend.Create()
                            clsSizingCalcExtend.SizingID = clsSizing.SizingID
                            ' Warned at 3900 and clean at 3800, the rows fall at 3875, 3850 and
                            ' 3825.
                            dSpeed = iOldSpeed + ((iNewSpeed - iOldSpeed) * (0.25 * i))
                            clsSizingCalcExtend.Alternate = 0
                            ' Sequences Sequence-4 to Sequence-2 fit in the gap below this point
                            ' and above the next original point.
                            clsSizingCalcExtend.Sequence = clsSizingCurve.Sequence - 5 + i
                            dNewPower = RoundIt((dBEPHPPerSPD * dSpeed) + dBasePowerPerSeq, 5)
                            clsSizingCalcExtend.Power = dNewPower

                            dNewVolume = RoundIt((dBEPVol2 * dSpeed) + dBaseVolPerSeq, 5)
                            clsSizingCalcExtend.Volume = dNewVolume

                            clsSizingCalcExtend.Speed = dSpeed

                            clsSizingCalcExtend.UOM = sPerformanceUOM

                            clsSizingCalcExtend.VolumeUOM = If(clsSizing.Stage = 0, cboActInletVolumeUOM.Text, cboActInletVolumeUOMS1.Text)

                            clsSizingCalcExtend.Save()
                        Next

                        'RETRIEVE THE DATA INTO INDEX
                        clsSizingCurve.RetrieveBySizingSequence(clsSizing.SizingID, clsSizingCurve.Sequence - 5, False)
                    Else
                        'DELETING EXTRA POINTS
                        clsSizingCalcExtend.Create()
                        clsSizingCalcExtend.SizingID = clsSizingCurve.SizingID
                        ' The copy is stored one sequence below the current point, then the delete
                        ' call removes the points it selects by this speed.
                        clsSizingCalcExtend.Sequence = clsSizingCurve.Sequence - 1
                        clsSizingCalcExtend.Speed = clsSizingCurve.Speed
                        clsSizingCalcExtend.Alternate = 1
                        clsSizingCalcExtend.Power = clsSizingCurve.Power
                        clsSizingCalcExtend.Volume = clsSizingCurve.Volume
                        clsSizingCalcExtend.Save()

                        clsSizingCalcExtend.DeleteBySizingExtraLowWarningPoints(clsSizingCurve.SizingID, clsSizingCurve.Speed)
                        Exit Do
                    End If
                Else
                    ' Reaching sequence 0 ends this pass.
                    Exit Do
                End If
            End If

            clsSizingCurve.MoveNext()
        Loop

        ' The curve runs left the last trial speed in place, so the sizing is run again to bring
        ' back the user's own result.
        If clsSizing.Stage = 0 Then
            Call msGatherValues(0, clsSizing.SizingID, False)
            If StandardUnits() > 0 Then Exit Sub

            If CalculateSizing(0, 0, 0) > 0 Then
                Exit Sub
            End If
        Else
            ' The speeds and lock flags captured before the first curve point are written back
            ' before the final two-stage run.
            clsSizing.Speed = d1
            clsSizing.ModelLocked = i1
            clsSizing.SpeedLocked = i3
            clsSizing.Save()
            clsSizing2.Speed = d2
            clsSizing2.ModelLocked = i2
            clsSizing2.SpeedLocked = i4
            clsSizing2.Save()

            Call msGatherValues(1, clsSizing.SizingID, rdoSizeAsBooster.Checked)

            ' As above, a failure here is only logged, and msScatterValues still runs.
            If Select2Stage() <> 0 Then
                WriteLog("CalcCurve-Sizing unsuccessful, please check warnings.")
            End If
            Call msScatterValues(1)
        End If
    End Sub
#End Region
End Class
