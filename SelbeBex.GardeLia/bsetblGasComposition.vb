''' <summary>
''' Maps tblGasComposition rows onto a cursor-style record. Retrieve, RetrieveWhere, RetrieveFrom
''' and RetrieveAll fill a DataTable through clsLocalDb and copy its first row into the fields via
''' SetProperties, and MoveFirst and MoveNext walk the remaining rows until EOF. Changing any
''' property marks the record dirty, and Create starts a blank record flagged as new. For new
''' records Save sends an INSERT that lets the database assign GasCompID, then reads the key back
''' from gDB.Identity; otherwise it sends an UPDATE keyed on GasCompID.
''' </summary>
Public MustInherit Class bsetblGasComposition
#Region " Class Variable Definitions "
    Private gDB As New clsLocalDb
    Private DT As New DataTable
    ''' <summary>
    ''' Current row index into DT; -1 after Create or NewConnection means no row is selected.
    ''' </summary>
    Private Row As Integer
    Private mbolEOF As Boolean
    Private mbolNew As Boolean
    ''' <summary>
    ''' Save checks Dirty first: while it is False, Save reports success without running any SQL.
    ''' </summary>
    Private mbolDirty As Boolean

    Private mintGasCompID As Integer
    Private mstrGasCompName As String
    Private mstrGasName As String
    Private mdecMolPct As Decimal
#End Region

#Region " Public Methods and Properties "
    Public ReadOnly Property IsDirty() As Boolean
        Get
            Return mbolDirty
        End Get
    End Property

    Public ReadOnly Property IsNew() As Boolean
        Get
            Return mbolNew
        End Get
    End Property

    Public ReadOnly Property [EOF]() As Boolean
        Get
            Return mbolEOF
        End Get
    End Property

    Public Property GasCompID() As Integer
        Get
            Return mintGasCompID
        End Get
        Set(ByVal value As Integer)
            ' Assigning an equal value leaves the dirty flag alone.
            If Not value = mintGasCompID Then
                mintGasCompID = value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property GasCompName() As String
        Get
            Return mstrGasCompName
        End Get
        Set(ByVal value As String)
            If value <> mstrGasCompName Then
                mstrGasCompName = value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property GasName() As String
        Get
            Return mstrGasName
        End Get
        Set(ByVal value As String)
            If value <> mstrGasName Then
                mstrGasName = value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property MolPct() As Decimal
        Get
            Return mdecMolPct
        End Get
        Set(ByVal value As Decimal)
            If value <> mdecMolPct Then
                mdecMolPct = value
                mbolDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dirty is forced True so a blank new record still reaches the INSERT branch of Save.
    ''' </summary>
    Public Sub Create()
        mbolDirty = True
        mbolNew = True
        mbolEOF = True
        Row = -1
        Clear()
    End Sub

    Public Sub Clear()
        mintGasCompID = 0
        mstrGasCompName = ""
        mstrGasName = ""
        mdecMolPct = 0
    End Sub

    ''' <summary>
    ''' On success the fields reflect row 0 of the result; when no row matches, EOF stays True and
    ''' the fields hold the defaults from Clear.
    ''' </summary>
    Public Function Retrieve(ByVal argGasCompID As Integer) As Boolean
        Retrieve = False
        ' The flags are reset here because loading writes the private fields and bypasses the
        ' setters that would raise Dirty.
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()
        Dim strSQL As String = "Select * from tblGasComposition where GasCompID = " & gDB.FixSql(argGasCompID, "")

        DT = gDB.CreateDT(strSQL)
        If DT.Rows.Count > 0 Then
            Row = 0
            mbolEOF = False
            Retrieve = True
            SetProperties()
        Else
            mbolEOF = True
        End If
    End Function

    Protected Function RetrieveWhere(ByVal argWhere As String) As Boolean
        RetrieveWhere = False
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()
        ' The caller's condition is appended verbatim after WHERE, so argWhere must be a complete
        ' condition.
        Dim strSQL As String = "Select * from tblGasComposition where " & argWhere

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

    Protected Function RetrieveFrom(ByVal argFromWhere As String) As Boolean
        RetrieveFrom = False
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()
        ' argFromWhere supplies everything from FROM onward; selecting only tblGasComposition.*
        ' keeps the column names that SetProperties expects, even when other tables are joined.
        Dim strSQL As String = "Select tblGasComposition.* " & argFromWhere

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

    Public Function RetrieveAll() As Boolean
        RetrieveAll = False
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()
        Dim strSQL As String = "Select * from tblGasComposition"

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
    ''' Returns a fresh table and leaves DT, Row and the flags unchanged.
    ''' </summary>
    Public Function RetrieveDT() As DataTable
        Dim strSQL As String = "Select * from tblGasComposition"

        Return gDB.CreateDT(strSQL)
    End Function

    ''' <summary>
    ''' Runs the caller's SQL and hands back the table without loading it into the fields.
    ''' </summary>
    Protected Function RetrieveDTSQL(ByVal argSQL As String) As DataTable
        Return gDB.CreateDT(argSQL)
    End Function

    ''' <summary>
    ''' Invalidates the cursor and empties the old rows; each retrieve then replaces DT with the
    ''' query result.
    ''' </summary>
    Protected Sub NewConnection()
        mbolEOF = True
        Row = -1
        DT.Clear()
    End Sub

    Public Sub MoveFirst()
        mbolEOF = (DT.Rows.Count = 0)
        Row = 0
        SetProperties()
    End Sub

    ''' <summary>
    ''' EOF turns True only when MoveNext is called on the last row. With 2 rows, a
    ''' read-then-MoveNext loop reads row 0, moves to row 1, reads it, and only then sees EOF.
    ''' </summary>
    Public Sub MoveNext()
        If DT.Rows.Count - 1 > Row Then
            Row += 1
            SetProperties()
        Else
            mbolEOF = True
        End If
    End Sub

    ''' <summary>
    ''' IIf substitutes 0 or an empty string for DBNull, the Object result is converted to each
    ''' field's type, and any failing read skips only that assignment.
    ''' </summary>
    Protected Sub SetProperties()
        On Error Resume Next

        mintGasCompID = IIf(IsDBNull(DT.Rows(Row)("GasCompID")), 0, DT.Rows(Row)("GasCompID"))
        mstrGasCompName = IIf(IsDBNull(DT.Rows(Row)("GasCompName")), "", DT.Rows(Row)("GasCompName"))
        mstrGasName = IIf(IsDBNull(DT.Rows(Row)("GasName")), "", DT.Rows(Row)("GasName"))
        mdecMolPct = IIf(IsDBNull(DT.Rows(Row)("MolPct")), 0, DT.Rows(Row)("MolPct"))
    End Sub

    Public Function Save() As Boolean
        Try
            Dim lngRows As Long
            Dim strSQL As String
            Dim pvaParams As New System.Collections.ArrayList

            Save = False
            If Not mbolDirty Then
                Save = True
                Exit Function
            End If

            ' GasCompID is left out of the column list, so the database supplies the key.
            If mbolNew Then
                strSQL = "Insert into tblGasComposition("
                strSQL = strSQL & "[GasCompName], "
                strSQL = strSQL & "[GasName], "
                strSQL = strSQL & "[MolPct]) Values ("
                strSQL = strSQL & gDB.FixSql(mstrGasCompName, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrGasName, "") & ", "
                ' Replacing commas gives a point decimal separator whatever the culture: 12,5
                ' becomes 12.5.
                strSQL = strSQL & mdecMolPct.ToString.Replace(",", ".") & ") "
            Else
                strSQL = "Update tblGasComposition Set "
                strSQL = strSQL & "[GasCompName] = " & gDB.FixSql(mstrGasCompName, "") & ", "
                strSQL = strSQL & "[GasName] = " & gDB.FixSql(mstrGasName, "") & ", "
                strSQL = strSQL & "[MolPct] = " & mdecMolPct.ToString.Replace(",", ".")
                strSQL = strSQL & " Where GasCompID = " & gDB.FixSql(mintGasCompID, "")
            End If

            If pvaParams.Count > 0 Then
                lngRows = gDB.ExecuteNonQuery(strSQL, pvaParams)
            Else
                lngRows = gDB.ExecuteNonQuery(strSQL)
            End If

            If lngRows > 0 Then
                ' This runs while mbolNew is still True and before the flags are cleared. The
                ' setter raises Dirty when the Identity value differs, and the lines below reset
                ' it, so the saved record ends clean.
                If mbolNew Then Me.GasCompID = gDB.Identity
                Save = True
                mbolNew = False
                mbolDirty = False
            End If

        Catch Ex As Exception
            Throw New Exception(Ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Uses the current GasCompID, which stays 0 after Create until Save or the setter assigns one.
    ''' </summary>
    Public Function Delete() As Boolean
        Try
            Delete = False
            Dim strSQL As String = "Delete from tblGasComposition "
            strSQL = strSQL & "Where GasCompID = " & gDB.FixSql(mintGasCompID, "")

            Dim lngRows As Long = gDB.ExecuteNonQuery(strSQL)
            If lngRows > 0 Then
                Delete = True
                mbolNew = False
                mbolDirty = False
            End If

        Catch Ex As Exception
            Throw New Exception(Ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Passes the statement straight to the database and returns its affected-row count as an
    ''' Integer.
    ''' </summary>
    Public Function ExecuteSQL(ByVal argSQL As String) As Integer
        Try
            ExecuteSQL = CInt(gDB.ExecuteNonQuery(argSQL))

        Catch Ex As Exception
            Throw New Exception(Ex.Message)
        End Try
    End Function

#End Region

End Class
