''' <summary>
''' Base for one tblSizingWarnings record at a time. A retrieve fills DT, Row points at the current
''' row, and that row's columns are copied into the private fields below. Derived classes add their
''' own queries through the protected retrieve methods.
''' </summary>
Public MustInherit Class bsetblSizingWarnings
    
            Private gDB As New clsDb
            Private DT As New DataTable     'holds retrieved data record

            ''' <summary>
            ''' Row is -1 while no row is loaded. NewConnection and Create set it there.
            ''' </summary>
            Private Row As Integer          'current row in DT
            Private mbolEOF As Boolean      'end of file?
            Private mbolNew As Boolean      'a new record? (used by save method)
            ''' <summary>
            ''' Set True by a changing property setter and by Create. Cleared by Retrieve,
            ''' RetrieveWhere, RetrieveFrom and a successful Save or Delete.
            ''' </summary>
            Private mbolDirty As Boolean    'record has unsaved data?

            'define class level variables to hold each field value
            Private mintWarningNumber As Integer
            Private mintSizingID As Integer
            Private mdblYear As Double
            Private mstrSalesOffice As String
            Private mintID As Short
            Private mintAlternate As Short
            Private mintStage As Short
            Private mstrWarning As String
            Private mstrParm1 As String
            Private mstrParm2 As String
            Private mstrParm3 As String
            Private mstrParm4 As String
            Private mintSizeWarningNumber As Integer
            Private mbolFatalWarning As Boolean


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

            Property WarningNumber() As Integer
                Get
                    Return mintWarningNumber
                End Get
                Set(ByVal Value As Integer)
                    ' A setter marks the record dirty only when the value actually changes, so
                    ' assigning the current value keeps Save a no-op. Every property below follows
                    ' this rule.
                    If Value <> mintWarningNumber Then
                        mintWarningNumber = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property SizingID() As Integer
                Get
                    Return mintSizingID
                End Get
                Set(ByVal Value As Integer)
                    If Value <> mintSizingID Then
                        mintSizingID = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property Year() As Double
                Get
                    Return mdblYear
                End Get
                Set(ByVal Value As Double)
                    ' Year is compared exactly as a Double, so any difference, however small,
                    ' marks the record dirty.
                    If Value <> mdblYear Then
                        mdblYear = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property SalesOffice() As String
                Get
                    Return mstrSalesOffice
                End Get
                Set(ByVal Value As String)
                    ' VB string comparison treats Nothing and "" as equal, so assigning Nothing
                    ' over "" does not mark the record dirty.
                    If Value <> mstrSalesOffice Then
                        mstrSalesOffice = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property ID() As Short
                Get
                    Return mintID
                End Get
                Set(ByVal Value As Short)
                    If Value <> mintID Then
                        mintID = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property Alternate() As Short
                Get
                    Return mintAlternate
                End Get
                Set(ByVal Value As Short)
                    If Value <> mintAlternate Then
                        mintAlternate = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property Stage() As Short
                Get
                    Return mintStage
                End Get
                Set(ByVal Value As Short)
                    If Value <> mintStage Then
                        mintStage = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property Warning() As String
                Get
                    Return mstrWarning
                End Get
                Set(ByVal Value As String)
                    If Value <> mstrWarning Then
                        mstrWarning = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property Parm1() As String
                Get
                    Return mstrParm1
                End Get
                Set(ByVal Value As String)
                    If Value <> mstrParm1 Then
                        mstrParm1 = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property Parm2() As String
                Get
                    Return mstrParm2
                End Get
                Set(ByVal Value As String)
                    If Value <> mstrParm2 Then
                        mstrParm2 = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property Parm3() As String
                Get
                    Return mstrParm3
                End Get
                Set(ByVal Value As String)
                    If Value <> mstrParm3 Then
                        mstrParm3 = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property Parm4() As String
                Get
                    Return mstrParm4
                End Get
                Set(ByVal Value As String)
                    If Value <> mstrParm4 Then
                        mstrParm4 = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property SizeWarningNumber() As Integer
                Get
                    Return mintSizeWarningNumber
                End Get
                Set(ByVal Value As Integer)
                    If Value <> mintSizeWarningNumber Then
                        mintSizeWarningNumber = Value
                        mbolDirty = True
                    End If
                End Set
            End Property

            Property FatalWarning() As Boolean
                Get
                    Return mbolFatalWarning
                End Get
                Set(ByVal Value As Boolean)
                    If Value <> mbolFatalWarning Then
                        mbolFatalWarning = Value
                        mbolDirty = True
                    End If
                End Set
            End Property


            ''' <summary>
            ''' Dirty is forced True so Save inserts even if no property is set afterwards. In that
            ''' case every column goes in with its cleared default.
            ''' </summary>
            Public Sub Create()
                'clear all fields and indicate this is to be a new record
                mbolDirty = True                'this will force an insert
                mbolNew = True
                mbolEOF = True
                Row = -1                        'row pointer will be bumped by MoveNext()
                ' Clear touches only field values, so the flags set above survive it.
                Clear()
            End Sub

            ''' <summary>
            ''' Resets field values only. IsNew, IsDirty, EOF and Row are left as they are, so Clear
            ''' alone never marks the record for saving.
            ''' </summary>
            Public Sub Clear()
                'clear all fields

                'numeric fields will be set to 0
                'string and date fields will be set to ""
                'boolean fields will be set to false

                mintWarningNumber = 0
                mintSizingID = 0
                mdblYear = 0
                mstrSalesOffice = ""
                mintID = 0
                mintAlternate = 0
                mintStage = 0
                mstrWarning = ""
                mstrParm1 = ""
                mstrParm2 = ""
                mstrParm3 = ""
                mstrParm4 = ""
                mintSizeWarningNumber = 0
                mbolFatalWarning = False
            End Sub

            ''' <summary>
            ''' Returns True when a row with this key exists. On no match the fields stay at their
            ''' cleared defaults and EOF is True.
            ''' </summary>
            Public Function Retrieve(ByVal argWarningNumber As Integer) As Boolean
                'use for key retrieves only
                ' Call to new connection
                Dim strSQL As String
                Dim bolRec As Boolean

                bolRec = False
                mbolNew = False                         'this is used by save function
                mbolDirty = False                       'bringing up a record clears this flag
                ' NewConnection and Clear together drop the previous rows and field values, so a
                ' lookup that finds nothing never shows the previous record.
                NewConnection()
                Clear()                                 'clear any properties

                strSQL = "Select * from tblSizingWarnings where WarningNumber = " & gDB.FixSql(argWarningNumber, "")
                DT = gDB.CreateDT(strSQL)

                If DT.Rows.Count > 0 Then               'if ther are rows then get the data
                    Row = 0
                    mbolEOF = False
                    bolRec = True
                    ' SetProperties writes the private fields directly, not the properties, so
                    ' loading leaves the dirty flag cleared above at False.
                    SetProperties()                     'fill in the class variables
                Else
                    mbolEOF = True                      'used when retrieve return nothing
                End If

                Return bolRec
            End Function

            ''' <summary>
            ''' argWhere is appended after "where " exactly as given and may end with an Order By.
            ''' Only the first matching row is loaded; MoveNext steps through the rest.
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

                strSQL = "Select * from tblSizingWarnings where " & argWhere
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
            ''' argFromWhere must start with a From clause that includes tblSizingWarnings, because
            ''' only that table's columns are selected and SetProperties reads them by name.
            ''' </summary>
            Protected Function RetrieveFrom(ByVal argFromWhere As String) As Boolean
                'use to retrieve arbitary records from more than one table
                'The SQL statement is build like this strSQL = "Select tblSizingWarnings.* " & argFromWhere
                '   ex. RetrieveFrom( "from table1 inner join table2 on ...Order By table2.somefield")
                '   (note that tblSizingWarnings.* prevents field name conflicts)
                'can control order by clause - ex. RetrieveFrom( "from ..Order By table2.field1, table2.field2")

                Dim strSQL As String
                Dim bolRec As Boolean

                bolRec = False
                mbolNew = False                         'this is used by save function
                mbolDirty = False                       'bringing up a record clears this flag
                NewConnection()
                Clear()                                 'clear any properties

                strSQL = "Select tblSizingWarnings.* " & argFromWhere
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
            ''' Loads every row and positions on the first. A loop of Do While Not EOF with MoveNext
            ''' at the end visits them all.
            ''' </summary>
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

                strSQL = "Select * from tblSizingWarnings"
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
            ''' The local DT hides the class-level DT, so this call leaves the cursor, the flags and
            ''' the field values unchanged.
            ''' </summary>
            Public Function RetrieveDT() As DataTable
                'use to return a datatable from with all records
                'use for list building
                'not used to fill class properties
                Dim strSQL As String
                Dim DT As DataTable

                strSQL = "Select * from tblSizingWarnings"
                DT = gDB.CreateDT(strSQL)
                Return DT
            End Function

            ''' <summary>
            ''' argSQL is run unchanged, and the result is not bound to the cursor.
            ''' </summary>
            Protected Function RetrieveDTSQL(ByVal argSQL As String) As DataTable
                'use to return a datatable with SQL created by the user
                'not used set the properties of the class

                Return gDB.CreateDT(argSQL)
            End Function

            ''' <summary>
            ''' Leaves the object before any row with EOF True until a retrieve loads new data.
            ''' </summary>
            Protected Sub NewConnection()
                'clean up for new use of this connection object

                mbolEOF = True
                Row = -1
                DT.Clear()
            End Sub

            ''' <summary>
            ''' Requires at least one loaded row. It rewinds to row 0 without re-querying, so the
            ''' values are those read at retrieve time.
            ''' </summary>
            Public Sub MoveFirst()
                mbolEOF = (DT.Rows.Count = 0)
                Row = 0
                SetProperties()
            End Sub

            ''' <summary>
            ''' EOF is set only on a move past the last row, and Row and the fields then keep the
            ''' last row. Example: with 3 rows, two calls from row 0 load rows 1 and 2, and the
            ''' third call sets EOF.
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
            ''' Expects DT to hold a row at Row. A DBNull column becomes 0, "" or False, matching
            ''' what Clear sets.
            ''' </summary>
            Protected Sub SetProperties()

                ' With this in effect, a column that cannot be read or converted leaves its field
                ' unchanged and the next line still runs.
                On Error Resume Next
                'this sub sets the class level variables
                'SetProperty looks at DT.Rows(Row).

                'when called DT and Row are already SET by 1) Retrieve, 2) RetrieveWhere, 3) RetrieveAll, 4) MoveNext, 5) MoveFirst
                'so don't have to be passed as paramaters
                'DT and Row must not be touched within this sub

                'not retrieving progammer is responsible to make sure DT and Row within bounds

                mintWarningNumber = IIf(IsDBNull(DT.Rows(Row)("WarningNumber")), 0, DT.Rows(Row)("WarningNumber"))
                mintSizingID = IIf(IsDBNull(DT.Rows(Row)("SizingID")), 0, DT.Rows(Row)("SizingID"))
                mdblYear = IIf(IsDBNull(DT.Rows(Row)("Year")), 0, DT.Rows(Row)("Year"))
                mstrSalesOffice = IIf(IsDBNull(DT.Rows(Row)("SalesOffice")), "", DT.Rows(Row)("SalesOffice"))
                mintID = IIf(IsDBNull(DT.Rows(Row)("ID")), 0, DT.Rows(Row)("ID"))
                mintAlternate = IIf(IsDBNull(DT.Rows(Row)("Alternate")), 0, DT.Rows(Row)("Alternate"))
                mintStage = IIf(IsDBNull(DT.Rows(Row)("Stage")), 0, DT.Rows(Row)("Stage"))
                mstrWarning = IIf(IsDBNull(DT.Rows(Row)("Warning")), "", DT.Rows(Row)("Warning"))
                mstrParm1 = IIf(IsDBNull(DT.Rows(Row)("Parm1")), "", DT.Rows(Row)("Parm1"))
                mstrParm2 = IIf(IsDBNull(DT.Rows(Row)("Parm2")), "", DT.Rows(Row)("Parm2"))
                mstrParm3 = IIf(IsDBNull(DT.Rows(Row)("Parm3")), "", DT.Rows(Row)("Parm3"))
                mstrParm4 = IIf(IsDBNull(DT.Rows(Row)("Parm4")), "", DT.Rows(Row)("Parm4"))
                mintSizeWarningNumber = IIf(IsDBNull(DT.Rows(Row)("SizeWarningNumber")), 0, DT.Rows(Row)("SizeWarningNumber"))
                mbolFatalWarning = IIf(IsDBNull(DT.Rows(Row)("FatalWarning")), False, DT.Rows(Row)("FatalWarning"))
            End Sub

            ''' <summary>
            ''' Returns True when nothing needed writing or when at least one row was affected. On
            ''' zero rows affected it returns False and keeps IsNew and IsDirty, so the same call
            ''' can be retried.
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
                        ' WarningNumber is left out of the column list. The database assigns it,
                        ' and it is read back after the insert.
                        strSQL = "Insert into tblSizingWarnings("
                        'note: string fields are quoted by gDB.FixSql()
                        'number fields are not quoted

                        'note the space after each comma

                        'note Retrieve() sets the following flag mbolNew = False so that a save will perform an update
                        'to create a new record manually set this flag to true before calling save() (or call Create())

                        strSQL &= "[SizingID], "
                        strSQL &= "[Year], "
                        strSQL &= "[SalesOffice], "
                        strSQL &= "[ID], "
                        strSQL &= "[Alternate], "
                        strSQL &= "[Stage], "
                        strSQL &= "[Warning], "
                        strSQL &= "[Parm1], "
                        strSQL &= "[Parm2], "
                        strSQL &= "[Parm3], "
                        strSQL &= "[Parm4], "
                        strSQL &= "[SizeWarningNumber], "
                        strSQL &= "[FatalWarning]) Values ("
                        strSQL &= "" & mintSizingID & ", "      'no quotes or & - number field
                        strSQL &= "" & mdblYear & ", "      'no quotes or & - number field
                        strSQL &= "" & gDB.FixSql(mstrSalesOffice, "") & ", "      'string field
                        strSQL &= "" & mintID & ", "      'no quotes or & - number field
                        strSQL &= "" & mintAlternate & ", "      'no quotes or & - number field
                        strSQL &= "" & mintStage & ", "      'no quotes or & - number field
                        strSQL &= "" & gDB.FixSql(mstrWarning, "") & ", "      'string field
                        strSQL &= "" & gDB.FixSql(mstrParm1, "") & ", "      'string field
                        strSQL &= "" & gDB.FixSql(mstrParm2, "") & ", "      'string field
                        strSQL &= "" & gDB.FixSql(mstrParm3, "") & ", "      'string field
                        strSQL &= "" & gDB.FixSql(mstrParm4, "") & ", "      'string field
                        strSQL &= "" & mintSizeWarningNumber & ", "      'no quotes or & - number field
                        strSQL &= "" & gDB.FixSql((mbolFatalWarning), "") & ")"      'boolean field

                    Else
                        ' Writes every column, not only the changed ones, to the row whose
                        ' WarningNumber matches the current value.
                        strSQL = "Update tblSizingWarnings Set "

                        strSQL &= "[SizingID] = " & mintSizingID & ", "      'no quotes or & - number field
                        strSQL &= "[Year] = " & mdblYear & ", "      'no quotes or & - number field
                        strSQL &= "[SalesOffice] = " & gDB.FixSql(mstrSalesOffice, "") & ", "      'string field
                        strSQL &= "[ID] = " & mintID & ", "      'no quotes or & - number field
                        strSQL &= "[Alternate] = " & mintAlternate & ", "      'no quotes or & - number field
                        strSQL &= "[Stage] = " & mintStage & ", "      'no quotes or & - number field
                        strSQL &= "[Warning] = " & gDB.FixSql(mstrWarning, "") & ", "      'string field
                        strSQL &= "[Parm1] = " & gDB.FixSql(mstrParm1, "") & ", "      'string field
                        strSQL &= "[Parm2] = " & gDB.FixSql(mstrParm2, "") & ", "      'string field
                        strSQL &= "[Parm3] = " & gDB.FixSql(mstrParm3, "") & ", "      'string field
                        strSQL &= "[Parm4] = " & gDB.FixSql(mstrParm4, "") & ", "      'string field
                        strSQL &= "[SizeWarningNumber] = " & mintSizeWarningNumber & ", "      'no quotes or & - number field
                        strSQL &= "[FatalWarning] = " & gDB.FixSql((mbolFatalWarning), "")      'boolean field

                        strSQL &= " Where WarningNumber = " & gDB.FixSql(mintWarningNumber, "")
                    End If

                    If colParams.Count > 0 Then
                        lngAffected = gDB.ExecuteNonQuery(strSQL, colParams)
                    Else
                        lngAffected = gDB.ExecuteNonQuery(strSQL)
                    End If

                    If lngAffected > 0 Then
                        If mbolNew Then         'get id of last insert statment
                            ' Assigning through the property sets the dirty flag again, so the
                            ' clearing of mbolDirty must stay after this line.
                            WarningNumber = gDB.Identity          'card property to tables primary key
                        End If
                        bolCommit = True
                        mbolNew = False
                        mbolDirty = False
                    End If

                Catch ex As Exception
                    ' Any failure reaches the caller as a plain Exception carrying only the
                    ' original message.
                    Throw New Exception(ex.Message)
                End Try

                Return bolCommit
            End Function

            ''' <summary>
            ''' Matches on the current WarningNumber only and returns False when no row matched.
            ''' Field values, EOF and the cursor are left as they were.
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
                    strSQL = "Delete from tblSizingWarnings "
                    strSQL &= "Where WarningNumber = " & gDB.FixSql(mintWarningNumber, "")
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
            ''' Returns the number of affected rows. The cursor, the flags and the field values are
            ''' not touched.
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
