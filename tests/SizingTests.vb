Imports System.Drawing
Imports System.IO
Imports System.Reflection

''' <summary>
''' The sizing window (frmSizing) as frmProposals opens it, and the SizingCalcs rules its
''' recalculation rests on, against the seed's models, gases and coolants.
''' </summary>
Public Class SizingTests
    Implements IDisposable

    ''' <summary>
    ''' Holds every sizing window OpenSizing creates, so Dispose can close each one and answer any
    ''' question it asks, even after a failed test.
    ''' </summary>
    Private ReadOnly mForms As New List(Of Form)

    Public Sub New()
        ' The admin and hydrogen-warning settings are shared globals, so each test sets them
        ' before it runs, and Dispose puts the admin ones back.
        UseNewDatabase()
        gAdminMode = ""
        gAdminH2Warning = "On"
        gbolHydrogenWarning = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In mForms
            Answering(Sub() f.Close())
        Next
        gAdminMode = ""
        gAdminH2Warning = "On"
    End Sub

#Region "Jobs"

    ''' <summary>
    ''' DefaultUOMs is written before the window opens, so the new project's alternate takes its
    ''' units from it, and the inlet temperature, atmospheric pressure and volume combos are
    ''' expected at 2, 7 and 4. Opening creates exactly one sizing row, alternate 1, and shows the
    ''' five tabs listed.
    ''' </summary>
    <Fact>
    Public Sub OpensANewProjectOnAlternateOneInTheDefaultUnits()
        Dim units As New clstblParameter
        units.RetrieveByName("DefaultUOMs")
        units.Value = "2,2,7,4,2,3,2,1,2"
        units.Save()

        Dim f = OpenSizing()

        Dim rows = New clstblSizings().RetrieveDTSizingsByProposal(f.ProposalID).Rows
        Assert.Equal(1, rows.Count)
        Assert.Equal(1, CInt(rows(0)("Alternate")))
        Assert.Equal({"1", "1 of 1"}, {f.txtAlternate.Text, f.lblTotalAlternates.Text})
        Assert.Equal({"tabSingle", "TabLube", "TabCurve", "tabNotes", "TabLinks"}, f.TabControl1.TabPages.Cast(Of TabPage).Select(Function(t) t.Name))
        Assert.Equal({2, 7, 4}, {f.cboInletTempUOM.SelectedValue, f.cboAtmPressureUOM.SelectedValue, f.cboVolumeUOM.SelectedValue})
        ' Sea level in bar, worked out from the elevation as the window opens.
        Assert.Equal("1.01", f.txtAtmPressure.Text)
    End Sub

    ''' <summary>
    ''' ProposalID 999 names no project in the fresh database, so Show reports it and closes, and no
    ''' sizing row is created for it.
    ''' </summary>
    <Fact>
    Public Sub ClosesWithoutASizingWhenTheProjectIsGone()
        Dim f As New frmSizing With {.ProposalID = 999}
        Assert.Equal({"Proposal not found, closing..."}, Answering(Sub() f.Show()))
        Assert.Empty(New clstblSizings().RetrieveDTSizingsByProposal(999).Rows)
    End Sub

    ''' <summary>
    ''' Specific gravity follows molecular weight over air's 28.96: 16.04 / 28.96 = 0.554, shown as
    ''' 0.55, and K is estimated once a weight exists. Elevation 1000 gives 14.17 atmospheric
    ''' pressure and marks Recalc as needed. Switching the inlet to absolute adds that 14.17 to the
    ''' gauge 0. Only a V-belt drive shows the sheave box, and 4CC offers 90, 120 and 150 degree
    ''' ports.
    ''' </summary>
    <Fact>
    Public Sub EnteredInputsUpdateTheFieldsThatFollowThem()
        Dim f = OpenSizing()

        ' No K is estimated while there is no molecular weight to estimate it from.
        TypeInto(f, f.txtKValue, "")
        Assert.Equal("0", f.txtKValue.Text)
        TypeInto(f, f.txtMW, "16.04")
        Assert.Equal({"0.55", "1.289"}, {f.txtSpecificGravity.Text, f.txtKValue.Text})

        TypeInto(f, f.txtElevation, "1000")
        Assert.Equal("14.17", f.txtAtmPressure.Text)
        Assert.Equal("*Recalc*", f.btnRecalc.Text)

        f.txtInletPressure.Text = "0"
        f.rdoInletPressureAbs.Checked = True
        Assert.Equal("14.17", f.txtInletPressure.Text)

        Assert.False(f.txtSheaveDiameter.Visible)
        f.rdoDriveVBelt.Checked = True
        Assert.True(f.txtSheaveDiameter.Visible)

        Pick(f.cboModel, "4CC")
        Assert.Equal({90.0, 120.0, 150.0}, f.cboPortAngle.Items.Cast(Of Object).Select(Function(a) CDbl(a)))
        f.tbarSpeed.Value = 800
        Assert.Equal("800", f.txtSpeed.Text)
    End Sub

    ''' <summary>
    ''' 60 °F shows as (60 − 32) × 5/9 = 15.56 °C. Choosing the International set moves the three
    ''' combos to 2, 7 and 4 and converts the rest: 500 ACFM × 1.699 = 849.5 m3/hr, and 15 psig is
    ''' about 1.03 bar. The standard-conditions option is cleared.
    ''' </summary>
    <Fact>
    Public Sub UnitChangesConvertTheShownValues()
        Dim f = OpenSizing()
        EnterAirCase(f)

        Pick(f.cboInletTempUOM, 2)
        Assert.Equal("15.56", f.txtInletTemp.Text)

        Pick(f.cboUOM, New clstblUOMs().RetrieveDT().Select("Description LIKE 'International*'")(0)("UOMID"))
        Assert.Equal({2, 7, 4}, {f.cboInletTempUOM.SelectedValue, f.cboAtmPressureUOM.SelectedValue, f.cboVolumeUOM.SelectedValue})
        Assert.Equal({"15.56", "1.014", "1.03", "849.5"}, {f.txtInletTemp.Text, f.txtAtmPressure.Text, f.txtDischgPressure.Text, f.txtVolume.Text})
        Assert.False(f.rdoStandard.Checked)
    End Sub

    ''' <summary>
    ''' Speed cannot be locked before the model. With model, speed and port angle locked, the typed
    ''' 900 rpm survives Recalc and raises the power from the unlocked 15.8 to 18.9, and each lock
    ''' is stored as 1. Unlocking the model turns all three boxes white again.
    ''' </summary>
    <Fact>
    Public Sub LocksNeedTheModelLockAndGoWithIt()
        Dim f = OpenSizing()
        EnterAirCase(f)
        Recalc(f)

        Assert.Equal({"Cannot lock speed without Model being locked."}, Answering(Sub() f.btnSpeed.PerformClick()))
        f.btnModel.PerformClick()
        f.btnSpeed.PerformClick()
        f.btnPortAngle.PerformClick()
        f.txtSpeed.Text = "900"
        Recalc(f)
        Dim row = StoredSizing()
        Assert.Equal({"4CC", "900", "120", "18.9"}, {f.cboModel.Text, f.txtSpeed.Text, f.cboPortAngle.Text, f.lblRequiredHP.Text})
        Assert.Equal({1S, 1S, 1S}, {row.ModelLocked, row.SpeedLocked, row.PortAngleLocked})

        f.btnModel.PerformClick()
        Assert.Equal({Color.White, Color.White, Color.White}, {f.cboModel.BackColor, f.txtSpeed.BackColor, f.cboPortAngle.BackColor})
    End Sub

    ''' <summary>
    ''' Air from 0 to 15 psig at sea level gives a pressure ratio of (15 + 14.7) / 14.7 = 2.02.
    ''' Recalc picks 4CC at 752 rpm with a 120 degree port, stores the model, its usage and the
    ''' results, and lists warning 1028 alone.
    ''' </summary>
    <Fact>
    Public Sub RecalcSizesASingleStageAndStoresItsResults()
        Dim f = OpenSizing()
        EnterAirCase(f)

        ' Enter anywhere but the notes and atmospheric pressure recalculates.
        Assert.Empty(Answering(Sub() GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {New KeyPressEventArgs(ChrW(13))})))

        Assert.Equal({"4CC", "752", "120", "15.8"}, {f.cboModel.Text, f.txtSpeed.Text, f.cboPortAngle.Text, f.lblRequiredHP.Text})
        Dim row = StoredSizing()
        Assert.Equal({"4CC", "Compressor"}, {row.Model, row.ModelUsage})
        Assert.Equal({15.8, 2.02}, {row.RequiredHP, row.PresRatio})
        Assert.Equal({1028}, WarningNumbers(f.lstWarnings))
        Assert.Equal("SAE 20 (ISO VG 32-68)", f.txtOilGrade.Text)
        Assert.Equal(2, row.Multiplier)

        ' V-belt, 10 in sheave on top: the belt pull adds to the shaft stress; the port angle stays.
        Dim directDriveStress = gdblShaftStress
        f.rdoDriveVBelt.Checked = True
        f.txtSheaveDiameter.Text = "10"
        f.cboDriveSide.SelectedValue = 2
        Assert.Empty(Recalc(f))
        Assert.Equal({"4CC", "120"}, {f.cboModel.Text, f.cboPortAngle.Text})
        Assert.True(gdblShaftStress > directDriveStress)
    End Sub

    ''' <summary>
    ''' With 300 ACFM and 100 psig the ratio is about (100 + 14.7) / 14.7 = 7.8, which is above 7.1,
    ''' so Recalc offers two stages. Answering Yes adds the second-stage row, two rows in all, and
    ''' the menu then offers to convert back.
    ''' </summary>
    <Fact>
    Public Sub ConvertsToTwoStagesSizesBothAndConvertsBack()
        Dim f = OpenSizing()
        EnterAirCase(f)
        f.txtVolume.Text = "300"
        f.txtDischgPressure.Text = "100"

        ' A pressure ratio above 7.1 offers the two-stage configuration.
        Assert.Contains(Recalc(f, DialogResult.Yes), Function(t) t.StartsWith("The entered operating conditions exceed"))
        Assert.Equal("Cvt to Single", f.CToolStripMenuItem.Text)
        Assert.Equal(2, New clstblSizings().RetrieveDTSizingsByProposal(f.ProposalID).Rows.Count)

        TypeInto(f, f.txtICDischgTemp2c, "100")
        f.txtICPressureDrop.Text = "2"
        Pick(f.cboICDischgTempUOM2c, 1)
        Pick(f.cboICPressureDropUOM2c, 1)
        ' Individual drives: the stage-1 model's matching booster follows it, and stage 2 takes
        ' in what stage 1 delivers less the intercooler drop.
        Assert.Empty(Recalc(f))
        Assert.Equal({"2CC", "206"}, {f.cboModelS1.Text, f.cboModelS2.Text})
        ' Stage 1 delivers 27.37, and stage 2 takes in 27.37 − 2 = 25.37 after the 2-unit
        ' intercooler drop.
        Assert.Equal({"27.37", "25.37"}, {f.txtDischgPressureS1.Text, f.txtInletPressureS2.Text})
        Assert.Equal(CDbl(f.lblRequiredHPS1.Text) + CDbl(f.lblRequiredHPS2.Text), CDbl(f.lblTotalHPRequired2c.Text))
        Assert.NotEqual(f.txtSpeedS1.Text, f.txtSpeedS2.Text)

        ' One drive through both stages: the interstage pressure moves until the speeds agree.
        f.rdoDriveThru2c.Checked = True
        Assert.Empty(Recalc(f))
        Assert.Equal({"2CC", "206"}, {f.cboModelS1.Text, f.cboModelS2.Text})
        Assert.Equal(f.txtSpeedS1.Text, f.txtSpeedS2.Text)
        Assert.NotEqual("27.37", f.txtDischgPressureS1.Text)

        ' A stage torque stored in Nm is shown in Nm and totalled in stage 1's lbf-ft.
        Dim stage2 As New clstblSizings
        Assert.True(stage2.Retrieve2ndStage(giSizingID))
        ' OperatingTorqueUOM 2 marks Nm. 135.6 Nm is about 100 lbf-ft, since one lbf-ft is about
        ' 1.3558 Nm, so the total should be stage 1's torque plus 100, rounded to one decimal. The
        ' checks after the Prev press expect the stored torque to be shown.
        stage2.OperatingTorque = 135.6 : stage2.OperatingTorqueUOM = 2 : stage2.Save()
        Assert.Equal({"Already at the first Alternate."}, Answering(Sub() f.btnPrev.PerformClick()))
        Assert.Equal({"Nm", "135.6"}, {f.lblOpTorqueUOMS2.Text, f.lblOpTorqueS2.Text})
        Assert.Equal(CDbl(f.lblOpTorqueS1.Text) + 100, CDbl(f.lblTotalOpTorque2c.Text), 1)

        ' Per stage, a speed lock needs that stage's model lock; with one drive it locks both speeds.
        f.TabControl1.SelectedTab = f.tab2StagePerStage
        Assert.Equal({"Model must be locked to lock Speed."}, Answering(Sub() f.btnLockSpeed1.PerformClick()))
        f.btnLockModel1.PerformClick()
        f.btnLockSpeed1.PerformClick()
        Assert.Equal({Color.DarkGray, Color.DarkGray}, {f.txtSpeedS1.BackColor, f.txtSpeedS2.BackColor})

        ' A stage's metric unit set converts its achieved flow, ACFM to m3/hr.
        Dim acfm = CDbl(f.lblActInletVolumeS1.Text)
        Pick(f.cboUomS1, New clstblUOMs().RetrieveDT().Select("Description LIKE 'International*'")(0)("UOMID"))
        Assert.Equal(1.699, CDbl(f.lblActInletVolumeS1.Text) / acfm, 2)

        ' Converting back is confirmed with Yes and shows one message. The alternate returns to a
        ' single row and the original 100 psig discharge.
        Assert.Single(Answering(Sub() f.CToolStripMenuItem.PerformClick(), DialogResult.Yes))
        Assert.Equal({"Cvt to Multi", "100"}, {f.CToolStripMenuItem.Text, f.txtDischgPressure.Text})
        Assert.Equal(1, New clstblSizings().RetrieveDTSizingsByProposal(f.ProposalID).Rows.Count)
    End Sub

    ''' <summary>
    ''' Next at the last alternate copies it on Yes, giving alternate 2 with the same 4CC. After a
    ''' gas is added to alternate 1, the copy menu copies it into alternate 3 with its one warning
    ''' and that gas. Deleting alternate 3 removes its warnings and gases and leaves 2 of 2. Closing
    ''' the window stores the description typed into alternate 2.
    ''' </summary>
    <Fact>
    Public Sub AlternatesMoveCopyDeleteAndSaveOnClose()
        Dim f = OpenSizing()
        EnterAirCase(f)
        Recalc(f)

        ' Next at the last alternate offers to copy it.
        Assert.Equal({"At the end, do you want to copy the last Alternate?"}, Answering(Sub() f.btnNext.PerformClick(), DialogResult.Yes))
        Assert.Equal({"2", "2 of 2", "4CC"}, {f.txtAlternate.Text, f.lblTotalAlternates.Text, f.cboModel.Text})
        f.btnPrev.PerformClick()
        Assert.Equal({"1", "1 of 2"}, {f.txtAlternate.Text, f.lblTotalAlternates.Text})
        AddGas(giSizingID, "Air", 100)
        f.CopyToolStripMenuItem1.PerformClick()
        Assert.Equal({"3", "3 of 3"}, {f.txtAlternate.Text, f.lblTotalAlternates.Text})
        Dim copyID = giSizingID
        Assert.Single(f.lstWarnings.Items)
        Assert.Single(New clstblSizingGases().RetrieveDTBySizing(copyID).Rows)

        Answering(Sub() f.DeleteToolStripMenuItem1.PerformClick(), DialogResult.Yes)
        Assert.Equal({"2", "2 of 2"}, {f.txtAlternate.Text, f.lblTotalAlternates.Text})
        Assert.Empty(New clstblSizingWarnings().RetrieveDTSizingWarnings(copyID).Rows)
        Assert.Empty(New clstblSizingGases().RetrieveDTBySizing(copyID).Rows)

        f.txtAlternateDescription.Text = "Kept on close"
        Answering(Sub() f.Close())
        Dim row As New clstblSizings
        row.RetrieveByAlternate(f.ProposalID, 2)
        Assert.Equal("Kept on close", row.AlternateDescription)
    End Sub

    ''' <summary>
    ''' The first window is checked before admin mode is set and hides the admin menu. A molecular
    ''' weight of 10 with 60 percent hydrogen raises warnings 1021 and 1022 while the H2 warning is
    ''' on, and the menu item turns them off for the next Recalc. Export writes one file into the
    ''' folder set as the save dialog's start, and importing it adds alternate 2 with the same model
    ''' and power.
    ''' </summary>
    <Fact>
    Public Sub AdminMenuShowsDetailsSwitchesTheH2WarningExportsAndImports()
        Assert.False(OpenSizing().AdminToolStripMenuItem.Visible)
        gAdminMode = "Yes"
        Dim f = OpenSizing()
        Assert.True(f.AdminToolStripMenuItem.Visible)
        EnterAirCase(f)
        f.txtMW.Text = "10"
        AddGas(giSizingID, "Hydrogen", 60)
        Recalc(f)
        Assert.Contains(1021, WarningNumbers(f.lstWarnings))
        Assert.Contains(1022, WarningNumbers(f.lstWarnings))
        Dim power = f.lblRequiredHP.Text

        Dim details = ClosingDialog(Of frmDetail)(Sub() f.DetailsToolStripMenuItem.PerformClick())
        Assert.Equal(1, CType(details.grdDetail.DataSource, DataTable).Rows.Count)

        f.H2WarningToolStripMenuItem.PerformClick()
        Recalc(f)
        Assert.Empty(WarningNumbers(f.lstWarnings).Intersect({1021, 1022}))

        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).FullName
        f.SaveFileDialog1.InitialDirectory = folder
        Assert.Equal({"Export Complete!"}, ChoosingFile("", Sub() f.ExportToolStripMenuItem.PerformClick()))
        Dim file = Directory.GetFiles(folder).Single
        Assert.Equal({"Import Complete!"}, ChoosingFile(file, Sub() f.ImportToolStripMenuItem.PerformClick()))
        Assert.Equal({"2", "2 of 2", "4CC", power}, {f.txtAlternate.Text, f.lblTotalAlternates.Text, f.cboModel.Text, f.lblRequiredHP.Text})
    End Sub

    ''' <summary>
    ''' After Recalc picks 4CC, the Links tab names that model and links to a page whose address
    ''' ends with it, and the picture window opens with an image loaded.
    ''' </summary>
    <Fact>
    Public Sub LinksTabNamesTheModelAndTheVBeltExampleOpens()
        Dim f = OpenSizing()
        EnterAirCase(f)
        Recalc(f)

        Assert.Equal("Click here to see information about model 4CC", f.lnkStage1.Text)
        Assert.EndsWith("low-pressure-compressor-model-4cc/", CStr(f.lnkStage1.Links(0).LinkData))
        Dim pics = ClosingDialog(Of frmViewPics)(Sub() f.btnPic.PerformClick())
        Assert.NotNull(pics.PictureBox1.Image)
    End Sub

#End Region

#Region "Rules"

    ''' <summary>
    ''' A fresh window has no specific gravity. The test also blanks the flow and sheave, chooses
    ''' V-belt without a drive side, and sets the coolant out temperature to 190, over the 180 °F
    ''' maximum. Recalc reports every problem in one message, one per line, and no model is stored.
    ''' </summary>
    <Fact>
    Public Sub RecalcListsEveryMissingOrOutOfRangeInputAtOnce()
        Dim f = OpenSizing()
        f.txtVolume.Text = ""
        f.rdoDriveVBelt.Checked = True
        f.txtSheaveDiameter.Text = ""
        f.txtCoolingWaterTempOut.Text = "190"

        Assert.Equal({String.Join(Environment.NewLine,
                                  "Specific Gravity is required.",
                                  "Flow is required.",
                                  "Sheave Diameter is required when V-Belt is selected.",
                                  "Drive Side is required when V-Belt is selected.",
                                  "Maximum Coolant Out Temp is 180°F.",
                                  "Coolant temperature difference exceeds maximum recommended delta T.")}, Recalc(f))
        Assert.Equal("", StoredSizing().Model)
    End Sub

    ''' <summary>
    ''' Each row breaks one rule for air at 500 ACFM. A −15 psig inlet is −0.3 psia against the 14.7
    ''' atmosphere, and a −15 psig discharge is the same. The other rows use equal 15 psig
    ''' pressures, −30 °F (below −20 °F), and 101 percent saturation. StandardUnits then returns 1
    ''' and shows only that message.
    ''' </summary>
    <Theory>
    <InlineData(-15, 15, 60, 0, "Inlet pressure must be above zero PSIA")>
    <InlineData(0, -15, 60, 0, "Discharge Pressure cannot be below zero PSIA")>
    <InlineData(15, 15, 60, 0, "Discharge pressure must be greater than Inlet pressure")>
    <InlineData(0, 15, -30, 0, "Inlet temperature must be above -20 F.")>
    <InlineData(0, 15, 60, 101, "Percent Saturation is greater than 100 percent.  Return to Gas Analysis and lower the Mol % for Water Vapor.")>
    Public Sub StandardUnitsRejectsInputsItCannotSize(ByVal inletPsig As Double, ByVal dischargePsig As Double, ByVal inletTemp As Double, ByVal saturation As Double, ByVal message As String)
        Dim result = 0
        Dim texts = Answering(Sub()
                                  msGatherValues(0, AirSizing(500, dischargePsig, Sub(r)
                                                                                      r.InletPres = inletPsig
                                                                                      r.InletTemp = inletTemp
                                                                                      r.PctSaturation = saturation
                                                                                  End Sub), False)
                                  result = StandardUnits()
                              End Sub)
        Assert.Equal(1, result)
        Assert.Equal({message}, texts)
    End Sub

    ''' <summary>
    ''' The range word in the message is Low at 15 psig and High at 90 psig. Low flows (100 and 20
    ''' ACFM) fall back to 2CC or 206 at 400 rpm with warning 1016. High flows (3000 and 2000 ACFM)
    ''' fall back to 19LE or 219M at 1300 rpm with 1017. The search still returns 0 and shows the
    ''' miss as a message.
    ''' </summary>
    <Theory>
    <InlineData(100, 15, "2CC", 400, 1016, "Low")>
    <InlineData(3000, 15, "19LE", 1300, 1017, "Low")>
    <InlineData(20, 90, "206", 400, 1016, "High")>
    <InlineData(2000, 90, "219M", 1300, 1017, "High")>
    Public Sub ModelSearchFallsBackWhenNoBandHoldsTheDemand(ByVal volume As Double, ByVal dischargePsig As Double, ByVal model As String, ByVal speed As Double, ByVal speedWarning As Integer, ByVal range As String)
        Dim result = 0
        Dim texts = Size(AirSizing(volume, dischargePsig), result)

        Assert.Equal(0, result)
        Assert.Equal({"Volume outside the range of any " & range & " Pressure model."}, texts)
        Assert.Equal({model, CStr(speed)}, {gsModel, CStr(gdblSpeed)})
        Assert.Contains(speedWarning, WarningNumbers(giSizingID))
    End Sub

    ''' <summary>
    ''' 4CC's allowed speeds are 400 to 1300 rpm, so a locked 1350 falls outside them: sizing
    ''' returns 2, shows that range, and stores 1003 as the only warning.
    ''' </summary>
    <Fact>
    Public Sub LockedSpeedOutsideTheModelRangePostsWarning1003()
        Dim result = 0
        Dim texts = Size(AirSizing(500, 15, Sub(r)
                                                r.Model = "4CC"
                                                r.ModelLocked = 1
                                                r.Speed = 1350
                                                r.SpeedLocked = 1
                                            End Sub), result)

        Assert.Equal(2, result)
        Assert.Equal({"Compressor speed is outside of model operating speed range. Allowable operating speed range for model 4CC is 400 to 1300 RPM."}, texts)
        Assert.Equal({1003}, WarningNumbers(giSizingID))
    End Sub

    <Fact>
    Public Sub ExceededStressLimitsTurnASingleStageToABooster()
        Dim result = 0
        ' Unlocked: 250 ACFM lies in the 2CC band, but 2CC breaks a limit at 35 psig, so the
        ' search goes on past it.
        Assert.Empty(Size(AirSizing(250, 35), result))
        Assert.Equal({"4CC", SINGLE_STAGE}, {gsModel, gsCompressorType})
        ' The chosen 4CC must also reach a bearing life of at least 30000.
        Assert.True(gdblBearingLife >= 30000)

        ' Locked: 2CC at 75 psig exceeds the shaft stress limit; it is reported as a booster that
        ' failed.
        Size(AirSizing(500, 75, Sub(r)
                                    r.Model = "2CC"
                                    r.ModelType = SINGLE_STAGE
                                    r.ModelLocked = 1
                                End Sub), result)
        ' The locked model is kept; the failure shows as result 1 with the booster type, and
        ' warning 1013 is stored.
        Assert.Equal({"1", BOOSTER}, {CStr(result), gsCompressorType})
        Assert.Contains(1013, WarningNumbers(giSizingID))
    End Sub

    <Fact>
    Public Sub InletSideVBeltNoteGivesTheRequiredSheaveAboveTheModelsMinimum()
        ' A thick shaft extension and a narrow sheave range put 4CC on the second root: about a
        ' 1 in sheave, above the model's own 0.5 in.
        Dim model As New clstblModels
        ' The model row is changed in this test's own fresh database, so no other test sees these
        ' 4CC values.
        model.Retrieve("4CC") : model.ShaftD3 = 4 : model.SDMIN = 0.5 : model.SDMAX = 1.025 : model.Save()
        Dim result = 0
        Size(AirSizing(500, 15), result)
        ' Single fails unless exactly one 1027 note was stored; its Parm1 holds the required
        ' sheave diameter.
        Dim note = New clstblSizingWarnings().RetrieveDTSizingWarnings(giSizingID).Select("SizeWarningNumber = 1027").Single
        Assert.InRange(CDbl(note("Parm1")), 0.95, 1.025)
    End Sub

    ''' <summary>
    ''' Both pressure types are 1 here, so the values are absolute. 5 to 14.7 psia sizes as a vacuum
    ''' compressor and 2 to 8 psia as a vacuum pump, both on 4CC with a 150 degree port and result
    ''' 0.
    ''' </summary>
    <Theory>
    <InlineData(5, 14.7, "Vacuum Compressor")>
    <InlineData(2, 8, "Vacuum Pump")>
    Public Sub InletWellBelowAtmosphereSizesOnTheVacuumRating(ByVal inletPsia As Double, ByVal dischargePsia As Double, ByVal usage As String)
        Dim result = 0
        Size(AirSizing(500, dischargePsia, Sub(r)
                                               r.InletPres = inletPsia
                                               r.InletPresType = 1
                                               r.DischgPresType = 1
                                           End Sub), result)

        Assert.Equal(0, result)
        Assert.Equal({"4CC", usage, "150"}, {gsModel, gsModelUsage, CStr(gnPortAngle)})
        ' Rated vacuum horsepower 30 scaled by discharge pressure and speed.
        Assert.Equal(30 * dischargePsia / 14.4 * gdblSpeed / 1200 * gdblPabhp / 100 * gdblPvbhp / 100, gdblBHP, 6)
    End Sub

    ''' <summary>
    ''' CoolingMediaUOM 2 selects the glycol mix. Jacket heat is 30 percent of brake horsepower
    ''' times 42.4, the BTU per minute in one horsepower. The flow divides that heat by Cp × 8.345
    ''' lb per gallon of water × SG × the 20 °F rise.
    ''' </summary>
    <Fact>
    Public Sub CoolantFlowCarriesTheJacketHeatWithTheChosenMedia()
        Dim result = 0
        Size(AirSizing(500, 15, Sub(r) r.CoolingMediaUOM = 2), result)

        ' 60/40 glycol: Cp 0.75 and SG 1.08, over the 85 to 105 °F rise.
        Assert.Equal(gdblJacketHeat / (0.75 * 8.345194228 * 1.08 * 20), gdblGPM, 6)
        Assert.Equal(gdblBHP * 0.3 * 42.4, gdblJacketHeat, 6)
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>A new project's sizing window, opened the way frmProposals' View Performance opens it.</summary>
    Private Function OpenSizing() As frmSizing
        ' Each window gets its own stored project, so ProposalID names a real row. The window
        ' joins mForms before Show, so Dispose closes it even if opening fails.
        Dim project As New clstblProposals
        project.Create()
        project.CustomerName = "Sizing test"
        project.Save()
        Dim f As New frmSizing
        mForms.Add(f)
        f.ProposalID = project.ProposalID
        Assert.Empty(Answering(Sub() f.Show()))
        Return f
    End Function

    ''' <summary>The seed's case: air, 500 ACFM, 0 to 15 psig, 60 °F, direct drive.</summary>
    Private Sub EnterAirCase(ByVal f As frmSizing)
        ' Only the text is set, with no focus change, so unlike TypeInto no Validating or
        ' Validated handler runs, and the unit combos keep what the window loaded.
        f.txtSpecificGravity.Text = "1"
        f.txtMW.Text = "28.96"
        f.txtKValue.Text = "1.4"
        f.txtInletTemp.Text = "60"
        f.txtInletPressure.Text = "0"
        f.txtDischgPressure.Text = "15"
        f.txtVolume.Text = "500"
    End Sub

    ''' <summary>Types into a box and moves on, so its Validating and Validated handlers run.</summary>
    Private Sub TypeInto(ByVal f As frmSizing, ByVal box As Control, ByVal text As String)
        box.Focus()
        box.Text = text
        f.btnRecalc.Focus()
    End Sub

    ''' <summary>Picks a value in a combo the way a user does: enter it, choose, commit.</summary>
    Private Sub Pick(ByVal combo As ComboBox, ByVal value As Object)
        combo.Focus()
        combo.SelectedValue = value
        ' Setting SelectedValue in code does not raise SelectionChangeCommitted, which WinForms
        ' raises only for a user's choice. It is raised through reflection so the window's commit
        ' handler runs.
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(combo, {EventArgs.Empty})
    End Sub

    Private Function Recalc(ByVal f As frmSizing, Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        ' The answer goes to whatever question Recalc asks, OK by default, and the list holds the
        ' messages shown.
        Return Answering(Sub() f.btnRecalc.PerformClick(), answer)
    End Function

    ''' <summary>The sizing row the window (or the last calculation) works on, as stored.</summary>
    Private Function StoredSizing() As clstblSizings
        Dim row As New clstblSizings
        ' giSizingID is the global that both the window and the calculation set, so this reads
        ' whichever sizing was worked on last.
        row.Retrieve(giSizingID)
        Return row
    End Function

    Private Function WarningNumbers(ByVal list As ListBox) As Integer()
        ' Warnings as the window lists them; its items are DataRowViews.
        Return list.Items.Cast(Of DataRowView).Select(Function(w) CInt(w("SizeWarningNumber"))).ToArray
    End Function

    Private Function WarningNumbers(ByVal sizingID As Integer) As Integer()
        ' Warnings as stored for a sizing, read from the table without any window.
        Return New clstblSizingWarnings().RetrieveDTSizingWarnings(sizingID).Rows.Cast(Of DataRow).Select(Function(w) CInt(w("SizeWarningNumber"))).ToArray
    End Function

    ''' <summary>
    ''' A stored single-stage sizing of air at 60 °F from 0 psig at sea level, direct drive, water
    ''' at 85 to 105 °F, with any changes applied; returns its SizingID.
    ''' </summary>
    Private Function AirSizing(ByVal volume As Double, ByVal dischargePsig As Double, Optional ByVal change As Action(Of clstblSizings) = Nothing) As Integer
        ' Each call also stores a new project, so sizings from separate calls never share a
        ' ProposalID. InletPresType and DischgPresType 2 go with gauge values such as
        ' dischargePsig, and the vacuum tests set them to 1 with absolute pressures. change runs
        ' before Save, so its edits are stored.
        Dim project As New clstblProposals
        project.Create()
        project.CustomerName = "Sizing rule"
        project.Save()
        Dim row As New clstblSizings
        row.Create()
        row.ProposalID = project.ProposalID
        row.Alternate = 1
        row.SpecGravity = 1
        row.MolecularWeight = 28.96
        row.KValue = 1.4
        row.InletTemp = 60
        row.InletTempUOM = 1
        row.AtmPres = 14.7
        row.AtmPresUOM = 1
        row.InletPresUOM = 1
        row.InletPresType = 2
        row.DischgPres = dischargePsig
        row.DischgPresUOM = 1
        row.DischgPresType = 2
        row.Volume = volume
        row.VolumeUOM = 1
        row.CoolingWaterTemp = 85
        row.CoolingWaterTempUOM = 1
        row.CoolingWaterTempOut = 105
        row.CoolingWaterTempOutUOM = 1
        row.CoolingMediaUOM = 1
        row.DriveType = 1
        If change IsNot Nothing Then change(row)
        row.Save()
        Return row.SizingID
    End Function

    ''' <summary>Sizes a stored single stage the way Recalc does after saving it; returns the messages shown.</summary>
    Private Function Size(ByVal sizingID As Integer, ByRef result As Integer) As List(Of String)
        ' The steps run in a fixed order: gather, unit check, then CalculateSizing only when
        ' StandardUnits returns 0. A nonzero result is therefore either the unit check's rejection
        ' or the sizing's own code, and result is set only after Answering returns.
        Dim code = 0
        Dim texts = Answering(Sub()
                                  msGatherValues(0, sizingID, False)
                                  code = StandardUnits()
                                  If code = 0 Then code = CalculateSizing(0, 0, 0)
                              End Sub)
        result = code
        Return texts
    End Function

    ''' <summary>Runs an action that shows a modal form of type T, and closes that form once it is up.</summary>
    Private Function ClosingDialog(Of T As Form)(ByVal action As Action) As T
        ' WithDialog hands the open form to the callback. If the form never appeared, seen stays
        ' Nothing and the assert fails.
        Dim seen As T = Nothing
        WithDialog(Of T)(action, Sub(open) seen = open)
        Assert.NotNull(seen)
        Return seen
    End Function


#End Region

End Class
