' Holds one row of the tblModels table in private fields, exposes each column as a property that
' sets a dirty flag only when its value really changes, and writes the row back as a single Insert
' or Update statement. The loading Retrieve methods reset the cursor through NewConnection, blank
' the fields with Clear, fill DT from gDB and, when rows came back, copy row 0 into the fields
' through SetProperties. MoveFirst, MoveNext and MoveBack then step Row through DT and repeat that
' copy. Create prepares an unsaved record. Save picks Insert or Update from mbolNew and finds the
' stored row by mstrLoadedModel. Option Strict Off lets SetProperties assign the Object results of
' IIf straight to typed fields.
Option Strict Off
Option Explicit On

''' <summary>
''' Marked MustInherit, so it is used through derived classes. Those classes also reach the
''' Protected members RetrieveWhere, RetrieveFrom, RetrieveDTSQL, NewConnection and SetProperties,
''' which take SQL text that the derived class builds.
''' </summary>
Public MustInherit Class bsetblModels

    ''' <summary>
    ''' Every query in this class goes through this helper: CreateDT for reads, ExecuteNonQuery for
    ''' writes, and FixSql for the strings and Booleans placed in statement text. Each instance
    ''' creates its own clsLocalDb.
    ''' </summary>
    Private gDB As New clsLocalDb
    ''' <summary>
    ''' Holds the rows of the last loading Retrieve, and the Move methods walk it by index. Each
    ''' Retrieve replaces it with a new table, while Create leaves it as it is.
    ''' </summary>
    Private DT As New DataTable
    ''' <summary>
    ''' Zero-based index into DT.Rows of the row copied into the fields. A value of -1, set by
    ''' Create and NewConnection, means no row.
    ''' </summary>
    Private Row As Integer
    ''' <summary>
    ''' True when there is no current row to move to. It is set by an empty retrieve, by
    ''' NewConnection and Create, and by MoveNext or MoveBack when they cannot move. Only MoveFirst
    ''' on a non-empty table and a successful loading Retrieve set it back to False.
    ''' </summary>
    Private mbolEOF As Boolean
    ''' <summary>
    ''' Set by Create. Cleared by the loading Retrieve methods, a successful Save and a successful
    ''' Delete. While it is True, Save issues an Insert; otherwise it issues an Update.
    ''' </summary>
    Private mbolNew As Boolean
    ''' <summary>
    ''' Set by any setter whose value changes and by Create. Cleared by the loading Retrieve
    ''' methods, a successful Save and a successful Delete. While it is False, Save returns True
    ''' without touching the database. Clear and the Move methods leave it unchanged.
    ''' </summary>
    Private mbolDirty As Boolean

    ''' <summary>
    ''' Each field from here on backs the property of the same name and maps to the column of that
    ''' name in tblModels. Clear, SetProperties and both Save statements list them in this same
    ''' order, which makes a new column easy to add consistently.
    ''' </summary>
    Private mstrModel As String
    ' The Model that the stored row carries, so an Update or Delete finds it after a rename.
    Private mstrLoadedModel As String = ""
    Private mstrModelType As String
    Private mintSelectionSequence As Short
    Private mdblRpmStd As Double
    Private mdblSpeed1 As Double
    Private mdblPrv1 As Double
    Private mdblSpeed2 As Double
    Private mdblPrv2 As Double
    Private mdblDsps1 As Double
    Private mdblBh1 As Double
    Private mdblDsps2 As Double
    Private mdblBh2 As Double
    Private mdblDsps3 As Double
    Private mdblBh3 As Double
    Private mdblDsps4 As Double
    Private mdblBh4 As Double
    Private mdblDisplacement As Double
    Private mdblC1 As Double
    Private mdblC2 As Double
    Private mdblExponent As Double
    Private mdblMinspd As Double
    Private mdblMaxspd As Double
    Private mdblMaxDischgPres As Double
    Private mdblPO1 As Double
    Private mdblPO2 As Double
    Private mdblPO3 As Double
    Private mstrATS As String
    Private mdblBhv1 As Double
    ''' <summary>
    ''' Single rather than Double, so it keeps roughly seven significant digits both when read in
    ''' SetProperties and when set through the property.
    ''' </summary>
    Private msglVacuumPortAngle As Single
    Private mintVacTempCalcType As Short
    Private mintNumberOfBlades As Short
    Private mdblBladeW As Double
    Private mdblBladeT As Double
    Private mdblBladeD As Double
    Private mdblBladeDD As Double
    Private mdblSign As Double
    Private mdblShaftA As Double
    Private mdblShaftB As Double
    Private mdblShaftD1 As Double
    Private mdblShaftD2 As Double
    Private mdblShaftD3 As Double
    Private mdblShaftL As Double
    Private mdblShaftL1 As Double
    Private mdblShaftL3 As Double
    Private mdblPKPSeal As Double
    Private mdblPCraneSeal As Double
    Private mdblRotorWeight As Double
    Private mdblDynLoadRate As Double
    Private mintNumberofFeeds As Short
    Private mintDropsPerMin As Short
    Private mintFRNumberOfFeeds As Short
    Private mintFRDropsPerMin As Short
    Private mdblSDMIN As Double
    Private mdblSDMAX As Double
    Private mbolResizeOnly As Boolean
    Private mstrMatchingBooster As String
    Private mintChartMinSpeed As Integer
    Private mintChartMaxSpeed As Integer
    Private mbolSkipPortAngle1 As Boolean
    Private mstrMatchingVacuumPump As String
    ''' <summary>
    ''' Decimal keeps the scale of the value it was given, so Save can write trailing zeros such as
    ''' 2.50.
    ''' </summary>
    Private mdecPintsPerHr As Decimal
    Private mdecPintsPerHrFR As Decimal


    ''' <summary>
    ''' Read-only, so callers can test it before Save. Only the setters, Create, the loading
    ''' Retrieve methods, Save and Delete change it.
    ''' </summary>
    Public ReadOnly Property IsDirty() As Boolean
        Get
            Return mbolDirty
        End Get
    End Property

    ''' <summary>
    ''' True means the next Save inserts a new row rather than updating the one keyed by
    ''' mstrLoadedModel.
    ''' </summary>
    Public ReadOnly Property IsNew() As Boolean
        Get
            Return mbolNew
        End Get
    End Property

    ''' <summary>
    ''' The usual loop is Do While Not EOF with MoveNext at the end of the body. With 3 rows,
    ''' Retrieve leaves Row at 0 and the body runs for rows 0, 1 and 2. The third MoveNext then
    ''' finds no next row and sets EOF, so the body runs exactly once per row.
    ''' </summary>
    Public ReadOnly Property EOF() As Boolean
        Get
            Return mbolEOF
        End Get
    End Property

    Public Property Model() As String
        Get
            Return mstrModel
        End Get
        Set(ByVal Value As String)
            ' Because of this change test, assigning the value a property already holds leaves the
            ' dirty flag as it was. Every setter below follows the same pattern.
            If Value <> mstrModel Then
                mstrModel = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property ModelType() As String
        Get
            Return mstrModelType
        End Get
        Set(ByVal Value As String)
            If Value <> mstrModelType Then
                mstrModelType = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property SelectionSequence() As Short
        Get
            Return mintSelectionSequence
        End Get
        Set(ByVal Value As Short)
            If Value <> mintSelectionSequence Then
                mintSelectionSequence = Value
                mbolDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double equality is exact, so a value recomputed as 0.1 + 0.2 (0.30000000000000004) set over
    ''' a stored 0.3 counts as a change and dirties the record.
    ''' </summary>
    Public Property RpmStd() As Double
        Get
            Return mdblRpmStd
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblRpmStd Then
                mdblRpmStd = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Speed1() As Double
        Get
            Return mdblSpeed1
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblSpeed1 Then
                mdblSpeed1 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Prv1() As Double
        Get
            Return mdblPrv1
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblPrv1 Then
                mdblPrv1 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Speed2() As Double
        Get
            Return mdblSpeed2
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblSpeed2 Then
                mdblSpeed2 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Prv2() As Double
        Get
            Return mdblPrv2
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblPrv2 Then
                mdblPrv2 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Dsps1() As Double
        Get
            Return mdblDsps1
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblDsps1 Then
                mdblDsps1 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Bh1() As Double
        Get
            Return mdblBh1
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblBh1 Then
                mdblBh1 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Dsps2() As Double
        Get
            Return mdblDsps2
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblDsps2 Then
                mdblDsps2 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Bh2() As Double
        Get
            Return mdblBh2
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblBh2 Then
                mdblBh2 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Dsps3() As Double
        Get
            Return mdblDsps3
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblDsps3 Then
                mdblDsps3 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Bh3() As Double
        Get
            Return mdblBh3
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblBh3 Then
                mdblBh3 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Dsps4() As Double
        Get
            Return mdblDsps4
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblDsps4 Then
                mdblDsps4 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Bh4() As Double
        Get
            Return mdblBh4
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblBh4 Then
                mdblBh4 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Displacement() As Double
        Get
            Return mdblDisplacement
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblDisplacement Then
                mdblDisplacement = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property C1() As Double
        Get
            Return mdblC1
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblC1 Then
                mdblC1 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property C2() As Double
        Get
            Return mdblC2
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblC2 Then
                mdblC2 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Exponent() As Double
        Get
            Return mdblExponent
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblExponent Then
                mdblExponent = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Minspd() As Double
        Get
            Return mdblMinspd
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblMinspd Then
                mdblMinspd = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Maxspd() As Double
        Get
            Return mdblMaxspd
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblMaxspd Then
                mdblMaxspd = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property MaxDischgPres() As Double
        Get
            Return mdblMaxDischgPres
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblMaxDischgPres Then
                mdblMaxDischgPres = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property PO1() As Double
        Get
            Return mdblPO1
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblPO1 Then
                mdblPO1 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property PO2() As Double
        Get
            Return mdblPO2
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblPO2 Then
                mdblPO2 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property PO3() As Double
        Get
            Return mdblPO3
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblPO3 Then
                mdblPO3 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property ATS() As String
        Get
            Return mstrATS
        End Get
        Set(ByVal Value As String)
            If Value <> mstrATS Then
                mstrATS = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Bhv1() As Double
        Get
            Return mdblBhv1
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblBhv1 Then
                mdblBhv1 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property VacuumPortAngle() As Single
        Get
            Return msglVacuumPortAngle
        End Get
        Set(ByVal Value As Single)
            ' The setter parameter is Single, so with Option Strict Off a Double argument is
            ' narrowed before the comparison. Two Doubles that round to the same Single therefore
            ' do not mark the record dirty.
            If Value <> msglVacuumPortAngle Then
                msglVacuumPortAngle = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property VacTempCalcType() As Short
        Get
            Return mintVacTempCalcType
        End Get
        Set(ByVal Value As Short)
            ' Short setters accept -32768 to 32767. With Option Strict Off, a larger Integer
            ' argument is converted implicitly and raises an OverflowException at the call instead
            ' of being stored.
            If Value <> mintVacTempCalcType Then
                mintVacTempCalcType = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property NumberOfBlades() As Short
        Get
            Return mintNumberOfBlades
        End Get
        Set(ByVal Value As Short)
            If Value <> mintNumberOfBlades Then
                mintNumberOfBlades = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property BladeW() As Double
        Get
            Return mdblBladeW
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblBladeW Then
                mdblBladeW = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property BladeT() As Double
        Get
            Return mdblBladeT
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblBladeT Then
                mdblBladeT = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property BladeD() As Double
        Get
            Return mdblBladeD
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblBladeD Then
                mdblBladeD = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property BladeDD() As Double
        Get
            Return mdblBladeDD
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblBladeDD Then
                mdblBladeDD = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Sign() As Double
        Get
            Return mdblSign
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblSign Then
                mdblSign = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property ShaftA() As Double
        Get
            Return mdblShaftA
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblShaftA Then
                mdblShaftA = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property ShaftB() As Double
        Get
            Return mdblShaftB
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblShaftB Then
                mdblShaftB = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property ShaftD1() As Double
        Get
            Return mdblShaftD1
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblShaftD1 Then
                mdblShaftD1 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property ShaftD2() As Double
        Get
            Return mdblShaftD2
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblShaftD2 Then
                mdblShaftD2 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property ShaftD3() As Double
        Get
            Return mdblShaftD3
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblShaftD3 Then
                mdblShaftD3 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property ShaftL() As Double
        Get
            Return mdblShaftL
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblShaftL Then
                mdblShaftL = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property ShaftL1() As Double
        Get
            Return mdblShaftL1
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblShaftL1 Then
                mdblShaftL1 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property ShaftL3() As Double
        Get
            Return mdblShaftL3
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblShaftL3 Then
                mdblShaftL3 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property PKPSeal() As Double
        Get
            Return mdblPKPSeal
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblPKPSeal Then
                mdblPKPSeal = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property PCraneSeal() As Double
        Get
            Return mdblPCraneSeal
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblPCraneSeal Then
                mdblPCraneSeal = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property RotorWeight() As Double
        Get
            Return mdblRotorWeight
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblRotorWeight Then
                mdblRotorWeight = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property DynLoadRate() As Double
        Get
            Return mdblDynLoadRate
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblDynLoadRate Then
                mdblDynLoadRate = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property NumberofFeeds() As Short
        Get
            Return mintNumberofFeeds
        End Get
        Set(ByVal Value As Short)
            If Value <> mintNumberofFeeds Then
                mintNumberofFeeds = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property DropsPerMin() As Short
        Get
            Return mintDropsPerMin
        End Get
        Set(ByVal Value As Short)
            If Value <> mintDropsPerMin Then
                mintDropsPerMin = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property FRNumberOfFeeds() As Short
        Get
            Return mintFRNumberOfFeeds
        End Get
        Set(ByVal Value As Short)
            If Value <> mintFRNumberOfFeeds Then
                mintFRNumberOfFeeds = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property FRDropsPerMin() As Short
        Get
            Return mintFRDropsPerMin
        End Get
        Set(ByVal Value As Short)
            If Value <> mintFRDropsPerMin Then
                mintFRDropsPerMin = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property SDMIN() As Double
        Get
            Return mdblSDMIN
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblSDMIN Then
                mdblSDMIN = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property SDMAX() As Double
        Get
            Return mdblSDMAX
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblSDMAX Then
                mdblSDMAX = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property ResizeOnly() As Boolean
        Get
            Return mbolResizeOnly
        End Get
        Set(ByVal Value As Boolean)
            If Value <> mbolResizeOnly Then
                mbolResizeOnly = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property MatchingBooster() As String
        Get
            Return mstrMatchingBooster
        End Get
        Set(ByVal Value As String)
            If Value <> mstrMatchingBooster Then
                mstrMatchingBooster = Value
                mbolDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer, unlike the Short counts above, so chart speeds above 32767 fit.
    ''' </summary>
    Public Property ChartMinSpeed() As Integer
        Get
            Return mintChartMinSpeed
        End Get
        Set(ByVal Value As Integer)
            If Value <> mintChartMinSpeed Then
                mintChartMinSpeed = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property ChartMaxSpeed() As Integer
        Get
            Return mintChartMaxSpeed
        End Get
        Set(ByVal Value As Integer)
            If Value <> mintChartMaxSpeed Then
                mintChartMaxSpeed = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property SkipPortAngle1() As Boolean
        Get
            Return mbolSkipPortAngle1
        End Get
        Set(ByVal Value As Boolean)
            If Value <> mbolSkipPortAngle1 Then
                mbolSkipPortAngle1 = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property MatchingVacuumPump() As String
        Get
            Return mstrMatchingVacuumPump
        End Get
        Set(ByVal Value As String)
            If Value <> mstrMatchingVacuumPump Then
                mstrMatchingVacuumPump = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property PintsPerHr() As Decimal
        Get
            Return mdecPintsPerHr
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores scale, so setting 2.5 over a stored 2.50 is no change and
            ' the stored scale is kept.
            If Value <> mdecPintsPerHr Then
                mdecPintsPerHr = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property PintsPerHrFR() As Decimal
        Get
            Return mdecPintsPerHrFR
        End Get
        Set(ByVal Value As Decimal)
            If Value <> mdecPintsPerHrFR Then
                mdecPintsPerHrFR = Value
                mbolDirty = True
            End If
        End Set
    End Property


    ''' <summary>
    ''' Prepares an unsaved record: both flags become True so the next Save inserts, the cursor
    ''' leaves any row, and every field is blanked. DT keeps the rows of any earlier Retrieve. A
    ''' MoveFirst or MoveNext after Create therefore copies one of those rows into the fields while
    ''' mbolNew stays True, and Save would then insert that row's values as a new row.
    ''' </summary>
    Public Sub Create()

        mbolDirty = True
        mbolNew = True
        mbolEOF = True
        Row = -1
        ' Clear changes no flag, so calling it after the flags are set keeps them as set above.
        Me.Clear()

    End Sub

    ''' <summary>
    ''' Blanks every field to "", 0 or False and resets mstrLoadedModel too, without touching the
    ''' flags, Row or DT. On its own it does not mark the record dirty, so a Save after a bare Clear
    ''' on a loaded record returns True and writes nothing.
    ''' </summary>
    Public Sub Clear()

        mstrModel = ""
        ' Resetting the key means an Update or Delete after Clear no longer targets the row that
        ' was loaded before.
        mstrLoadedModel = ""
        mstrModelType = ""
        mintSelectionSequence = 0
        mdblRpmStd = 0
        mdblSpeed1 = 0
        mdblPrv1 = 0
        mdblSpeed2 = 0
        mdblPrv2 = 0
        mdblDsps1 = 0
        mdblBh1 = 0
        mdblDsps2 = 0
        mdblBh2 = 0
        mdblDsps3 = 0
        mdblBh3 = 0
        mdblDsps4 = 0
        mdblBh4 = 0
        mdblDisplacement = 0
        mdblC1 = 0
        mdblC2 = 0
        mdblExponent = 0
        mdblMinspd = 0
        mdblMaxspd = 0
        mdblMaxDischgPres = 0
        mdblPO1 = 0
        mdblPO2 = 0
        mdblPO3 = 0
        mstrATS = ""
        mdblBhv1 = 0
        msglVacuumPortAngle = 0
        mintVacTempCalcType = 0
        mintNumberOfBlades = 0
        mdblBladeW = 0
        mdblBladeT = 0
        mdblBladeD = 0
        mdblBladeDD = 0
        mdblSign = 0
        mdblShaftA = 0
        mdblShaftB = 0
        mdblShaftD1 = 0
        mdblShaftD2 = 0
        mdblShaftD3 = 0
        mdblShaftL = 0
        mdblShaftL1 = 0
        mdblShaftL3 = 0
        mdblPKPSeal = 0
        mdblPCraneSeal = 0
        mdblRotorWeight = 0
        mdblDynLoadRate = 0
        mintNumberofFeeds = 0
        mintDropsPerMin = 0
        mintFRNumberOfFeeds = 0
        mintFRDropsPerMin = 0
        mdblSDMIN = 0
        mdblSDMAX = 0
        mbolResizeOnly = False
        mstrMatchingBooster = ""
        mintChartMinSpeed = 0
        mintChartMaxSpeed = 0
        mbolSkipPortAngle1 = False
        mstrMatchingVacuumPump = ""
        mdecPintsPerHr = 0
        mdecPintsPerHrFR = 0

    End Sub

    ''' <summary>
    ''' Loads every row whose Model matches argModel into DT and the first of them into the fields,
    ''' returning True when at least one row came back. With no match, the fields stay as Clear left
    ''' them, EOF is True and Row is -1. Failures from gDB are not caught here and reach the caller,
    ''' with the fields already cleared.
    ''' </summary>
    Public Function Retrieve(ByVal argModel As String) As Boolean

        Dim strSQL As String
        Retrieve = False
        ' (0 = 1) evaluates to False: the record counts as stored and unchanged until a setter
        ' runs.
        mbolNew = (0 = 1)
        mbolDirty = (0 = 1)
        ' NewConnection and Clear run before the query, so neither a failed nor an empty result
        ' leaves the previous row's fields or cursor in place.
        NewConnection()
        Me.Clear()
        ' argModel goes through gDB.FixSql before it is joined to the text. Save and Delete build
        ' their Model literals through the same call.
        strSQL = "Select * from tblModels " & _
        "where Model = " & gDB.FixSql(argModel, "")
        ' DT now refers to the table that CreateDT returns.
        DT = gDB.CreateDT(strSQL)
        ' Several matching rows all stay in DT, so MoveNext can step through repeated Model values
        ' one by one.
        If DT.Rows.Count > 0 Then
            Row = 0
            mbolEOF = False
            Retrieve = True
            ' Copies row 0 into the fields and records its Model in mstrLoadedModel, the key that
            ' later Update and Delete statements use.
            SetProperties()
        Else
            ' Row stays at -1 from NewConnection, and the fields keep the blanks set by Clear.
            mbolEOF = True
        End If

    End Function

    ''' <summary>
    ''' Follows the same steps as Retrieve, but appends argWhere as-is after where. For example,
    ''' ModelType = 'X' order by SelectionSequence gives Select * from tblModels where ModelType =
    ''' 'X' order by SelectionSequence, so the order of DT, and of the Move methods, follows that
    ''' clause.
    ''' </summary>
    Protected Function RetrieveWhere(ByVal argWhere As String) As Boolean

        Dim strSQL As String
        RetrieveWhere = False
        mbolNew = (0 = 1)
        mbolDirty = (0 = 1)
        NewConnection()
        Me.Clear()
        strSQL = "Select * from tblModels where " & argWhere
        DT = gDB.CreateDT(strSQL)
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
    ''' Only the select list is supplied here, so argFromWhere must start with its own from clause.
    ''' For example, from tblModels inner join another table on a shared column, followed by a where
    ''' clause, lets a join filter the rows while only tblModels columns reach SetProperties.
    ''' </summary>
    Protected Function RetrieveFrom(ByVal argFromWhere As String) As Boolean

        Dim strSQL As String
        RetrieveFrom = False
        mbolNew = (0 = 1)
        mbolDirty = (0 = 1)
        NewConnection()
        Me.Clear()
        strSQL = "Select tblModels.* " & argFromWhere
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
    ''' Loads the whole table into DT and its first row into the fields, in whatever order the
    ''' database returns, since the query has no order by. It returns False only when the table is
    ''' empty.
    ''' </summary>
    Public Function RetrieveAll() As Boolean

        Dim strSQL As String
        RetrieveAll = False
        ' Like Retrieve, RetrieveWhere and RetrieveFrom, this method resets both the new and the
        ' dirty flag, since the fields are reloaded from the first row.
        mbolNew = (0 = 1)
        mbolDirty = (0 = 1)
        NewConnection()
        Me.Clear()
        strSQL = "Select * from tblModels"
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
    ''' Returns a separate table of all rows and leaves DT, Row, the flags and the fields untouched,
    ''' so calling it in the middle of an edit keeps the current record as it was.
    ''' </summary>
    Public Function RetrieveDT() As DataTable

        Dim strSQL As String
        strSQL = "Select * from tblModels"
        RetrieveDT = gDB.CreateDT(strSQL)

    End Function

    ''' <summary>
    ''' Runs whatever select text the derived class passes and returns the table, again without
    ''' changing the record state.
    ''' </summary>
    Protected Function RetrieveDTSQL(ByVal argSQL As String) As DataTable
        Return gDB.CreateDT(argSQL)
    End Function

    ''' <summary>
    ''' Resets only the cursor state: EOF becomes True, Row becomes -1, and the rows of the current
    ''' DT are removed. Every loading Retrieve calls it before querying.
    ''' </summary>
    Protected Sub NewConnection()

        mbolEOF = True
        Row = -1
        DT.Clear()

    End Sub

    ''' <summary>
    ''' Sets Row to 0, and EOF to False only when the table has rows. On an empty table the fields
    ''' keep their values because of the error handling in SetProperties.
    ''' </summary>
    Public Sub MoveFirst()

        mbolEOF = (DT.Rows.Count = 0)
        Row = 0
        ' On an empty DT, each read in SetProperties fails and is skipped, but the copy into
        ' mstrLoadedModel still runs. The current Model then becomes the key that a later Update
        ' or Delete uses.
        Call SetProperties()

    End Sub

    ''' <summary>
    ''' Never sets EOF back to False. After MoveBack has set it on row 0, MoveNext moves to row 1
    ''' but EOF stays True, so a loop has to restart with MoveFirst.
    ''' </summary>
    Public Sub MoveNext()

        ' The guard compares with the last index. With 3 rows and Row at 2, the test 2 < 2 fails.
        ' With Row at -1 and an empty DT, the test -1 < -1 fails too, so no read is attempted.
        If Row < DT.Rows.Count - 1 Then
            Row = Row + 1
            Call SetProperties()
        Else
            ' Row and the fields stay on the last row, so properties read after the loop still
            ' give that row.
            mbolEOF = True
        End If

    End Sub

    Public Sub MoveBack()

        ' On the first row, or with no row loaded, the only effect is that EOF becomes True.
        If Row > 0 Then
            ' The test above keeps Row at 0 or more after the decrement.
            Row = Row - 1
            Call SetProperties()
        Else
            mbolEOF = True
        End If

    End Sub

    ''' <summary>
    ''' Copies row Row of DT into every field, mapping DBNull to "", 0 or False, then copies the
    ''' Model just read into mstrLoadedModel. It is Protected so derived classes can reload the
    ''' fields from the current row.
    ''' </summary>
    Protected Sub SetProperties()

        ' Any failing assignment is skipped and its field keeps its previous value, with no error
        ' reaching the caller. Failures include a Row outside DT, a missing column, or a value
        ' that cannot convert.
        On Error Resume Next
        ' IIf evaluates both branches, so the column is read even when it holds DBNull. Only the
        ' chosen result is converted to the field's type, which keeps DBNull out of that
        ' conversion.
        mstrModel = IIf(IsDBNull(DT.Rows(Row).Item("Model")), "", DT.Rows(Row).Item("Model"))
        ' This line runs even when the read above failed, so afterwards mstrLoadedModel always
        ' equals whatever mstrModel holds.
        mstrLoadedModel = mstrModel
        mstrModelType = IIf(IsDBNull(DT.Rows(Row).Item("ModelType")), "", DT.Rows(Row).Item("ModelType"))
        ' With Option Strict Off, the Object from IIf is converted implicitly to Short. A stored
        ' 40000 would overflow, be skipped by On Error, and leave the field at its earlier value:
        ' 0 after a Retrieve, or the previous row's value after a Move.
        mintSelectionSequence = IIf(IsDBNull(DT.Rows(Row).Item("SelectionSequence")), 0, DT.Rows(Row).Item("SelectionSequence"))
        mdblRpmStd = IIf(IsDBNull(DT.Rows(Row).Item("RpmStd")), 0, DT.Rows(Row).Item("RpmStd"))
        mdblSpeed1 = IIf(IsDBNull(DT.Rows(Row).Item("Speed1")), 0, DT.Rows(Row).Item("Speed1"))
        mdblPrv1 = IIf(IsDBNull(DT.Rows(Row).Item("Prv1")), 0, DT.Rows(Row).Item("Prv1"))
        mdblSpeed2 = IIf(IsDBNull(DT.Rows(Row).Item("Speed2")), 0, DT.Rows(Row).Item("Speed2"))
        mdblPrv2 = IIf(IsDBNull(DT.Rows(Row).Item("Prv2")), 0, DT.Rows(Row).Item("Prv2"))
        mdblDsps1 = IIf(IsDBNull(DT.Rows(Row).Item("Dsps1")), 0, DT.Rows(Row).Item("Dsps1"))
        mdblBh1 = IIf(IsDBNull(DT.Rows(Row).Item("Bh1")), 0, DT.Rows(Row).Item("Bh1"))
        mdblDsps2 = IIf(IsDBNull(DT.Rows(Row).Item("Dsps2")), 0, DT.Rows(Row).Item("Dsps2"))
        mdblBh2 = IIf(IsDBNull(DT.Rows(Row).Item("Bh2")), 0, DT.Rows(Row).Item("Bh2"))
        mdblDsps3 = IIf(IsDBNull(DT.Rows(Row).Item("Dsps3")), 0, DT.Rows(Row).Item("Dsps3"))
        mdblBh3 = IIf(IsDBNull(DT.Rows(Row).Item("Bh3")), 0, DT.Rows(Row).Item("Bh3"))
        mdblDsps4 = IIf(IsDBNull(DT.Rows(Row).Item("Dsps4")), 0, DT.Rows(Row).Item("Dsps4"))
        mdblBh4 = IIf(IsDBNull(DT.Rows(Row).Item("Bh4")), 0, DT.Rows(Row).Item("Bh4"))
        mdblDisplacement = IIf(IsDBNull(DT.Rows(Row).Item("Displacement")), 0, DT.Rows(Row).Item("Displacement"))
        mdblC1 = IIf(IsDBNull(DT.Rows(Row).Item("C1")), 0, DT.Rows(Row).Item("C1"))
        mdblC2 = IIf(IsDBNull(DT.Rows(Row).Item("C2")), 0, DT.Rows(Row).Item("C2"))
        mdblExponent = IIf(IsDBNull(DT.Rows(Row).Item("Exponent")), 0, DT.Rows(Row).Item("Exponent"))
        mdblMinspd = IIf(IsDBNull(DT.Rows(Row).Item("Minspd")), 0, DT.Rows(Row).Item("Minspd"))
        mdblMaxspd = IIf(IsDBNull(DT.Rows(Row).Item("Maxspd")), 0, DT.Rows(Row).Item("Maxspd"))
        mdblMaxDischgPres = IIf(IsDBNull(DT.Rows(Row).Item("MaxDischgPres")), 0, DT.Rows(Row).Item("MaxDischgPres"))
        mdblPO1 = IIf(IsDBNull(DT.Rows(Row).Item("PO1")), 0, DT.Rows(Row).Item("PO1"))
        mdblPO2 = IIf(IsDBNull(DT.Rows(Row).Item("PO2")), 0, DT.Rows(Row).Item("PO2"))
        mdblPO3 = IIf(IsDBNull(DT.Rows(Row).Item("PO3")), 0, DT.Rows(Row).Item("PO3"))
        mstrATS = IIf(IsDBNull(DT.Rows(Row).Item("ATS")), "", DT.Rows(Row).Item("ATS"))
        mdblBhv1 = IIf(IsDBNull(DT.Rows(Row).Item("Bhv1")), 0, DT.Rows(Row).Item("Bhv1"))
        ' Converted to Single, so a stored 12.3456789 is held as about 12.34568, and Save writes
        ' that rounded value back.
        msglVacuumPortAngle = IIf(IsDBNull(DT.Rows(Row).Item("VacuumPortAngle")), 0, DT.Rows(Row).Item("VacuumPortAngle"))
        mintVacTempCalcType = IIf(IsDBNull(DT.Rows(Row).Item("VacTempCalcType")), 0, DT.Rows(Row).Item("VacTempCalcType"))
        mintNumberOfBlades = IIf(IsDBNull(DT.Rows(Row).Item("NumberOfBlades")), 0, DT.Rows(Row).Item("NumberOfBlades"))
        mdblBladeW = IIf(IsDBNull(DT.Rows(Row).Item("BladeW")), 0, DT.Rows(Row).Item("BladeW"))
        mdblBladeT = IIf(IsDBNull(DT.Rows(Row).Item("BladeT")), 0, DT.Rows(Row).Item("BladeT"))
        mdblBladeD = IIf(IsDBNull(DT.Rows(Row).Item("BladeD")), 0, DT.Rows(Row).Item("BladeD"))
        mdblBladeDD = IIf(IsDBNull(DT.Rows(Row).Item("BladeDD")), 0, DT.Rows(Row).Item("BladeDD"))
        mdblSign = IIf(IsDBNull(DT.Rows(Row).Item("Sign")), 0, DT.Rows(Row).Item("Sign"))
        mdblShaftA = IIf(IsDBNull(DT.Rows(Row).Item("ShaftA")), 0, DT.Rows(Row).Item("ShaftA"))
        mdblShaftB = IIf(IsDBNull(DT.Rows(Row).Item("ShaftB")), 0, DT.Rows(Row).Item("ShaftB"))
        mdblShaftD1 = IIf(IsDBNull(DT.Rows(Row).Item("ShaftD1")), 0, DT.Rows(Row).Item("ShaftD1"))
        mdblShaftD2 = IIf(IsDBNull(DT.Rows(Row).Item("ShaftD2")), 0, DT.Rows(Row).Item("ShaftD2"))
        mdblShaftD3 = IIf(IsDBNull(DT.Rows(Row).Item("ShaftD3")), 0, DT.Rows(Row).Item("ShaftD3"))
        mdblShaftL = IIf(IsDBNull(DT.Rows(Row).Item("ShaftL")), 0, DT.Rows(Row).Item("ShaftL"))
        mdblShaftL1 = IIf(IsDBNull(DT.Rows(Row).Item("ShaftL1")), 0, DT.Rows(Row).Item("ShaftL1"))
        mdblShaftL3 = IIf(IsDBNull(DT.Rows(Row).Item("ShaftL3")), 0, DT.Rows(Row).Item("ShaftL3"))
        mdblPKPSeal = IIf(IsDBNull(DT.Rows(Row).Item("PKPSeal")), 0, DT.Rows(Row).Item("PKPSeal"))
        mdblPCraneSeal = IIf(IsDBNull(DT.Rows(Row).Item("PCraneSeal")), 0, DT.Rows(Row).Item("PCraneSeal"))
        mdblRotorWeight = IIf(IsDBNull(DT.Rows(Row).Item("RotorWeight")), 0, DT.Rows(Row).Item("RotorWeight"))
        mdblDynLoadRate = IIf(IsDBNull(DT.Rows(Row).Item("DynLoadRate")), 0, DT.Rows(Row).Item("DynLoadRate"))
        mintNumberofFeeds = IIf(IsDBNull(DT.Rows(Row).Item("NumberofFeeds")), 0, DT.Rows(Row).Item("NumberofFeeds"))
        mintDropsPerMin = IIf(IsDBNull(DT.Rows(Row).Item("DropsPerMin")), 0, DT.Rows(Row).Item("DropsPerMin"))
        mintFRNumberOfFeeds = IIf(IsDBNull(DT.Rows(Row).Item("FRNumberOfFeeds")), 0, DT.Rows(Row).Item("FRNumberOfFeeds"))
        mintFRDropsPerMin = IIf(IsDBNull(DT.Rows(Row).Item("FRDropsPerMin")), 0, DT.Rows(Row).Item("FRDropsPerMin"))
        mdblSDMIN = IIf(IsDBNull(DT.Rows(Row).Item("SDMIN")), 0, DT.Rows(Row).Item("SDMIN"))
        mdblSDMAX = IIf(IsDBNull(DT.Rows(Row).Item("SDMAX")), 0, DT.Rows(Row).Item("SDMAX"))
        ' A bit or Boolean column converts directly. A numeric value converts with 0 giving False
        ' and any other number giving True.
        mbolResizeOnly = IIf(IsDBNull(DT.Rows(Row).Item("ResizeOnly")), False, DT.Rows(Row).Item("ResizeOnly"))
        mstrMatchingBooster = IIf(IsDBNull(DT.Rows(Row).Item("MatchingBooster")), "", DT.Rows(Row).Item("MatchingBooster"))
        mintChartMinSpeed = IIf(IsDBNull(DT.Rows(Row).Item("ChartMinSpeed")), 0, DT.Rows(Row).Item("ChartMinSpeed"))
        mintChartMaxSpeed = IIf(IsDBNull(DT.Rows(Row).Item("ChartMaxSpeed")), 0, DT.Rows(Row).Item("ChartMaxSpeed"))
        mbolSkipPortAngle1 = IIf(IsDBNull(DT.Rows(Row).Item("SkipPortAngle1")), False, DT.Rows(Row).Item("SkipPortAngle1"))
        mstrMatchingVacuumPump = IIf(IsDBNull(DT.Rows(Row).Item("MatchingVacuumPump")), "", DT.Rows(Row).Item("MatchingVacuumPump"))
        mdecPintsPerHr = IIf(IsDBNull(DT.Rows(Row).Item("PintsPerHr")), 0, DT.Rows(Row).Item("PintsPerHr"))
        mdecPintsPerHrFR = IIf(IsDBNull(DT.Rows(Row).Item("PintsPerHrFR")), 0, DT.Rows(Row).Item("PintsPerHrFR"))

    End Sub

    ''' <summary>
    ''' Writes the fields as one Insert or Update built as literal SQL text. It returns True when at
    ''' least one row was affected, or at once when nothing has changed. On False the flags stay as
    ''' they were, so the same call can be repeated. Failures from gDB are rethrown as a plain
    ''' Exception carrying only the message, so the original exception type and stack trace do not
    ''' reach the caller.
    ''' </summary>
    Public Function Save() As Boolean

        Dim strSQL As String
        Dim lngRowsAffected As Long
        Dim colParms As New ArrayList
        Dim ex As Exception

        Try

            Save = False
            ' A clean record counts as saved, so callers can call Save without checking IsDirty.
            ' No statement runs and mstrLoadedModel is left as it is.
            If Not mbolDirty Then
                Save = True
                Exit Function
            End If
            If mbolNew Then
                ' The column list and the Values list below must stay in the same order, one entry
                ' per field. Adding a column means editing the field, its property, Clear,
                ' SetProperties, this list, the Values list and the Update list together.
                strSQL = "Insert into tblModels("
                strSQL = strSQL & "[Model], "
                strSQL = strSQL & "[ModelType], "
                strSQL = strSQL & "[SelectionSequence], "
                strSQL = strSQL & "[RpmStd], "
                strSQL = strSQL & "[Speed1], "
                strSQL = strSQL & "[Prv1], "
                strSQL = strSQL & "[Speed2], "
                strSQL = strSQL & "[Prv2], "
                strSQL = strSQL & "[Dsps1], "
                strSQL = strSQL & "[Bh1], "
                strSQL = strSQL & "[Dsps2], "
                strSQL = strSQL & "[Bh2], "
                strSQL = strSQL & "[Dsps3], "
                strSQL = strSQL & "[Bh3], "
                strSQL = strSQL & "[Dsps4], "
                strSQL = strSQL & "[Bh4], "
                strSQL = strSQL & "[Displacement], "
                strSQL = strSQL & "[C1], "
                strSQL = strSQL & "[C2], "
                strSQL = strSQL & "[Exponent], "
                strSQL = strSQL & "[Minspd], "
                strSQL = strSQL & "[Maxspd], "
                strSQL = strSQL & "[MaxDischgPres], "
                strSQL = strSQL & "[PO1], "
                strSQL = strSQL & "[PO2], "
                strSQL = strSQL & "[PO3], "
                strSQL = strSQL & "[ATS], "
                strSQL = strSQL & "[Bhv1], "
                strSQL = strSQL & "[VacuumPortAngle], "
                strSQL = strSQL & "[VacTempCalcType], "
                strSQL = strSQL & "[NumberOfBlades], "
                strSQL = strSQL & "[BladeW], "
                strSQL = strSQL & "[BladeT], "
                strSQL = strSQL & "[BladeD], "
                strSQL = strSQL & "[BladeDD], "
                strSQL = strSQL & "[Sign], "
                strSQL = strSQL & "[ShaftA], "
                strSQL = strSQL & "[ShaftB], "
                strSQL = strSQL & "[ShaftD1], "
                strSQL = strSQL & "[ShaftD2], "
                strSQL = strSQL & "[ShaftD3], "
                strSQL = strSQL & "[ShaftL], "
                strSQL = strSQL & "[ShaftL1], "
                strSQL = strSQL & "[ShaftL3], "
                strSQL = strSQL & "[PKPSeal], "
                strSQL = strSQL & "[PCraneSeal], "
                strSQL = strSQL & "[RotorWeight], "
                strSQL = strSQL & "[DynLoadRate], "
                strSQL = strSQL & "[NumberofFeeds], "
                strSQL = strSQL & "[DropsPerMin], "
                strSQL = strSQL & "[FRNumberOfFeeds], "
                strSQL = strSQL & "[FRDropsPerMin], "
                strSQL = strSQL & "[SDMIN], "
                strSQL = strSQL & "[SDMAX], "
                strSQL = strSQL & "[ResizeOnly], "
                strSQL = strSQL & "[MatchingBooster], "
                strSQL = strSQL & "[ChartMinSpeed], "
                strSQL = strSQL & "[ChartMaxSpeed], "
                strSQL = strSQL & "[SkipPortAngle1], "
                strSQL = strSQL & "[MatchingVacuumPump], "
                strSQL = strSQL & "[PintsPerHr], "
                strSQL = strSQL & "[PintsPerHrFR]) "
                strSQL = strSQL & "Values ("
                strSQL = strSQL & gDB.FixSql(mstrModel, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrModelType, "") & ", "
                ' Short and Integer fields are joined with &, which produces digits only, so they
                ' need no decimal separator handling.
                strSQL = strSQL & mintSelectionSequence & ", "
                ' ToString follows the current culture, and Replace turns a comma decimal
                ' separator into a point. Under a comma culture, 1234.5 becomes 1234,5 and is
                ' written as 1234.5. The default format adds no group separators, so no other
                ' comma appears.
                strSQL = strSQL & mdblRpmStd.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblSpeed1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblPrv1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblSpeed2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblPrv2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblDsps1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblBh1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblDsps2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblBh2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblDsps3.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblBh3.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblDsps4.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblBh4.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblDisplacement.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblC1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblC2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblExponent.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblMinspd.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblMaxspd.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblMaxDischgPres.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblPO1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblPO2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblPO3.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & gDB.FixSql(mstrATS, "") & ", "
                strSQL = strSQL & mdblBhv1.ToString.Replace(",", ".") & ", "
                ' Same culture handling as the Double fields, applied to the Single value.
                strSQL = strSQL & msglVacuumPortAngle.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintVacTempCalcType & ", "
                strSQL = strSQL & mintNumberOfBlades & ", "
                strSQL = strSQL & mdblBladeW.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblBladeT.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblBladeD.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblBladeDD.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblSign.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblShaftA.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblShaftB.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblShaftD1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblShaftD2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblShaftD3.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblShaftL.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblShaftL1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblShaftL3.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblPKPSeal.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblPCraneSeal.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblRotorWeight.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblDynLoadRate.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mintNumberofFeeds & ", "
                strSQL = strSQL & mintDropsPerMin & ", "
                strSQL = strSQL & mintFRNumberOfFeeds & ", "
                strSQL = strSQL & mintFRDropsPerMin & ", "
                strSQL = strSQL & mdblSDMIN.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblSDMAX.ToString.Replace(",", ".") & ", "
                ' The Boolean fields go through FixSql like the strings rather than being written
                ' as numbers, so their text in the statement is whatever that helper returns.
                strSQL = strSQL & gDB.FixSql(mbolResizeOnly, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrMatchingBooster, "") & ", "
                strSQL = strSQL & mintChartMinSpeed & ", "
                strSQL = strSQL & mintChartMaxSpeed & ", "
                strSQL = strSQL & gDB.FixSql(mbolSkipPortAngle1, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrMatchingVacuumPump, "") & ", "
                ' Decimal.ToString keeps the scale, so under a comma culture 2,50 is written as
                ' 2.50.
                strSQL = strSQL & mdecPintsPerHr.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdecPintsPerHrFR.ToString.Replace(",", ".") & ")"
            Else
                ' Sets every column, not only those changed since loading, so the whole stored row
                ' is overwritten with the current field values.
                strSQL = "Update tblModels " & _
                "Set "
                strSQL = strSQL & "[Model] = " & gDB.FixSql(mstrModel, "") & ", "
                strSQL = strSQL & "[ModelType] = " & gDB.FixSql(mstrModelType, "") & ", "
                strSQL = strSQL & "[SelectionSequence] = " & mintSelectionSequence & ", "
                strSQL = strSQL & "[RpmStd] = " & mdblRpmStd.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Speed1] = " & mdblSpeed1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Prv1] = " & mdblPrv1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Speed2] = " & mdblSpeed2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Prv2] = " & mdblPrv2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Dsps1] = " & mdblDsps1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Bh1] = " & mdblBh1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Dsps2] = " & mdblDsps2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Bh2] = " & mdblBh2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Dsps3] = " & mdblDsps3.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Bh3] = " & mdblBh3.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Dsps4] = " & mdblDsps4.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Bh4] = " & mdblBh4.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Displacement] = " & mdblDisplacement.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[C1] = " & mdblC1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[C2] = " & mdblC2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Exponent] = " & mdblExponent.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Minspd] = " & mdblMinspd.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Maxspd] = " & mdblMaxspd.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[MaxDischgPres] = " & mdblMaxDischgPres.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[PO1] = " & mdblPO1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[PO2] = " & mdblPO2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[PO3] = " & mdblPO3.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ATS] = " & gDB.FixSql(mstrATS, "") & ", "
                strSQL = strSQL & "[Bhv1] = " & mdblBhv1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[VacuumPortAngle] = " & msglVacuumPortAngle.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[VacTempCalcType] = " & mintVacTempCalcType & ", "
                strSQL = strSQL & "[NumberOfBlades] = " & mintNumberOfBlades & ", "
                strSQL = strSQL & "[BladeW] = " & mdblBladeW.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[BladeT] = " & mdblBladeT.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[BladeD] = " & mdblBladeD.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[BladeDD] = " & mdblBladeDD.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Sign] = " & mdblSign.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ShaftA] = " & mdblShaftA.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ShaftB] = " & mdblShaftB.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ShaftD1] = " & mdblShaftD1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ShaftD2] = " & mdblShaftD2.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ShaftD3] = " & mdblShaftD3.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ShaftL] = " & mdblShaftL.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ShaftL1] = " & mdblShaftL1.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ShaftL3] = " & mdblShaftL3.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[PKPSeal] = " & mdblPKPSeal.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[PCraneSeal] = " & mdblPCraneSeal.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[RotorWeight] = " & mdblRotorWeight.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[DynLoadRate] = " & mdblDynLoadRate.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[NumberofFeeds] = " & mintNumberofFeeds & ", "
                strSQL = strSQL & "[DropsPerMin] = " & mintDropsPerMin & ", "
                strSQL = strSQL & "[FRNumberOfFeeds] = " & mintFRNumberOfFeeds & ", "
                strSQL = strSQL & "[FRDropsPerMin] = " & mintFRDropsPerMin & ", "
                strSQL = strSQL & "[SDMIN] = " & mdblSDMIN.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[SDMAX] = " & mdblSDMAX.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[ResizeOnly] = " & gDB.FixSql(mbolResizeOnly, "") & ", "
                strSQL = strSQL & "[MatchingBooster] = " & gDB.FixSql(mstrMatchingBooster, "") & ", "
                strSQL = strSQL & "[ChartMinSpeed] = " & mintChartMinSpeed & ", "
                strSQL = strSQL & "[ChartMaxSpeed] = " & mintChartMaxSpeed & ", "
                strSQL = strSQL & "[SkipPortAngle1] = " & gDB.FixSql(mbolSkipPortAngle1, "") & ", "
                strSQL = strSQL & "[MatchingVacuumPump] = " & gDB.FixSql(mstrMatchingVacuumPump, "") & ", "
                strSQL = strSQL & "[PintsPerHr] = " & mdecPintsPerHr.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[PintsPerHrFR] = " & mdecPintsPerHrFR.ToString.Replace(",", ".")
                ' The row is picked by the Model it was loaded or saved with, so a changed Model
                ' renames it. If none match, Save returns False.
                strSQL = strSQL & " Where Model = " & gDB.FixSql(mstrLoadedModel, "")
            End If

            ' Both branches send the statement to ExecuteNonQuery, and the value returned is
            ' tested below as the count of rows written.
            If colParms.Count > 0 Then
                lngRowsAffected = gDB.ExecuteNonQuery(strSQL, colParms)
            Else
                lngRowsAffected = gDB.ExecuteNonQuery(strSQL)
            End If
            ' The flags are cleared and the key is moved only on success. A zero count leaves the
            ' record new or dirty as before, and the fields keep the unsaved values.
            If lngRowsAffected > 0 Then
                Save = True
                mbolNew = (0 = 1)
                mbolDirty = (0 = 1)
                ' Moving the key lets the next Update or Delete find the row. After a rename from
                ' A to B, this Update matches A, and every later statement matches B.
                mstrLoadedModel = mstrModel
            End If

        Catch ex
            Throw New Exception(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Deletes every row whose Model equals the Model it was loaded or saved with. On success the
    ''' record is marked neither new nor dirty, but the fields and the loaded table keep their
    ''' values. After a property change, a later Save would issue an Update, not an Insert.
    ''' </summary>
    Public Function Delete() As Boolean

        Dim ex As Exception
        Dim strSQL As String
        Dim lngRowsAffected As Long

        Try

            Delete = False
            strSQL = "Delete from tblModels "
            ' The rows are chosen by mstrLoadedModel, not by the current Model property, so
            ' editing Model before Delete does not change which rows are removed.
            strSQL = strSQL & "Where Model = " & gDB.FixSql(mstrLoadedModel, "")
            lngRowsAffected = gDB.ExecuteNonQuery(strSQL)
            ' The key is kept after a successful Delete, so a second call targets the same Model
            ' and returns False once no such row remains.
            If lngRowsAffected > 0 Then
                Delete = True
                mbolNew = (0 = 1)
                mbolDirty = (0 = 1)
            End If

        Catch ex
            ' As in Save, only the message of a failure reaches the caller.
            Throw New Exception(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Runs statement text supplied by the caller through gDB and returns its row count. It does
    ''' not change DT, Row, the flags or the fields, so a loaded record may differ from the table
    ''' afterwards until it is retrieved again.
    ''' </summary>
    Public Function ExecuteSQL(ByVal argSQL As String) As Integer
        Try
            Return gDB.ExecuteNonQuery(argSQL)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

End Class
