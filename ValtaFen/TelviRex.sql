-- Schema and seed for the TelviRex Performance database (SQL Server).
-- The seed rows (models, gases, units, texts) are invented sample data for trying the program.

CREATE TABLE tblParameter (
    Name nvarchar(50) NOT NULL PRIMARY KEY,
    Value nvarchar(255)
);

CREATE TABLE tblUOMs (
    UOMID int NOT NULL IDENTITY(1,1) PRIMARY KEY,
    Description nvarchar(50),
    UOMs nvarchar(100)
);

CREATE TABLE tblCoolantProps (
    CoolantPropID int NOT NULL PRIMARY KEY,
    Media nvarchar(50),
    Cp float,
    SG float
);

CREATE TABLE tblLubeOils (
    OilType nvarchar(50) NOT NULL PRIMARY KEY,
    SelectSequence smallint,
    Description nvarchar(255),
    SuggestedBrands nvarchar(255)
);

CREATE TABLE tblGases (
    GasName nvarchar(50) NOT NULL PRIMARY KEY,
    ChemicalFormula nvarchar(50),
    SpecificGravity float,
    KValue float,
    LubeOilType nvarchar(50),
    Multiplier float,
    MolecularWeight float,
    Hide bit,
    Synonym nvarchar(100),
    Abbreviation nvarchar(50)
);

CREATE TABLE tblGasComposition (
    GasCompID int NOT NULL IDENTITY(1,1) PRIMARY KEY,
    GasCompName nvarchar(50),
    GasName nvarchar(50),
    MolPct decimal(9,4)
);

CREATE TABLE tblModels (
    Model nvarchar(20) NOT NULL PRIMARY KEY,
    ModelType nvarchar(20),
    SelectionSequence smallint,
    RpmStd float,
    Speed1 float,
    Prv1 float,
    Speed2 float,
    Prv2 float,
    Dsps1 float,
    Bh1 float,
    Dsps2 float,
    Bh2 float,
    Dsps3 float,
    Bh3 float,
    Dsps4 float,
    Bh4 float,
    Displacement float,
    C1 float,
    C2 float,
    Exponent float,
    Minspd float,
    Maxspd float,
    MaxDischgPres float,
    PO1 float,
    PO2 float,
    PO3 float,
    ATS nvarchar(50),
    Bhv1 float,
    VacuumPortAngle real,
    VacTempCalcType smallint,
    NumberOfBlades smallint,
    BladeW float,
    BladeT float,
    BladeD float,
    BladeDD float,
    Sign float,
    ShaftA float,
    ShaftB float,
    ShaftD1 float,
    ShaftD2 float,
    ShaftD3 float,
    ShaftL float,
    ShaftL1 float,
    ShaftL3 float,
    PKPSeal float,
    PCraneSeal float,
    RotorWeight float,
    DynLoadRate float,
    NumberofFeeds smallint,
    DropsPerMin smallint,
    FRNumberOfFeeds smallint,
    FRDropsPerMin smallint,
    SDMIN float,
    SDMAX float,
    ResizeOnly bit,
    MatchingBooster nvarchar(20),
    ChartMinSpeed int,
    ChartMaxSpeed int,
    SkipPortAngle1 bit,
    MatchingVacuumPump nvarchar(20),
    PintsPerHr decimal(9,3),
    PintsPerHrFR decimal(9,3)
);

CREATE TABLE tblWarnings (
    SizeWarningNumber int NOT NULL PRIMARY KEY,
    RussianWarning nvarchar(500),
    SpanishWarning nvarchar(500),
    ChineseWarning nvarchar(500),
    EnglishWarning nvarchar(500)
);

CREATE TABLE tblProposals (
    ProposalID int NOT NULL IDENTITY(1,1) PRIMARY KEY,
    Year smallint,
    SalesOffice nvarchar(50),
    ID smallint,
    CustomerName nvarchar(50),
    UserName nvarchar(50),
    Destination nvarchar(50),
    PurchaseReference nvarchar(50),
    Appl nvarchar(50),
    PrimarySalesPerson nvarchar(50),
    SecondSalesPerson nvarchar(50),
    ThirdSalesPerson nvarchar(50),
    PrimaryAgent nvarchar(50),
    SecondAgent nvarchar(50),
    ThirdAgent nvarchar(50),
    PrimaryEngineer nvarchar(50),
    SecondEngineer nvarchar(50),
    ThirdEngineer nvarchar(50),
    RFQReceivedDate datetime,
    EnteredDate datetime,
    QuoteDueDate datetime,
    QuoteDate datetime,
    LastUpdatedDate datetime,
    OrderDate datetime,
    SecrecyAgreement bit,
    Status nvarchar(10),
    SerialNumber nvarchar(20)
);

CREATE TABLE tblSizings (
    SizingID int NOT NULL IDENTITY(1000,1) PRIMARY KEY,
    ProposalID int NOT NULL,
    Year smallint,
    SalesOffice nvarchar(50),
    ID smallint,
    Alternate smallint,
    Stage int,
    Volume float,
    VolumeUOM smallint,
    InletTemp float,
    InletTempUOM smallint,
    CoolingWaterTemp float,
    CoolingWaterTempUOM smallint,
    InletPres float,
    InletPresUOM smallint,
    InletPresType smallint,
    DischgPres float,
    DischgPresUOM smallint,
    DischgPresType smallint,
    GasDescription nvarchar(255),
    SpecGravity float,
    KValue float,
    WetGas smallint,
    PctSaturation float,
    Elevation float,
    ElevationUOM smallint,
    AtmPres float,
    AtmPresUOM smallint,
    DriveType smallint,
    SheaveDiameter float,
    BeltDriveSide smallint,
    HubWidth float,
    SheaveToEndDistance float,
    Model nvarchar(20),
    ModelLocked smallint,
    Speed float,
    SpeedLocked smallint,
    PortAngle float,
    PortAngleLocked smallint,
    ModelType nvarchar(20),
    ModelUsage nvarchar(50),
    PresRatio float,
    ActInletVolume float,
    ActInletVolumeUOM smallint,
    RequiredHP float,
    RequiredHPUOM smallint,
    DischargeTemp float,
    DischargeTempUOM smallint,
    JacketHeat float,
    JacketHeatUOM smallint,
    CoolingWater float,
    CoolingWaterUOM smallint,
    WarningMsg nvarchar(max),
    BladeStress float,
    BladeTangentialForce float,
    RotorStress float,
    ShaftStress float,
    BearingLife float,
    OilGrade nvarchar(50),
    OilType nvarchar(50),
    Multiplier float,
    ManualEntry smallint,
    OilConsumption float,
    OilConsumptionFR float,
    OilConsumptionUOM smallint,
    LowTemp smallint,
    SeasonalTemp smallint,
    GasDiluted smallint,
    MultiStageDrive smallint,
    IntercoolerDischargePress float,
    ICDischargePressureUOM smallint,
    IntercoolerDischargeTemp float,
    ICDischargeTempUOM smallint,
    EAP float,
    PAC float,
    PABHP float,
    AIRACFM float,
    AIRBHP float,
    PVFS float,
    PV float,
    VolumeAdjustment float,
    Notes nvarchar(max),
    DriveThruStage smallint,
    MolecularWeight float,
    AlternateDescription nvarchar(255),
    BearingLife2 float,
    OperatingTorque float,
    OperatingTorqueUOM smallint,
    CoolingWaterTempOut float,
    CoolingWaterTempOutUOM smallint,
    CoolingMediaUOM smallint,
    FOREIGN KEY (ProposalID) REFERENCES tblProposals(ProposalID) ON DELETE CASCADE
);

CREATE TABLE tblSizingGases (
    SizingGasesID int NOT NULL IDENTITY(1,1) PRIMARY KEY,
    SizingID int NOT NULL,
    SalesOffice nvarchar(50),
    Year smallint,
    ID smallint,
    Alternate smallint,
    GasName nvarchar(50),
    Stage smallint,
    GasAmount real,
    MolecularWeight float,
    SpecificGravity float,
    KValue float,
    FOREIGN KEY (SizingID) REFERENCES tblSizings(SizingID) ON DELETE CASCADE
);

CREATE TABLE tblSizingWarnings (
    WarningNumber int NOT NULL IDENTITY(1,1) PRIMARY KEY,
    SizingID int NOT NULL,
    Year smallint,
    SalesOffice nvarchar(50),
    ID smallint,
    Alternate smallint,
    Stage smallint,
    Warning nvarchar(max),
    Parm1 nvarchar(100),
    Parm2 nvarchar(100),
    Parm3 nvarchar(100),
    Parm4 nvarchar(100),
    SizeWarningNumber int,
    FatalWarning bit,
    FOREIGN KEY (SizingID) REFERENCES tblSizings(SizingID) ON DELETE CASCADE
);

CREATE TABLE tblSizingPerformanceCurve (
    SizingPerformanceCurveID int NOT NULL IDENTITY(1,1) PRIMARY KEY,
    SizingID int NOT NULL,
    Year smallint,
    SalesOffice nvarchar(50),
    ID smallint,
    Alternate smallint,
    Sequence smallint,
    Power float,
    Speed float,
    Volume float,
    UOM nvarchar(20),
    VolumeUOM nvarchar(20),
    FOREIGN KEY (SizingID) REFERENCES tblSizings(SizingID) ON DELETE CASCADE
);

INSERT INTO tblParameter (Name, Value) VALUES ('SoftwareVersion', '1.0.0.0');
INSERT INTO tblParameter (Name, Value) VALUES ('Password', 'admin');
INSERT INTO tblParameter (Name, Value) VALUES ('DefaultUOMs', '1,1,1,1,1,1,1,1,1,1,1');

INSERT INTO tblUOMs (Description, UOMs) VALUES ('English', '1,1,1,1,1,1,1,1');
INSERT INTO tblUOMs (Description, UOMs) VALUES ('International (Metric)', '2,2,7,4,2,3,2,1');

INSERT INTO tblCoolantProps (CoolantPropID, Media, Cp, SG) VALUES (1, 'Water', 1.0, 1.0);
INSERT INTO tblCoolantProps (CoolantPropID, Media, Cp, SG) VALUES (2, '60/40 Glycol/Water', 0.75, 1.08);

INSERT INTO tblLubeOils (OilType, SelectSequence, Description, SuggestedBrands) VALUES ('', 1, 'Compressor oil of the grade shown for the discharge temperature', 'Any premium non-detergent compressor oil of that grade');

INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Methane', 'CH4', 0.5540, 1.31, '', 1.5, 16.043, 0, 'Marsh Gas', 'C1');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Ethane', 'C2H6', 1.0383, 1.19, '', 1.5, 30.07, 0, 'Bimethyl', 'C2');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Propane', 'C3H8', 1.5227, 1.13, '', 2, 44.097, 0, 'Dimethylmethane', 'C3');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Isobutane', 'i-C4H10', 2.0070, 1.1, '', 2, 58.123, 0, '2-Methylpropane', 'iC4');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Butane', 'n-C4H10', 2.0070, 1.09, '', 2, 58.123, 0, 'n-Butane', 'nC4');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Isopentane', 'i-C5H12', 2.4914, 1.08, '', 2.5, 72.15, 0, '2-Methylbutane', 'iC5');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Pentane', 'n-C5H12', 2.4914, 1.07, '', 2.5, 72.15, 0, 'n-Pentane', 'nC5');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Hexane', 'C6H14', 2.9757, 1.06, '', 3, 86.177, 0, 'n-Hexane', 'C6');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Heptane', 'C7H16', 3.4601, 1.05, '', 3, 100.204, 0, 'n-Heptane', 'C7');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Octane', 'C8H18', 3.9444, 1.046, '', 3, 114.231, 0, 'n-Octane', 'C8');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Nonane', 'C9H20', 4.4288, 1.04, '', 3, 128.258, 0, 'n-Nonane', 'C9');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Decane', 'C10H22', 4.9132, 1.035, '', 3, 142.285, 0, 'n-Decane', 'C10');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Carbon Dioxide', 'CO2', 1.5197, 1.29, '', 1.5, 44.01, 0, 'Carbonic Acid Gas', 'CO2');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Hydrogen', 'H2', 0.0696, 1.41, '', 1, 2.016, 0, 'Dihydrogen', 'H2');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Hydrogen Sulfide', 'H2S', 1.1768, 1.32, '', 2, 34.081, 0, 'Sour Gas', 'H2S');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Nitrogen', 'N2', 0.9673, 1.4, '', 1, 28.013, 0, 'Dinitrogen', 'N2');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Water Vapor', 'H2O', 0.6221, 1.33, '', 1, 18.015, 0, 'Steam', 'H2O');
INSERT INTO tblGases (GasName, ChemicalFormula, SpecificGravity, KValue, LubeOilType, Multiplier, MolecularWeight, Hide, Synonym, Abbreviation) VALUES ('Air', 'N2+O2', 1.0000, 1.4, '', 1, 28.96, 0, 'Atmospheric Air', 'AIR');

INSERT INTO tblGasComposition (GasCompName, GasName, MolPct) VALUES ('Natural Gas', 'Methane', 90);
INSERT INTO tblGasComposition (GasCompName, GasName, MolPct) VALUES ('Natural Gas', 'Ethane', 5);
INSERT INTO tblGasComposition (GasCompName, GasName, MolPct) VALUES ('Natural Gas', 'Propane', 2);
INSERT INTO tblGasComposition (GasCompName, GasName, MolPct) VALUES ('Natural Gas', 'Carbon Dioxide', 1);
INSERT INTO tblGasComposition (GasCompName, GasName, MolPct) VALUES ('Natural Gas', 'Nitrogen', 2);

INSERT INTO tblModels (Model, ModelType, SelectionSequence, RpmStd, Speed1, Prv1, Speed2, Prv2, Dsps1, Bh1, Dsps2, Bh2, Dsps3, Bh3, Dsps4, Bh4, Displacement, C1, C2, Exponent, Minspd, Maxspd, MaxDischgPres, PO1, PO2, PO3, ATS, Bhv1, VacuumPortAngle, VacTempCalcType, NumberOfBlades, BladeW, BladeT, BladeD, BladeDD, Sign, ShaftA, ShaftB, ShaftD1, ShaftD2, ShaftD3, ShaftL, ShaftL1, ShaftL3, PKPSeal, PCraneSeal, RotorWeight, DynLoadRate, NumberofFeeds, DropsPerMin, FRNumberOfFeeds, FRDropsPerMin, SDMIN, SDMAX, ResizeOnly, MatchingBooster, ChartMinSpeed, ChartMaxSpeed, SkipPortAngle1, MatchingVacuumPump, PintsPerHr, PintsPerHrFR)
VALUES ('2CC', 'Single Stage', 1, 1200, 500, 30, 1200, 100, 0, 5, 10, 10, 30, 20, 60, 35, 500, 475, 1.5, 1, 400, 1300, 80, 90, 120, 150, '', 15, 150, 1, 8, 2.4, 0.2, 8, 7.2, -1, 9.5, 4.75, 6.4, 2.4, 1.2, 8, 8, 2.4, 1.75, 1.75, 25, 6300, 1, 12, 0, 0, 3.2, 16, 0, '206', 400, 1300, 0, '2CC', 0.25, 0);

INSERT INTO tblModels (Model, ModelType, SelectionSequence, RpmStd, Speed1, Prv1, Speed2, Prv2, Dsps1, Bh1, Dsps2, Bh2, Dsps3, Bh3, Dsps4, Bh4, Displacement, C1, C2, Exponent, Minspd, Maxspd, MaxDischgPres, PO1, PO2, PO3, ATS, Bhv1, VacuumPortAngle, VacTempCalcType, NumberOfBlades, BladeW, BladeT, BladeD, BladeDD, Sign, ShaftA, ShaftB, ShaftD1, ShaftD2, ShaftD3, ShaftL, ShaftL1, ShaftL3, PKPSeal, PCraneSeal, RotorWeight, DynLoadRate, NumberofFeeds, DropsPerMin, FRNumberOfFeeds, FRDropsPerMin, SDMIN, SDMAX, ResizeOnly, MatchingBooster, ChartMinSpeed, ChartMaxSpeed, SkipPortAngle1, MatchingVacuumPump, PintsPerHr, PintsPerHrFR)
VALUES ('4CC', 'Single Stage', 2, 1200, 500, 30, 1200, 100, 0, 10, 10, 20, 30, 40, 60, 70, 1000, 950, 3, 1, 400, 1300, 80, 90, 120, 150, '', 30, 150, 1, 8, 3, 0.25, 10, 9, -1, 12, 6, 8, 3, 1.5, 10, 10, 3, 2, 2, 50, 10000, 2, 12, 0, 0, 4, 20, 0, '206', 400, 1300, 0, '2CC', 0.5, 0);

INSERT INTO tblModels (Model, ModelType, SelectionSequence, RpmStd, Speed1, Prv1, Speed2, Prv2, Dsps1, Bh1, Dsps2, Bh2, Dsps3, Bh3, Dsps4, Bh4, Displacement, C1, C2, Exponent, Minspd, Maxspd, MaxDischgPres, PO1, PO2, PO3, ATS, Bhv1, VacuumPortAngle, VacTempCalcType, NumberOfBlades, BladeW, BladeT, BladeD, BladeDD, Sign, ShaftA, ShaftB, ShaftD1, ShaftD2, ShaftD3, ShaftL, ShaftL1, ShaftL3, PKPSeal, PCraneSeal, RotorWeight, DynLoadRate, NumberofFeeds, DropsPerMin, FRNumberOfFeeds, FRDropsPerMin, SDMIN, SDMAX, ResizeOnly, MatchingBooster, ChartMinSpeed, ChartMaxSpeed, SkipPortAngle1, MatchingVacuumPump, PintsPerHr, PintsPerHrFR)
VALUES ('19LE', 'Single Stage', 3, 1200, 500, 30, 1200, 100, 0, 25, 10, 50, 30, 100, 60, 175, 2500, 2375, 7.5, 1, 400, 1300, 80, 90, 120, 150, '', 75, 150, 1, 8, 4, 0.34, 13.6, 12.2, -1, 16.3, 8.15, 10.9, 4.1, 2.05, 13.6, 13.6, 4.1, 2.75, 2.75, 125, 18500, 4, 12, 0, 0, 5.4, 27, 0, '219M', 400, 1300, 0, '4CC', 1.25, 0);

INSERT INTO tblModels (Model, ModelType, SelectionSequence, RpmStd, Speed1, Prv1, Speed2, Prv2, Dsps1, Bh1, Dsps2, Bh2, Dsps3, Bh3, Dsps4, Bh4, Displacement, C1, C2, Exponent, Minspd, Maxspd, MaxDischgPres, PO1, PO2, PO3, ATS, Bhv1, VacuumPortAngle, VacTempCalcType, NumberOfBlades, BladeW, BladeT, BladeD, BladeDD, Sign, ShaftA, ShaftB, ShaftD1, ShaftD2, ShaftD3, ShaftL, ShaftL1, ShaftL3, PKPSeal, PCraneSeal, RotorWeight, DynLoadRate, NumberofFeeds, DropsPerMin, FRNumberOfFeeds, FRDropsPerMin, SDMIN, SDMAX, ResizeOnly, MatchingBooster, ChartMinSpeed, ChartMaxSpeed, SkipPortAngle1, MatchingVacuumPump, PintsPerHr, PintsPerHrFR)
VALUES ('206', 'Booster', 4, 1200, 500, 30, 1200, 100, 0, 2.5, 10, 5, 30, 10, 60, 17.5, 250, 237.5, 0.75, 1, 400, 1300, 150, 90, 120, 150, '', 0, 0, 0, 8, 1.9, 0.16, 6.3, 5.67, -1, 7.6, 3.8, 5, 2.3, 1.35, 6.3, 6.3, 1.9, 1.75, 1.75, 12.5, 16000, 1, 12, 0, 0, 2.5, 12.6, 0, '', 400, 1300, 0, '', 0.125, 0);

INSERT INTO tblModels (Model, ModelType, SelectionSequence, RpmStd, Speed1, Prv1, Speed2, Prv2, Dsps1, Bh1, Dsps2, Bh2, Dsps3, Bh3, Dsps4, Bh4, Displacement, C1, C2, Exponent, Minspd, Maxspd, MaxDischgPres, PO1, PO2, PO3, ATS, Bhv1, VacuumPortAngle, VacTempCalcType, NumberOfBlades, BladeW, BladeT, BladeD, BladeDD, Sign, ShaftA, ShaftB, ShaftD1, ShaftD2, ShaftD3, ShaftL, ShaftL1, ShaftL3, PKPSeal, PCraneSeal, RotorWeight, DynLoadRate, NumberofFeeds, DropsPerMin, FRNumberOfFeeds, FRDropsPerMin, SDMIN, SDMAX, ResizeOnly, MatchingBooster, ChartMinSpeed, ChartMaxSpeed, SkipPortAngle1, MatchingVacuumPump, PintsPerHr, PintsPerHrFR)
VALUES ('219M', 'Booster', 5, 1200, 500, 30, 1200, 100, 0, 12, 10, 24, 30, 48, 60, 84, 1200, 1140, 3.6, 1, 400, 1300, 150, 90, 120, 150, '', 0, 0, 0, 8, 3.2, 0.27, 10.6, 9.55, -1, 12.75, 6.4, 8.5, 3.8, 2.25, 10.6, 10.6, 3.2, 2.25, 2.25, 60, 45000, 2, 12, 0, 0, 4.25, 21.25, 0, '', 400, 1300, 0, '', 0.6, 0);

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1000,
    'Maximum allowed discharge pressure is 80 psig for Low Pressure compressors. Select a High Pressure model for higher pressures.',
    'La presión de descarga máxima permitida es de 80 psig para compresores de baja presión. Seleccione un modelo de alta presión para presiones mayores.',
    'Максимально допустимое давление нагнетания для компрессоров низкого давления составляет 80 psig. Для более высоких давлений выберите модель высокого давления.',
    '低压压缩机允许的最大排气压力为 80 psig。更高压力请选择高压型号。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1001,
    'Sizing unsuccessful, review/adjust parameters or contact TelviRex Compressors for assistance.',
    'El dimensionamiento no tuvo éxito, revise/ajuste los parámetros o contacte a TelviRex Compressors para obtener ayuda.',
    'Подбор не удался, проверьте/измените параметры или обратитесь за помощью в TelviRex Compressors.',
    '选型失败，请检查/调整参数或联系 TelviRex Compressors 寻求帮助。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1002,
    'Stresses were exceeded for any Low Pressure compressor and Volume is exceeded for any High Pressure compressor.',
    'Se excedieron los esfuerzos en todos los compresores de baja presión y el volumen excede a todos los compresores de alta presión.',
    'Превышены напряжения для всех компрессоров низкого давления, а объём превышает возможности всех компрессоров высокого давления.',
    '所有低压压缩机的应力均超限，且流量超出所有高压压缩机的范围。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1003,
    'Compressor speed is outside of model operating speed range. Allowable operating speed range for model Parm1 is Parm2 to Parm3 RPM.',
    'La velocidad del compresor está fuera del rango de operación del modelo. El rango de velocidad permitido para el modelo Parm1 es de Parm2 a Parm3 RPM.',
    'Скорость компрессора вне рабочего диапазона модели. Допустимый диапазон скорости для модели Parm1: от Parm2 до Parm3 об/мин.',
    '压缩机转速超出该型号的运行转速范围。型号 Parm1 的允许运行转速范围为 Parm2 至 Parm3 RPM。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1004,
    'High Pressure Compressor is not set up to run under Vacuum conditions.',
    'El compresor de alta presión no está preparado para operar en condiciones de vacío.',
    'Компрессор высокого давления не предназначен для работы в режиме вакуума.',
    '高压压缩机不适用于真空工况。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1005,
    'Selected Port Angle for model Parm1 is invalid for vacuum operation, Parm2 is required. Please contact TelviRex Compressors for assistance.',
    'El ángulo de puerto seleccionado para el modelo Parm1 no es válido para operación en vacío, se requiere Parm2. Contacte a TelviRex Compressors para obtener ayuda.',
    'Выбранный угол окна для модели Parm1 недопустим для работы в вакууме, требуется Parm2. Обратитесь за помощью в TelviRex Compressors.',
    '型号 Parm1 所选的端口角度不适用于真空运行，需要 Parm2。请联系 TelviRex Compressors 寻求帮助。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1006,
    'High axial loads require shaft seals on both ends of compressor.',
    'Las altas cargas axiales requieren sellos de eje en ambos extremos del compresor.',
    'Высокие осевые нагрузки требуют уплотнений вала с обеих сторон компрессора.',
    '轴向载荷较高，压缩机两端均需轴封。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1007,
    'Maximum allowed discharge pressure for this model is exceeded.',
    'Se excedió la presión de descarga máxima permitida para este modelo.',
    'Превышено максимально допустимое давление нагнетания для этой модели.',
    '已超过该型号允许的最大排气压力。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1008,
    'Inlet temperature is below recommended minimum of -40 degrees F.',
    'La temperatura de entrada está por debajo del mínimo recomendado de -40 grados F.',
    'Температура на входе ниже рекомендуемого минимума -40 градусов F.',
    '进气温度低于建议的最低值 -40 华氏度。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1009,
    'Discharge temperature exceeds recommended maximum of 350 degrees F.',
    'La temperatura de descarga excede el máximo recomendado de 350 grados F.',
    'Температура нагнетания превышает рекомендуемый максимум 350 градусов F.',
    '排气温度超过建议的最高值 350 华氏度。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1010,
    'Exceeded maximum allowable Blade Stress.',
    'Se excedió el esfuerzo máximo permitido en las paletas.',
    'Превышено максимально допустимое напряжение в лопатках.',
    '叶片应力超过最大允许值。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1011,
    'Rotor Stress maximum of 10,700 is exceeded.',
    'Se excedió el esfuerzo máximo del rotor de 10,700.',
    'Превышено максимальное напряжение ротора 10 700.',
    '转子应力超过最大值 10,700。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1012,
    'Shaft Stress maximum of 10520 is exceeded.',
    'Se excedió el esfuerzo máximo del eje de 10520.',
    'Превышено максимальное напряжение вала 10520.',
    '轴应力超过最大值 10520。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1013,
    'Shaft Stress maximum of 8200 is exceeded.',
    'Se excedió el esfuerzo máximo del eje de 8200.',
    'Превышено максимальное напряжение вала 8200.',
    '轴应力超过最大值 8200。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1014,
    'Bearing Life (Non-Drive End) is less than allowed minimum 30,000 hours.',
    'La vida del rodamiento (lado no accionado) es menor que el mínimo permitido de 30,000 horas.',
    'Ресурс подшипника (неприводная сторона) меньше допустимого минимума 30 000 часов.',
    '轴承寿命（非驱动端）低于允许的最低值 30,000 小时。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1015,
    'Bearing Life (Drive End) is less than allowed minimum 30,000 hours.',
    'La vida del rodamiento (lado accionado) es menor que el mínimo permitido de 30,000 horas.',
    'Ресурс подшипника (приводная сторона) меньше допустимого минимума 30 000 часов.',
    '轴承寿命（驱动端）低于允许的最低值 30,000 小时。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1016,
    'Parm1 has reached its minimum speed.',
    'Parm1 ha alcanzado su velocidad mínima.',
    'Parm1 достиг минимальной скорости.',
    'Parm1 已达到其最低转速。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1017,
    'Parm1 has reached its maximum speed.',
    'Parm1 ha alcanzado su velocidad máxima.',
    'Parm1 достиг максимальной скорости.',
    'Parm1 已达到其最高转速。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1018,
    'Special shaft and seal arrangement required due to high axial load.',
    'Se requiere una disposición especial de eje y sello debido a la alta carga axial.',
    'Из-за высокой осевой нагрузки требуется специальное исполнение вала и уплотнения.',
    '由于轴向载荷较高，需要特殊的轴和密封配置。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1019,
    'Maximum discharge pressure exceeded for a Low Pressure compressor.',
    'Se excedió la presión de descarga máxima para un compresor de baja presión.',
    'Превышено максимальное давление нагнетания для компрессора низкого давления.',
    '超过低压压缩机的最大排气压力。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1020,
    'Maximum discharge pressure exceeded for a High Pressure compressor.',
    'Se excedió la presión de descarga máxima para un compresor de alta presión.',
    'Превышено максимальное давление нагнетания для компрессора высокого давления.',
    '超过高压压缩机的最大排气压力。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1021,
    'Molecular Weight less than 12, please contact TelviRex Compressors for options.',
    'Peso molecular menor que 12, contacte a TelviRex Compressors para conocer las opciones.',
    'Молекулярная масса меньше 12, обратитесь в TelviRex Compressors для выбора вариантов.',
    '分子量小于 12，请联系 TelviRex Compressors 了解可选方案。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1022,
    'Hydrogen MOL % is greater than 50, please contact TelviRex Compressors for options.',
    'El % molar de hidrógeno es mayor que 50, contacte a TelviRex Compressors para conocer las opciones.',
    'Мольная доля водорода больше 50 %, обратитесь в TelviRex Compressors для выбора вариантов.',
    '氢气摩尔百分比大于 50，请联系 TelviRex Compressors 了解可选方案。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1023,
    'This model is no longer available for purchase, only valid for a resizing.',
    'Este modelo ya no está disponible para la venta, solo es válido para un redimensionamiento.',
    'Эта модель больше не продаётся и допустима только для повторного подбора.',
    '该型号已停售，仅可用于重新选型。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1024,
    'Please Consult Factory',
    'Consulte a la fábrica',
    'Обратитесь на завод-изготовитель',
    '请咨询工厂');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1025,
    'Sizing unsuccessful, review/adjust parameters or contact TelviRex Compressors for assistance.',
    'El dimensionamiento no tuvo éxito, revise/ajuste los parámetros o contacte a TelviRex Compressors para obtener ayuda.',
    'Подбор не удался, проверьте/измените параметры или обратитесь за помощью в TelviRex Compressors.',
    '选型失败，请检查/调整参数或联系 TelviRex Compressors 寻求帮助。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1026,
    'Jackshaft must be used if V-belt driven. Refer to the TelviRex Installation, Operation, and Maintenance Manual available on the TelviRex website for more information.',
    'Se debe usar un eje intermedio si se acciona por correa en V. Consulte el Manual de Instalación, Operación y Mantenimiento de TelviRex disponible en el sitio web de TelviRex para más información.',
    'При клиноремённом приводе необходимо использовать промежуточный вал. Подробнее см. Руководство по монтажу, эксплуатации и обслуживанию TelviRex на сайте TelviRex.',
    '如采用 V 带传动，必须使用中间轴。详情请参阅 TelviRex 网站上的 TelviRex 安装、操作和维护手册。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1027,
    'Compressor may be V-belt driven with the sheave on the shaft from the inlet side only.  Minimum sheave diameter = Parm1 in.',
    'El compresor puede accionarse por correa en V con la polea en el eje solo desde el lado de entrada. Diámetro mínimo de la polea = Parm1 pulg.',
    'Компрессор может иметь клиноремённый привод со шкивом на валу только со стороны входа. Минимальный диаметр шкива = Parm1 дюйм.',
    '压缩机可采用 V 带传动，皮带轮仅可装在进气侧的轴上。最小皮带轮直径 = Parm1 英寸。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1028,
    'Compressor may be V-belt driven with the sheave on the shaft.  Minimum sheave diameter = Parm1 in.  Parm2',
    'El compresor puede accionarse por correa en V con la polea en el eje. Diámetro mínimo de la polea = Parm1 pulg. Parm2',
    'Компрессор может иметь клиноремённый привод со шкивом на валу. Минимальный диаметр шкива = Parm1 дюйм. Parm2',
    '压缩机可采用 V 带传动，皮带轮装在轴上。最小皮带轮直径 = Parm1 英寸。Parm2');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1029,
    'Unable to match compressor speeds. Please Consult Factory.',
    'No se pueden igualar las velocidades de los compresores. Consulte a la fábrica.',
    'Не удаётся согласовать скорости компрессоров. Обратитесь на завод-изготовитель.',
    '无法匹配压缩机转速。请咨询工厂。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1030,
    'Unable to match compressor flows. Please Consult Factory.',
    'No se pueden igualar los caudales de los compresores. Consulte a la fábrica.',
    'Не удаётся согласовать расходы компрессоров. Обратитесь на завод-изготовитель.',
    '无法匹配压缩机流量。请咨询工厂。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1031,
    'Compressor did not meet flow requirement.',
    'El compresor no cumplió el requisito de caudal.',
    'Компрессор не обеспечил требуемый расход.',
    '压缩机未达到流量要求。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1033,
    'Shaft stress calculation error.',
    'Error en el cálculo del esfuerzo del eje.',
    'Ошибка расчёта напряжения вала.',
    '轴应力计算错误。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1034,
    'Exceeds recommended pressure ratios, please consult factory.',
    'Excede las relaciones de presión recomendadas, consulte a la fábrica.',
    'Превышены рекомендуемые степени сжатия, обратитесь на завод-изготовитель.',
    '超过建议的压比，请咨询工厂。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (1035,
    'Tangential blade force exceeded.  Please contact TelviRex Engineering for assistance.',
    'Se excedió la fuerza tangencial en las paletas. Contacte a Ingeniería de TelviRex para obtener ayuda.',
    'Превышено тангенциальное усилие на лопатке. Обратитесь за помощью в инженерный отдел TelviRex.',
    '叶片切向力超限。请联系 TelviRex 工程部寻求帮助。');

INSERT INTO tblWarnings (SizeWarningNumber, EnglishWarning, SpanishWarning, RussianWarning, ChineseWarning)
VALUES (10934,
    'Exceeds recommended pressure ratios, please consult factory.',
    'Excede las relaciones de presión recomendadas, consulte a la fábrica.',
    'Превышены рекомендуемые степени сжатия, обратитесь на завод-изготовитель.',
    '超过建议的压比，请咨询工厂。');
