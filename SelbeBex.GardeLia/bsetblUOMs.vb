''' <summary>
''' Base for one tblUOMs record at a time, read and written through clsLocalDb. A retrieve fills DT,
''' Row points at the current row, and its columns are copied into the fields below.
''' </summary>
Public MustInherit Class bsetblUOMs
    
            Private gDB As New clsLocalDb
            Private DT As New DataTable     'holds retrieved data record

            ''' <summary>
            ''' Row is -1 while no row is loaded.
            ''' </summary>
            Private Row As Integer          'current row in DT
            Private mbolEOF As Boolean      'end of file?
            Private mbolNew As Boolean      'a new record? (used by save method)
            ''' <summary>
            ''' Set True by a changing setter and by Create. Cleared by the keyed and filtered
            ''' retrieves and by a successful Save or Delete.
            ''' </summary>
            Private mbolDirty As Boolean    'record has unsaved data?

            'define class level variables to hold each field value
            Private mintUOMID As Integer
            Private mstrDescription As String
            Private mstrUOMs As String


            'define public properties here - exposes class level variables to outside world
            ReadOnly Property IsDirty() As Boolean
                Get
                    Return mbolDirty
                End Get
            End Property

            ReadOnly Property IsNew() As Boolean
                Get
                    Return mbolNew
                End Get
            End Property

            ReadOnly Property EOF() As Boolean
                Get
                    Return mbolEOF
                End Get
            End Property

            Property UOMID() As Integer
                Get
                    Return mintUOMID
                End Get
                Set(ByVal Value As Integer)
                    ' A setter marks the record dirty only when the value changes, so assigning
                    ' the current value keeps Save a no-op.
                    If Value <> mintUOMID Then
                        mintUOMID = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property Description() As String
                Get
                    Return mstrDescription
                End Get
                Set(ByVal Value As String)
                    ' VB string comparison treats Nothing and "" as equal, so that assignment does
                    ' not mark the record dirty.
                    If Value <> mstrDescription Then
                        mstrDescription = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property UOMs() As String
                Get
                    Return mstrUOMs
                End Get
                Set(ByVal Value As String)
                    If Value <> mstrUOMs Then
                        mstrUOMs = Value
                        mbolDirty = True
                    End If
                End Set
            End Property


            ''' <summary>
            ''' Dirty is forced True so Save inserts even with no property set afterwards. Clear
            ''' leaves the flags set here alone.
            ''' </summary>
            Public Sub Create()
                'clear all fields and indicate this is to be a new record
                mbolDirty = True                'this will force an insert
                mbolNew = True
                mbolEOF = True
                Row = -1                        'row pointer will be bumped by MoveNext()
                Clear()
            End Sub

            ''' <summary>
            ''' Resets field values only, including UOMID, so a Delete after Clear targets UOMID 0.
            ''' </summary>
            Public Sub Clear()
                'clear all fields

                'numeric fields will be set to 0
                'string and date fields will be set to ""
                'boolean fields will be set to false

                mintUOMID = 0
                mstrDescription = ""
                mstrUOMs = ""
            End Sub

            ''' <summary>
            ''' Returns True when the key exists. On no match the fields keep their cleared defaults
            ''' and EOF is True.
            ''' </summary>
            Public Function Retrieve(ByVal argUOMID As Integer) As Boolean
                'use for key retrieves only
                ' Call to new connection
                Dim strSQL As String
                Dim bolRec As Boolean

                bolRec = False
                mbolNew = False                         'this is used by save function
                mbolDirty = False                       'bringing up a record clears this flag
                ' Dropping the previous rows and values first means a failed lookup never shows
                ' the previous record.
                NewConnection()
                Clear()                                 'clear any properties

                strSQL = "Select * from tblUOMs where UOMID = " & gDB.FixSql(argUOMID, "")
                DT = gDB.CreateDT(strSQL)

                If DT.Rows.Count > 0 Then               'if ther are rows then get the data
                    Row = 0
                    mbolEOF = False
                    bolRec = True
                    ' SetProperties writes the fields directly, so loading leaves the dirty flag
                    ' at False.
                    SetProperties()                     'fill in the class variables
                Else
                    mbolEOF = True                      'used when retrieve return nothing
                End If

                Return bolRec
            End Function

            ''' <summary>
            ''' argWhere follows "where " exactly as given and may end with an Order By. Only the
            ''' first row is loaded; MoveNext reaches the rest.
            ''' </summary>
            Protected Function RetrieveWhere(ByVal argWhere As String) As Boolean
                'use to retrieve arbitary records - ex. RetrieveWhere( "LastName = 'smith'")
                'can control order by clause - ex. RetrieveWhere( "LastName = 'smith' Order By FirstName")

                'Note: uses a take first approach for multiple matches

                Dim strSQL As String
                Dim bolRec As Boolean

                bolRec = False
                mbolNew = False                         'this is used by save function
                mbolDirty = False                       'bringing up a record clears this flag
                NewConnection()
                Clear()                                 'clear any properties

                strSQL = "Select * from tblUOMs where " & argWhere
                DT = gDB.CreateDT(strSQL)

                If DT.Rows.Count > 0 Then               'if ther are rows then get the data
                    Row = 0
                    mbolEOF = False
                    bolRec = True
                    SetProperties()                     'fill in the class variables
                Else
                    mbolEOF = True                      'used when retrieve return nothing
                End If

                Return bolRec
            End Function

            ''' <summary>
            ''' argFromWhere must begin with a From clause that includes tblUOMs, since only its
            ''' columns are selected and read by name.
            ''' </summary>
            Protected Function RetrieveFrom(ByVal argFromWhere As String) As Boolean
                'use to retrieve arbitary records from more than one table
                'The SQL statement is build like this strSQL = "Select tblUOMs.* " & argFromWhere
                '   ex. RetrieveFrom( "from table1 inner join table2 on ...Order By table2.somefield")
                '   (note that tblUOMs.* prevents field name conflicts)
                'can control order by clause - ex. RetrieveFrom( "from ..Order By table2.field1, table2.field2")

                Dim strSQL As String
                Dim bolRec As Boolean

                bolRec = False
                mbolNew = False                         'this is used by save function
                mbolDirty = False                       'bringing up a record clears this flag
                NewConnection()
                Clear()                                 'clear any properties

                strSQL = "Select tblUOMs.* " & argFromWhere
                DT = gDB.CreateDT(strSQL)

                If DT.Rows.Count > 0 Then               'if ther are rows then get the data
                    Row = 0
                    mbolEOF = False
                    bolRec = True
                    SetProperties()                     'fill in the class variables
                Else
                    mbolEOF = True                      'used when retrieve return nothing
                End If

                Return bolRec
            End Function

            Public Function RetrieveAll() As Boolean
                'use to retrieve all records - ex. rst.RetrieveAll()

                'this method is often used with lists however RetrieveDT() would be better suited 

                Dim strSQL As String
                Dim bolRec As Boolean

                bolRec = False
                mbolNew = False                         'this is used by save function
                mbolDirty = False                       'bringing up a record clears this flag
                NewConnection()
                Clear()                                 'clear any properties

                strSQL = "Select * from tblUOMs"
                DT = gDB.CreateDT(strSQL)

                If DT.Rows.Count > 0 Then               'if ther are rows then get the data
                    Row = 0
                    mbolEOF = False
                    bolRec = True
                    SetProperties()                     'fill in the class variables
                Else
                    mbolEOF = True                      'used when retrieve return nothing
                End If

                Return bolRec
            End Function

            ''' <summary>
            ''' The local DT hides the class-level DT, so the cursor and the fields stay as they
            ''' were.
            ''' </summary>
            Public Function RetrieveDT() As DataTable
                'use to return a datatable from with all records
                'use for list building
                'not used to fill class properties
                Dim strSQL As String
                Dim DT As DataTable

                strSQL = "Select * from tblUOMs"
                DT = gDB.CreateDT(strSQL)
                Return DT
            End Function

            Protected Function RetrieveDTSQL(ByVal argSQL As String) As DataTable
                'use to return a datatable with SQL created by the user
                'not used set the properties of the class

                Return gDB.CreateDT(argSQL)
            End Function

            ''' <summary>
            ''' Leaves the object before any row with EOF True until new data is loaded.
            ''' </summary>
            Protected Sub NewConnection()
                'clean up for new use of this connection object

                mbolEOF = True
                Row = -1
                DT.Clear()
            End Sub

            ''' <summary>
            ''' Requires at least one loaded row. It rewinds without re-querying.
            ''' </summary>
            Public Sub MoveFirst()
                mbolEOF = (DT.Rows.Count = 0)
                Row = 0
                SetProperties()
            End Sub

            ''' <summary>
            ''' With 2 rows, one call from row 0 loads row 1, and the next sets EOF while keeping
            ''' row 1's values.
            ''' </summary>
            Public Sub MoveNext()
                If (DT.Rows.Count - 1) > Row Then
                    Row = Row + 1
                    SetProperties()
                Else
                    mbolEOF = True
                End If
            End Sub

            ''' <summary>
            ''' A DBNull column becomes 0 or "", matching Clear.
            ''' </summary>
            Protected Sub SetProperties()

                ' A column that cannot be read or converted keeps its old value, and the remaining
                ' lines still run.
                On Error Resume Next
                'this sub sets the class level variables
                'SetProperty looks at DT.Rows(Row).

                'when called DT and Row are already SET by 1) Retrieve, 2) RetrieveWhere, 3) RetrieveAll, 4) MoveNext, 5) MoveFirst
                'so don't have to be passed as paramaters
                'DT and Row must not be touched within this sub

                'not retrieving progammer is responsible to make sure DT and Row within bounds

                mintUOMID = IIf(IsDBNull(DT.Rows(Row)("UOMID")), 0, DT.Rows(Row)("UOMID"))
                mstrDescription = IIf(IsDBNull(DT.Rows(Row)("Description")), "", DT.Rows(Row)("Description"))
                mstrUOMs = IIf(IsDBNull(DT.Rows(Row)("UOMs")), "", DT.Rows(Row)("UOMs"))
            End Sub

            ''' <summary>
            ''' Returns True if nothing needed writing or a row was affected. Otherwise it returns
            ''' False and keeps IsNew and IsDirty for a retry.
            ''' </summary>
            Public Function Save() As Boolean

                'when save is called if mbolNew = True then an insert is done
                'if mbolNew = False then an Update is done where fieldkey = fieldkey value

                Dim lngAffected As Long
                Dim bolCommit As Boolean
                Dim strSQL As String
                Dim colParams As New ArrayList

                Try
                    bolCommit = False
                    If Not mbolDirty Then   'if nothing changed then don't save
                        bolCommit = True    'returns true because nothing needed to be written
                        Exit Try            'exit immediately
                    End If

                    If mbolNew Then
                        ' UOMID is left out of the column list because the database assigns it,
                        ' and it is read back after the insert.
                        strSQL = "Insert into tblUOMs("
                        'note: string fields are quoted by gDB.FixSql()
                        'number fields are not quoted

                        'note the space after each comma

                        'note Retrieve() sets the following flag mbolNew = False so that a save will perform an update
                        'to create a new record manually set this flag to true before calling save() (or call Create())

                        strSQL &= "[Description], "
                        strSQL &= "[UOMs]) Values ("
                        strSQL &= "" & gDB.FixSql(mstrDescription, "") & ", "      'string field
                        strSQL &= "" & gDB.FixSql(mstrUOMs, "") & ")"      'string field

                    Else
                        ' Writes both columns to the row whose UOMID matches the current value.
                        strSQL = "Update tblUOMs Set "

                        strSQL &= "[Description] = " & gDB.FixSql(mstrDescription, "") & ", "      'string field
                        strSQL &= "[UOMs] = " & gDB.FixSql(mstrUOMs, "")      'string field

                        strSQL &= " Where UOMID = " & gDB.FixSql(mintUOMID, "")
                    End If

                    If colParams.Count > 0 Then
                        lngAffected = gDB.ExecuteNonQuery(strSQL, colParams)
                    Else
                        lngAffected = gDB.ExecuteNonQuery(strSQL)
                    End If

                    If lngAffected > 0 Then
                        If mbolNew Then         'get id of last insert statment
                            ' The property setter marks the record dirty again, so the dirty flag
                            ' must be cleared after this line.
                            UOMID = gDB.Identity          'card property to tables primary key
                        End If
                        bolCommit = True
                        mbolNew = False
                        mbolDirty = False
                    End If

                Catch ex As Exception
                    ' Callers receive a plain Exception carrying only the original message.
                    Throw New Exception(ex.Message)
                End Try

                Return bolCommit
            End Function

            ''' <summary>
            ''' Matches on the current UOMID only and returns False when no row matched. Fields and
            ''' cursor are left unchanged.
            ''' </summary>
            Public Function Delete() As Boolean
                'deletes the current record
                'note: the properties of the class must be filled in
                'in order to delete - do a rst.Retrieve() first

                Dim lngAffected As Long
                Dim bolCommit As Boolean
                Dim strSQL As String
                Try
                    bolCommit = False
                    strSQL = "Delete from tblUOMs "
                    strSQL &= "Where UOMID = " & gDB.FixSql(mintUOMID, "")
                    lngAffected = gDB.ExecuteNonQuery(strSQL)
                    If lngAffected > 0 Then
                        bolCommit = True
                        mbolNew = False
                        mbolDirty = False
                    End If

                Catch ex As Exception
                    Throw New Exception(ex.Message)
                End Try

                Return bolCommit
            End Function

            ''' <summary>
            ''' Returns the affected-row count without touching the cursor, the flags or the fields.
            ''' </summary>
            Public Function ExecuteSQL(ByVal argSQL As String) As Integer
                'use to run any SQL that does not return a datatable

                Try
                    Return gDB.ExecuteNonQuery(argSQL)
                Catch ex As Exception
                    Throw New Exception(ex.Message)
                End Try
            End Function


End Class
