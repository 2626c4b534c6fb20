''' <summary>
''' Maps rows of the tblGases table onto an object with one property per column, and acts as a
''' forward-only cursor over a query result. A Retrieve method fills DT, sets Row to 0 and copies
''' that row into the fields through SetProperties. MoveFirst and MoveNext then move Row and copy
''' again until EOF. Property setters mark the object dirty only when a value changes. Save then
''' writes an INSERT for an object started with Create, or an UPDATE keyed by the GasName the row
''' was loaded or last saved with, and Delete uses the same stored key.
''' </summary>
Public MustInherit Class bsetblGases

  ''' <summary>
  ''' Every query and statement of this class runs through this one instance, using only its FixSql,
  ''' CreateDT and ExecuteNonQuery methods.
  ''' </summary>
  Private gDB As New clsLocalDb
  ''' <summary>
  ''' Holds the result of the latest Retrieve call; Row indexes into it, and each Retrieve replaces
  ''' it with the table returned by CreateDT.
  ''' </summary>
  Private DT As New DataTable
  ''' <summary>
  ''' Index of the current row in DT; it is -1 after Create or NewConnection, when no row is
  ''' selected.
  ''' </summary>
  Private Row as Integer
  ''' <summary>
  ''' True when no current row is available: set by Create, by a Retrieve that finds nothing, and by
  ''' MoveNext past the last row.
  ''' </summary>
  Private mbolEOF As Boolean
  ''' <summary>
  ''' Makes Save choose INSERT over UPDATE; only Create sets it, and a Retrieve or a successful Save
  ''' or Delete clears it.
  ''' </summary>
  Private mbolNew As Boolean
  ''' <summary>
  ''' Raised by Create and by any setter whose value differs; while it is False, Save returns True
  ''' without touching the database.
  ''' </summary>
  Private mbolDirty As Boolean

  Private mstrGasName As String
  ' The GasName that the stored row carries, so an Update or Delete finds it after a rename.
  Private mstrLoadedGasName As String = ""
  Private mstrChemicalFormula As String
  Private mdblSpecificGravity As Double
  Private mdblKValue As Double
  Private mstrLubeOilType As String
  Private mdblMultiplier As Double
  Private mdblMolecularWeight As Double
  Private mbolHide As Boolean
  Private mstrSynonym As String
  Private mstrAbbreviation As String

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

  Public Property GasName() As String
    Get
      Return mstrGasName
    End Get
    Set(ByVal Value As String)
      ' Only a real change marks the object dirty, so assigning the value already held leaves Save
      ' with nothing to do; every setter below follows the same pattern.
      If Value <> mstrGasName Then
        mstrGasName = Value
        mbolDirty = True
      End If
    End Set
  End Property

  Public Property ChemicalFormula() As String
    Get
      Return mstrChemicalFormula
    End Get
    Set(ByVal Value As String)
      If Value <> mstrChemicalFormula Then
        mstrChemicalFormula = Value
        mbolDirty = True
      End If
    End Set
  End Property

  Public Property SpecificGravity() As Double
    Get
      Return mdblSpecificGravity
    End Get
    Set(ByVal Value As Double)
      If Value <> mdblSpecificGravity Then
        mdblSpecificGravity = Value
        mbolDirty = True
      End If
    End Set
  End Property

  Public Property KValue() As Double
    Get
      Return mdblKValue
    End Get
    Set(ByVal Value As Double)
      If Value <> mdblKValue Then
        mdblKValue = Value
        mbolDirty = True
      End If
    End Set
  End Property

  Public Property LubeOilType() As String
    Get
      Return mstrLubeOilType
    End Get
    Set(ByVal Value As String)
      If Value <> mstrLubeOilType Then
        mstrLubeOilType = Value
        mbolDirty = True
      End If
    End Set
  End Property

  Public Property Multiplier() As Double
    Get
      Return mdblMultiplier
    End Get
    Set(ByVal Value As Double)
      If Value <> mdblMultiplier Then
        mdblMultiplier = Value
        mbolDirty = True
      End If
    End Set
  End Property

  Public Property MolecularWeight() As Double
    Get
      Return mdblMolecularWeight
    End Get
    Set(ByVal Value As Double)
      If Value <> mdblMolecularWeight Then
        mdblMolecularWeight = Value
        mbolDirty = True
      End If
    End Set
  End Property

  Public Property Hide() As Boolean
    Get
      Return mbolHide
    End Get
    Set(ByVal Value As Boolean)
      If Value <> mbolHide Then
        mbolHide = Value
        mbolDirty = True
      End If
    End Set
  End Property

  Public Property Synonym() As String
    Get
      Return mstrSynonym
    End Get
    Set(ByVal Value As String)
      If Value <> mstrSynonym Then
        mstrSynonym = Value
        mbolDirty = True
      End If
    End Set
  End Property

  Public Property Abbreviation() As String
    Get
      Return mstrAbbreviation
    End Get
    Set(ByVal Value As String)
      If Value <> mstrAbbreviation Then
        mstrAbbreviation = Value
        mbolDirty = True
      End If
    End Set
  End Property

#End Region

  ''' <summary>
  ''' Starts a new record: with mbolNew and mbolDirty both True, the next Save inserts even if no
  ''' property is set afterwards, using the empty and zero values from Clear.
  ''' </summary>
  Public Sub Create()

    mbolDirty = True
    mbolNew = True
    mbolEOF = True
    Row = -1
    Clear()

  End Sub

  ''' <summary>
  ''' Resets every column field to its empty value, including the stored key, but leaves the New,
  ''' Dirty and EOF flags and the cursor as they were.
  ''' </summary>
  Public Sub Clear()

    mstrGasName = ""
    mstrLoadedGasName = ""
    mstrChemicalFormula = ""
    mdblSpecificGravity = 0
    mdblKValue = 0
    mstrLubeOilType = ""
    mdblMultiplier = 0
    mdblMolecularWeight = 0
    mbolHide = False
    mstrSynonym = ""
    mstrAbbreviation = ""

  End Sub

  ''' <summary>
  ''' Loads the gas whose GasName equals argGasName and returns True if at least one row came back,
  ''' leaving the object clean and not new. With no match the fields stay cleared and EOF is True.
  ''' </summary>
  Public Function Retrieve(ByVal argGasName As String) As Boolean

    Dim bRv As Boolean = False
    Dim strSQL As string

    ' The flags are reset here because SetProperties writes the fields directly, bypassing the
    ' setters, so a loaded row never counts as dirty.
    mbolNew = False
    mbolDirty = False

    NewConnection()
    Clear()
    strSQL = "Select * from tblGases" & _
             " where GasName = " & gDB.FixSql(argGasName, "")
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
  ''' Same flow as Retrieve, but argWhere is appended after the word where exactly as given, so a
  ''' derived class passing Hide = 0 runs Select * from tblGases where Hide = 0.
  ''' </summary>
  Protected Function RetrieveWhere(ByVal argWhere As String) As Boolean

    Dim bRv As Boolean = False
    Dim strSQL As String

    mbolNew = False
    mbolDirty = False

    NewConnection()
    Clear()
    strSQL = "Select * from tblGases where " & argWhere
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
  ''' argFromWhere must supply the FROM clause itself, for example a join that starts from tblGases
  ''' plus a where. Selecting only tblGases.* keeps the column names that SetProperties reads.
  ''' </summary>
  Protected Function RetrieveFrom(ByVal argFromWhere As String) As Boolean

    Dim bRv As Boolean = False
    Dim strSQL As String

    mbolNew = False
    mbolDirty = False

    NewConnection()
    Clear()
    strSQL = "Select tblGases.* " & argFromWhere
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
  ''' Loads every gas into DT and positions on the first row; the rest are reached with MoveNext
  ''' while EOF is False.
  ''' </summary>
  Public Function RetrieveAll() As Boolean

    Dim bRv As Boolean = False
    Dim strSQL As String

    mbolNew = False
    mbolDirty = False

    NewConnection()
    Clear()
    strSQL = "Select * from tblGases"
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
    ''' Returns a fresh table of all gases without touching DT, Row or the flags, so it can be used
    ''' alongside an open cursor.
    ''' </summary>
    Public Function RetrieveDT() As DataTable

    Dim dtAll As DataTable
    dim strSQL as String
    
    strSQL = "Select * from tblGases"
    dtAll = gDB.CreateDT(strSQL)

    Return dtAll

  End Function
  
  ''' <summary>
  ''' Runs argSQL as given and hands back the resulting table, leaving the cursor state alone.
  ''' </summary>
  Protected Function RetrieveDTSQL(ByVal argSQL As String) As DataTable

    return gDB.CreateDT(argSQL)

  End Function

  ''' <summary>
  ''' Resets the cursor before a Retrieve; DT is emptied here and then replaced by the query result.
  ''' </summary>
  Protected Sub NewConnection()

    mbolEOF = True
    Row = -1
    DT.Clear

  End Sub

  ''' <summary>
  ''' Returns to the first row of the current result; with an empty DT, EOF becomes True.
  ''' </summary>
  Public Sub MoveFirst()

    mbolEOF = (DT.Rows.Count = 0)
    Row = 0
    SetProperties()

  End Sub

  ''' <summary>
  ''' Advances only while a later row exists. With 3 rows and Row = 1, the test 2 &gt; 1 holds, so
  ''' Row becomes 2 and that row is loaded. At Row = 2 the test 2 &gt; 2 fails, EOF turns True, and
  ''' the fields keep the last row.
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
  ''' Copies the row at Row into the fields, mapping DBNull to an empty string, 0 or False.
  ''' </summary>
  Protected Sub SetProperties()

    ' Any failing read, such as a missing column or a value that will not convert, skips just that
    ' assignment, so the field keeps its previous value.
    On Error Resume Next

    mstrGasName = IIf(IsDBNull(DT.Rows(Row).Item("GasName")), "", DT.Rows(Row).Item("GasName"))
    ' Remembers the key as stored, so Save and Delete still find this row after GasName is
    ' changed.
    mstrLoadedGasName = mstrGasName
    mstrChemicalFormula = IIf(IsDBNull(DT.Rows(Row).Item("ChemicalFormula")), "", DT.Rows(Row).Item("ChemicalFormula"))
    mdblSpecificGravity = IIf(IsDBNull(DT.Rows(Row).Item("SpecificGravity")), 0, DT.Rows(Row).Item("SpecificGravity"))
    mdblKValue = IIf(IsDBNull(DT.Rows(Row).Item("KValue")), 0, DT.Rows(Row).Item("KValue"))
    mstrLubeOilType = IIf(IsDBNull(DT.Rows(Row).Item("LubeOilType")), "", DT.Rows(Row).Item("LubeOilType"))
    mdblMultiplier = IIf(IsDBNull(DT.Rows(Row).Item("Multiplier")), 0, DT.Rows(Row).Item("Multiplier"))
    mdblMolecularWeight = IIf(IsDBNull(DT.Rows(Row).Item("MolecularWeight")), 0, DT.Rows(Row).Item("MolecularWeight"))
    mbolHide = IIf(IsDBNull(DT.Rows(Row).Item("Hide")), False, DT.Rows(Row).Item("Hide"))
    mstrSynonym = IIf(IsDBNull(DT.Rows(Row).Item("Synonym")), "", DT.Rows(Row).Item("Synonym"))
    mstrAbbreviation = IIf(IsDBNull(DT.Rows(Row).Item("Abbreviation")), "", DT.Rows(Row).Item("Abbreviation"))

  End Sub

  ''' <summary>
  ''' Writes pending changes and returns True when no change was pending or when the statement
  ''' affected at least one row. An UPDATE that matches no row returns False and leaves the object
  ''' dirty and unchanged.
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

        strSQL = "Insert into tblGases("
        strSQL &= "[GasName], "
        strSQL &= "[ChemicalFormula], "
        strSQL &= "[SpecificGravity], "
        strSQL &= "[KValue], "
        strSQL &= "[LubeOilType], "
        strSQL &= "[Multiplier], "
        strSQL &= "[MolecularWeight], "
        strSQL &= "[Hide], "
        strSQL &= "[Synonym], "
        strSQL &= "[Abbreviation]) Values ("

        strSQL &= gDB.FixSql(mstrGasName, "") & ", "
        strSQL &= gDB.FixSql(mstrChemicalFormula, "") & ", "
        ' Double.ToString follows the current culture, so a decimal comma is swapped for the point
        ' SQL expects: 1,25 becomes 1.25. The same applies to every double column below.
        strSQL &= mdblSpecificGravity.ToString.Replace(",", ".") & ", "
        strSQL &= mdblKValue.ToString.Replace(",", ".") & ", "
        strSQL &= gDB.FixSql(mstrLubeOilType, "") & ", "
        strSQL &= mdblMultiplier.ToString.Replace(",", ".") & ", "
        strSQL &= mdblMolecularWeight.ToString.Replace(",", ".") & ", "
        strSQL &= gDB.FixSql(mbolHide, "") & ", "
        strSQL &= gDB.FixSql(mstrSynonym, "") & ", "
        strSQL &= gDB.FixSql(mstrAbbreviation, "") & ")"

      Else

        strSQL = "Update tblGases Set "
        strSQL &= "[GasName] = " & gDB.FixSql(mstrGasName, "") & ", "
        strSQL &= "[ChemicalFormula] = " & gDB.FixSql(mstrChemicalFormula, "") & ", "
        strSQL &= "[SpecificGravity] = " & mdblSpecificGravity.ToString.Replace(",", ".") & ", "
        strSQL &= "[KValue] = " & mdblKValue.ToString.Replace(",", ".") & ", "
        strSQL &= "[LubeOilType] = " & gDB.FixSql(mstrLubeOilType, "") & ", "
        strSQL &= "[Multiplier] = " & mdblMultiplier.ToString.Replace(",", ".") & ", "
        strSQL &= "[MolecularWeight] = " & mdblMolecularWeight.ToString.Replace(",", ".") & ", "
        strSQL &= "[Hide] = " & gDB.FixSql(mbolHide, "") & ", "
        strSQL &= "[Synonym] = " & gDB.FixSql(mstrSynonym, "") & ", "
        strSQL &= "[Abbreviation] = " & gDB.FixSql(mstrAbbreviation, "")

        ' The row is picked by the GasName it was loaded or saved with, so a changed GasName
        ' renames it.
        strSQL &= " Where GasName = " & gDB.FixSql(mstrLoadedGasName, "")

      End If

      If alParameters.Count > 0 Then
        rowCount = gDB.ExecuteNonQuery(strSQL, alParameters)
      Else
        rowCount = gDB.ExecuteNonQuery(strSQL)
      End If

      ' After success the current GasName becomes the stored key, so a second Save after a rename
      ' updates the renamed row.
      If rowCount > 0 Then
        bRv = True
        mbolNew = False
        mbolDirty = False
        mstrLoadedGasName = mstrGasName
      End If

    Catch ex As Exception
      ' Callers receive a plain Exception carrying only the message of the original error.
      Throw New Exception(ex.Message)
    End Try

    Return bRv
  End Function

  ''' <summary>
  ''' Removes the row stored under the loaded key and returns True if any row was deleted. The
  ''' fields and the key stay as they were, so the object still holds the deleted values.
  ''' </summary>
  Public Function Delete() As Boolean

    Dim rowCount As Long
    Dim bRv As Boolean
    Dim strSQL As String

    Try
      bRv = False

      strSQL = "Delete from tblGases "
      strSQL &= "Where GasName = " & gDB.FixSql(mstrLoadedGasName, "")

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
  ''' Runs any statement through gDB and returns the count ExecuteNonQuery reports, independent of
  ''' the cursor and the flags.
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
