''' <summary>
''' Wraps rows of tblCoolantProps in a single-record cursor. The Retrieve family loads a DataTable
''' through clsLocalDb, SetProperties copies the current row into private fields, and MoveFirst and
''' MoveNext step the row index until EOF. Property setters raise the dirty flag only when a value
''' actually changes, and Create marks a blank record as new and dirty. Save chooses an INSERT or an
''' UPDATE from the new flag and clears both flags once the database reports at least one affected
''' row. Only derived classes can use the free-form where, from and raw-SQL loaders, because they
''' are protected.
''' </summary>
Public MustInherit Class bsetblCoolantProps
#Region " Class Variable Definitions "
    Private gDB As New clsLocalDb
    Private DT As New DataTable
    ''' <summary>
    ''' Zero-based index into DT for the current record; -1 means no row is positioned.
    ''' </summary>
    Private Row As Integer
    ''' <summary>
    ''' New selects INSERT over UPDATE in Save, and Dirty lets Save skip the database entirely when
    ''' nothing changed.
    ''' </summary>
    Private mbolEOF As Boolean
    Private mbolNew As Boolean
    Private mbolDirty As Boolean

    Private mintCoolantPropID As Integer
    Private mstrMedia As String
    Private mdblCp As Double
    Private mdblSG As Double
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

    Public Property CoolantPropID() As Integer
        Get
            Return mintCoolantPropID
        End Get
        Set(ByVal value As Integer)
            ' Comparing before assigning means that setting the same value again does not mark the
            ' record dirty.
            If Not value = mintCoolantPropID Then
                mintCoolantPropID = value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Media() As String
        Get
            Return mstrMedia
        End Get
        Set(ByVal value As String)
            If value <> mstrMedia Then
                mstrMedia = value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property Cp() As Double
        Get
            Return mdblCp
        End Get
        Set(ByVal value As Double)
            If value <> mdblCp Then
                mdblCp = value
                mbolDirty = True
            End If
        End Set
    End Property

    Public Property SG() As Double
        Get
            Return mdblSG
        End Get
        Set(ByVal value As Double)
            If value <> mdblSG Then
                mdblSG = value
                mbolDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dirty is forced on so Save writes the blank record even if no property is changed later; EOF
    ''' with Row -1 detaches it from any loaded rows.
    ''' </summary>
    Public Sub Create()
        mbolDirty = True
        mbolNew = True
        mbolEOF = True
        Row = -1
        Clear()
    End Sub

    ''' <summary>
    ''' Resets only the field values; the flags, the cursor and the loaded rows are left as they
    ''' are.
    ''' </summary>
    Public Sub Clear()
        mintCoolantPropID = 0
        mstrMedia = ""
        mdblCp = 0
        mdblSG = 0
    End Sub

    Public Function Retrieve(ByVal argCoolantPropID As Integer) As Boolean
        Retrieve = False
        ' Flags are reset here because SetProperties writes the private fields directly and never
        ' raises Dirty.
        mbolNew = False
        mbolDirty = False
        NewConnection()
        ' Clearing before the query means a miss leaves 0 and empty strings rather than values
        ' from an earlier record.
        Clear()
        Dim strSQL As String = "Select * from tblCoolantProps where CoolantPropID = " & gDB.FixSql(argCoolantPropID, "")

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
        Dim strSQL As String = "Select * from tblCoolantProps where " & argWhere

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
        ' argFromWhere must start at the FROM clause; selecting only tblCoolantProps.* keeps the
        ' column names that SetProperties reads, even across joins.
        Dim strSQL As String = "Select tblCoolantProps.* " & argFromWhere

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
        Dim strSQL As String = "Select * from tblCoolantProps"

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
    ''' Returns a separate table of all rows without touching the cursor, the flags or the fields.
    ''' </summary>
    Public Function RetrieveDT() As DataTable
        Dim strSQL As String = "Select * from tblCoolantProps"

        Return gDB.CreateDT(strSQL)
    End Function

    Protected Function RetrieveDTSQL(ByVal argSQL As String) As DataTable
        Return gDB.CreateDT(argSQL)
    End Function

    ''' <summary>
    ''' Resets the cursor to no row and empties the current table's rows before a retrieve replaces
    ''' DT.
    ''' </summary>
    Protected Sub NewConnection()
        mbolEOF = True
        Row = -1
        DT.Clear()
    End Sub

    ''' <summary>
    ''' On an empty table EOF becomes True, yet Row is still 0, so the reads in SetProperties fail
    ''' and are skipped.
    ''' </summary>
    Public Sub MoveFirst()
        mbolEOF = (DT.Rows.Count = 0)
        Row = 0
        SetProperties()
    End Sub

    ''' <summary>
    ''' With 3 rows, calls starting from Row 0 reach Row 1 and then Row 2; the next call leaves Row
    ''' at 2 and sets EOF, so the fields keep the last row's values.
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
    ''' IIf maps DBNull to 0 or an empty string, and any failing read skips only that assignment, so
    ''' the field keeps its previous value.
    ''' </summary>
    Protected Sub SetProperties()
        On Error Resume Next

        mintCoolantPropID = IIf(IsDBNull(DT.Rows(Row)("CoolantPropID")), 0, DT.Rows(Row)("CoolantPropID"))
        mstrMedia = IIf(IsDBNull(DT.Rows(Row)("Media")), "", DT.Rows(Row)("Media"))
        mdblCp = IIf(IsDBNull(DT.Rows(Row)("Cp")), 0, DT.Rows(Row)("Cp"))
        mdblSG = IIf(IsDBNull(DT.Rows(Row)("SG")), 0, DT.Rows(Row)("SG"))
    End Sub

    ''' <summary>
    ''' Returns True at once when nothing changed. Otherwise it returns True only if at least one
    ''' row was affected; after zero rows New and Dirty stay set, so a later Save runs the same
    ''' statement again.
    ''' </summary>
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

            If mbolNew Then
                strSQL = "Insert into tblCoolantProps("
                strSQL = strSQL & "[CoolantPropID], "
                strSQL = strSQL & "[Media], "
                strSQL = strSQL & "[Cp], "
                strSQL = strSQL & "[SG]) Values ("
                ' The key is written explicitly, so a new record inserts 0 from Clear unless
                ' CoolantPropID is set first.
                strSQL = strSQL & mintCoolantPropID & ", "
                strSQL = strSQL & gDB.FixSql(mstrMedia, "") & ", "
                ' ToString follows the current culture, so a comma decimal separator is turned
                ' into a point: 4,18 becomes 4.18 in the SQL text.
                strSQL = strSQL & mdblCp.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & mdblSG.ToString.Replace(",", ".") & ") "
            Else
                strSQL = "Update tblCoolantProps Set "
                strSQL = strSQL & "[Media] = " & gDB.FixSql(mstrMedia, "") & ", "
                strSQL = strSQL & "[Cp] = " & mdblCp.ToString.Replace(",", ".") & ", "
                strSQL = strSQL & "[SG] = " & mdblSG.ToString.Replace(",", ".")
                ' The WHERE clause uses the current field value, so changing CoolantPropID on a
                ' loaded record makes the update go to the row with the new ID.
                strSQL = strSQL & " Where CoolantPropID = " & gDB.FixSql(mintCoolantPropID, "")
            End If

            If pvaParams.Count > 0 Then
                lngRows = gDB.ExecuteNonQuery(strSQL, pvaParams)
            Else
                lngRows = gDB.ExecuteNonQuery(strSQL)
            End If

            If lngRows > 0 Then
                Save = True
                mbolNew = False
                mbolDirty = False
            End If

        Catch Ex As Exception
            Throw New Exception(Ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' On success the flags are cleared but the field values stay, so a following Save with no
    ''' property change does nothing.
    ''' </summary>
    Public Function Delete() As Boolean
        Try
            Delete = False
            Dim strSQL As String = "Delete from tblCoolantProps "
            strSQL = strSQL & "Where CoolantPropID = " & gDB.FixSql(mintCoolantPropID, "")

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
    ''' Runs the given statement text and returns the affected-row count, converted to Integer.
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
