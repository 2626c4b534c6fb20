''' <summary>
''' Wraps rows of tblSizingGases in a cursor-like record object. One of the Retrieve methods fills
''' the shared DataTable DT through gDB, sets Row to 0 and copies that row into the private fields
''' via SetProperties; MoveFirst and MoveNext then walk Row through the table, and EOF reports when
''' no further row exists. Property setters mark the object dirty only on a real change, and Save
''' uses the IsNew flag to choose between an INSERT and an UPDATE keyed on SizingGasesID. Create
''' prepares a blank new record instead of loading one, and derived classes can reach the free-form
''' query methods, which are Protected.
''' </summary>
Public MustInherit Class bsetblSizingGases

	''' <summary>
	''' Shared by every query and write in the class; each SQL statement is handed to it as one
	''' complete string.
	''' </summary>
	Private gDB As New clsLocalDb
	''' <summary>
	''' Holds the last result set, which SetProperties and the Move methods index with Row. Each
	''' Retrieve method replaces it, but RetrieveDT and RetrieveDTSQL return their tables without
	''' storing them here.
	''' </summary>
	Private DT As New DataTable
	''' <summary>
	''' Zero-based index of the current row in DT; -1 after Create or NewConnection means no row is
	''' current.
	''' </summary>
	Private Row As Int32
	''' <summary>
	''' True when no current row exists: it is set on an empty result, by NewConnection and Create,
	''' and when MoveNext runs past the last row.
	''' </summary>
	Private mbolEOF As Boolean
	''' <summary>
	''' Decides in Save whether an INSERT (True) or an UPDATE is built; only Create sets it, and a
	''' successful Save or Delete clears it.
	''' </summary>
	Private mbolNew As Boolean
	''' <summary>
	''' Set by Create and by any setter that changes a value; while it is False, Save returns True
	''' without touching the database.
	''' </summary>
	Private mbolDirty As Boolean
	Private mintSizingGasesID As Int32
	Private mintSizingID As Int32
	Private mstrSalesOffice As String
	Private mdblYear As Double
	Private mintID As Int16
	Private mintAlternate As Int16
	Private mstrGasName As String
	Private mintStage As Int16
	Private msglGasAmount As Single
	Private mdblMolecularWeight As Double
	Private mdblSpecificGravity As Double
	Private mdblKValue As Double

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

	Public Property SizingGasesID() As Int32
		Get
			Return (mintSizingGasesID)
		End Get
		Set(ByVal Value As Int32)
			' Each setter marks the record dirty only when the value differs, so assigning Stage =
			' 3 when Stage is already 3 leaves IsDirty unchanged; every property below follows the
			' same pattern.
			If Value <> mintSizingGasesID Then
				mintSizingGasesID = Value
				mbolDirty = True
			End If
		End Set
	End Property

	Public Property SizingID() As Int32
		Get
			Return (mintSizingID)
		End Get
		Set(ByVal Value As Int32)
			If Value <> mintSizingID Then
				mintSizingID = Value
				mbolDirty = True
			End If
		End Set
	End Property

	Public Property SalesOffice() As String
		Get
			Return (mstrSalesOffice)
		End Get
		Set(ByVal Value As String)
			If Value <> mstrSalesOffice Then
				mstrSalesOffice = Value
				mbolDirty = True
			End If
		End Set
	End Property

	Public Property Year() As Double
		Get
			Return (mdblYear)
		End Get
		Set(ByVal Value As Double)
			If Value <> mdblYear Then
				mdblYear = Value
				mbolDirty = True
			End If
		End Set
	End Property

	Public Property ID() As Int16
		Get
			Return (mintID)
		End Get
		Set(ByVal Value As Int16)
			If Value <> mintID Then
				mintID = Value
				mbolDirty = True
			End If
		End Set
	End Property

	Public Property Alternate() As Int16
		Get
			Return (mintAlternate)
		End Get
		Set(ByVal Value As Int16)
			If Value <> mintAlternate Then
				mintAlternate = Value
				mbolDirty = True
			End If
		End Set
	End Property

	Public Property GasName() As String
		Get
			Return (mstrGasName)
		End Get
		Set(ByVal Value As String)
			If Value <> mstrGasName Then
				mstrGasName = Value
				mbolDirty = True
			End If
		End Set
	End Property

	Public Property Stage() As Int16
		Get
			Return (mintStage)
		End Get
		Set(ByVal Value As Int16)
			If Value <> mintStage Then
				mintStage = Value
				mbolDirty = True
			End If
		End Set
	End Property

	Public Property GasAmount() As Single
		Get
			Return (msglGasAmount)
		End Get
		Set(ByVal Value As Single)
			If Value <> msglGasAmount Then
				msglGasAmount = Value
				mbolDirty = True
			End If
		End Set
	End Property

	Public Property MolecularWeight() As Double
		Get
			Return (mdblMolecularWeight)
		End Get
		Set(ByVal Value As Double)
			If Value <> mdblMolecularWeight Then
				mdblMolecularWeight = Value
				mbolDirty = True
			End If
		End Set
	End Property

	Public Property SpecificGravity() As Double
		Get
			Return (mdblSpecificGravity)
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
			Return (mdblKValue)
		End Get
		Set(ByVal Value As Double)
			If Value <> mdblKValue Then
				mdblKValue = Value
				mbolDirty = True
			End If
		End Set
	End Property

	Public Sub Create()
		' ************************************************************
		' Create a Recset.
		' ************************************************************
		mbolDirty = True
		' Dirty must be True here, otherwise Save would return early for a new record whose values
		' were never changed from the cleared defaults.
		mbolNew = True
		mbolEOF = True
		Row = -1
		Clear()
	End Sub

	Public Sub Clear()
		' ************************************************************
		' Clear all the fields.
		' ************************************************************
		Me.mintSizingGasesID = 0
		Me.mintSizingID = 0
		Me.mstrSalesOffice = ""
		Me.mdblYear = 0
		Me.mintID = 0
		Me.mintAlternate = 0
		Me.mstrGasName = ""
		Me.mintStage = 0
		Me.msglGasAmount = 0
		Me.mdblMolecularWeight = 0
		Me.mdblSpecificGravity = 0
		Me.mdblKValue = 0
	End Sub

	Public Function Retrieve(ByVal argSizingGasesID As Int32) As Boolean
		' ************************************************************
		' Get the where clause and find the record.
		' ************************************************************
		Dim strSQL As String
		Dim bolFound As Boolean = False

		' *** Flags.
		mbolNew = False
		mbolDirty = False

		NewConnection()
		Clear()

		strSQL = "Select * from tblSizingGases where SizingGasesID = " & gDB.FixSql(argSizingGasesID, "")
		DT = gDB.CreateDT(strSQL)
		' Only the first matching row is loaded into the fields; any further rows stay in DT and
		' can be reached with MoveNext.
		If DT.Rows.Count > 0 Then
			Row = 0
			mbolEOF = False
			bolFound = True
			SetProperties()
		Else
			mbolEOF = True
		End If

		Return bolFound

	End Function

	''' <summary>
	''' argWhere is appended after the WHERE keyword, so it must be a bare condition such as
	''' "SizingID = 12"; the flag, cursor and first-row handling match Retrieve.
	''' </summary>
	Protected Function RetrieveWhere(ByVal argWhere As String) As Boolean
		' ************************************************************
		'   *** This is a restricted function. Some parent members are.
		'   ***  not secure. in ASP.NET.
		' ************************************************************
		Dim strSQL As String
		Dim bolFound As Boolean = False

		' *** Flags.
		mbolNew = False
		mbolDirty = False


		NewConnection()
		Clear()

		strSQL = "Select * from tblSizingGases where " & argWhere
		DT = gDB.CreateDT(strSQL)
		If DT.Rows.Count > 0 Then
			Row = 0
			mbolEOF = False
			bolFound = True
			SetProperties()
		Else
			mbolEOF = True
		End If

		Return bolFound

	End Function
	''' <summary>
	''' argFromWhere follows "Select tblSizingGases.* " directly, so it must begin with a FROM
	''' clause that names tblSizingGases, for example "from tblSizingGases inner join ... where
	''' ...". Only the columns of tblSizingGases come back, which keeps the column names used by
	''' SetProperties valid.
	''' </summary>
	Protected Function RetrieveFrom(ByVal argFromWhere As String) As Boolean
		' ************************************************************
		'   *** This is a restricted function. Some parent members are.
		'   ***  not secure. in ASP.NET.
		' ************************************************************
		Dim strSQL As String
		Dim bolFound As Boolean = False

		' *** Flags.
		mbolNew = False
		mbolDirty = False


		NewConnection()
		Clear()

		strSQL = "Select tblSizingGases.* " & argFromWhere
		DT = gDB.CreateDT(strSQL)
		If DT.Rows.Count > 0 Then
			Row = 0
			mbolEOF = False
			bolFound = True
			SetProperties()
		Else
			mbolEOF = True
		End If

		Return bolFound

	End Function

	''' <summary>
	''' Loads the whole table so the caller can iterate with MoveNext until EOF; the first row is
	''' already current when this returns.
	''' </summary>
	Public Function RetrieveAll() As Boolean
		' ************************************************************
		' Get all the records.
		' ************************************************************
		Dim strSQL As String
		Dim bolFound As Boolean = False

		' *** Flags.
		mbolNew = False
		mbolDirty = False

		NewConnection()
		Clear()

		strSQL = "Select * from tblSizingGases"
		DT = gDB.CreateDT(strSQL)
		If DT.Rows.Count > 0 Then
			Row = 0
			mbolEOF = False
			bolFound = True
			SetProperties()
		Else
			mbolEOF = True
		End If

		Return bolFound

	End Function

	''' <summary>
	''' Unlike RetrieveAll, this returns a separate table and leaves DT, Row, the flags and the
	''' field values untouched.
	''' </summary>
	Public Function RetrieveDT() As DataTable
		' ************************************************************
		' Get all the records.
		' ************************************************************
		Dim strSQL As String

		strSQL = "Select * from tblSizingGases"
		Return gDB.CreateDT(strSQL)

	End Function
	''' <summary>
	''' Runs any caller-built query; the result is not stored in DT, so SetProperties and the Move
	''' methods do not see it.
	''' </summary>
	Protected Function RetrieveDTSQL(ByVal argSQL As String) As DataTable
		Return gDB.CreateDT(argSQL)
	End Function

	Protected Sub NewConnection()
		' ************************************************************
		' Set a new connection for the class.  (After a close)
		' ************************************************************
		mbolEOF = True
		Row = -1
		DT.Clear()

	End Sub

	Public Sub MoveFirst()
		' ************************************************************
		' Move to the first record in the recordset.
		' ************************************************************
		mbolEOF = (DT.Rows.Count = 0)
		Row = 0
		SetProperties()

	End Sub

	Public Sub MoveNext()
		' ************************************************************
		' Move to the next record and get the values.
		' ************************************************************
		If DT.Rows.Count - 1 > Row Then
			Row += 1
			SetProperties()
		Else
			mbolEOF = True
		End If
	End Sub

	Protected Sub SetProperties()
		' ******************************************************************
		' Set the property values.
		' ******************************************************************
		On Error Resume Next

		' NULL columns become 0 or "", and each value is converted implicitly to its field's type.
		' Under On Error Resume Next, a failing line is skipped, leaving that one field at its
		' earlier value while the rest still load.
		mintSizingGasesID = IIf(IsDBNull(DT.Rows(Row).Item("SizingGasesID")), 0, DT.Rows(Row).Item("SizingGasesID"))
		mintSizingID = IIf(IsDBNull(DT.Rows(Row).Item("SizingID")), 0, DT.Rows(Row).Item("SizingID"))
		mstrSalesOffice = IIf(IsDBNull(DT.Rows(Row).Item("SalesOffice")), "", DT.Rows(Row).Item("SalesOffice"))
		mdblYear = IIf(IsDBNull(DT.Rows(Row).Item("Year")), 0, DT.Rows(Row).Item("Year"))
		mintID = IIf(IsDBNull(DT.Rows(Row).Item("ID")), 0, DT.Rows(Row).Item("ID"))
		mintAlternate = IIf(IsDBNull(DT.Rows(Row).Item("Alternate")), 0, DT.Rows(Row).Item("Alternate"))
		mstrGasName = IIf(IsDBNull(DT.Rows(Row).Item("GasName")), "", DT.Rows(Row).Item("GasName"))
		mintStage = IIf(IsDBNull(DT.Rows(Row).Item("Stage")), 0, DT.Rows(Row).Item("Stage"))
		msglGasAmount = IIf(IsDBNull(DT.Rows(Row).Item("GasAmount")), 0, DT.Rows(Row).Item("GasAmount"))
		mdblMolecularWeight = IIf(IsDBNull(DT.Rows(Row).Item("MolecularWeight")), 0, DT.Rows(Row).Item("MolecularWeight"))
		mdblSpecificGravity = IIf(IsDBNull(DT.Rows(Row).Item("SpecificGravity")), 0, DT.Rows(Row).Item("SpecificGravity"))
		mdblKValue = IIf(IsDBNull(DT.Rows(Row).Item("KValue")), 0, DT.Rows(Row).Item("KValue"))
	End Sub


	''' <summary>
	''' Builds the SQL from the fields as they stand at call time; when the record is clean, it
	''' reports success with no database call.
	''' </summary>
	Public Function Save() As Boolean
		Dim Identity As Int64
		Dim SQL As String
		Dim Params As New ArrayList
		Dim bolSaved As Boolean
		
		Try
			bolSaved = False
			If Not mbolDirty Then
				bolSaved = True
				Return bolSaved
			End If

			If mbolNew Then
				' SizingGasesID is left out of the column list; after a successful insert, its
				' value is read back from gDB.Identity.
				SQL = "Insert into tblSizingGases("
				SQL = SQL & "[SizingID], "
				SQL = SQL & "[SalesOffice], "
				SQL = SQL & "[Year], "
				SQL = SQL & "[ID], "
				SQL = SQL & "[Alternate], "
				SQL = SQL & "[GasName], "
				SQL = SQL & "[Stage], "
				SQL = SQL & "[GasAmount], "
				SQL = SQL & "[MolecularWeight], "
				SQL = SQL & "[SpecificGravity], "
				SQL = SQL & "[KValue]) Values ("
				SQL = SQL & mintSizingID & ", "
				SQL = SQL & gDB.FixSql(mstrSalesOffice, "") & ", "
				' Replacing "," with "." keeps numbers well-formed in the SQL under a culture that
				' writes the decimal separator as a comma, so a KValue of 1,4 is written as 1.4.
				SQL = SQL & mdblYear.ToString.Replace(",", ".") & ", "
				SQL = SQL & mintID & ", "
				SQL = SQL & mintAlternate & ", "
				SQL = SQL & gDB.FixSql(mstrGasName, "") & ", "
				SQL = SQL & mintStage & ", "
				SQL = SQL & msglGasAmount.ToString.Replace(",", ".") & ", "
				SQL = SQL & mdblMolecularWeight.ToString.Replace(",", ".") & ", "
				SQL = SQL & mdblSpecificGravity.ToString.Replace(",", ".") & ", "
				SQL = SQL & mdblKValue.ToString.Replace(",", ".") & ") "
			Else
				SQL = "Update tblSizingGases Set "
				SQL = SQL & "[SizingID] = " & mintSizingID & ", "
				SQL = SQL & "[SalesOffice] = " & gDB.FixSql(mstrSalesOffice, "") & ", "
				SQL = SQL & "[Year] = " & mdblYear.ToString.Replace(",", ".") & ", "
				SQL = SQL & "[ID] = " & mintID & ", "
				SQL = SQL & "[Alternate] = " & mintAlternate & ", "
				SQL = SQL & "[GasName] = " & gDB.FixSql(mstrGasName, "") & ", "
				SQL = SQL & "[Stage] = " & mintStage & ", "
				SQL = SQL & "[GasAmount] = " & msglGasAmount.ToString.Replace(",", ".") & ", "
				SQL = SQL & "[MolecularWeight] = " & mdblMolecularWeight.ToString.Replace(",", ".") & ", "
				SQL = SQL & "[SpecificGravity] = " & mdblSpecificGravity.ToString.Replace(",", ".") & ", "
				SQL = SQL & "[KValue] = " & mdblKValue.ToString.Replace(",", ".")
				' The update targets only the row whose SizingGasesID is currently held, so the
				' key must be the one loaded by a Retrieve method or set by an earlier insert.
				SQL = SQL & " Where SizingGasesID = " & gDB.FixSql(mintSizingGasesID, "")
			End If
			If Params.Count > 0 Then
				Identity = gDB.ExecuteNonQuery(SQL, Params)
			Else
				Identity = gDB.ExecuteNonQuery(SQL)
			End If
			' A positive result from ExecuteNonQuery is taken as success; otherwise the flags stay
			' as they were and False is returned, so the same Save can be retried.
			If Identity > 0 Then
				' Setting SizingGasesID through the property marks the record dirty again, which
				' is why mbolDirty is cleared after this line and not before.
				If mbolNew Then Me.SizingGasesID = gDB.Identity
				bolSaved = True
				mbolNew = False
				mbolDirty = False
			End If

		Catch ex As Exception
			' The caller receives a plain Exception carrying only the original message, not the
			' original exception type.
			Throw New Exception(ex.Message)
		End Try

		Return bolSaved

	End Function

	''' <summary>
	''' Deletes by the current SizingGasesID and leaves the field values, DT and EOF as they were,
	''' so the removed row can still be read through the properties and the Move methods.
	''' </summary>
	Public Function Delete() As Boolean
		Dim Identity As Int64
		Dim SQL As String
		Dim bolDeleted As Boolean

		Try
			bolDeleted = False

			SQL = "Delete from tblSizingGases "
			SQL = SQL & "Where SizingGasesID = " & gDB.FixSql(mintSizingGasesID, "")

			Identity = gDB.ExecuteNonQuery(SQL)
			If Identity > 0 Then
				bolDeleted = True
				mbolNew = False
				mbolDirty = False
			End If

		Catch ex As Exception
			Throw New Exception(ex.Message)
		End Try

		Return bolDeleted

	End Function

	''' <summary>
	''' Runs caller-built SQL through the same gDB and returns the result of ExecuteNonQuery; no
	''' field, flag or cursor state changes.
	''' </summary>
	Public Function ExecuteSQL(ByVal argSQL As String) As Int32
		Try
			Return gDB.ExecuteNonQuery(argSQL)

		Catch ex As Exception
			Throw New Exception(ex.Message)
		End Try

	End Function

End Class
