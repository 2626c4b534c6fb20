''' <summary>
''' Keeps one row of tblWarnings at a time in the five fields, like a cursor. A Retrieve variant
''' runs a SELECT through clsLocalDb into DT, sets Row to 0 and copies that row's columns into the
''' fields; MoveFirst and MoveNext shift Row and copy again. Setters mark the record dirty only when
''' the value changes. Save writes an INSERT after Create, or an UPDATE keyed on SizeWarningNumber
''' otherwise, and skips the database when nothing is dirty. Callers should test EOF after a
''' retrieve or a move before reading the fields, while Delete and ExecuteSQL go straight to the
''' database and leave DT as it is.
''' </summary>
Public MustInherit Class bsetblWarnings

	Private gDB As New clsLocalDb
	''' <summary>
	''' Result of the last Retrieve variant; RetrieveDT and RetrieveDTSQL return separate tables and
	''' leave this one alone.
	''' </summary>
	Private DT As New DataTable
	Private Row As Integer
	Private mbolEOF As Boolean
	''' <summary>
	''' Makes Save insert rather than update; only Create sets it, and every retrieve or a
	''' successful Save or Delete clears it.
	''' </summary>
	Private mbolNew As Boolean
	Private mbolDirty As Boolean
	
   'properties
	Private mintSizeWarningNumber As Integer
	Private mstrRussianWarning As String
	Private mstrSpanishWarning As String
	Private mstrChineseWarning As String
	Private mstrEnglishWarning As String
	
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
	
	Public ReadOnly Property EOF() As Boolean
		Get
			Return mbolEOF
		End Get
	End Property
	Public Property SizeWarningNumber() As Integer
		Get
			Return mintSizeWarningNumber
		End Get
		Set(ByVal Value As Integer)
			If (Value = mintSizeWarningNumber) Then Exit Property
			' Changing the key on a retrieved record makes Save's UPDATE match the row with the
			' new number, since the loaded key is not kept anywhere else.
			mintSizeWarningNumber = Value
			mbolDirty = True
		End Set
	End Property
	Public Property RussianWarning() As String
		Get
			Return mstrRussianWarning
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as an empty string, so assigning Nothing to a
			' cleared field does not mark it dirty.
			If (Value = mstrRussianWarning) Then Exit Property
			mstrRussianWarning = Value
			mbolDirty = True
		End Set
	End Property
	Public Property SpanishWarning() As String
		Get
			Return mstrSpanishWarning
		End Get
		Set(ByVal Value As String)
			If (Value = mstrSpanishWarning) Then Exit Property
			mstrSpanishWarning = Value
			mbolDirty = True
		End Set
	End Property
	Public Property ChineseWarning() As String
		Get
			Return mstrChineseWarning
		End Get
		Set(ByVal Value As String)
			If (Value = mstrChineseWarning) Then Exit Property
			mstrChineseWarning = Value
			mbolDirty = True
		End Set
	End Property
	Public Property EnglishWarning() As String
		Get
			Return mstrEnglishWarning
		End Get
		Set(ByVal Value As String)
			If (Value = mstrEnglishWarning) Then Exit Property
			mstrEnglishWarning = Value
			mbolDirty = True
		End Set
	End Property
		
  ''' <summary>
  ''' Row -1 and EOF show that no DT row backs the blank record, and Dirty is set so Save inserts it
  ''' even if no property is assigned.
  ''' </summary>
  Public Sub Create()
      mbolDirty = True
      mbolNew = True
      mbolEOF = True
      Row = -1
      Clear()
  End Sub

  Public Sub Clear()
      mintSizeWarningNumber = 0
      mstrRussianWarning = ""
      mstrSpanishWarning = ""
      mstrChineseWarning = ""
      mstrEnglishWarning = ""
  End Sub

  Public Function Retrieve(ByVal argSizeWarningNumber As Integer) As Boolean
      Retrieve = False
      ' Flags are cleared before the query so a lookup that finds nothing leaves no pending insert
      ' or update behind.
      mbolNew = False
      mbolDirty = False
      NewConnection()
      Clear()

      Dim sql As String
      sql = "Select * from tblWarnings where SizeWarningNumber = " & gDB.FixSql(argSizeWarningNumber, "")
      DT = gDB.CreateDT(sql)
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
  ''' argWhere is appended verbatim, so it may carry an ORDER BY after the condition, e.g.
  ''' "SizeWarningNumber &gt; 2 order by SizeWarningNumber".
  ''' </summary>
  Protected Function RetrieveWhere(ByVal argWhere As String) As Boolean
      RetrieveWhere = False
      mbolNew = False
      mbolDirty = False
      NewConnection()
      Clear()

      Dim sql As String
      sql = "Select * from tblWarnings where " + argWhere
      DT = gDB.CreateDT(sql)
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
  ''' argFromWhere must start with the FROM clause and may join other tables; only tblWarnings
  ''' columns are selected, so SetProperties finds the column names it reads.
  ''' </summary>
  Protected Function RetrieveFrom(ByVal argFromWhere As String) As Boolean

      RetrieveFrom = False
      mbolNew = False
      mbolDirty = False
      NewConnection()
      Clear()

      Dim sql As String
      sql = "Select tblWarnings.* " + argFromWhere
      DT = gDB.CreateDT(sql)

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

      Dim sql As String
      sql = "Select * from tblWarnings"
      DT = gDB.CreateDT(sql)
      If DT.Rows.Count > 0 Then
          Row = 0
          mbolEOF = False
          RetrieveAll = True
          SetProperties()
      Else
          mbolEOF = True
      End If
  End Function

  Public Function RetrieveDT() As DataTable
      Dim sql As String
      sql = "Select * from tblWarnings"
      Return gDB.CreateDT(sql)
  End Function

  Protected Function RetrieveDTSQL(ByVal argSQL As String) As DataTable

      Dim sql As String
      sql = argSQL
      Return gDB.CreateDT(sql)
  End Function

  Protected Sub NewConnection()

      mbolEOF = True
      Row = -1
      DT.Clear()
  End Sub

  ''' <summary>
  ''' EOF is set when the table holds no rows. A following MoveNext sets EOF when no further
  ''' row exists.
  ''' </summary>
  Public Sub MoveFirst()
      mbolEOF = (DT.Rows.Count = 0)
      Row = 0
      SetProperties()
  End Sub

  Public Sub MoveNext()
      ' With 3 rows Row goes 0, 1, 2; the next call sets EOF and leaves Row at 2, so the fields
      ' still hold the last row.
      If DT.Rows.Count - 1 > Row Then
          Row = Row + 1
          SetProperties()
      Else
          mbolEOF = True
      End If
  End Sub

  Protected Sub SetProperties()
      ' A failing assignment, such as a missing column or a value that will not convert, is
      ' skipped and that field keeps its previous value.
      On Error Resume Next
      'set the values
      mintSizeWarningNumber = IIf(IsDBNull(DT.Rows(Row)("SizeWarningNumber")), 0, DT.Rows(Row)("SizeWarningNumber"))
      mstrRussianWarning = IIf(IsDBNull(DT.Rows(Row)("RussianWarning")), "", DT.Rows(Row)("RussianWarning"))
      mstrSpanishWarning = IIf(IsDBNull(DT.Rows(Row)("SpanishWarning")), "", DT.Rows(Row)("SpanishWarning"))
      mstrChineseWarning = IIf(IsDBNull(DT.Rows(Row)("ChineseWarning")), "", DT.Rows(Row)("ChineseWarning"))
      mstrEnglishWarning = IIf(IsDBNull(DT.Rows(Row)("EnglishWarning")), "", DT.Rows(Row)("EnglishWarning"))
      
  End Sub	

	Public Function Save() As Boolean
  Dim cmd As String
  Dim rowsaffected As Long
  Dim params As New ArrayList
  Try
    Save = False

    'if dirty then save, otherwise no need!
    If Not mbolDirty Then
      Save = True
      Exit Function
    End If
    
    If mbolNew Then
        'Add New Record
        cmd = "Insert into tblWarnings("
        cmd = cmd & "[SizeWarningNumber], "
        cmd = cmd & "[RussianWarning], "
        cmd = cmd & "[SpanishWarning], "
        cmd = cmd & "[ChineseWarning], "
        cmd = cmd & "[EnglishWarning]) Values ("
        cmd = cmd & mintSizeWarningNumber & ", "
        cmd = cmd & gDB.FixSql(mstrRussianWarning, "") & ", "
        cmd = cmd & gDB.FixSql(mstrSpanishWarning, "") & ", "
        cmd = cmd & gDB.FixSql(mstrChineseWarning, "") & ", "
        cmd = cmd & gDB.FixSql(mstrEnglishWarning, "") & ")"
    Else
        'Update
        cmd = "Update tblWarnings Set "
        cmd = cmd & "[RussianWarning] = " & gDB.FixSql(mstrRussianWarning, "") & ", "
        cmd = cmd & "[SpanishWarning] = " & gDB.FixSql(mstrSpanishWarning, "") & ", "
        cmd = cmd & "[ChineseWarning] = " & gDB.FixSql(mstrChineseWarning, "") & ", "
        cmd = cmd & "[EnglishWarning] = " & gDB.FixSql(mstrEnglishWarning, "")
        cmd = cmd & " Where SizeWarningNumber = " & gDB.FixSql(mintSizeWarningNumber, "")
    End If
    If params.Count > 0 Then
      rowsaffected = gDB.ExecuteNonQuery(cmd, params)
    Else
      rowsaffected = gDB.ExecuteNonQuery(cmd)
    End If
    ' A zero count, such as an UPDATE that matched no row, returns False and leaves New and Dirty
    ' set, so calling Save again sends the same statement.
    If rowsaffected > 0 Then
      Save = True
      mbolNew = False
      mbolDirty = False
    End If
  Catch ex As Exception
      Throw New Exception(ex.Message)
  End Try
  End Function
	
  ''' <summary>
  ''' Deletes by the current SizeWarningNumber; DT and the fields still hold the deleted values
  ''' afterwards.
  ''' </summary>
  Public Function Delete() As Boolean
      Try
          Delete = False


          Dim sql As String
          sql = "Delete from tblWarnings "
          sql = sql & "Where SizeWarningNumber = " & gDB.FixSql(mintSizeWarningNumber, "")
          Dim rowsaffected As Long = gDB.ExecuteNonQuery(sql)
          If rowsaffected > 0 Then
              Delete = True
              mbolNew = False
              mbolDirty = False
          End If

      Catch ex As Exception
          Throw New Exception(ex.Message)
      End Try
  End Function

  Public Function ExecuteSQL(ByVal argSQL As String) As Integer
      Try
          Return gDB.ExecuteNonQuery(argSQL)
      Catch ex As Exception
          Throw New Exception(ex.Message)
      End Try
  End Function

End Class
