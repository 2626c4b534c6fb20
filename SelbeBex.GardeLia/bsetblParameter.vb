''' <summary>
''' Maps rows of tblParameter to Name and Value properties through a row cursor over a DataTable.
''' The Retrieve methods load a result set, point the cursor at its first row and copy that row into
''' the fields; MoveFirst and MoveNext walk the cursor, and Save writes changes back as an insert or
''' an update. Three flags are shared by every path: EOF marks the cursor as past the rows, IsNew
''' chooses insert over update, and IsDirty lets Save skip unchanged records. Call Create before
''' filling in a new record, or a Retrieve method before editing or deleting a stored one.
''' </summary>
Public MustInherit Class bsetblParameter
    Private gDB As New clsLocalDb
    Private DT As New DataTable
    Private Row As Integer
    Private mbolEOF As Boolean
    Private mbolNew As Boolean
    Private mbolDirty As Boolean
    Public ReadOnly Property IsDirty As Boolean
        Get
            Return mbolDirty
        End Get
    End Property
    Public ReadOnly Property IsNew As Boolean
        Get
            Return mbolNew
        End Get
    End Property
    Public ReadOnly Property EOF As Boolean
        Get
            Return mbolEOF
        End Get
    End Property

    Private mstrName As String
    ' The Name that the stored row carries, so an Update or Delete finds it after a rename.
    Private mstrLoadedName As String = ""
    Public Property Name As String
        Get
            Return mstrName
        End Get

        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal, so assigning "" to a field that
            ' has never been set does not mark the record dirty.
            If Value <> mstrName Then
                mstrName = Value
                mbolDirty = True
            End If
        End Set
    End Property

    Private mstrValue As String
    Public Property Value As String
        Get
            Return mstrValue
        End Get

        Set(ByVal Value As String)
            If Value <> mstrValue Then
                mstrValue = Value
                mbolDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sets the flags so that Save takes the insert path. Row -1 and EOF True mean that no loaded
    ''' row is current.
    ''' </summary>
    Public Sub Create()
        mbolDirty = True
        mbolNew = True
        mbolEOF = True
        Row = -1
        Clear()
    End Sub
    ''' <summary>
    ''' Resets the loaded Name along with the values, so a record started here has no stored row for
    ''' an update or a delete to match.
    ''' </summary>
    Public Sub Clear()
        mstrName = ""
        mstrLoadedName = ""
        mstrValue = ""
    End Sub

    ''' <summary>
    ''' The flags are reset first so that the loaded record counts as stored and unchanged. When no
    ''' row matches, EOF is set, the fields stay empty and the function returns False.
    ''' </summary>
    Public Function Retrieve(ByVal argName As String) As Boolean
        Retrieve = False
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()

        Dim strSQL As String
        strSQL = "Select * from tblParameter " & _
                    "where Name = " & gDB.FixSql(argName, "")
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
    ''' <summary>
    ''' argWhere is appended exactly as given after "where", so the caller supplies the whole
    ''' condition.
    ''' </summary>
    Protected Function RetrieveWhere(ByVal argWhere As String) As Boolean
        RetrieveWhere = False
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()

        Dim strSQL As String
        strSQL = "Select * from tblParameter where " & argWhere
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
    ''' argFromWhere must supply the FROM clause, with any joins and filter. Only tblParameter
    ''' columns are selected, so SetProperties still finds Name and Value.
    ''' </summary>
    Protected Function RetrieveFrom(ByVal argFromWhere As String) As Boolean
        RetrieveFrom = False
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()

        Dim strSQL As String
        strSQL = "Select tblParameter.* " & argFromWhere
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

        Dim strSQL As String
        strSQL = "Select * from tblParameter"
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
    ''' Returns a separate table and leaves the cursor and the fields untouched.
    ''' </summary>
    Public Function RetrieveDT() As DataTable
        Dim strSQL As String
        strSQL = "Select * from tblParameter"
        Return gDB.CreateDT(strSQL)
    End Function
    Protected Function RetrieveDTSQL(ByVal argSQL As String) As DataTable
        Return gDB.CreateDT(argSQL)
    End Function
    ''' <summary>
    ''' Opens nothing: it empties the current table and puts the cursor before its first row.
    ''' </summary>
    Protected Sub NewConnection()
        mbolEOF = True
        Row = -1
        DT.Clear()
    End Sub

    ''' <summary>
    ''' EOF follows the row count, but Row is set to 0 even when the table is empty.
    ''' </summary>
    Public Sub MoveFirst()
        mbolEOF = (DT.Rows.Count = 0)
        Row = 0
        SetProperties()
    End Sub
    ''' <summary>
    ''' With 3 rows and Row = 2, the test 2 &gt; 2 fails, so EOF is set, Row stays 2 and the fields
    ''' keep the last row's values.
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
    ''' DBNull becomes "". Copying Name into the loaded Name lets a later Update or Delete target
    ''' this row even after a rename.
    ''' </summary>
    Protected Sub SetProperties()
        On Error Resume Next

        mstrName = IIf(IsDBNull(DT.Rows(Row).Item("Name")), "", DT.Rows(Row).Item("Name"))
        mstrLoadedName = mstrName
        mstrValue = IIf(IsDBNull(DT.Rows(Row).Item("Value")), "", DT.Rows(Row).Item("Value"))
    End Sub

    Public Function Save() As Boolean
        Save = False
        Try
            ' A record with no changes reports success without a database call.
            If Not mbolDirty Then
                Save = True
                Exit Function
            End If
            Dim sqlParameters As New ArrayList
            Dim strSQL As String
            If mbolNew Then
                strSQL = "Insert into tblParameter("
                strSQL += "[Name], "
                strSQL += "[Value]) Values ("
                strSQL += gDB.FixSql(mstrName, "") & ", "
                strSQL += gDB.FixSql(mstrValue, "") & ")"
            Else
                strSQL = "Update tblParameter Set "
                strSQL += "[Name] = " & gDB.FixSql(mstrName, "") & ", "
                strSQL += "[Value] = " & gDB.FixSql(mstrValue, "")
                ' The row is matched by the Name it was loaded or saved with, so a changed Name
                ' renames it.
                strSQL += " Where Name = " & gDB.FixSql(mstrLoadedName, "")
            End If
            Dim lngReturn As Long
            If sqlParameters.Count > 0 Then
                lngReturn = gDB.ExecuteNonQuery(strSQL, sqlParameters)
            Else
                lngReturn = gDB.ExecuteNonQuery(strSQL)
            End If
            ' Only a positive return counts as success. If no stored row carries the loaded Name,
            ' Save returns False and the flags stay set, so the call can be retried.
            If lngReturn > 0 Then
                Save = True
                mbolNew = False
                mbolDirty = False
                ' After an insert, this makes the next Save update the row just written.
                mstrLoadedName = mstrName
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' The row is matched by its loaded Name, so an unsaved rename still deletes the stored row.
    ''' The fields keep their values afterwards.
    ''' </summary>
    Public Function Delete() As Boolean
        Delete = False
        Try
            Dim strSQL As String
            strSQL = "Delete from tblParameter "
            strSQL += "Where Name = " & gDB.FixSql(mstrLoadedName, "")
            Dim lngReturn As Long
            lngReturn = gDB.ExecuteNonQuery(strSQL)
            If lngReturn > 0 Then
                Delete = True
                mbolNew = False
                mbolDirty = False
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Runs arbitrary SQL and returns what gDB.ExecuteNonQuery returns, without touching the
    ''' cursor, the flags or the fields.
    ''' </summary>
    Public Function ExecuteSQL(ByVal argSQL As String) As Integer
        Try
            Return gDB.ExecuteNonQuery(argSQL)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
End Class
