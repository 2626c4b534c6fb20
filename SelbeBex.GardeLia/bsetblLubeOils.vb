''' <summary>
''' Maps rows of the tblLubeOils table onto an object and walks a query result as a forward-only
''' cursor, the same way the gas table class does. A Retrieve method fills DT and copies the row at
''' Row into the fields through SetProperties, and MoveFirst and MoveNext move Row until EOF.
''' Setters raise the dirty flag only on a real change. Save then inserts an object started with
''' Create, or updates the row found by the OilType it was loaded or last saved with, which Delete
''' also uses.
''' </summary>
Public MustInherit Class bsetblLubeOils

  ''' <summary>
  ''' Single database helper used for every query and statement below.
  ''' </summary>
  Private gDB As New clsLocalDb
  Private DT As New DataTable
  ''' <summary>
  ''' Index into DT of the current row, or -1 when none is selected.
  ''' </summary>
  Private Row as Integer
  Private mbolEOF As Boolean
  ''' <summary>
  ''' Makes Save choose INSERT over UPDATE; only Create sets it.
  ''' </summary>
  Private mbolNew As Boolean
  ''' <summary>
  ''' Set by Create and by setters on a changed value; Save does nothing while it is False.
  ''' </summary>
  Private mbolDirty As Boolean

  Private mstrOilType As String
  ' The OilType that the stored row carries, so an Update or Delete finds it after a rename.
  Private mstrLoadedOilType As String = ""
  ''' <summary>
  ''' A stored value outside the Short range fails to convert in SetProperties and, under On Error
  ''' Resume Next, that assignment is skipped.
  ''' </summary>
  Private mintSelectSequence As Short
  Private mstrDescription As String
  Private mstrSuggestedBrands As String

#Region "Public Interface"

#Region "Properties"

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

  Public Property OilType() As String
    Get
      Return mstrOilType
    End Get
    Set(ByVal Value As String)
      If Value <> mstrOilType Then
        mstrOilType = Value
        mbolDirty = True
      End If
    End Set
  End Property

  Public Property SelectSequence() As Short
    Get
      Return mintSelectSequence
    End Get
    Set(ByVal Value As Short)
      If Value <> mintSelectSequence Then
        mintSelectSequence = Value
        mbolDirty = True
      End If
    End Set
  End Property

  Public Property Description() As String
    Get
      Return mstrDescription
    End Get
    Set(ByVal Value As String)
      If Value <> mstrDescription Then
        mstrDescription = Value
        mbolDirty = True
      End If
    End Set
  End Property

  Public Property SuggestedBrands() As String
    Get
      Return mstrSuggestedBrands
    End Get
    Set(ByVal Value As String)
      If Value <> mstrSuggestedBrands Then
        mstrSuggestedBrands = Value
        mbolDirty = True
      End If
    End Set
  End Property

#End Region

  ''' <summary>
  ''' Starts a new record, so the next Save inserts even if no property changes, using the values
  ''' left by Clear.
  ''' </summary>
  Public Sub Create()

    mbolDirty = True
    mbolNew = True
    mbolEOF = True
    Row = -1
    Clear()

  End Sub

  ''' <summary>
  ''' Blanks the fields and the stored key only; the flags and the cursor are untouched.
  ''' </summary>
  Public Sub Clear()

    mstrOilType = ""
    mstrLoadedOilType = ""
    mintSelectSequence = 0
    mstrDescription = ""
    mstrSuggestedBrands = ""

  End Sub

  ''' <summary>
  ''' Loads the oil whose OilType equals argOilType and returns True when a row is found; otherwise
  ''' the fields stay cleared and EOF is True.
  ''' </summary>
  Public Function Retrieve(ByVal argOilType As String) As Boolean

    Dim bRv As Boolean = False
    Dim strSQL As string

    mbolNew = False
    mbolDirty = False

    NewConnection()
    Clear()
    strSQL = "Select * from tblLubeOils" & _
             " where OilType = " & gDB.FixSql(argOilType, "")
    DT = gDB.CreateDT(strSQL)

    If DT.Rows.Count > 0 Then
      Row = 0
      mbolEOF = False
      bRv = True
      SetProperties()
    Else
      mbolEOF = True
    End If

    Return bRv

  End Function

  ''' <summary>
  ''' argWhere follows the word where verbatim, so passing SelectSequence &gt; 0 selects only those
  ''' rows.
  ''' </summary>
  Protected Function RetrieveWhere(ByVal argWhere As String) As Boolean

    Dim bRv As Boolean = False
    Dim strSQL As String

    mbolNew = False
    mbolDirty = False

    NewConnection()
    Clear()
    strSQL = "Select * from tblLubeOils where " & argWhere
    DT = gDB.CreateDT(strSQL)

    If DT.Rows.Count > 0 Then
      Row = 0
      mbolEOF = False
      bRv = True
      SetProperties()
    Else
      mbolEOF = True
    End If

    Return bRv

  End Function

  ''' <summary>
  ''' The caller supplies the whole FROM clause; only tblLubeOils columns are selected, so
  ''' SetProperties finds the names it reads.
  ''' </summary>
  Protected Function RetrieveFrom(ByVal argFromWhere As String) As Boolean

    Dim bRv As Boolean = False
    Dim strSQL As String

    mbolNew = False
    mbolDirty = False

    NewConnection()
    Clear()
    strSQL = "Select tblLubeOils.* " & argFromWhere
    DT = gDB.CreateDT(strSQL)

    If DT.Rows.Count > 0 Then
      Row = 0
      mbolEOF = False
      bRv = True
      SetProperties()
    Else
      mbolEOF = True
    End If

    Return bRv

  End Function

  ''' <summary>
  ''' Unlike the other Retrieve methods, the dirty flag is cleared after the query, which gives the
  ''' same result because neither Clear nor the query sets it.
  ''' </summary>
  Public Function RetrieveAll() As Boolean

    Dim bRv As Boolean = False
    Dim strSQL As String

    mbolNew = False

    NewConnection()
    Clear()
    strSQL = "Select * from tblLubeOils"
    DT = gDB.CreateDT(strSQL)
    mbolDirty = False

    If DT.Rows.Count > 0 Then
      Row = 0
      mbolEOF = False
      bRv = True
      SetProperties()
    Else
      mbolEOF = True
    End If

    Return bRv

  End Function

    ''' <summary>
    ''' Returns all oils as a separate table, leaving DT and the flags alone.
    ''' </summary>
    Public Function RetrieveDT() As DataTable

    Dim dtAll As DataTable
    dim strSQL as String
    
    strSQL = "Select * from tblLubeOils"
    dtAll = gDB.CreateDT(strSQL)

    Return dtAll

  End Function
  
  Protected Function RetrieveDTSQL(ByVal argSQL As String) As DataTable

    return gDB.CreateDT(argSQL)

  End Function

  Protected Sub NewConnection()

    mbolEOF = True
    Row = -1
    DT.Clear

  End Sub

  Public Sub MoveFirst()

    mbolEOF = (DT.Rows.Count = 0)
    Row = 0
    SetProperties()

  End Sub

  ''' <summary>
  ''' Steps forward while DT.Rows.Count - 1 &gt; Row; from the last row it only raises EOF and keeps
  ''' that row in the fields.
  ''' </summary>
  Public Sub MoveNext()

    If DT.Rows.Count - 1 > Row Then
      Row += 1
      SetProperties()
    Else
      mbolEOF = True
    End If

  End Sub

  Protected Sub SetProperties()

    ' A failing column read skips only its own assignment, so that field keeps its earlier value.
    On Error Resume Next

    mstrOilType = IIf(IsDBNull(DT.Rows(Row).Item("OilType")), "", DT.Rows(Row).Item("OilType"))
    ' The key as stored, used by Save and Delete to locate this row after a rename.
    mstrLoadedOilType = mstrOilType
    mintSelectSequence = IIf(IsDBNull(DT.Rows(Row).Item("SelectSequence")), 0, DT.Rows(Row).Item("SelectSequence"))
    mstrDescription = IIf(IsDBNull(DT.Rows(Row).Item("Description")), "", DT.Rows(Row).Item("Description"))
    mstrSuggestedBrands = IIf(IsDBNull(DT.Rows(Row).Item("SuggestedBrands")), "", DT.Rows(Row).Item("SuggestedBrands"))

  End Sub

  ''' <summary>
  ''' Returns True with no database call when nothing changed; otherwise it returns True only when
  ''' the INSERT or UPDATE touched a row.
  ''' </summary>
  Public Function Save() As Boolean

    Dim rowCount As Long
    Dim bRv As Boolean
    Dim strSQL As String
    Dim alParameters As New ArrayList

    Try
      bRv = False

      If Not mbolDirty Then
        bRv = True
        Return bRv
      End If

      If mbolNew Then

        strSQL = "Insert into tblLubeOils("
        strSQL &= "[OilType], "
        strSQL &= "[SelectSequence], "
        strSQL &= "[Description], "
        strSQL &= "[SuggestedBrands]) Values ("

        strSQL &= gDB.FixSql(mstrOilType, "") & ", "
        ' The Short is concatenated as a plain integer, so it needs none of the decimal separator
        ' handling used for double columns.
        strSQL &= mintSelectSequence & ", "
        strSQL &= gDB.FixSql(mstrDescription, "") & ", "
        strSQL &= gDB.FixSql(mstrSuggestedBrands, "") & ")"

      Else

        strSQL = "Update tblLubeOils Set "
        strSQL &= "[OilType] = " & gDB.FixSql(mstrOilType, "") & ", "
        strSQL &= "[SelectSequence] = " & mintSelectSequence & ", "
        strSQL &= "[Description] = " & gDB.FixSql(mstrDescription, "") & ", "
        strSQL &= "[SuggestedBrands] = " & gDB.FixSql(mstrSuggestedBrands, "")

        ' The row is picked by the OilType it was loaded or saved with, so a changed OilType
        ' renames it.
        strSQL &= " Where OilType = " & gDB.FixSql(mstrLoadedOilType, "")

      End If

      If alParameters.Count > 0 Then
        rowCount = gDB.ExecuteNonQuery(strSQL, alParameters)
      Else
        rowCount = gDB.ExecuteNonQuery(strSQL)
      End If

      If rowCount > 0 Then
        bRv = True
        mbolNew = False
        mbolDirty = False
        ' The saved OilType becomes the key for later updates and deletes.
        mstrLoadedOilType = mstrOilType
      End If

    Catch ex As Exception
      ' Only the message of the original exception reaches the caller.
      Throw New Exception(ex.Message)
    End Try

    Return bRv
  End Function

  ''' <summary>
  ''' Deletes the row under the stored key and reports whether any row was removed; the fields
  ''' remain filled.
  ''' </summary>
  Public Function Delete() As Boolean

    Dim rowCount As Long
    Dim bRv As Boolean
    Dim strSQL As String

    Try
      bRv = False

      strSQL = "Delete from tblLubeOils "
      strSQL &= "Where OilType = " & gDB.FixSql(mstrLoadedOilType, "")

      rowCount = gDB.ExecuteNonQuery(strSQL)

      If rowCount > 0 Then
        bRv = True
        mbolNew = False
        mbolDirty = False
      End If

    Catch ex As Exception
      Throw New Exception(ex.Message)
    End Try

    Return bRv
  End Function

  ''' <summary>
  ''' Executes argSQL and returns the affected row count without changing the cursor or the flags.
  ''' </summary>
  Public Function ExecuteSQL(ByVal argSQL As String) as Integer
    Dim rowCount As Long = 0

    Try

      rowCount = gDB.ExecuteNonQuery(argSQL)

    Catch ex As Exception
      Throw New Exception(ex.Message)
    End Try

    ExecuteSQL = rowCount
  End Function

#End Region

End Class
