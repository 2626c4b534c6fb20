' Wraps the rows of tblSizingPerformanceCurve as a single-record cursor. A Retrieve method loads a
' DataTable through the local database helper, Row points at the current row, and SetProperties
' copies that row's columns into the private fields that the properties expose. MoveFirst and
' MoveNext walk the loaded table and set EOF once no further row exists, so a Do While Not EOF
' loop handles the last row before stopping. Property setters mark the record dirty only when a
' value actually changes, and Create resets the object to a blank new record. Save then builds an
' INSERT for new records or an UPDATE keyed on SizingPerformanceCurveID, and after an insert it
' reads the generated key back from the helper.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.SqlServerCe
''' <summary>
''' Being MustInherit, this class is used through a derived class, which can add its own filtered
''' lookups on top of the protected RetrieveWhere, RetrieveFrom and RetrieveDTSQL.
''' </summary>
Public MustInherit Class bsetblSizingPerformanceCurve

    ''' <summary>
    ''' One helper instance per object; every query and command in this class goes through it, and
    ''' Save reads its Identity right after an insert.
    ''' </summary>
    Private gDB As New clsLocalDb
    ''' <summary>
    ''' Holds the result of the last Retrieve call; it is replaced on each retrieve, and MoveFirst,
    ''' MoveNext and SetProperties all read from it.
    ''' </summary>
    Private DT As New DataTable
    ''' <summary>
    ''' Index of the current row in DT, or -1 after Create or NewConnection, when no row is current.
    ''' </summary>
    Private Row As Integer
    ''' <summary>
    ''' True when there is no current row: an empty result, after Create, or after MoveNext steps
    ''' past the last row.
    ''' </summary>
    Private mbolEOF As Boolean
    ''' <summary>
    ''' Chooses INSERT over UPDATE in Save; Create sets it, while every record Retrieve and a
    ''' successful Save or Delete clear it.
    ''' </summary>
    Private mbolNew As Boolean
    ''' <summary>
    ''' When False, Save returns True without touching the database.
    ''' </summary>
    Private mbolDirty As Boolean
    Private mintSizingPerformanceCurveID As Integer
    Private mintSizingID As Integer
    Private mintYear As Short
    Private mstrSalesOffice As String
    Private mintID As Short
    Private mintAlternate As Short
    Private mintSequence As Short
    Private mdblPower As Double
    Private mdblSpeed As Double
    Private mdblVolume As Double
    Private mstrUOM As String
    Private mstrVolumeUOM As String

    Public ReadOnly Property IsDirty() As Boolean
        Get
            IsDirty = mbolDirty
        End Get
    End Property

    Public ReadOnly Property IsNew() As Boolean
        Get
            IsNew = mbolNew
        End Get
    End Property

    Public ReadOnly Property EOF() As Boolean
        Get
            EOF = mbolEOF
        End Get
    End Property

    Public Property SizingPerformanceCurveID() As Integer
        Get
            SizingPerformanceCurveID = mintSizingPerformanceCurveID
        End Get
        Set(ByVal Value As Integer)
            ' The change check keeps a record clean when it is given the value it already holds: a
            ' row loaded with SizingID 5 stays clean after SizingID = 5, but SizingID = 6 sets
            ' IsDirty to True.
            If Value <> mintSizingPerformanceCurveID Then
                mintSizingPerformanceCurveID = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property SizingID() As Integer
        Get
            SizingID = mintSizingID
        End Get
        Set(ByVal Value As Integer)
            If Value <> mintSizingID Then
                mintSizingID = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Year() As Short
        Get
            Year = mintYear
        End Get
        Set(ByVal Value As Short)
            If Value <> mintYear Then
                mintYear = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property SalesOffice() As String
        Get
            SalesOffice = mstrSalesOffice
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal, so assigning Nothing to an
            ' empty SalesOffice does not mark the record dirty.
            If Value <> mstrSalesOffice Then
                mstrSalesOffice = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property ID() As Short
        Get
            ID = mintID
        End Get
        Set(ByVal Value As Short)
            If Value <> mintID Then
                mintID = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Alternate() As Short
        Get
            Alternate = mintAlternate
        End Get
        Set(ByVal Value As Short)
            If Value <> mintAlternate Then
                mintAlternate = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Sequence() As Short
        Get
            Sequence = mintSequence
        End Get
        Set(ByVal Value As Short)
            If Value <> mintSequence Then
                mintSequence = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Power() As Double
        Get
            Power = mdblPower
        End Get
        Set(ByVal Value As Double)
            ' Doubles are compared exactly, so any difference in the last bit counts as a change.
            If Value <> mdblPower Then
                mdblPower = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Speed() As Double
        Get
            Speed = mdblSpeed
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblSpeed Then
                mdblSpeed = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Volume() As Double
        Get
            Volume = mdblVolume
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblVolume Then
                mdblVolume = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property UOM() As String
        Get
            UOM = mstrUOM
        End Get
        Set(ByVal Value As String)
            If Value <> mstrUOM Then
                mstrUOM = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property VolumeUOM() As String
        Get
            VolumeUOM = mstrVolumeUOM
        End Get
        Set(ByVal Value As String)
            If Value <> mstrVolumeUOM Then
                mstrVolumeUOM = Value
                mbolDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting dirty lets Save insert a blank record even when no property is assigned afterwards;
    ''' Clear runs last, so every field starts at 0 or "".
    ''' </summary>
    Public Sub Create()
        mbolDirty = True
        mbolNew = True
        mbolEOF = True
        Row = -1
        Clear()
    End Sub

    ''' <summary>
    ''' Resets only the field values and leaves the flags, Row and DT untouched, so each caller sets
    ''' its own state around the call.
    ''' </summary>
    Public Sub Clear()
        mintSizingPerformanceCurveID = 0
        mintSizingID = 0
        mintYear = 0
        mstrSalesOffice = ""
        mintID = 0
        mintAlternate = 0
        mintSequence = 0
        mdblPower = 0.0#
        mdblSpeed = 0.0#
        mdblVolume = 0.0#
        mstrUOM = ""
        mstrVolumeUOM = ""

    End Sub

    ''' <summary>
    ''' Flags and fields are reset before the query runs. On a hit, the first row becomes current
    ''' and the method returns True. With no rows, the fields stay cleared, EOF is True, IsNew is
    ''' False and the result is False.
    ''' </summary>
    Public Function Retrieve(ByVal argSizingPerformanceCurveID As Integer) As Boolean
        Dim bolReturn As Boolean = False
        Dim strSQL As String
        ' ---------------------------------------------------
        ' Retrieves row based on argSizingPerformanceCurveID
        ' ---------------------------------------------------
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()

        strSQL = "Select * from tblSizingPerformanceCurve where SizingPerformanceCurveID = " & _
         gDB.FixSql(argSizingPerformanceCurveID, "")
        DT = gDB.CreateDT(strSQL)
        If (DT.Rows.Count > 0) Then
            Row = 0
            mbolEOF = False
            bolReturn = True
            SetProperties()
        Else
            mbolEOF = True
        End If

        Return bolReturn
    End Function
    ''' <summary>
    ''' argWhere is appended verbatim after "where", so it must be a complete condition; for
    ''' example, "SizingID = 12 Order By Sequence" loads that sizing's rows in sequence order.
    ''' </summary>
    Protected Function RetrieveWhere(ByVal argWhere As String) As Boolean
        Dim bolReturn As Boolean = False
        Dim strSQL As String
        ' ---------------------------------------------------
        ' Retrieves rows based on argWhere
        ' ---------------------------------------------------
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()

        strSQL = "Select * from tblSizingPerformanceCurve where " & argWhere
        DT = gDB.CreateDT(strSQL)
        If (DT.Rows.Count > 0) Then
            Row = 0
            mbolEOF = False
            bolReturn = True
            SetProperties()
        Else
            mbolEOF = True
        End If

        Return bolReturn
    End Function
    ''' <summary>
    ''' argFromWhere must start with the FROM clause. Selecting only tblSizingPerformanceCurve.*
    ''' lets a caller join or filter on other tables while keeping the column names that
    ''' SetProperties reads.
    ''' </summary>
    Protected Function RetrieveFrom(ByVal argFromWhere As String) As Boolean
        Dim bolReturn As Boolean = False
        Dim strSQL As String
        ' ---------------------------------------------------
        ' Retrieves rows based on argFromWhere
        ' ---------------------------------------------------
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()

        strSQL = "Select tblSizingPerformanceCurve.* " & argFromWhere
        DT = gDB.CreateDT(strSQL)
        If (DT.Rows.Count > 0) Then
            Row = 0
            mbolEOF = False
            bolReturn = True
            SetProperties()
        Else
            mbolEOF = True
        End If

        Return bolReturn
    End Function
    ''' <summary>
    ''' Loads every row of the table, unfiltered, and makes the first one current.
    ''' </summary>
    Public Function RetrieveAll() As Boolean
        Dim bolReturn As Boolean = False
        Dim strSQL As String
        ' ---------------------------------------------------
        ' Retrieves all rows from table
        ' ---------------------------------------------------
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()

        strSQL = "Select * from tblSizingPerformanceCurve"
        DT = gDB.CreateDT(strSQL)
        If (DT.Rows.Count > 0) Then
            Row = 0
            mbolEOF = False
            bolReturn = True
            SetProperties()
        Else
            mbolEOF = True
        End If


        Return bolReturn
    End Function

    ''' <summary>
    ''' Returns a separate table and leaves DT, Row and the field values unchanged.
    ''' </summary>
    Public Function RetrieveDT() As DataTable
        Dim strSQL As String
        ' -----------------------------
        ' Returns DataTable of all rows
        ' -----------------------------
        strSQL = "Select * from tblSizingPerformanceCurve"
        Return gDB.CreateDT(strSQL)

    End Function
    ''' <summary>
    ''' Runs whatever SELECT the derived class supplies; the cursor state is unchanged.
    ''' </summary>
    Protected Function RetrieveDTSQL(ByVal argSQL As String) As DataTable
        ' -----------------------
        ' Returns DataTable of SQL
        ' -----------------------
        Return gDB.CreateDT(argSQL)

    End Function
    ''' <summary>
    ''' Opens nothing. It only resets the cursor and empties DT's rows before a Retrieve assigns the
    ''' new table.
    ''' </summary>
    Protected Sub NewConnection()
        mbolEOF = True
        Row = -1
        DT.Clear()
    End Sub

    ''' <summary>
    ''' With an empty table, EOF becomes True and reading Rows(0) in SetProperties raises errors
    ''' that its On Error Resume Next skips, so the fields keep their current values.
    ''' </summary>
    Public Sub MoveFirst()
        mbolEOF = (DT.Rows.Count = 0)
        Row = 0
        SetProperties()
    End Sub

    Public Sub MoveNext()
        ' Advances only while a later row exists. With 3 rows and Row at 2, 2 > 2 is False, so EOF
        ' turns True while Row and the fields stay on the last row.
        If (DT.Rows.Count - 1) > Row Then
            Row = Row + 1
            SetProperties()
        Else
            mbolEOF = True
        End If
    End Sub

    Protected Sub SetProperties()
        ' Any column read that fails, such as a missing column or a value that can't convert to
        ' the field type, is skipped: that field keeps its previous value and the remaining lines
        ' still run.
        On Error Resume Next
        ' DBNull becomes 0 or ""; with Option Strict Off, the Object that IIf returns is converted
        ' to the field's type at assignment.
        mintSizingPerformanceCurveID = IIf(IsDBNull(DT.Rows(Row)("SizingPerformanceCurveID")), 0, DT.Rows(Row)("SizingPerformanceCurveID"))
        mintSizingID = IIf(IsDBNull(DT.Rows(Row)("SizingID")), 0, DT.Rows(Row)("SizingID"))
        ' Year, ID, Alternate and Sequence are Short, so a stored value outside -32768..32767
        ' overflows, and that assignment is skipped.
        mintYear = IIf(IsDBNull(DT.Rows(Row)("Year")), 0, DT.Rows(Row)("Year"))
        mstrSalesOffice = IIf(IsDBNull(DT.Rows(Row)("SalesOffice")), "", DT.Rows(Row)("SalesOffice"))
        mintID = IIf(IsDBNull(DT.Rows(Row)("ID")), 0, DT.Rows(Row)("ID"))
        mintAlternate = IIf(IsDBNull(DT.Rows(Row)("Alternate")), 0, DT.Rows(Row)("Alternate"))
        mintSequence = IIf(IsDBNull(DT.Rows(Row)("Sequence")), 0, DT.Rows(Row)("Sequence"))
        mdblPower = IIf(IsDBNull(DT.Rows(Row)("Power")), 0, DT.Rows(Row)("Power"))
        mdblSpeed = IIf(IsDBNull(DT.Rows(Row)("Speed")), 0, DT.Rows(Row)("Speed"))
        mdblVolume = IIf(IsDBNull(DT.Rows(Row)("Volume")), 0, DT.Rows(Row)("Volume"))
        mstrUOM = IIf(IsDBNull(DT.Rows(Row)("UOM")), "", DT.Rows(Row)("UOM"))
        mstrVolumeUOM = IIf(IsDBNull(DT.Rows(Row)("VolumeUOM")), "", DT.Rows(Row)("VolumeUOM"))

    End Sub

    Public Function Save() As Boolean
        ' -----------------------------------
        ' Saves record to database
        ' -----------------------------------
        Dim lngRecordsAffected As Long
        Dim bolReturn As Boolean
        Dim myList As New ArrayList
        Dim strSQL As String

        ' Any failure is rethrown as a plain Exception carrying only the message, so callers can't
        ' catch specific database exception types from here.
        Try
            bolReturn = False

            ' A clean record counts as saved without running any SQL.
            If Not mbolDirty Then
                bolReturn = True
                Return bolReturn
            End If

            If mbolNew Then
                ' SizingPerformanceCurveID is left out because the database generates it; the
                ' value is read back through gDB.Identity after the insert.
                strSQL = "Insert into tblSizingPerformanceCurve("
                strSQL = strSQL & "[SizingID], "
                strSQL = strSQL & "[Year], "
                strSQL = strSQL & "[SalesOffice], "
                strSQL = strSQL & "[ID], "
                strSQL = strSQL & "[Alternate], "
                strSQL = strSQL & "[Sequence], "
                strSQL = strSQL & "[Power], "
                strSQL = strSQL & "[Speed], "
                strSQL = strSQL & "[Volume], "
                strSQL = strSQL & "[UOM], "
                strSQL = strSQL & "[VolumeUOM]) Values ("
                ' Integer fields are concatenated as their plain decimal text.
                strSQL = strSQL & mintSizingID & ", "
                strSQL = strSQL & mintYear & ", "
                strSQL = strSQL & gDB.FixSql(mstrSalesOffice, "") & ", "
                strSQL = strSQL & mintID & ", "
                strSQL = strSQL & mintAlternate & ", "
                strSQL = strSQL & mintSequence & ", "
                ' ToString follows the current culture, so the comma is replaced to give SQL a
                ' period decimal point: 1,5 under a comma-decimal culture becomes 1.5.
                strSQL = strSQL & mdblPower.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblSpeed.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblVolume.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & gDB.FixSql(mstrUOM, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrVolumeUOM, "") & ")"
            Else
                strSQL = "Update tblSizingPerformanceCurve Set "
                strSQL = strSQL & "[SizingID] = " & mintSizingID & ", "
                strSQL = strSQL & "[Year] = " & mintYear & ", "
                strSQL = strSQL & "[SalesOffice] = " & gDB.FixSql(mstrSalesOffice, "") & ", "
                strSQL = strSQL & "[ID] = " & mintID & ", "
                strSQL = strSQL & "[Alternate] = " & mintAlternate & ", "
                strSQL = strSQL & "[Sequence] = " & mintSequence & ", "
                strSQL = strSQL & "[Power] = " & mdblPower.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Speed] = " & mdblSpeed.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[Volume] = " & mdblVolume.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[UOM] = " & gDB.FixSql(mstrUOM, "") & ", "
                strSQL = strSQL & "[VolumeUOM] = " & gDB.FixSql(mstrVolumeUOM, "")
                ' The update targets whatever ID the object currently holds, so changing
                ' SizingPerformanceCurveID before Save updates a different row.
                strSQL = strSQL & " Where SizingPerformanceCurveID = " & gDB.FixSql(mintSizingPerformanceCurveID, "")
            End If

            If myList.Count > 0 Then
                lngRecordsAffected = gDB.ExecuteNonQuery(strSQL, myList)
            Else
                lngRecordsAffected = gDB.ExecuteNonQuery(strSQL)
            End If

            ' If no row is affected, for example when updating an ID that is no longer in the
            ' table, Save returns False and leaves IsNew and IsDirty unchanged, so a later Save
            ' tries again.
            If lngRecordsAffected > 0 Then
                ' Assigning through the property sets mbolDirty to True, which is why the flag is
                ' cleared afterwards on the next lines; doing it the other way round would leave a
                ' saved record looking dirty.
                If mbolNew Then SizingPerformanceCurveID = gDB.Identity
                bolReturn = True
                mbolNew = False
                mbolDirty = False
            End If


        Catch e As Exception
            ' -----------------------------------------------------
            ' On error, throw new error to outer layers.
            ' -----------------------------------------------------
            Throw New Exception(e.Message)

        End Try

        Return bolReturn
    End Function

    ''' <summary>
    ''' Deletes by the current SizingPerformanceCurveID, which is 0 for a record made by Create and
    ''' not yet saved. On success it clears the flags but keeps the field values and DT, so the
    ''' object still shows the deleted row's data. It returns False when no row matched.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim lngRecordsAffected As Long
        Dim strSQL As String
        Try
            Delete = False
            strSQL = "Delete from tblSizingPerformanceCurve "
            strSQL = strSQL & "Where SizingPerformanceCurveID = " & gDB.FixSql(mintSizingPerformanceCurveID, "")
            lngRecordsAffected = gDB.ExecuteNonQuery(strSQL)
            If lngRecordsAffected > 0 Then
                Delete = True
                mbolNew = False
                mbolDirty = False
            End If
        Catch e As Exception
            ' -----------------------------------------------------
            ' On error, throw new error to outer layers.
            ' -----------------------------------------------------
            Throw New Exception(e.Message)
        End Try

    End Function

    ''' <summary>
    ''' Runs any non-query command and returns the affected-row count converted to Integer; the
    ''' cursor and field values are unchanged.
    ''' </summary>
    Public Function ExecuteSQL(ByVal argSQL As String) As Integer
        Try
            ExecuteSQL = CType(gDB.ExecuteNonQuery(argSQL), Integer)
        Catch e As Exception
            ' -----------------------------------------------------
            ' On error, throw new error to outer layers.
            ' -----------------------------------------------------
            Throw New Exception(e.Message)
        End Try

    End Function


End Class
