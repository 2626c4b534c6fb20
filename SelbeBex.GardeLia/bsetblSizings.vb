Imports TelviRex.Utilities.Win

''' <summary>
''' One sizing record from tblSizings. Each retrieve loads its rows into DT and copies the row at
''' Row into the fields. The setters mark the record dirty. Save turns the fields into an insert
''' when IsNew is set, and otherwise into an update keyed on SizingID. The class is MustInherit, so
''' it is used through a derived class, which also gets the Protected retrieve helpers.
''' </summary>
Public MustInherit Class bsetblSizings
    ''' <summary>
    ''' Each instance owns its own clsLocalDb, and every retrieve, Save and Delete goes through it.
    ''' </summary>
    Private gDB As New clsLocalDb
    ''' <summary>
    ''' Holds the rows of the last retrieve, and the fields show only the row at Row. Each retrieve
    ''' replaces this reference with the table that gDB.CreateDT returns. RetrieveDT and
    ''' RetrieveDTSQL return tables of their own and leave this one alone, so reading through them
    ''' never moves the cursor.
    ''' </summary>
    Private DT As New DataTable
    ''' <summary>
    ''' Index into DT.Rows of the row shown in the fields. -1 means no row is loaded.
    ''' </summary>
    Private Row As Integer
    ''' <summary>
    ''' True when no row is loaded or when MoveNext has moved past the last row.
    ''' </summary>
    Private mbolEOF As Boolean
    ''' <summary>
    ''' Makes Save insert instead of update.
    ''' </summary>
    Private mbolNew As Boolean
    ''' <summary>
    ''' Set by Create and by any setter that changes a value. Cleared by Retrieve, RetrieveWhere,
    ''' RetrieveFrom, a successful Save and a successful Delete.
    ''' </summary>
    Private mbolDirty As Boolean

    ''' <summary>
    ''' Filled from the SizingID column by SetProperties, and after an insert from gDB.Identity
    ''' through the SizingID property. The insert never writes it, since the column list leaves it
    ''' out. The update and the delete use it only in their Where clause.
    ''' </summary>
    Private mintSizingID As Integer
    ''' <summary>
    ''' The field's type decides how a column travels both ways. SetProperties converts each Item
    ''' implicitly to the field's type. Save then joins Integer and Short fields as plain digits,
    ''' writes Double fields through ToString with the comma replace, and passes String fields
    ''' through gDB.FixSql.
    ''' </summary>
    Private mintProposalID As Integer
    Private mdblYear As Double
    ''' <summary>
    ''' String fields hold Nothing on a fresh instance until Clear or a retrieve runs. After that
    ''' they hold "" rather than Nothing, because Clear writes "" and SetProperties falls back to ""
    ''' for DBNull. Only a setter can put Nothing back.
    ''' </summary>
    Private mstrSalesOffice As String
    ''' <summary>
    ''' Short fields hold -32768 to 32767. A stored value of 40000 fails its implicit conversion in
    ''' SetProperties, that assignment is skipped, and after the Clear in every retrieve the field
    ''' reads 0.
    ''' </summary>
    Private mintID As Short
    Private mintAlternate As Short
    ''' <summary>
    ''' Stage is an Integer, while DriveThruStage and most other whole-number fields are Short. A
    ''' value above 32767 therefore fits here but would fail in a Short field.
    ''' </summary>
    Private mintStage As Integer
    Private mdblVolume As Double
    Private mintVolumeUOM As Short
    Private mdblInletTemp As Double
    Private mintInletTempUOM As Short
    Private mdblCoolingWaterTemp As Double
    Private mintCoolingWaterTempUOM As Short
    Private mdblInletPres As Double
    Private mintInletPresUOM As Short
    Private mintInletPresType As Short
    Private mdblDischgPres As Double
    Private mintDischgPresUOM As Short
    Private mintDischgPresType As Short
    Private mstrGasDescription As String
    Private mdblSpecGravity As Double
    Private mdblKValue As Double
    Private mintWetGas As Short
    Private mdblPctSaturation As Double
    Private mdblElevation As Double
    Private mintElevationUOM As Short
    Private mdblAtmPres As Double
    Private mintAtmPresUOM As Short
    Private mintDriveType As Short
    Private mdblSheaveDiameter As Double
    Private mintBeltDriveSide As Short
    Private mdblHubWidth As Double
    Private mdblSheaveToEndDistance As Double
    Private mstrModel As String
    ''' <summary>
    ''' ModelLocked, SpeedLocked and PortAngleLocked are plain Short values. They are loaded,
    ''' returned and saved like any other field, and no setter here reads them.
    ''' </summary>
    Private mintModelLocked As Short
    Private mdblSpeed As Double
    Private mintSpeedLocked As Short
    Private mdblPortAngle As Double
    Private mintPortAngleLocked As Short
    Private mstrModelType As String
    Private mstrModelUsage As String
    Private mdblPresRatio As Double
    Private mdblActInletVolume As Double
    Private mintActInletVolumeUOM As Short
    Private mdblRequiredHP As Double
    Private mintRequiredHPUOM As Short
    Private mdblDischargeTemp As Double
    Private mintDischargeTempUOM As Short
    Private mdblJacketHeat As Double
    Private mintJacketHeatUOM As Short
    Private mdblCoolingWater As Double
    Private mintCoolingWaterUOM As Short
    Private mstrWarningMsg As String
    Private mdblBladeStress As Double
    Private mdblBladeTangentialForce As Double
    Private mdblRotorStress As Double
    Private mdblShaftStress As Double
    Private mdblBearingLife As Double
    Private mstrOilGrade As String
    Private mstrOilType As String
    Private mdblMultiplier As Double
    Private mintManualEntry As Short
    Private mdblOilConsumption As Double
    Private mdblOilConsumptionFR As Double
    Private mintOilConsumptionUOM As Short
    Private mintLowTemp As Short
    Private mintSeasonalTemp As Short
    Private mintGasDiluted As Short
    Private mintMultiStageDrive As Short
    Private mdblIntercoolerDischargePress As Double
    Private mintICDischargePressureUOM As Short
    Private mdblIntercoolerDischargeTemp As Double
    Private mintICDischargeTempUOM As Short
    ''' <summary>
    ''' These Doubles are stored and returned exactly as given. No property in this class computes
    ''' one from another, so any relation among them has to be kept by whoever sets them.
    ''' </summary>
    Private mdblEAP As Double
    Private mdblPAC As Double
    Private mdblPABHP As Double
    Private mdblAIRACFM As Double
    Private mdblAIRBHP As Double
    Private mdblPVFS As Double
    Private mdblPV As Double
    Private mdblVolumeAdjustment As Double
    Private mstrNotes As String
    Private mintDriveThruStage As Short
    Private mdblMolecularWeight As Double
    Private mstrAlternateDescription As String
    Private mdblBearingLife2 As Double
    Private mdblOperatingTorque As Double
    Private mintOperatingTorqueUOM As Short
    Private mdblCoolingWaterTempOut As Double
    Private mintCoolingWaterTempOutUOM As Short
    ''' <summary>
    ''' CoolingMediaUOM is the last column in both the insert list and the update Set list. Its
    ''' entry is the only one written without a trailing comma. A column appended after it must add
    ''' that comma here and go at the end of the Values list too.
    ''' </summary>
    Private mintCoolingMediaUOM As Short

    ''' <summary>
    ''' Reports mbolDirty only and never compares the fields with the stored row. Setting Volume
    ''' from 5 to 6 and back to 5 therefore leaves the record dirty, and the next Save still writes
    ''' every column.
    ''' </summary>
    ReadOnly Property IsDirty() As Boolean
        Get
            Return mbolDirty
        End Get
    End Property
    ''' <summary>
    ''' True after Create until an insert affects a row, and every retrieve clears it. While it is
    ''' True, Save builds an insert even when SizingID holds a key loaded earlier or set by hand.
    ''' </summary>
    ReadOnly Property IsNew() As Boolean
        Get
            Return mbolNew
        End Get
    End Property
    ''' <summary>
    ''' Loop guard for MoveNext. It is also True right after Create and after a retrieve that found
    ''' nothing.
    ''' </summary>
    ReadOnly Property EOF() As Boolean
        Get
            Return mbolEOF
        End Get
    End Property
    ''' <summary>
    ''' SizingID is the key used by Retrieve, the update in Save and Delete. Changing it points the
    ''' next update or delete at a different row.
    ''' </summary>
    Public Property SizingID() As Integer
        Get
            Return mintSizingID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value leaves IsDirty untouched, and every setter below follows
            ' the same rule. The comparison is exact, so a Double that differs only in its last
            ' bit still counts as a change.
            If mintSizingID = Value Then Exit Property
            mintSizingID = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' ProposalID is written by both the insert and the update, but no retrieve in this class
    ''' filters on it. Narrowing by it needs RetrieveWhere or RetrieveFrom with a condition.
    ''' </summary>
    Public Property ProposalID() As Integer
        Get
            Return mintProposalID
        End Get
        Set(ByVal Value As Integer)
            If mintProposalID = Value Then Exit Property
            mintProposalID = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' Year is held as a Double, so Save writes it through ToString and the comma replace like the
    ''' other Double columns. A whole value is written with no decimal mark, and 1.5 under a comma
    ''' culture becomes 1,5 and then 1.5.
    ''' </summary>
    Public Property Year() As Double
        Get
            Return mdblYear
        End Get
        Set(ByVal Value As Double)
            ' For Double setters, NaN is unequal to everything, itself included, so assigning NaN
            ' always stores it and marks the record dirty. 0.0 and -0.0 compare equal, so
            ' switching between them is not counted as a change and the stored sign stays.
            If mdblYear = Value Then Exit Property
            mdblYear = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' The = comparison follows the file's Option Compare setting. Under the default Binary
    ''' setting, a change of case alone, such as "north" to "North", counts as a change and marks
    ''' the record dirty.
    ''' </summary>
    Public Property SalesOffice() As String
        Get
            Return mstrSalesOffice
        End Get
        Set(ByVal Value As String)
            ' The Visual Basic = operator treats Nothing and "" as equal for strings. So setting
            ' Nothing on an empty field, or "" on a field holding Nothing, is not a change.
            If mstrSalesOffice = Value Then Exit Property
            mstrSalesOffice = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' ID is an ordinary Short column and not the key. Save writes it like any other value, and
    ''' only SizingID picks the row for the update and the delete.
    ''' </summary>
    Public Property ID() As Short
        Get
            Return mintID
        End Get
        Set(ByVal Value As Short)
            If mintID = Value Then Exit Property
            mintID = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' Alternate is a Short written as plain digits. AlternateDescription is stored in its own text
    ''' column, and nothing in this class links the two.
    ''' </summary>
    Public Property Alternate() As Short
        Get
            Return mintAlternate
        End Get
        Set(ByVal Value As Short)
            If mintAlternate = Value Then Exit Property
            mintAlternate = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' Negative values are accepted as well, since the setter checks only for equality. A Stage of
    ''' -1 is stored and then written as -1 by the next Save.
    ''' </summary>
    Public Property Stage() As Integer
        Get
            Return mintStage
        End Get
        Set(ByVal Value As Integer)
            If mintStage = Value Then Exit Property
            mintStage = Value
            mbolDirty = True
        End Set
    End Property
    Public Property Volume() As Double
        Get
            Return mdblVolume
        End Get
        Set(ByVal Value As Double)
            If mdblVolume = Value Then Exit Property
            mdblVolume = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' Each UOM property is a Short stored beside its quantity, and no setter converts the quantity
    ''' when its unit changes. Changing VolumeUOM alone marks the record dirty, and the next Save
    ''' writes the new unit next to the unchanged Volume.
    ''' </summary>
    Public Property VolumeUOM() As Short
        Get
            Return mintVolumeUOM
        End Get
        Set(ByVal Value As Short)
            If mintVolumeUOM = Value Then Exit Property
            mintVolumeUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property InletTemp() As Double
        Get
            Return mdblInletTemp
        End Get
        Set(ByVal Value As Double)
            If mdblInletTemp = Value Then Exit Property
            mdblInletTemp = Value
            mbolDirty = True
        End Set
    End Property
    Public Property InletTempUOM() As Short
        Get
            Return mintInletTempUOM
        End Get
        Set(ByVal Value As Short)
            If mintInletTempUOM = Value Then Exit Property
            mintInletTempUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property CoolingWaterTemp() As Double
        Get
            Return mdblCoolingWaterTemp
        End Get
        Set(ByVal Value As Double)
            If mdblCoolingWaterTemp = Value Then Exit Property
            mdblCoolingWaterTemp = Value
            mbolDirty = True
        End Set
    End Property
    Public Property CoolingWaterTempUOM() As Short
        Get
            Return mintCoolingWaterTempUOM
        End Get
        Set(ByVal Value As Short)
            If mintCoolingWaterTempUOM = Value Then Exit Property
            mintCoolingWaterTempUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property InletPres() As Double
        Get
            Return mdblInletPres
        End Get
        Set(ByVal Value As Double)
            If mdblInletPres = Value Then Exit Property
            mdblInletPres = Value
            mbolDirty = True
        End Set
    End Property
    Public Property InletPresUOM() As Short
        Get
            Return mintInletPresUOM
        End Get
        Set(ByVal Value As Short)
            If mintInletPresUOM = Value Then Exit Property
            mintInletPresUOM = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' Type codes such as InletPresType and DischgPresType go unchecked, like every other value
    ''' here. Any Short, negatives included, is stored and later written as plain digits.
    ''' </summary>
    Public Property InletPresType() As Short
        Get
            Return mintInletPresType
        End Get
        Set(ByVal Value As Short)
            If mintInletPresType = Value Then Exit Property
            mintInletPresType = Value
            mbolDirty = True
        End Set
    End Property
    Public Property DischgPres() As Double
        Get
            Return mdblDischgPres
        End Get
        Set(ByVal Value As Double)
            If mdblDischgPres = Value Then Exit Property
            mdblDischgPres = Value
            mbolDirty = True
        End Set
    End Property
    Public Property DischgPresUOM() As Short
        Get
            Return mintDischgPresUOM
        End Get
        Set(ByVal Value As Short)
            If mintDischgPresUOM = Value Then Exit Property
            mintDischgPresUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property DischgPresType() As Short
        Get
            Return mintDischgPresType
        End Get
        Set(ByVal Value As Short)
            If mintDischgPresType = Value Then Exit Property
            mintDischgPresType = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' Text properties reach the database through gDB.FixSql in Save, while the numeric properties
    ''' are joined into the statement directly. The setter itself stores the string unchanged,
    ''' Nothing included.
    ''' </summary>
    Public Property GasDescription() As String
        Get
            Return mstrGasDescription
        End Get
        Set(ByVal Value As String)
            If mstrGasDescription = Value Then Exit Property
            mstrGasDescription = Value
            mbolDirty = True
        End Set
    End Property
    Public Property SpecGravity() As Double
        Get
            Return mdblSpecGravity
        End Get
        Set(ByVal Value As Double)
            If mdblSpecGravity = Value Then Exit Property
            mdblSpecGravity = Value
            mbolDirty = True
        End Set
    End Property
    Public Property KValue() As Double
        Get
            Return mdblKValue
        End Get
        Set(ByVal Value As Double)
            If mdblKValue = Value Then Exit Property
            mdblKValue = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' WetGas is a Short rather than a Boolean. Any Short value is accepted and written, and the
    ''' class gives no special handling to 0, 1 or -1.
    ''' </summary>
    Public Property WetGas() As Short
        Get
            Return mintWetGas
        End Get
        Set(ByVal Value As Short)
            If mintWetGas = Value Then Exit Property
            mintWetGas = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' No range is enforced, so a PctSaturation of 150 or -5 is stored and saved as given.
    ''' </summary>
    Public Property PctSaturation() As Double
        Get
            Return mdblPctSaturation
        End Get
        Set(ByVal Value As Double)
            If mdblPctSaturation = Value Then Exit Property
            mdblPctSaturation = Value
            mbolDirty = True
        End Set
    End Property
    Public Property Elevation() As Double
        Get
            Return mdblElevation
        End Get
        Set(ByVal Value As Double)
            If mdblElevation = Value Then Exit Property
            mdblElevation = Value
            mbolDirty = True
        End Set
    End Property
    Public Property ElevationUOM() As Short
        Get
            Return mintElevationUOM
        End Get
        Set(ByVal Value As Short)
            If mintElevationUOM = Value Then Exit Property
            mintElevationUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property AtmPres() As Double
        Get
            Return mdblAtmPres
        End Get
        Set(ByVal Value As Double)
            If mdblAtmPres = Value Then Exit Property
            mdblAtmPres = Value
            mbolDirty = True
        End Set
    End Property
    Public Property AtmPresUOM() As Short
        Get
            Return mintAtmPresUOM
        End Get
        Set(ByVal Value As Short)
            If mintAtmPresUOM = Value Then Exit Property
            mintAtmPresUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property DriveType() As Short
        Get
            Return mintDriveType
        End Get
        Set(ByVal Value As Short)
            If mintDriveType = Value Then Exit Property
            mintDriveType = Value
            mbolDirty = True
        End Set
    End Property
    Public Property SheaveDiameter() As Double
        Get
            Return mdblSheaveDiameter
        End Get
        Set(ByVal Value As Double)
            If mdblSheaveDiameter = Value Then Exit Property
            mdblSheaveDiameter = Value
            mbolDirty = True
        End Set
    End Property
    Public Property BeltDriveSide() As Short
        Get
            Return mintBeltDriveSide
        End Get
        Set(ByVal Value As Short)
            If mintBeltDriveSide = Value Then Exit Property
            mintBeltDriveSide = Value
            mbolDirty = True
        End Set
    End Property
    Public Property HubWidth() As Double
        Get
            Return mdblHubWidth
        End Get
        Set(ByVal Value As Double)
            If mdblHubWidth = Value Then Exit Property
            mdblHubWidth = Value
            mbolDirty = True
        End Set
    End Property
    Public Property SheaveToEndDistance() As Double
        Get
            Return mdblSheaveToEndDistance
        End Get
        Set(ByVal Value As Double)
            If mdblSheaveToEndDistance = Value Then Exit Property
            mdblSheaveToEndDistance = Value
            mbolDirty = True
        End Set
    End Property
    Public Property Model() As String
        Get
            Return mstrModel
        End Get
        Set(ByVal Value As String)
            If mstrModel = Value Then Exit Property
            mstrModel = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' The Model setter never reads ModelLocked, so a locked value does not stop Model from
    ''' changing here. SpeedLocked and PortAngleLocked relate to Speed and PortAngle in the same
    ''' way.
    ''' </summary>
    Public Property ModelLocked() As Short
        Get
            Return mintModelLocked
        End Get
        Set(ByVal Value As Short)
            If mintModelLocked = Value Then Exit Property
            mintModelLocked = Value
            mbolDirty = True
        End Set
    End Property
    Public Property Speed() As Double
        Get
            Return mdblSpeed
        End Get
        Set(ByVal Value As Double)
            If mdblSpeed = Value Then Exit Property
            mdblSpeed = Value
            mbolDirty = True
        End Set
    End Property
    Public Property SpeedLocked() As Short
        Get
            Return mintSpeedLocked
        End Get
        Set(ByVal Value As Short)
            If mintSpeedLocked = Value Then Exit Property
            mintSpeedLocked = Value
            mbolDirty = True
        End Set
    End Property
    Public Property PortAngle() As Double
        Get
            Return mdblPortAngle
        End Get
        Set(ByVal Value As Double)
            If mdblPortAngle = Value Then Exit Property
            mdblPortAngle = Value
            mbolDirty = True
        End Set
    End Property
    Public Property PortAngleLocked() As Short
        Get
            Return mintPortAngleLocked
        End Get
        Set(ByVal Value As Short)
            If mintPortAngleLocked = Value Then Exit Property
            mintPortAngleLocked = Value
            mbolDirty = True
        End Set
    End Property
    Public Property ModelType() As String
        Get
            Return mstrModelType
        End Get
        Set(ByVal Value As String)
            If mstrModelType = Value Then Exit Property
            mstrModelType = Value
            mbolDirty = True
        End Set
    End Property
    Public Property ModelUsage() As String
        Get
            Return mstrModelUsage
        End Get
        Set(ByVal Value As String)
            If mstrModelUsage = Value Then Exit Property
            mstrModelUsage = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' PresRatio is stored as set. Nothing here derives it from InletPres or DischgPres, so
    ''' changing either pressure leaves PresRatio as it was until it is set again.
    ''' </summary>
    Public Property PresRatio() As Double
        Get
            Return mdblPresRatio
        End Get
        Set(ByVal Value As Double)
            If mdblPresRatio = Value Then Exit Property
            mdblPresRatio = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' ActInletVolume and Volume are separate columns with separate UOM fields. Setting one never
    ''' touches the other.
    ''' </summary>
    Public Property ActInletVolume() As Double
        Get
            Return mdblActInletVolume
        End Get
        Set(ByVal Value As Double)
            If mdblActInletVolume = Value Then Exit Property
            mdblActInletVolume = Value
            mbolDirty = True
        End Set
    End Property
    Public Property ActInletVolumeUOM() As Short
        Get
            Return mintActInletVolumeUOM
        End Get
        Set(ByVal Value As Short)
            If mintActInletVolumeUOM = Value Then Exit Property
            mintActInletVolumeUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property RequiredHP() As Double
        Get
            Return mdblRequiredHP
        End Get
        Set(ByVal Value As Double)
            If mdblRequiredHP = Value Then Exit Property
            mdblRequiredHP = Value
            mbolDirty = True
        End Set
    End Property
    Public Property RequiredHPUOM() As Short
        Get
            Return mintRequiredHPUOM
        End Get
        Set(ByVal Value As Short)
            If mintRequiredHPUOM = Value Then Exit Property
            mintRequiredHPUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property DischargeTemp() As Double
        Get
            Return mdblDischargeTemp
        End Get
        Set(ByVal Value As Double)
            If mdblDischargeTemp = Value Then Exit Property
            mdblDischargeTemp = Value
            mbolDirty = True
        End Set
    End Property
    Public Property DischargeTempUOM() As Short
        Get
            Return mintDischargeTempUOM
        End Get
        Set(ByVal Value As Short)
            If mintDischargeTempUOM = Value Then Exit Property
            mintDischargeTempUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property JacketHeat() As Double
        Get
            Return mdblJacketHeat
        End Get
        Set(ByVal Value As Double)
            If mdblJacketHeat = Value Then Exit Property
            mdblJacketHeat = Value
            mbolDirty = True
        End Set
    End Property
    Public Property JacketHeatUOM() As Short
        Get
            Return mintJacketHeatUOM
        End Get
        Set(ByVal Value As Short)
            If mintJacketHeatUOM = Value Then Exit Property
            mintJacketHeatUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property CoolingWater() As Double
        Get
            Return mdblCoolingWater
        End Get
        Set(ByVal Value As Double)
            If mdblCoolingWater = Value Then Exit Property
            mdblCoolingWater = Value
            mbolDirty = True
        End Set
    End Property
    Public Property CoolingWaterUOM() As Short
        Get
            Return mintCoolingWaterUOM
        End Get
        Set(ByVal Value As Short)
            If mintCoolingWaterUOM = Value Then Exit Property
            mintCoolingWaterUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property WarningMsg() As String
        Get
            Return mstrWarningMsg
        End Get
        Set(ByVal Value As String)
            If mstrWarningMsg = Value Then Exit Property
            mstrWarningMsg = Value
            mbolDirty = True
        End Set
    End Property
    Public Property BladeStress() As Double
        Get
            Return mdblBladeStress
        End Get
        Set(ByVal Value As Double)
            If mdblBladeStress = Value Then Exit Property
            mdblBladeStress = Value
            mbolDirty = True
        End Set
    End Property
    Public Property BladeTangentialForce() As Double
        Get
            Return mdblBladeTangentialForce
        End Get
        Set(ByVal Value As Double)
            If mdblBladeTangentialForce = Value Then Exit Property
            mdblBladeTangentialForce = Value
            mbolDirty = True
        End Set
    End Property
    Public Property RotorStress() As Double
        Get
            Return mdblRotorStress
        End Get
        Set(ByVal Value As Double)
            If mdblRotorStress = Value Then Exit Property
            mdblRotorStress = Value
            mbolDirty = True
        End Set
    End Property
    Public Property ShaftStress() As Double
        Get
            Return mdblShaftStress
        End Get
        Set(ByVal Value As Double)
            If mdblShaftStress = Value Then Exit Property
            mdblShaftStress = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' BearingLife and BearingLife2 are independent Double columns, and each is loaded and saved on
    ''' its own.
    ''' </summary>
    Public Property BearingLife() As Double
        Get
            Return mdblBearingLife
        End Get
        Set(ByVal Value As Double)
            If mdblBearingLife = Value Then Exit Property
            mdblBearingLife = Value
            mbolDirty = True
        End Set
    End Property
    Public Property OilGrade() As String
        Get
            Return mstrOilGrade
        End Get
        Set(ByVal Value As String)
            If mstrOilGrade = Value Then Exit Property
            mstrOilGrade = Value
            mbolDirty = True
        End Set
    End Property
    Public Property OilType() As String
        Get
            Return mstrOilType
        End Get
        Set(ByVal Value As String)
            If mstrOilType = Value Then Exit Property
            mstrOilType = Value
            mbolDirty = True
        End Set
    End Property
    Public Property Multiplier() As Double
        Get
            Return mdblMultiplier
        End Get
        Set(ByVal Value As Double)
            If mdblMultiplier = Value Then Exit Property
            mdblMultiplier = Value
            mbolDirty = True
        End Set
    End Property
    Public Property ManualEntry() As Short
        Get
            Return mintManualEntry
        End Get
        Set(ByVal Value As Short)
            If mintManualEntry = Value Then Exit Property
            mintManualEntry = Value
            mbolDirty = True
        End Set
    End Property
    Public Property OilConsumption() As Double
        Get
            Return mdblOilConsumption
        End Get
        Set(ByVal Value As Double)
            If mdblOilConsumption = Value Then Exit Property
            mdblOilConsumption = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' OilConsumption and OilConsumptionFR are separate Double fields. OilConsumptionUOM is a
    ''' single Short saved beside them, and it is the only UOM field in that group.
    ''' </summary>
    Public Property OilConsumptionFR() As Double
        Get
            Return mdblOilConsumptionFR
        End Get
        Set(ByVal Value As Double)
            If mdblOilConsumptionFR = Value Then Exit Property
            mdblOilConsumptionFR = Value
            mbolDirty = True
        End Set
    End Property
    Public Property OilConsumptionUOM() As Short
        Get
            Return mintOilConsumptionUOM
        End Get
        Set(ByVal Value As Short)
            If mintOilConsumptionUOM = Value Then Exit Property
            mintOilConsumptionUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property LowTemp() As Short
        Get
            Return mintLowTemp
        End Get
        Set(ByVal Value As Short)
            If mintLowTemp = Value Then Exit Property
            mintLowTemp = Value
            mbolDirty = True
        End Set
    End Property
    Public Property SeasonalTemp() As Short
        Get
            Return mintSeasonalTemp
        End Get
        Set(ByVal Value As Short)
            If mintSeasonalTemp = Value Then Exit Property
            mintSeasonalTemp = Value
            mbolDirty = True
        End Set
    End Property
    Public Property GasDiluted() As Short
        Get
            Return mintGasDiluted
        End Get
        Set(ByVal Value As Short)
            If mintGasDiluted = Value Then Exit Property
            mintGasDiluted = Value
            mbolDirty = True
        End Set
    End Property
    Public Property MultiStageDrive() As Short
        Get
            Return mintMultiStageDrive
        End Get
        Set(ByVal Value As Short)
            If mintMultiStageDrive = Value Then Exit Property
            mintMultiStageDrive = Value
            mbolDirty = True
        End Set
    End Property
    Public Property IntercoolerDischargePress() As Double
        Get
            Return mdblIntercoolerDischargePress
        End Get
        Set(ByVal Value As Double)
            If mdblIntercoolerDischargePress = Value Then Exit Property
            mdblIntercoolerDischargePress = Value
            mbolDirty = True
        End Set
    End Property
    Public Property ICDischargePressureUOM() As Short
        Get
            Return mintICDischargePressureUOM
        End Get
        Set(ByVal Value As Short)
            If mintICDischargePressureUOM = Value Then Exit Property
            mintICDischargePressureUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property IntercoolerDischargeTemp() As Double
        Get
            Return mdblIntercoolerDischargeTemp
        End Get
        Set(ByVal Value As Double)
            If mdblIntercoolerDischargeTemp = Value Then Exit Property
            mdblIntercoolerDischargeTemp = Value
            mbolDirty = True
        End Set
    End Property
    Public Property ICDischargeTempUOM() As Short
        Get
            Return mintICDischargeTempUOM
        End Get
        Set(ByVal Value As Short)
            If mintICDischargeTempUOM = Value Then Exit Property
            mintICDischargeTempUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property EAP() As Double
        Get
            Return mdblEAP
        End Get
        Set(ByVal Value As Double)
            If mdblEAP = Value Then Exit Property
            mdblEAP = Value
            mbolDirty = True
        End Set
    End Property
    Public Property PAC() As Double
        Get
            Return mdblPAC
        End Get
        Set(ByVal Value As Double)
            If mdblPAC = Value Then Exit Property
            mdblPAC = Value
            mbolDirty = True
        End Set
    End Property
    Public Property PABHP() As Double
        Get
            Return mdblPABHP
        End Get
        Set(ByVal Value As Double)
            If mdblPABHP = Value Then Exit Property
            mdblPABHP = Value
            mbolDirty = True
        End Set
    End Property
    Public Property AIRACFM() As Double
        Get
            Return mdblAIRACFM
        End Get
        Set(ByVal Value As Double)
            If mdblAIRACFM = Value Then Exit Property
            mdblAIRACFM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property AIRBHP() As Double
        Get
            Return mdblAIRBHP
        End Get
        Set(ByVal Value As Double)
            If mdblAIRBHP = Value Then Exit Property
            mdblAIRBHP = Value
            mbolDirty = True
        End Set
    End Property
    Public Property PVFS() As Double
        Get
            Return mdblPVFS
        End Get
        Set(ByVal Value As Double)
            If mdblPVFS = Value Then Exit Property
            mdblPVFS = Value
            mbolDirty = True
        End Set
    End Property
    Public Property PV() As Double
        Get
            Return mdblPV
        End Get
        Set(ByVal Value As Double)
            If mdblPV = Value Then Exit Property
            mdblPV = Value
            mbolDirty = True
        End Set
    End Property
    Public Property VolumeAdjustment() As Double
        Get
            Return mdblVolumeAdjustment
        End Get
        Set(ByVal Value As Double)
            If mdblVolumeAdjustment = Value Then Exit Property
            mdblVolumeAdjustment = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' Notes accepts text of any length here. Save passes it through gDB.FixSql like the other
    ''' strings, so no length check happens before the statement runs.
    ''' </summary>
    Public Property Notes() As String
        Get
            Return mstrNotes
        End Get
        Set(ByVal Value As String)
            If mstrNotes = Value Then Exit Property
            mstrNotes = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' DriveThruStage is a Short while Stage is an Integer, so the two columns have different
    ''' ranges even though both hold whole numbers.
    ''' </summary>
    Public Property DriveThruStage() As Short
        Get
            Return mintDriveThruStage
        End Get
        Set(ByVal Value As Short)
            If mintDriveThruStage = Value Then Exit Property
            mintDriveThruStage = Value
            mbolDirty = True
        End Set
    End Property
    Public Property MolecularWeight() As Double
        Get
            Return mdblMolecularWeight
        End Get
        Set(ByVal Value As Double)
            If mdblMolecularWeight = Value Then Exit Property
            mdblMolecularWeight = Value
            mbolDirty = True
        End Set
    End Property
    Public Property AlternateDescription() As String
        Get
            Return mstrAlternateDescription
        End Get
        Set(ByVal Value As String)
            If mstrAlternateDescription = Value Then Exit Property
            mstrAlternateDescription = Value
            mbolDirty = True
        End Set
    End Property
    Public Property BearingLife2() As Double
        Get
            Return mdblBearingLife2
        End Get
        Set(ByVal Value As Double)
            If mdblBearingLife2 = Value Then Exit Property
            mdblBearingLife2 = Value
            mbolDirty = True
        End Set
    End Property
    Public Property OperatingTorque() As Double
        Get
            Return mdblOperatingTorque
        End Get
        Set(ByVal Value As Double)
            If mdblOperatingTorque = Value Then Exit Property
            mdblOperatingTorque = Value
            mbolDirty = True
        End Set
    End Property
    Public Property OperatingTorqueUOM() As Short
        Get
            Return mintOperatingTorqueUOM
        End Get
        Set(ByVal Value As Short)
            If mintOperatingTorqueUOM = Value Then Exit Property
            mintOperatingTorqueUOM = Value
            mbolDirty = True
        End Set
    End Property
    Public Property CoolingWaterTempOut() As Double
        Get
            Return mdblCoolingWaterTempOut
        End Get
        Set(ByVal Value As Double)
            If mdblCoolingWaterTempOut = Value Then Exit Property
            mdblCoolingWaterTempOut = Value
            mbolDirty = True
        End Set
    End Property
    Public Property CoolingWaterTempOutUOM() As Short
        Get
            Return mintCoolingWaterTempOutUOM
        End Get
        Set(ByVal Value As Short)
            If mintCoolingWaterTempOutUOM = Value Then Exit Property
            mintCoolingWaterTempOutUOM = Value
            mbolDirty = True
        End Set
    End Property
    ''' <summary>
    ''' The last property in field order. Its value is also the last entry in both statements that
    ''' Save builds.
    ''' </summary>
    Public Property CoolingMediaUOM() As Short
        Get
            Return mintCoolingMediaUOM
        End Get
        Set(ByVal Value As Short)
            If mintCoolingMediaUOM = Value Then Exit Property
            mintCoolingMediaUOM = Value
            mbolDirty = True
        End Set
    End Property

    ''' <summary>
    ''' Starts a new record: every field goes to its default, and the next Save issues an insert
    ''' even if no property is set. Only the cursor and the fields are reset; DT keeps the rows of
    ''' the last retrieve.
    ''' </summary>
    Public Sub Create()
        ' Dirty is set first so that Save passes its early exit. A brand new record with nothing
        ' changed therefore still writes a row.
        mbolDirty = True
        mbolNew = True
        ' EOF is True, so a Do While Not EOF loop started right after Create runs zero times.
        mbolEOF = True
        ' DT still holds the last retrieve's rows. If any exist, a MoveNext after Create finds
        ' Count - 1 > -1, moves Row to 0 and copies the first old row into the fields while IsNew
        ' stays True.
        Row = -1
        ' Clear writes the fields directly and leaves the flags alone, so the True values set just
        ' above survive it.
        Clear()
    End Sub
    ''' <summary>
    ''' Writes the fields directly, so IsDirty, IsNew and EOF keep whatever they held before.
    ''' </summary>
    Public Sub Clear()
        ' Clear also zeroes SizingID. Calling Clear alone on a loaded record leaves IsNew False,
        ' so the next Save, if the record is dirty, takes the update path with key 0 rather than
        ' the loaded key.
        mintSizingID = 0
        mintProposalID = 0
        mdblYear = 0
        ' Text fields become "", not Nothing. Save then hands "" to gDB.FixSql, the same as for a
        ' loaded empty column.
        mstrSalesOffice = ""
        mintID = 0
        mintAlternate = 0
        mintStage = 0
        mdblVolume = 0
        mintVolumeUOM = 0
        mdblInletTemp = 0
        mintInletTempUOM = 0
        ' Nothing assigned to a Double or a Short gives the type's default, 0, the same value the
        ' other fields get.
        mdblCoolingWaterTemp = Nothing
        mintCoolingWaterTempUOM = Nothing
        mdblInletPres = 0
        mintInletPresUOM = 0
        mintInletPresType = 0
        mdblDischgPres = 0
        mintDischgPresUOM = 0
        mintDischgPresType = 0
        mstrGasDescription = ""
        mdblSpecGravity = 0
        mdblKValue = 0
        mintWetGas = 0
        mdblPctSaturation = 0
        mdblElevation = 0
        mintElevationUOM = 0
        mdblAtmPres = 0
        mintAtmPresUOM = 0
        mintDriveType = 0
        mdblSheaveDiameter = 0
        mintBeltDriveSide = 0
        mdblHubWidth = 0
        mdblSheaveToEndDistance = 0
        mstrModel = ""
        mintModelLocked = 0
        mdblSpeed = 0
        mintSpeedLocked = 0
        mdblPortAngle = 0
        mintPortAngleLocked = 0
        mstrModelType = ""
        mstrModelUsage = ""
        mdblPresRatio = 0
        mdblActInletVolume = 0
        mintActInletVolumeUOM = 0
        mdblRequiredHP = 0
        mintRequiredHPUOM = 0
        mdblDischargeTemp = 0
        mintDischargeTempUOM = 0
        mdblJacketHeat = 0
        mintJacketHeatUOM = 0
        mdblCoolingWater = 0
        mintCoolingWaterUOM = 0
        mstrWarningMsg = ""
        mdblBladeStress = 0
        mdblBladeTangentialForce = 0
        mdblRotorStress = 0
        mdblShaftStress = 0
        mdblBearingLife = 0
        mstrOilGrade = ""
        mstrOilType = ""
        mdblMultiplier = 0
        mintManualEntry = 0
        mdblOilConsumption = 0
        mdblOilConsumptionFR = 0
        mintOilConsumptionUOM = 0
        mintLowTemp = 0
        mintSeasonalTemp = 0
        mintGasDiluted = 0
        mintMultiStageDrive = 0
        mdblIntercoolerDischargePress = 0
        mintICDischargePressureUOM = 0
        mdblIntercoolerDischargeTemp = 0
        mintICDischargeTempUOM = 0
        mdblEAP = 0
        mdblPAC = 0
        mdblPABHP = 0
        mdblAIRACFM = 0
        mdblAIRBHP = 0
        mdblPVFS = 0
        mdblPV = 0
        mdblVolumeAdjustment = 0
        mstrNotes = ""
        mintDriveThruStage = 0
        mdblMolecularWeight = 0
        mstrAlternateDescription = ""
        mdblBearingLife2 = 0
        mdblOperatingTorque = 0
        mintOperatingTorqueUOM = 0
        mdblCoolingWaterTempOut = 0
        mintCoolingWaterTempOutUOM = 0
        mintCoolingMediaUOM = 0
    End Sub
    ''' <summary>
    ''' Loads the row with the given SizingID into the fields and returns True. When no row matches,
    ''' it returns False with every field cleared and EOF True. A loaded record is neither new nor
    ''' dirty.
    ''' </summary>
    Public Function Retrieve(ByVal argSizingID As Integer) As Boolean
        Dim strSQL As String
        ' False is the default result, and only the branch that finds a row sets it to True.
        Retrieve = False
        ' The flags are reset before loading. SetProperties writes the fields directly, not
        ' through the setters, so the load itself does not mark the record dirty.
        mbolNew = False
        ' Both flags are cleared before the query. If CreateDT throws, the record is already
        ' marked neither new nor dirty, even though no row was loaded.
        mbolDirty = False
        NewConnection()
        ' Clear runs before the query, so a miss leaves zeros and empty strings rather than the
        ' previous record's values.
        Clear()
        ' The key goes through gDB.FixSql with an empty second argument, the same call that Save
        ' and Delete use for SizingID.
        strSQL = "Select * from tblSizings where SizingID = " & gDB.FixSql(argSizingID, "")
        ' Retrieve has no Try block, so an exception from CreateDT reaches the caller as thrown.
        ' Save and Delete, by contrast, rewrap theirs.
        DT = gDB.CreateDT(strSQL)
        ' If more than one row had this SizingID, the first would land in the fields and MoveNext
        ' would reach the others.
        If DT.Rows.Count > 0 Then
            Row = 0
            mbolEOF = False
            Retrieve = True
            ' SetProperties runs after Row is set to 0, because it reads DT.Rows(Row). It writes
            ' the fields without the setters, so the flags cleared above stay False.
            SetProperties()
        Else
            mbolEOF = True
        End If
    End Function

    ''' <summary>
    ''' argWhere is appended verbatim after "where", so it must be complete SQL condition text. Only
    ''' the first matching row goes into the fields; MoveNext steps through the rest.
    ''' </summary>
    Protected Function RetrieveWhere(ByVal argWhere As String) As Boolean
        Dim strSQL As String
        RetrieveWhere = False
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()
        ' With argWhere set to "Stage = 2", the query becomes Select * from tblSizings where Stage
        ' = 2.
        strSQL = "Select * from tblSizings where " & argWhere
        DT = gDB.CreateDT(strSQL)
        ' Every retrieve shares this branch. Row 0 goes into the fields, EOF is cleared, and the
        ' function returns True.
        If DT.Rows.Count > 0 Then
            Row = 0
            mbolEOF = False
            RetrieveWhere = True
            SetProperties()
        Else
            mbolEOF = True
        End If
    End Function
    ''' <summary>
    ''' argFromWhere must begin with the FROM clause and name tblSizings there, since the select
    ''' list is tblSizings.*. It may join other tables to filter, but only the tblSizings columns
    ''' come back for SetProperties.
    ''' </summary>
    Protected Function RetrieveFrom(ByVal argFromWhere As String) As Boolean
        Dim strSQL As String
        RetrieveFrom = False
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()
        ' A single space follows the select list, so argFromWhere needs no leading space. "from
        ' tblSizings where Stage = 2" becomes Select tblSizings.* from tblSizings where Stage = 2.
        strSQL = "Select tblSizings.* " & argFromWhere
        DT = gDB.CreateDT(strSQL)
        If DT.Rows.Count > 0 Then
            Row = 0
            mbolEOF = False
            RetrieveFrom = True
            SetProperties()
        Else
            mbolEOF = True
        End If
    End Function
    ''' <summary>
    ''' Loads every row of the table. The first row goes into the fields and the rest are reached
    ''' with MoveNext.
    ''' </summary>
    Public Function RetrieveAll() As Boolean
        Dim strSQL As String
        RetrieveAll = False
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()
        ' No Order By is given. The row order, and so the row that lands in the fields first, is
        ' whatever the database returns.
        strSQL = "Select * from tblSizings"
        DT = gDB.CreateDT(strSQL)
        If DT.Rows.Count > 0 Then
            Row = 0
            mbolEOF = False
            RetrieveAll = True
            SetProperties()
        Else
            mbolEOF = True
        End If
    End Function
    ''' <summary>
    ''' Returns a separate table of all rows. The cursor, the fields and the flags are left as they
    ''' are.
    ''' </summary>
    Public Function RetrieveDT() As DataTable
        Dim strSQL As String
        strSQL = "Select * from tblSizings"
        ' Each call returns a new table. Edits made to it are not written back by Save, which
        ' builds its statements only from the fields.
        Return gDB.CreateDT(strSQL)
    End Function
    ''' <summary>
    ''' Runs the given query text as it stands and returns its rows without touching the cursor or
    ''' the fields.
    ''' </summary>
    Protected Function RetrieveDTSQL(ByVal argSQL As String) As DataTable
        ' The text runs as given, unlike RetrieveWhere and RetrieveFrom, which prefix a select
        ' clause.
        Return gDB.CreateDT(argSQL)
    End Function

    ''' <summary>
    ''' Resets the cursor and empties the current table; it opens nothing itself. Each retrieve
    ''' calls it before its query, so if the query throws, the record is left with no row loaded and
    ''' EOF True.
    ''' </summary>
    Protected Sub NewConnection()
        mbolEOF = True
        Row = -1
        ' DT.Clear empties the current table object in place. The retrieve then points DT at the
        ' new table from CreateDT, so the emptied object is no longer used by this record.
        DT.Clear()
    End Sub
    ''' <summary>
    ''' Use this after a retrieve that found rows. On an empty table EOF is set, and
    ''' SetProperties finds no row 0 and skips every assignment.
    ''' </summary>
    Public Sub MoveFirst()
        ' MoveFirst does not call Clear and leaves mbolDirty and mbolNew as they are. Unsaved
        ' setter changes are replaced by row 0's values while IsDirty keeps its value.
        mbolEOF = (DT.Rows.Count = 0)
        ' Row is set to 0 even on an empty table. Each read in SetProperties then fails and is
        ' skipped, so the fields keep what they held before.
        Row = 0
        SetProperties()
    End Sub
    Public Sub MoveNext()
        ' This advances only while a further row exists. Example: with three rows and Row at 2,
        ' Count - 1 is 2, so EOF turns True, Row stays at 2 and the fields keep the third row's
        ' values. A loop of Do While Not EOF ... MoveNext therefore visits each row once. On an
        ' empty table -1 > -1 is False, so EOF is set at once.
        If DT.Rows.Count - 1 > Row Then
            ' Advancing replaces every field with the next row's values, and any setter changes
            ' not yet saved are overwritten. mbolDirty is not reset here, so IsDirty can report
            ' True for a row that matches the table.
            Row = Row + 1
            SetProperties()
        Else
            ' Row is not moved past the end, so the fields still show the last row. A later
            ' MoveNext keeps EOF True and changes nothing.
            mbolEOF = True
        End If
    End Sub
    ''' <summary>
    ''' Copies the row at Row into every field without the setters, so it never changes mbolDirty,
    ''' mbolNew or mbolEOF. The retrieves and the Move methods set those around the call.
    ''' </summary>
    Protected Sub SetProperties()
        ' A failing assignment is skipped and the next one runs. So a missing column, a value that
        ' does not convert, or a Row outside the table leaves those fields at their previous
        ' values instead of raising. After Clear, those values are 0 and empty strings.
        On Error Resume Next
        ' IIf evaluates both branches, so Item is read even when it holds DBNull; only the
        ' returned value depends on the test. DBNull becomes 0 for numbers and "" for text. The
        ' result is an Object converted implicitly to the field's type, so a value too large for a
        ' Short fails here and is skipped.
        mintSizingID = IIf(IsDBNull(DT.Rows(Row).Item("SizingID")), 0, DT.Rows(Row).Item("SizingID"))
        ' Each Item lookup is by column name. A column renamed or missing in the result leaves its
        ' field at the value it had before, which after Clear is 0 or "".
        mintProposalID = IIf(IsDBNull(DT.Rows(Row).Item("ProposalID")), 0, DT.Rows(Row).Item("ProposalID"))
        mdblYear = IIf(IsDBNull(DT.Rows(Row).Item("Year")), 0, DT.Rows(Row).Item("Year"))
        ' For text columns the DBNull fallback is "". A non-text value in such a column converts
        ' implicitly to its text form.
        mstrSalesOffice = IIf(IsDBNull(DT.Rows(Row).Item("SalesOffice")), "", DT.Rows(Row).Item("SalesOffice"))
        ' ID is a Short, so a stored value outside the Short range fails here, the assignment is
        ' skipped, and the field stays at the value Clear gave it.
        mintID = IIf(IsDBNull(DT.Rows(Row).Item("ID")), 0, DT.Rows(Row).Item("ID"))
        mintAlternate = IIf(IsDBNull(DT.Rows(Row).Item("Alternate")), 0, DT.Rows(Row).Item("Alternate"))
        mintStage = IIf(IsDBNull(DT.Rows(Row).Item("Stage")), 0, DT.Rows(Row).Item("Stage"))
        mdblVolume = IIf(IsDBNull(DT.Rows(Row).Item("Volume")), 0, DT.Rows(Row).Item("Volume"))
        mintVolumeUOM = IIf(IsDBNull(DT.Rows(Row).Item("VolumeUOM")), 0, DT.Rows(Row).Item("VolumeUOM"))
        mdblInletTemp = IIf(IsDBNull(DT.Rows(Row).Item("InletTemp")), 0, DT.Rows(Row).Item("InletTemp"))
        mintInletTempUOM = IIf(IsDBNull(DT.Rows(Row).Item("InletTempUOM")), 0, DT.Rows(Row).Item("InletTempUOM"))
        mdblCoolingWaterTemp = IIf(IsDBNull(DT.Rows(Row).Item("CoolingWaterTemp")), 0, DT.Rows(Row).Item("CoolingWaterTemp"))
        mintCoolingWaterTempUOM = IIf(IsDBNull(DT.Rows(Row).Item("CoolingWaterTempUOM")), 0, DT.Rows(Row).Item("CoolingWaterTempUOM"))
        mdblInletPres = IIf(IsDBNull(DT.Rows(Row).Item("InletPres")), 0, DT.Rows(Row).Item("InletPres"))
        mintInletPresUOM = IIf(IsDBNull(DT.Rows(Row).Item("InletPresUOM")), 0, DT.Rows(Row).Item("InletPresUOM"))
        mintInletPresType = IIf(IsDBNull(DT.Rows(Row).Item("InletPresType")), 0, DT.Rows(Row).Item("InletPresType"))
        mdblDischgPres = IIf(IsDBNull(DT.Rows(Row).Item("DischgPres")), 0, DT.Rows(Row).Item("DischgPres"))
        mintDischgPresUOM = IIf(IsDBNull(DT.Rows(Row).Item("DischgPresUOM")), 0, DT.Rows(Row).Item("DischgPresUOM"))
        mintDischgPresType = IIf(IsDBNull(DT.Rows(Row).Item("DischgPresType")), 0, DT.Rows(Row).Item("DischgPresType"))
        mstrGasDescription = IIf(IsDBNull(DT.Rows(Row).Item("GasDescription")), "", DT.Rows(Row).Item("GasDescription"))
        mdblSpecGravity = IIf(IsDBNull(DT.Rows(Row).Item("SpecGravity")), 0, DT.Rows(Row).Item("SpecGravity"))
        mdblKValue = IIf(IsDBNull(DT.Rows(Row).Item("KValue")), 0, DT.Rows(Row).Item("KValue"))
        mintWetGas = IIf(IsDBNull(DT.Rows(Row).Item("WetGas")), 0, DT.Rows(Row).Item("WetGas"))
        mdblPctSaturation = IIf(IsDBNull(DT.Rows(Row).Item("PctSaturation")), 0, DT.Rows(Row).Item("PctSaturation"))
        mdblElevation = IIf(IsDBNull(DT.Rows(Row).Item("Elevation")), 0, DT.Rows(Row).Item("Elevation"))
        mintElevationUOM = IIf(IsDBNull(DT.Rows(Row).Item("ElevationUOM")), 0, DT.Rows(Row).Item("ElevationUOM"))
        mdblAtmPres = IIf(IsDBNull(DT.Rows(Row).Item("AtmPres")), 0, DT.Rows(Row).Item("AtmPres"))
        mintAtmPresUOM = IIf(IsDBNull(DT.Rows(Row).Item("AtmPresUOM")), 0, DT.Rows(Row).Item("AtmPresUOM"))
        mintDriveType = IIf(IsDBNull(DT.Rows(Row).Item("DriveType")), 0, DT.Rows(Row).Item("DriveType"))
        mdblSheaveDiameter = IIf(IsDBNull(DT.Rows(Row).Item("SheaveDiameter")), 0, DT.Rows(Row).Item("SheaveDiameter"))
        mintBeltDriveSide = IIf(IsDBNull(DT.Rows(Row).Item("BeltDriveSide")), 0, DT.Rows(Row).Item("BeltDriveSide"))
        mdblHubWidth = IIf(IsDBNull(DT.Rows(Row).Item("HubWidth")), 0, DT.Rows(Row).Item("HubWidth"))
        mdblSheaveToEndDistance = IIf(IsDBNull(DT.Rows(Row).Item("SheaveToEndDistance")), 0, DT.Rows(Row).Item("SheaveToEndDistance"))
        mstrModel = IIf(IsDBNull(DT.Rows(Row).Item("Model")), "", DT.Rows(Row).Item("Model"))
        ' If a flag column such as ModelLocked came back as a Boolean, the implicit conversion
        ' would give -1 for True and 0 for False, as Visual Basic maps True to -1.
        mintModelLocked = IIf(IsDBNull(DT.Rows(Row).Item("ModelLocked")), 0, DT.Rows(Row).Item("ModelLocked"))
        mdblSpeed = IIf(IsDBNull(DT.Rows(Row).Item("Speed")), 0, DT.Rows(Row).Item("Speed"))
        mintSpeedLocked = IIf(IsDBNull(DT.Rows(Row).Item("SpeedLocked")), 0, DT.Rows(Row).Item("SpeedLocked"))
        mdblPortAngle = IIf(IsDBNull(DT.Rows(Row).Item("PortAngle")), 0, DT.Rows(Row).Item("PortAngle"))
        mintPortAngleLocked = IIf(IsDBNull(DT.Rows(Row).Item("PortAngleLocked")), 0, DT.Rows(Row).Item("PortAngleLocked"))
        mstrModelType = IIf(IsDBNull(DT.Rows(Row).Item("ModelType")), "", DT.Rows(Row).Item("ModelType"))
        mstrModelUsage = IIf(IsDBNull(DT.Rows(Row).Item("ModelUsage")), "", DT.Rows(Row).Item("ModelUsage"))
        mdblPresRatio = IIf(IsDBNull(DT.Rows(Row).Item("PresRatio")), 0, DT.Rows(Row).Item("PresRatio"))
        mdblActInletVolume = IIf(IsDBNull(DT.Rows(Row).Item("ActInletVolume")), 0, DT.Rows(Row).Item("ActInletVolume"))
        mintActInletVolumeUOM = IIf(IsDBNull(DT.Rows(Row).Item("ActInletVolumeUOM")), 0, DT.Rows(Row).Item("ActInletVolumeUOM"))
        mdblRequiredHP = IIf(IsDBNull(DT.Rows(Row).Item("RequiredHP")), 0, DT.Rows(Row).Item("RequiredHP"))
        mintRequiredHPUOM = IIf(IsDBNull(DT.Rows(Row).Item("RequiredHPUOM")), 0, DT.Rows(Row).Item("RequiredHPUOM"))
        mdblDischargeTemp = IIf(IsDBNull(DT.Rows(Row).Item("DischargeTemp")), 0, DT.Rows(Row).Item("DischargeTemp"))
        mintDischargeTempUOM = IIf(IsDBNull(DT.Rows(Row).Item("DischargeTempUOM")), 0, DT.Rows(Row).Item("DischargeTempUOM"))
        mdblJacketHeat = IIf(IsDBNull(DT.Rows(Row).Item("JacketHeat")), 0, DT.Rows(Row).Item("JacketHeat"))
        mintJacketHeatUOM = IIf(IsDBNull(DT.Rows(Row).Item("JacketHeatUOM")), 0, DT.Rows(Row).Item("JacketHeatUOM"))
        mdblCoolingWater = IIf(IsDBNull(DT.Rows(Row).Item("CoolingWater")), 0, DT.Rows(Row).Item("CoolingWater"))
        mintCoolingWaterUOM = IIf(IsDBNull(DT.Rows(Row).Item("CoolingWaterUOM")), 0, DT.Rows(Row).Item("CoolingWaterUOM"))
        mstrWarningMsg = IIf(IsDBNull(DT.Rows(Row).Item("WarningMsg")), "", DT.Rows(Row).Item("WarningMsg"))
        mdblBladeStress = IIf(IsDBNull(DT.Rows(Row).Item("BladeStress")), 0, DT.Rows(Row).Item("BladeStress"))
        mdblBladeTangentialForce = IIf(IsDBNull(DT.Rows(Row).Item("BladeTangentialForce")), 0, DT.Rows(Row).Item("BladeTangentialForce"))
        mdblRotorStress = IIf(IsDBNull(DT.Rows(Row).Item("RotorStress")), 0, DT.Rows(Row).Item("RotorStress"))
        mdblShaftStress = IIf(IsDBNull(DT.Rows(Row).Item("ShaftStress")), 0, DT.Rows(Row).Item("ShaftStress"))
        mdblBearingLife = IIf(IsDBNull(DT.Rows(Row).Item("BearingLife")), 0, DT.Rows(Row).Item("BearingLife"))
        mstrOilGrade = IIf(IsDBNull(DT.Rows(Row).Item("OilGrade")), "", DT.Rows(Row).Item("OilGrade"))
        mstrOilType = IIf(IsDBNull(DT.Rows(Row).Item("OilType")), "", DT.Rows(Row).Item("OilType"))
        mdblMultiplier = IIf(IsDBNull(DT.Rows(Row).Item("Multiplier")), 0, DT.Rows(Row).Item("Multiplier"))
        mintManualEntry = IIf(IsDBNull(DT.Rows(Row).Item("ManualEntry")), 0, DT.Rows(Row).Item("ManualEntry"))
        mdblOilConsumption = IIf(IsDBNull(DT.Rows(Row).Item("OilConsumption")), 0, DT.Rows(Row).Item("OilConsumption"))
        mdblOilConsumptionFR = IIf(IsDBNull(DT.Rows(Row).Item("OilConsumptionFR")), 0, DT.Rows(Row).Item("OilConsumptionFR"))
        mintOilConsumptionUOM = IIf(IsDBNull(DT.Rows(Row).Item("OilConsumptionUOM")), 0, DT.Rows(Row).Item("OilConsumptionUOM"))
        mintLowTemp = IIf(IsDBNull(DT.Rows(Row).Item("LowTemp")), 0, DT.Rows(Row).Item("LowTemp"))
        mintSeasonalTemp = IIf(IsDBNull(DT.Rows(Row).Item("SeasonalTemp")), 0, DT.Rows(Row).Item("SeasonalTemp"))
        mintGasDiluted = IIf(IsDBNull(DT.Rows(Row).Item("GasDiluted")), 0, DT.Rows(Row).Item("GasDiluted"))
        mintMultiStageDrive = IIf(IsDBNull(DT.Rows(Row).Item("MultiStageDrive")), 0, DT.Rows(Row).Item("MultiStageDrive"))
        mdblIntercoolerDischargePress = IIf(IsDBNull(DT.Rows(Row).Item("IntercoolerDischargePress")), 0, DT.Rows(Row).Item("IntercoolerDischargePress"))
        mintICDischargePressureUOM = IIf(IsDBNull(DT.Rows(Row).Item("ICDischargePressureUOM")), 0, DT.Rows(Row).Item("ICDischargePressureUOM"))
        mdblIntercoolerDischargeTemp = IIf(IsDBNull(DT.Rows(Row).Item("IntercoolerDischargeTemp")), 0, DT.Rows(Row).Item("IntercoolerDischargeTemp"))
        mintICDischargeTempUOM = IIf(IsDBNull(DT.Rows(Row).Item("ICDischargeTempUOM")), 0, DT.Rows(Row).Item("ICDischargeTempUOM"))
        mdblEAP = IIf(IsDBNull(DT.Rows(Row).Item("EAP")), 0, DT.Rows(Row).Item("EAP"))
        mdblPAC = IIf(IsDBNull(DT.Rows(Row).Item("PAC")), 0, DT.Rows(Row).Item("PAC"))
        mdblPABHP = IIf(IsDBNull(DT.Rows(Row).Item("PABHP")), 0, DT.Rows(Row).Item("PABHP"))
        mdblAIRACFM = IIf(IsDBNull(DT.Rows(Row).Item("AIRACFM")), 0, DT.Rows(Row).Item("AIRACFM"))
        mdblAIRBHP = IIf(IsDBNull(DT.Rows(Row).Item("AIRBHP")), 0, DT.Rows(Row).Item("AIRBHP"))
        mdblPVFS = IIf(IsDBNull(DT.Rows(Row).Item("PVFS")), 0, DT.Rows(Row).Item("PVFS"))
        mdblPV = IIf(IsDBNull(DT.Rows(Row).Item("PV")), 0, DT.Rows(Row).Item("PV"))
        mdblVolumeAdjustment = IIf(IsDBNull(DT.Rows(Row).Item("VolumeAdjustment")), 0, DT.Rows(Row).Item("VolumeAdjustment"))
        mstrNotes = IIf(IsDBNull(DT.Rows(Row).Item("Notes")), "", DT.Rows(Row).Item("Notes"))
        mintDriveThruStage = IIf(IsDBNull(DT.Rows(Row).Item("DriveThruStage")), 0, DT.Rows(Row).Item("DriveThruStage"))
        mdblMolecularWeight = IIf(IsDBNull(DT.Rows(Row).Item("MolecularWeight")), 0, DT.Rows(Row).Item("MolecularWeight"))
        mstrAlternateDescription = IIf(IsDBNull(DT.Rows(Row).Item("AlternateDescription")), "", DT.Rows(Row).Item("AlternateDescription"))
        mdblBearingLife2 = IIf(IsDBNull(DT.Rows(Row).Item("BearingLife2")), 0, DT.Rows(Row).Item("BearingLife2"))
        mdblOperatingTorque = IIf(IsDBNull(DT.Rows(Row).Item("OperatingTorque")), 0, DT.Rows(Row).Item("OperatingTorque"))
        mintOperatingTorqueUOM = IIf(IsDBNull(DT.Rows(Row).Item("OperatingTorqueUOM")), 0, DT.Rows(Row).Item("OperatingTorqueUOM"))
        mdblCoolingWaterTempOut = IIf(IsDBNull(DT.Rows(Row).Item("CoolingWaterTempOut")), 0, DT.Rows(Row).Item("CoolingWaterTempOut"))
        mintCoolingWaterTempOutUOM = IIf(IsDBNull(DT.Rows(Row).Item("CoolingWaterTempOutUOM")), 0, DT.Rows(Row).Item("CoolingWaterTempOutUOM"))
        ' CoolingMediaUOM is read last. Because of Resume Next, a failure in any earlier line
        ' still lets this one run.
        mintCoolingMediaUOM = IIf(IsDBNull(DT.Rows(Row).Item("CoolingMediaUOM")), 0, DT.Rows(Row).Item("CoolingMediaUOM"))
    End Sub
    ''' <summary>
    ''' Builds one insert or one update from every field and runs it through gDB.ExecuteNonQuery. It
    ''' returns True when the statement affects at least one row, or when nothing was dirty. On
    ''' success IsNew and IsDirty are cleared, and after an insert SizingID holds the value
    ''' gDB.Identity gives.
    ''' </summary>
    Public Function Save() As Boolean
        ' Holds the count returned by gDB.ExecuteNonQuery, and only whether it exceeds zero is
        ' used below.
        Dim lngNumber As Long
        Dim strSQL As String
        Dim cmdParams As New ArrayList
        Try
            ' False stays the result unless the early exit or a statement that affects rows
            ' changes it.
            Save = False
            ' A record with no change since it was loaded or last saved returns True without
            ' touching the database. A record made by Create is dirty from the start, so it always
            ' reaches the insert.
            If Not mbolDirty Then
                Save = True
                Exit Function
            End If
            ' mbolNew alone chooses between insert and update, and SizingID is not consulted. A
            ' new record whose SizingID was set by hand still inserts, and that key is not
            ' written.
            If mbolNew Then
                ' SizingID is left out of the column list because the table supplies it and it is
                ' read back after a successful insert. The column list and the Values list pair up
                ' by position, so a column added, removed or moved in one must be matched at the
                ' same place in the other.
                strSQL = "Insert into tblSizings("
                ' Square brackets quote each column name, so a name that matches a keyword in the
                ' database's SQL, such as Year, still parses as a column. The list names 90
                ' columns, one for each field except SizingID.
                strSQL = strSQL & "[ProposalID], "
                strSQL = strSQL & "[Year], "
                strSQL = strSQL & "[SalesOffice], "
                strSQL = strSQL & "[ID], "
                strSQL = strSQL & "[Alternate], "
                strSQL = strSQL & "[Stage], "
                strSQL = strSQL & "[Volume], "
                strSQL = strSQL & "[VolumeUOM], "
                strSQL = strSQL & "[InletTemp], "
                strSQL = strSQL & "[InletTempUOM], "
                strSQL = strSQL & "[CoolingWaterTemp], "
                strSQL = strSQL & "[CoolingWaterTempUOM], "
                strSQL = strSQL & "[InletPres], "
                strSQL = strSQL & "[InletPresUOM], "
                strSQL = strSQL & "[InletPresType], "
                strSQL = strSQL & "[DischgPres], "
                strSQL = strSQL & "[DischgPresUOM], "
                strSQL = strSQL & "[DischgPresType], "
                strSQL = strSQL & "[GasDescription], "
                strSQL = strSQL & "[SpecGravity], "
                strSQL = strSQL & "[KValue], "
                strSQL = strSQL & "[WetGas], "
                strSQL = strSQL & "[PctSaturation], "
                strSQL = strSQL & "[Elevation], "
                strSQL = strSQL & "[ElevationUOM], "
                strSQL = strSQL & "[AtmPres], "
                strSQL = strSQL & "[AtmPresUOM], "
                strSQL = strSQL & "[DriveType], "
                strSQL = strSQL & "[SheaveDiameter], "
                strSQL = strSQL & "[BeltDriveSide], "
                strSQL = strSQL & "[HubWidth], "
                strSQL = strSQL & "[SheaveToEndDistance], "
                strSQL = strSQL & "[Model], "
                strSQL = strSQL & "[ModelLocked], "
                strSQL = strSQL & "[Speed], "
                strSQL = strSQL & "[SpeedLocked], "
                strSQL = strSQL & "[PortAngle], "
                strSQL = strSQL & "[PortAngleLocked], "
                strSQL = strSQL & "[ModelType], "
                strSQL = strSQL & "[ModelUsage], "
                strSQL = strSQL & "[PresRatio], "
                strSQL = strSQL & "[ActInletVolume], "
                strSQL = strSQL & "[ActInletVolumeUOM], "
                strSQL = strSQL & "[RequiredHP], "
                strSQL = strSQL & "[RequiredHPUOM], "
                strSQL = strSQL & "[DischargeTemp], "
                strSQL = strSQL & "[DischargeTempUOM], "
                strSQL = strSQL & "[JacketHeat], "
                strSQL = strSQL & "[JacketHeatUOM], "
                strSQL = strSQL & "[CoolingWater], "
                strSQL = strSQL & "[CoolingWaterUOM], "
                strSQL = strSQL & "[WarningMsg], "
                strSQL = strSQL & "[BladeStress], "
                strSQL = strSQL & "[BladeTangentialForce], "
                strSQL = strSQL & "[RotorStress], "
                strSQL = strSQL & "[ShaftStress], "
                strSQL = strSQL & "[BearingLife], "
                strSQL = strSQL & "[OilGrade], "
                strSQL = strSQL & "[OilType], "
                strSQL = strSQL & "[Multiplier], "
                strSQL = strSQL & "[ManualEntry], "
                strSQL = strSQL & "[OilConsumption], "
                strSQL = strSQL & "[OilConsumptionFR], "
                strSQL = strSQL & "[OilConsumptionUOM], "
                strSQL = strSQL & "[LowTemp], "
                strSQL = strSQL & "[SeasonalTemp], "
                strSQL = strSQL & "[GasDiluted], "
                strSQL = strSQL & "[MultiStageDrive], "
                strSQL = strSQL & "[IntercoolerDischargePress], "
                strSQL = strSQL & "[ICDischargePressureUOM], "
                strSQL = strSQL & "[IntercoolerDischargeTemp], "
                strSQL = strSQL & "[ICDischargeTempUOM], "
                strSQL = strSQL & "[EAP], "
                strSQL = strSQL & "[PAC], "
                strSQL = strSQL & "[PABHP], "
                strSQL = strSQL & "[AIRACFM], "
                strSQL = strSQL & "[AIRBHP], "
                strSQL = strSQL & "[PVFS], "
                strSQL = strSQL & "[PV], "
                strSQL = strSQL & "[VolumeAdjustment], "
                strSQL = strSQL & "[Notes], "
                strSQL = strSQL & "[DriveThruStage], "
                strSQL = strSQL & "[MolecularWeight], "
                strSQL = strSQL & "[AlternateDescription], "
                strSQL = strSQL & "[BearingLife2], "
                strSQL = strSQL & "[OperatingTorque], "
                strSQL = strSQL & "[OperatingTorqueUOM], "
                strSQL = strSQL & "[CoolingWaterTempOut], "
                strSQL = strSQL & "[CoolingWaterTempOutUOM], "
                ' The closing parenthesis and the Values keyword are part of this last column
                ' entry, so the column list has no trailing comma.
                strSQL = strSQL & "[CoolingMediaUOM]) Values ("
                ' Integer and Short fields are joined as plain digits with no separator, so they
                ' need no conversion.
                strSQL = strSQL & mintProposalID & ", "
                ' Double.ToString follows the current culture, so under a culture that writes a
                ' decimal comma, 12,75 would split into two SQL values. The replace turns it into
                ' 12.75. The default format writes no thousands separator, so the decimal mark is
                ' the only comma it can produce.
                strSQL = strSQL & mdblYear.ToString.Replace(",", ".") & ", "
                ' Text values go through gDB.FixSql before they are joined, unlike the numbers
                ' around them.
                strSQL = strSQL & gDB.FixSql(mstrSalesOffice, "") & ", "
                strSQL = strSQL & mintID & ", "
                strSQL = strSQL & mintAlternate & ", "
                strSQL = strSQL & mintStage & ", "
                ' Double.ToString writes very large or very small values in exponent form. For
                ' example, 0.00001 is written as 1E-05 and goes into the statement that way.
                strSQL = strSQL & mdblVolume.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintVolumeUOM & ", "
                strSQL = strSQL & mdblInletTemp.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintInletTempUOM & ", "
                ' After Clear, CoolingWaterTemp was set with Nothing, so it holds 0 like the
                ' others and is written as 0.
                strSQL = strSQL & mdblCoolingWaterTemp.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintCoolingWaterTempUOM & ", "
                strSQL = strSQL & mdblInletPres.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintInletPresUOM & ", "
                strSQL = strSQL & mintInletPresType & ", "
                strSQL = strSQL & mdblDischgPres.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintDischgPresUOM & ", "
                strSQL = strSQL & mintDischgPresType & ", "
                strSQL = strSQL & gDB.FixSql(mstrGasDescription, "") & ", "
                strSQL = strSQL & mdblSpecGravity.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblKValue.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintWetGas & ", "
                strSQL = strSQL & mdblPctSaturation.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblElevation.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintElevationUOM & ", "
                strSQL = strSQL & mdblAtmPres.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintAtmPresUOM & ", "
                strSQL = strSQL & mintDriveType & ", "
                strSQL = strSQL & mdblSheaveDiameter.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintBeltDriveSide & ", "
                strSQL = strSQL & mdblHubWidth.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblSheaveToEndDistance.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & gDB.FixSql(mstrModel, "") & ", "
                strSQL = strSQL & mintModelLocked & ", "
                strSQL = strSQL & mdblSpeed.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintSpeedLocked & ", "
                strSQL = strSQL & mdblPortAngle.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintPortAngleLocked & ", "
                strSQL = strSQL & gDB.FixSql(mstrModelType, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrModelUsage, "") & ", "
                strSQL = strSQL & mdblPresRatio.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblActInletVolume.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintActInletVolumeUOM & ", "
                strSQL = strSQL & mdblRequiredHP.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintRequiredHPUOM & ", "
                strSQL = strSQL & mdblDischargeTemp.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintDischargeTempUOM & ", "
                strSQL = strSQL & mdblJacketHeat.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintJacketHeatUOM & ", "
                strSQL = strSQL & mdblCoolingWater.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintCoolingWaterUOM & ", "
                strSQL = strSQL & gDB.FixSql(mstrWarningMsg, "") & ", "
                strSQL = strSQL & mdblBladeStress.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblBladeTangentialForce.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblRotorStress.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblShaftStress.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblBearingLife.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & gDB.FixSql(mstrOilGrade, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrOilType, "") & ", "
                strSQL = strSQL & mdblMultiplier.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintManualEntry & ", "
                strSQL = strSQL & mdblOilConsumption.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblOilConsumptionFR.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintOilConsumptionUOM & ", "
                strSQL = strSQL & mintLowTemp & ", "
                strSQL = strSQL & mintSeasonalTemp & ", "
                strSQL = strSQL & mintGasDiluted & ", "
                strSQL = strSQL & mintMultiStageDrive & ", "
                strSQL = strSQL & mdblIntercoolerDischargePress.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintICDischargePressureUOM & ", "
                strSQL = strSQL & mdblIntercoolerDischargeTemp.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintICDischargeTempUOM & ", "
                strSQL = strSQL & mdblEAP.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblPAC.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblPABHP.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblAIRACFM.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblAIRBHP.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblPVFS.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblPV.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblVolumeAdjustment.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & gDB.FixSql(mstrNotes, "") & ", "
                strSQL = strSQL & mintDriveThruStage & ", "
                strSQL = strSQL & mdblMolecularWeight.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & gDB.FixSql(mstrAlternateDescription, "") & ", "
                strSQL = strSQL & mdblBearingLife2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblOperatingTorque.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintOperatingTorqueUOM & ", "
                strSQL = strSQL & mdblCoolingWaterTempOut.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintCoolingWaterTempOutUOM & ", "
                ' The Values list closes here, and its 90 entries match the 90 column names above
                ' in the same order.
                strSQL = strSQL & mintCoolingMediaUOM & ") "
            Else
                ' Every column is written, not only the changed ones, so the stored row ends up
                ' matching all fields of this object. SizingID is not in the Set list, so Save
                ' never changes the key.
                strSQL = "Update tblSizings Set "
                ' The update begins its Set list at ProposalID in the same column order as the
                ' insert, so the two blocks can be checked against each other entry by entry.
                strSQL = strSQL & "[ProposalID] = " & mintProposalID & ", "
                strSQL = strSQL & "[Year] = " & mdblYear.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[SalesOffice] = " & gDB.FixSql(mstrSalesOffice, "") & ", "
                strSQL = strSQL & "[ID] = " & mintID & ", "
                strSQL = strSQL & "[Alternate] = " & mintAlternate & ", "
                strSQL = strSQL & "[Stage] = " & mintStage & ", "
                strSQL = strSQL & "[Volume] = " & mdblVolume.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[VolumeUOM] = " & mintVolumeUOM & ", "
                strSQL = strSQL & "[InletTemp] = " & mdblInletTemp.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[InletTempUOM] = " & mintInletTempUOM & ", "
                strSQL = strSQL & "[CoolingWaterTemp] = " & mdblCoolingWaterTemp.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[CoolingWaterTempUOM] = " & mintCoolingWaterTempUOM & ", "
                strSQL = strSQL & "[InletPres] = " & mdblInletPres.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[InletPresUOM] = " & mintInletPresUOM & ", "
                strSQL = strSQL & "[InletPresType] = " & mintInletPresType & ", "
                strSQL = strSQL & "[DischgPres] = " & mdblDischgPres.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[DischgPresUOM] = " & mintDischgPresUOM & ", "
                strSQL = strSQL & "[DischgPresType] = " & mintDischgPresType & ", "
                strSQL = strSQL & "[GasDescription] = " & gDB.FixSql(mstrGasDescription, "") & ", "
                strSQL = strSQL & "[SpecGravity] = " & mdblSpecGravity.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[KValue] = " & mdblKValue.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[WetGas] = " & mintWetGas & ", "
                strSQL = strSQL & "[PctSaturation] = " & mdblPctSaturation.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Elevation] = " & mdblElevation.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ElevationUOM] = " & mintElevationUOM & ", "
                strSQL = strSQL & "[AtmPres] = " & mdblAtmPres.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[AtmPresUOM] = " & mintAtmPresUOM & ", "
                strSQL = strSQL & "[DriveType] = " & mintDriveType & ", "
                strSQL = strSQL & "[SheaveDiameter] = " & mdblSheaveDiameter.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[BeltDriveSide] = " & mintBeltDriveSide & ", "
                strSQL = strSQL & "[HubWidth] = " & mdblHubWidth.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[SheaveToEndDistance] = " & mdblSheaveToEndDistance.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Model] = " & gDB.FixSql(mstrModel, "") & ", "
                strSQL = strSQL & "[ModelLocked] = " & mintModelLocked & ", "
                strSQL = strSQL & "[Speed] = " & mdblSpeed.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[SpeedLocked] = " & mintSpeedLocked & ", "
                strSQL = strSQL & "[PortAngle] = " & mdblPortAngle.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[PortAngleLocked] = " & mintPortAngleLocked & ", "
                strSQL = strSQL & "[ModelType] = " & gDB.FixSql(mstrModelType, "") & ", "
                strSQL = strSQL & "[ModelUsage] = " & gDB.FixSql(mstrModelUsage, "") & ", "
                strSQL = strSQL & "[PresRatio] = " & mdblPresRatio.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ActInletVolume] = " & mdblActInletVolume.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ActInletVolumeUOM] = " & mintActInletVolumeUOM & ", "
                strSQL = strSQL & "[RequiredHP] = " & mdblRequiredHP.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[RequiredHPUOM] = " & mintRequiredHPUOM & ", "
                strSQL = strSQL & "[DischargeTemp] = " & mdblDischargeTemp.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[DischargeTempUOM] = " & mintDischargeTempUOM & ", "
                strSQL = strSQL & "[JacketHeat] = " & mdblJacketHeat.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[JacketHeatUOM] = " & mintJacketHeatUOM & ", "
                strSQL = strSQL & "[CoolingWater] = " & mdblCoolingWater.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[CoolingWaterUOM] = " & mintCoolingWaterUOM & ", "
                strSQL = strSQL & "[WarningMsg] = " & gDB.FixSql(mstrWarningMsg, "") & ", "
                strSQL = strSQL & "[BladeStress] = " & mdblBladeStress.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[BladeTangentialForce] = " & mdblBladeTangentialForce.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[RotorStress] = " & mdblRotorStress.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ShaftStress] = " & mdblShaftStress.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[BearingLife] = " & mdblBearingLife.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[OilGrade] = " & gDB.FixSql(mstrOilGrade, "") & ", "
                strSQL = strSQL & "[OilType] = " & gDB.FixSql(mstrOilType, "") & ", "
                strSQL = strSQL & "[Multiplier] = " & mdblMultiplier.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ManualEntry] = " & mintManualEntry & ", "
                strSQL = strSQL & "[OilConsumption] = " & mdblOilConsumption.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[OilConsumptionFR] = " & mdblOilConsumptionFR.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[OilConsumptionUOM] = " & mintOilConsumptionUOM & ", "
                strSQL = strSQL & "[LowTemp] = " & mintLowTemp & ", "
                strSQL = strSQL & "[SeasonalTemp] = " & mintSeasonalTemp & ", "
                strSQL = strSQL & "[GasDiluted] = " & mintGasDiluted & ", "
                strSQL = strSQL & "[MultiStageDrive] = " & mintMultiStageDrive & ", "
                strSQL = strSQL & "[IntercoolerDischargePress] = " & mdblIntercoolerDischargePress.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ICDischargePressureUOM] = " & mintICDischargePressureUOM & ", "
                strSQL = strSQL & "[IntercoolerDischargeTemp] = " & mdblIntercoolerDischargeTemp.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ICDischargeTempUOM] = " & mintICDischargeTempUOM & ", "
                strSQL = strSQL & "[EAP] = " & mdblEAP.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[PAC] = " & mdblPAC.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[PABHP] = " & mdblPABHP.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[AIRACFM] = " & mdblAIRACFM.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[AIRBHP] = " & mdblAIRBHP.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[PVFS] = " & mdblPVFS.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[PV] = " & mdblPV.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[VolumeAdjustment] = " & mdblVolumeAdjustment.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Notes] = " & gDB.FixSql(mstrNotes, "") & ", "
                strSQL = strSQL & "[DriveThruStage] = " & mintDriveThruStage & ", "
                strSQL = strSQL & "[MolecularWeight] = " & mdblMolecularWeight.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[AlternateDescription] = " & gDB.FixSql(mstrAlternateDescription, "") & ", "
                strSQL = strSQL & "[BearingLife2] = " & mdblBearingLife2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[OperatingTorque] = " & mdblOperatingTorque.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[OperatingTorqueUOM] = " & mintOperatingTorqueUOM & ", "
                strSQL = strSQL & "[CoolingWaterTempOut] = " & mdblCoolingWaterTempOut.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[CoolingWaterTempOutUOM] = " & mintCoolingWaterTempOutUOM & ", "
                ' This last pair has no trailing comma, and the Where clause below adds its own
                ' leading space.
                strSQL = strSQL & "[CoolingMediaUOM] = " & mintCoolingMediaUOM
                ' The row is found by the current SizingID. If no row has that key, nothing is
                ' updated, Save returns False and the record stays dirty.
                strSQL = strSQL & " Where SizingID = " & gDB.FixSql(mintSizingID, "")
            End If
            If cmdParams.Count > 0 Then
                lngNumber = gDB.ExecuteNonQuery(strSQL, cmdParams)
            Else
                ' The single-argument call runs the statement as built, and its return is taken as
                ' the number of rows affected.
                lngNumber = gDB.ExecuteNonQuery(strSQL)
            End If
            ' Zero affected rows is not an error. Save returns False and IsNew and IsDirty keep
            ' their values, so a later Save sends the same kind of statement again.
            If lngNumber > 0 Then
                If mbolNew Then
                    ' This goes through the property, which marks the record dirty, so it must
                    ' stay before the flags are cleared below. It must also run before mbolNew is
                    ' cleared, since the mbolNew check limits this step to inserts.
                    Me.SizingID = gDB.Identity
                End If
                ' True is set only in this branch, so a statement that runs but affects no row
                ' returns False.
                Save = True
                mbolNew = False
                ' Both flags are cleared last, after the SizingID assignment above has set
                ' mbolDirty, so the record ends clean.
                mbolDirty = False
            End If
        Catch ex As Exception
            ' Callers receive a plain Exception carrying only the message. The original exception
            ' type and stack are not passed on.
            Throw New Exception(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Deletes the row whose key is the current SizingID. A key with no row returns False without
    ''' raising. The fields keep their values afterwards.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim lngNumber As Long
        Dim strSQL As String
        Try
            ' False is the default, and it is kept when no row has the current key.
            Delete = False
            strSQL = "Delete from tblSizings "
            ' Only SizingID selects the row, and the other fields are ignored. After Create,
            ' SizingID is 0 until an insert sets it, so Delete then targets key 0.
            strSQL = strSQL & "Where SizingID = " & gDB.FixSql(mintSizingID, "")
            lngNumber = gDB.ExecuteNonQuery(strSQL)
            If lngNumber > 0 Then
                Delete = True
                ' After a successful Delete, Save returns True at once because mbolDirty is False.
                ' Once a setter changes a value, Save would send an update keyed on the deleted
                ' SizingID, which affects no row and returns False.
                mbolNew = False
                ' Delete does not touch Row, DT or EOF. The deleted row's data stays in DT, and
                ' MoveNext can still step to the row after it.
                mbolDirty = False
            End If
        Catch ex As Exception
            ' Like Save, Delete hands the caller a plain Exception holding only the message.
            Throw New Exception(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Runs any statement text as it stands and returns the affected-row count that the database
    ''' reports.
    ''' </summary>
    Public Function ExecuteSQL(ByVal argSQL As String) As Integer
        Dim lngNumber As Long
        Try
            ' The statement runs through this record's own gDB, and the cursor, the fields and the
            ' flags are left as they are.
            lngNumber = gDB.ExecuteNonQuery(argSQL)
            ' CInt narrows the Long count. A count above Integer.MaxValue would raise an
            ' OverflowException, which the Catch below turns into a plain Exception with that
            ' message.
            Return CInt(lngNumber)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
End Class
