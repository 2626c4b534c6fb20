' Maps rows of the tblProposals table onto one in-memory record whose fields mirror the table's
' columns, with a small cursor for walking results that have several rows. A Retrieve-family call
' empties the cached table and the fields, runs a SELECT through the clsLocalDb helper held in
' gDB, keeps the result in DT and copies the row at index Row into the fields through
' SetProperties. MoveFirst and MoveNext shift Row and copy again. Property setters flag the record
' dirty only when a value changes, and Save uses the new and dirty flags to choose between doing
' nothing, an INSERT, or an UPDATE keyed on ProposalID. Create must be called before Save to get
' an INSERT, since every retrieve marks the record as existing.
Imports System.Data.SqlServerCe
Imports System.Globalization

Public MustInherit Class bsetblProposals

#Region " Class Data "

    ''' <summary>
    ''' Each instance owns its own clsLocalDb helper. Every query, insert, update and delete in this
    ''' class goes through it, and the new key after an INSERT is read back from it.
    ''' </summary>
    Private gDB As New clsLocalDb
    ''' <summary>
    ''' Result set of the latest Retrieve-family call, which the cursor and SetProperties read from.
    ''' RetrieveDT and RetrieveDTSQL return separate tables and leave this one alone.
    ''' </summary>
    Private DT As New DataTable
    ''' <summary>
    ''' Zero-based index of the current row in DT. A value of -1 means no row is loaded (set by
    ''' Create and NewConnection), and the Retrieve methods set it to 0 when they find data.
    ''' </summary>
    Private Row As Integer
    ''' <summary>
    ''' True when there is no current row: after an empty retrieve, after Create, or once MoveNext
    ''' has run past the last row.
    ''' </summary>
    Private mbolEOF As Boolean
    ''' <summary>
    ''' Decides the statement Save builds: True gives an INSERT and False an UPDATE. Only Create
    ''' sets it; retrieves, a successful Save and a successful Delete clear it.
    ''' </summary>
    Private mbolNew As Boolean
    ''' <summary>
    ''' Set by Create and by any property setter that changes a value; Save returns True without
    ''' writing while it is False. SetProperties and Clear write the fields directly, so loading or
    ''' clearing never changes it.
    ''' </summary>
    Private mbolDirty As Boolean

    Private mintProposalID As Integer
    Private mdblYear As Double
    Private mstrSalesOffice As String
    Private mintID As Short
    Private mstrCustomerName As String
    Private mstrUserName As String
    Private mstrDestination As String
    Private mstrPurchaseReference As String
    Private mstrAppl As String
    Private mstrPrimarySalesPerson As String
    Private mstrSecondSalesPerson As String
    Private mstrThirdSalesPerson As String
    Private mstrPrimaryAgent As String
    Private mstrSecondAgent As String
    Private mstrThirdAgent As String
    Private mstrPrimaryEngineer As String
    Private mstrSecondEngineer As String
    Private mstrThirdEngineer As String
    Private mdteRFQReceivedDate As Date
    Private mdteEnteredDate As Date
    Private mdteQuoteDueDate As Date
    Private mdteQuoteDate As Date
    Private mdteLastUpdatedDate As Date
    Private mdteOrderDate As Date
    Private mbolSecrecyAgreement As Boolean
    Private mstrStatus As String
    Private mstrSerialNumber As String

#End Region

#Region " Class Methods "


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
    ''' <summary>
    ''' Callers loop while this is False. It is the only signal that MoveNext has passed the last
    ''' row, since Row then stays on the last index.
    ''' </summary>
    Public ReadOnly Property EOF() As Boolean
        Get
            Return mbolEOF
        End Get
    End Property
    Public Property ProposalID() As Integer
        Get
            Return mintProposalID
        End Get
        Set(ByVal Value As Integer)
            ' Each setter assigns the value and marks the record dirty only when it differs from
            ' the current one. Re-assigning a loaded ProposalID of 42 with 42 leaves IsDirty
            ' False, and Save stays a no-op.
            If Value <> mintProposalID Then
                mintProposalID = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property Year() As Double
        Get
            Return mdblYear
        End Get
        Set(ByVal Value As Double)
            If Value <> mdblYear Then
                mdblYear = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property SalesOffice() As String
        Get
            Return mstrSalesOffice
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal, so setting "" on a field that
            ' is still Nothing (before any Clear or retrieve) does not mark the record dirty.
            If Value <> mstrSalesOffice Then
                mstrSalesOffice = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property ID() As Short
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
    Public Property CustomerName() As String
        Get
            Return mstrCustomerName
        End Get
        Set(ByVal Value As String)
            If Value <> mstrCustomerName Then
                mstrCustomerName = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property UserName() As String
        Get
            Return mstrUserName
        End Get
        Set(ByVal Value As String)
            If Value <> mstrUserName Then
                mstrUserName = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property Destination() As String
        Get
            Return mstrDestination
        End Get
        Set(ByVal Value As String)
            If Value <> mstrDestination Then
                mstrDestination = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property PurchaseReference() As String
        Get
            Return mstrPurchaseReference
        End Get
        Set(ByVal Value As String)
            If Value <> mstrPurchaseReference Then
                mstrPurchaseReference = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property Appl() As String
        Get
            Return mstrAppl
        End Get
        Set(ByVal Value As String)
            If Value <> mstrAppl Then
                mstrAppl = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property PrimarySalesPerson() As String
        Get
            Return mstrPrimarySalesPerson
        End Get
        Set(ByVal Value As String)
            If Value <> mstrPrimarySalesPerson Then
                mstrPrimarySalesPerson = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property SecondSalesPerson() As String
        Get
            Return mstrSecondSalesPerson
        End Get
        Set(ByVal Value As String)
            If Value <> mstrSecondSalesPerson Then
                mstrSecondSalesPerson = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property ThirdSalesPerson() As String
        Get
            Return mstrThirdSalesPerson
        End Get
        Set(ByVal Value As String)
            If Value <> mstrThirdSalesPerson Then
                mstrThirdSalesPerson = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property PrimaryAgent() As String
        Get
            Return mstrPrimaryAgent
        End Get
        Set(ByVal Value As String)
            If Value <> mstrPrimaryAgent Then
                mstrPrimaryAgent = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property SecondAgent() As String
        Get
            Return mstrSecondAgent
        End Get
        Set(ByVal Value As String)
            If Value <> mstrSecondAgent Then
                mstrSecondAgent = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property ThirdAgent() As String
        Get
            Return mstrThirdAgent
        End Get
        Set(ByVal Value As String)
            If Value <> mstrThirdAgent Then
                mstrThirdAgent = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property PrimaryEngineer() As String
        Get
            Return mstrPrimaryEngineer
        End Get
        Set(ByVal Value As String)
            If Value <> mstrPrimaryEngineer Then
                mstrPrimaryEngineer = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property SecondEngineer() As String
        Get
            Return mstrSecondEngineer
        End Get
        Set(ByVal Value As String)
            If Value <> mstrSecondEngineer Then
                mstrSecondEngineer = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property ThirdEngineer() As String
        Get
            Return mstrThirdEngineer
        End Get
        Set(ByVal Value As String)
            If Value <> mstrThirdEngineer Then
                mstrThirdEngineer = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property RFQReceivedDate() As Date
        Get
            Return mdteRFQReceivedDate
        End Get
        Set(ByVal Value As Date)
            ' Date setters compare the full DateTime, so a value that differs only by time of day
            ' counts as a change, even though Save writes only the MM/dd/yyyy date part.
            If Value <> mdteRFQReceivedDate Then
                mdteRFQReceivedDate = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property EnteredDate() As Date
        Get
            Return mdteEnteredDate
        End Get
        Set(ByVal Value As Date)
            If Value <> mdteEnteredDate Then
                mdteEnteredDate = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property QuoteDueDate() As Date
        Get
            Return mdteQuoteDueDate
        End Get
        Set(ByVal Value As Date)
            If Value <> mdteQuoteDueDate Then
                mdteQuoteDueDate = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property QuoteDate() As Date
        Get
            Return mdteQuoteDate
        End Get
        Set(ByVal Value As Date)
            If Value <> mdteQuoteDate Then
                mdteQuoteDate = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property LastUpdatedDate() As Date
        Get
            Return mdteLastUpdatedDate
        End Get
        Set(ByVal Value As Date)
            If Value <> mdteLastUpdatedDate Then
                mdteLastUpdatedDate = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property OrderDate() As Date
        Get
            Return mdteOrderDate
        End Get
        Set(ByVal Value As Date)
            If Value <> mdteOrderDate Then
                mdteOrderDate = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property SecrecyAgreement() As Boolean
        Get
            Return mbolSecrecyAgreement
        End Get
        Set(ByVal Value As Boolean)
            If Value <> mbolSecrecyAgreement Then
                mbolSecrecyAgreement = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property Status() As String
        Get
            Return mstrStatus
        End Get
        Set(ByVal Value As String)
            If Value <> mstrStatus Then
                mstrStatus = Value
                mbolDirty = True
            End If
        End Set
    End Property
    Public Property SerialNumber() As String
        Get
            Return mstrSerialNumber
        End Get
        Set(ByVal Value As String)
            If Value <> mstrSerialNumber Then
                mstrSerialNumber = Value
                mbolDirty = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Prepares the object for an INSERT. Both flags go True, so Save will write even if no
    ''' property is set afterwards; the cursor is detached and Clear resets every field. DT keeps
    ''' whatever rows it held, so MoveFirst would reload one of them.
    ''' </summary>
    Public Sub Create()
        mbolDirty = True
        mbolNew = True
        mbolEOF = True
        Row = -1
        Clear()

    End Sub
    ''' <summary>
    ''' Resets only the record fields, writing them directly so the dirty flag is untouched. Strings
    ''' become "", numbers 0, the flag False, and every date becomes 1 January 1900, the same value
    ''' SetProperties uses for a null date column.
    ''' </summary>
    Public Sub Clear()

        mintProposalID = 0
        mdblYear = 0
        mstrSalesOffice = ""
        mintID = 0
        mstrCustomerName = ""
        mstrUserName = ""
        mstrDestination = ""
        mstrPurchaseReference = ""
        mstrAppl = ""
        mstrPrimarySalesPerson = ""
        mstrSecondSalesPerson = ""
        mstrThirdSalesPerson = ""
        mstrPrimaryAgent = ""
        mstrSecondAgent = ""
        mstrThirdAgent = ""
        mstrPrimaryEngineer = ""
        mstrSecondEngineer = ""
        mstrThirdEngineer = ""
        ' "1/1/1900" reads as 1 January 1900 whether the current culture puts the month or the day
        ' first, so CDate gives the same default date under either order.
        mdteRFQReceivedDate = CDate("1/1/1900")
        mdteEnteredDate = CDate("1/1/1900")
        mdteQuoteDueDate = CDate("1/1/1900")
        mdteQuoteDate = CDate("1/1/1900")
        mdteLastUpdatedDate = CDate("1/1/1900")
        mdteOrderDate = CDate("1/1/1900")
        mbolSecrecyAgreement = False
        mstrStatus = ""
        mstrSerialNumber = ""

    End Sub
    ''' <summary>
    ''' Loads the row whose ProposalID matches argProposalID and returns True if one was found. On a
    ''' miss it returns False with EOF set and the fields at their Clear defaults. IsNew is still
    ''' False then, so setting properties and saving would issue an UPDATE rather than an INSERT;
    ''' call Create first to add a record.
    ''' </summary>
    Public Function Retrieve(ByVal argProposalID As Integer) As Boolean
        Dim bOK As Boolean = False
        Dim strSQL As String

        ' The flags are reset before the query, so the object counts as an existing, unchanged
        ' record whatever the outcome.
        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()

        ' The key is formatted by gDB.FixSql, the same helper Save and Delete use for the
        ' ProposalID key and for every non-numeric value they write.
        strSQL = "Select * " & _
                    "from tblProposals " & _
                    "where ProposalID = " & gDB.FixSql(argProposalID, "")
        DT = gDB.CreateDT(strSQL)
        ' Only the first row is copied into the fields. With several matches the rest stay in DT
        ' for MoveNext.
        If DT.Rows.Count > 0 Then

            Row = 0
            mbolEOF = False
            bOK = True
            SetProperties()

        Else
            mbolEOF = True
        End If

        Return bOK
    End Function
    ''' <summary>
    ''' Follows the same flow as Retrieve, but the caller supplies everything after "where ". For
    ''' example, "Status = 'Open'" gives "Select * from tblProposals where Status = 'Open'". The
    ''' text is used as given, so any quoting of values is up to the caller.
    ''' </summary>
    Protected Function RetrieveWhere(ByVal argWhere As String) As Boolean
        Dim bOK As Boolean = False
        Dim strSQL As String

        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()

        strSQL = "Select * " & _
                    "from tblProposals " & _
                    "where " & argWhere
        DT = gDB.CreateDT(strSQL)
        If DT.Rows.Count > 0 Then

            Row = 0
            mbolEOF = False
            bOK = True
            SetProperties()

        Else
            mbolEOF = True
        End If

        Return bOK
    End Function
    ''' <summary>
    ''' Lets a derived class join other tables. argFromWhere must start with the FROM clause and
    ''' name tblProposals in it, because only tblProposals.* is selected, as in "from tblProposals
    ''' inner join ... where ...". The fixed prefix already ends in a space, so no leading space is
    ''' needed.
    ''' </summary>
    Protected Function RetrieveFrom(ByVal argFromWhere As String) As Boolean
        Dim bOK As Boolean = False
        Dim strSQL As String

        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()

        strSQL = "Select tblProposals.* " & _
                    argFromWhere
        DT = gDB.CreateDT(strSQL)
        If DT.Rows.Count > 0 Then

            Row = 0
            mbolEOF = False
            bOK = True
            SetProperties()

        Else
            mbolEOF = True
        End If

        Return bOK
    End Function
    ''' <summary>
    ''' Loads the whole table and positions on its first row; use MoveNext to step through the rest.
    ''' An empty table returns False with EOF set.
    ''' </summary>
    Public Function RetrieveAll() As Boolean
        Dim bOK As Boolean = False
        Dim strSQL As String

        mbolNew = False
        mbolDirty = False
        NewConnection()
        Clear()

        strSQL = "Select * from tblProposals"
        DT = gDB.CreateDT(strSQL)

        If DT.Rows.Count > 0 Then

            Row = 0
            mbolEOF = False
            bOK = True
            SetProperties()

        Else
            mbolEOF = True
        End If

        Return bOK
    End Function
    ''' <summary>
    ''' Returns a fresh table of all rows without touching DT, Row, the flags or the fields, so the
    ''' current record and cursor survive the call.
    ''' </summary>
    Public Function RetrieveDT() As DataTable
        Dim strSQL As String

        strSQL = "Select * from tblProposals"

        Return gDB.CreateDT(strSQL)
    End Function
    ''' <summary>
    ''' Runs any caller-supplied SELECT through gDB and hands back the resulting table. Like
    ''' RetrieveDT, it leaves the cursor and the current record unchanged.
    ''' </summary>
    Protected Function RetrieveDTSQL(ByVal argSQL As String) As DataTable
        Return gDB.CreateDT(argSQL)
    End Function
    ''' <summary>
    ''' Called at the start of every Retrieve-family method to detach the cursor and empty DT's
    ''' rows. The Retrieve methods then replace DT with the table CreateDT returns, so the emptied
    ''' table is discarded.
    ''' </summary>
    Protected Sub NewConnection()
        mbolEOF = True
        Row = -1

        DT.Clear()
    End Sub
    ''' <summary>
    ''' With no loaded row, EOF is set.
    ''' </summary>
    Public Sub MoveFirst()
        ' Row is set to 0 even when DT is empty. The SetProperties call then fails reading row 0,
        ' the error is ignored inside it, and the fields keep their previous values.
        mbolEOF = (DT.Rows.Count = 0)
        Row = 0

        SetProperties()
    End Sub
    ''' <summary>
    ''' Advances only while a later row exists. With 3 rows and Row at 1, 3 - 1 &gt; 1 holds and the
    ''' cursor moves to row 2; at row 2, 2 &gt; 2 fails, so EOF is set, Row stays 2 and the fields
    ''' keep the last row. Unsaved edits to the current row are overwritten without being written
    ''' back, and IsDirty is left as it was.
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
    ''' Copies the row at index Row into the fields, mapping a DBNull column to 0, "", False or 1
    ''' January 1900 as Clear does. It writes the backing fields rather than the properties, so
    ''' loading never marks the record dirty.
    ''' </summary>
    Protected Sub SetProperties()
        ' With errors resumed, a missing column, a failed conversion or a Row outside DT skips
        ' only the failing assignment and the rest carry on. That field keeps its previous value,
        ' which is the Clear default right after a retrieve.
        On Error Resume Next

        ' IIf is an ordinary function, so both the default and the column value are evaluated
        ' before one is chosen. The chosen Object is then converted to the field's type on
        ' assignment.
        mintProposalID = IIf(IsDBNull(DT.Rows(Row).Item("ProposalID")), 0, DT.Rows(Row).Item("ProposalID"))
        mdblYear = IIf(IsDBNull(DT.Rows(Row).Item("Year")), 0, DT.Rows(Row).Item("Year"))
        mstrSalesOffice = IIf(IsDBNull(DT.Rows(Row).Item("SalesOffice")), "", DT.Rows(Row).Item("SalesOffice"))
        mintID = IIf(IsDBNull(DT.Rows(Row).Item("ID")), 0, DT.Rows(Row).Item("ID"))
        mstrCustomerName = IIf(IsDBNull(DT.Rows(Row).Item("CustomerName")), "", DT.Rows(Row).Item("CustomerName"))
        mstrUserName = IIf(IsDBNull(DT.Rows(Row).Item("UserName")), "", DT.Rows(Row).Item("UserName"))
        mstrDestination = IIf(IsDBNull(DT.Rows(Row).Item("Destination")), "", DT.Rows(Row).Item("Destination"))
        mstrPurchaseReference = IIf(IsDBNull(DT.Rows(Row).Item("PurchaseReference")), "", DT.Rows(Row).Item("PurchaseReference"))
        mstrAppl = IIf(IsDBNull(DT.Rows(Row).Item("Appl")), "", DT.Rows(Row).Item("Appl"))
        mstrPrimarySalesPerson = IIf(IsDBNull(DT.Rows(Row).Item("PrimarySalesPerson")), "", DT.Rows(Row).Item("PrimarySalesPerson"))
        mstrSecondSalesPerson = IIf(IsDBNull(DT.Rows(Row).Item("SecondSalesPerson")), "", DT.Rows(Row).Item("SecondSalesPerson"))
        mstrThirdSalesPerson = IIf(IsDBNull(DT.Rows(Row).Item("ThirdSalesPerson")), "", DT.Rows(Row).Item("ThirdSalesPerson"))
        mstrPrimaryAgent = IIf(IsDBNull(DT.Rows(Row).Item("PrimaryAgent")), "", DT.Rows(Row).Item("PrimaryAgent"))
        mstrSecondAgent = IIf(IsDBNull(DT.Rows(Row).Item("SecondAgent")), "", DT.Rows(Row).Item("SecondAgent"))
        mstrThirdAgent = IIf(IsDBNull(DT.Rows(Row).Item("ThirdAgent")), "", DT.Rows(Row).Item("ThirdAgent"))
        mstrPrimaryEngineer = IIf(IsDBNull(DT.Rows(Row).Item("PrimaryEngineer")), "", DT.Rows(Row).Item("PrimaryEngineer"))
        mstrSecondEngineer = IIf(IsDBNull(DT.Rows(Row).Item("SecondEngineer")), "", DT.Rows(Row).Item("SecondEngineer"))
        mstrThirdEngineer = IIf(IsDBNull(DT.Rows(Row).Item("ThirdEngineer")), "", DT.Rows(Row).Item("ThirdEngineer"))
        ' Because IIf evaluates both arguments, CDate runs for every date column on every row,
        ' even when the column holds a date.
        mdteRFQReceivedDate = IIf(IsDBNull(DT.Rows(Row).Item("RFQReceivedDate")), CDate("1/1/1900"), DT.Rows(Row).Item("RFQReceivedDate"))
        mdteEnteredDate = IIf(IsDBNull(DT.Rows(Row).Item("EnteredDate")), CDate("1/1/1900"), DT.Rows(Row).Item("EnteredDate"))
        mdteQuoteDueDate = IIf(IsDBNull(DT.Rows(Row).Item("QuoteDueDate")), CDate("1/1/1900"), DT.Rows(Row).Item("QuoteDueDate"))
        mdteQuoteDate = IIf(IsDBNull(DT.Rows(Row).Item("QuoteDate")), CDate("1/1/1900"), DT.Rows(Row).Item("QuoteDate"))
        mdteLastUpdatedDate = IIf(IsDBNull(DT.Rows(Row).Item("LastUpdatedDate")), CDate("1/1/1900"), DT.Rows(Row).Item("LastUpdatedDate"))

        mdteOrderDate = IIf(IsDBNull(DT.Rows(Row).Item("OrderDate")), CDate("1/1/1900"), DT.Rows(Row).Item("OrderDate"))
        mbolSecrecyAgreement = IIf(IsDBNull(DT.Rows(Row).Item("SecrecyAgreement")), False, DT.Rows(Row).Item("SecrecyAgreement"))
        mstrStatus = IIf(IsDBNull(DT.Rows(Row).Item("Status")), "", DT.Rows(Row).Item("Status"))
        mstrSerialNumber = IIf(IsDBNull(DT.Rows(Row).Item("SerialNumber")), "", DT.Rows(Row).Item("SerialNumber"))

    End Sub
    ''' <summary>
    ''' Writes the current fields back and returns True when nothing was pending or when the
    ''' statement affected at least one row. ProposalID is never in the column list: an INSERT omits
    ''' it and afterwards takes gDB.Identity as the new key, and an UPDATE uses it only in the Where
    ''' clause.
    ''' </summary>
    Public Function Save() As Boolean
        Dim lngCount As Long
        Dim bOK As Boolean
        Dim aryArgs As New ArrayList
        Dim strSQL As String
        Try

            bOK = False

            ' A clean record skips the database entirely and still reports success.
            If Not mbolDirty Then
                bOK = True
                Return bOK
            End If

            If mbolNew Then
                ' The column list and the Values list must stay in the same order, with 26 entries
                ' each. Adding a column means adding it to both lists here and to the UPDATE
                ' branch below.
                strSQL = "Insert into tblProposals("
                strSQL = strSQL & "[Year], "
                strSQL = strSQL & "[SalesOffice], "
                strSQL = strSQL & "[ID], "
                strSQL = strSQL & "[CustomerName], "
                strSQL = strSQL & "[UserName], "
                strSQL = strSQL & "[Destination], "
                strSQL = strSQL & "[PurchaseReference], "
                strSQL = strSQL & "[Appl], "
                strSQL = strSQL & "[PrimarySalesPerson], "
                strSQL = strSQL & "[SecondSalesPerson], "
                strSQL = strSQL & "[ThirdSalesPerson], "
                strSQL = strSQL & "[PrimaryAgent], "
                strSQL = strSQL & "[SecondAgent], "
                strSQL = strSQL & "[ThirdAgent], "
                strSQL = strSQL & "[PrimaryEngineer], "
                strSQL = strSQL & "[SecondEngineer], "
                strSQL = strSQL & "[ThirdEngineer], "
                strSQL = strSQL & "[RFQReceivedDate], "
                strSQL = strSQL & "[EnteredDate], "
                strSQL = strSQL & "[QuoteDueDate], "
                strSQL = strSQL & "[QuoteDate], "
                strSQL = strSQL & "[LastUpdatedDate], "
                strSQL = strSQL & "[OrderDate], "
                strSQL = strSQL & "[SecrecyAgreement], "
                strSQL = strSQL & "[Status], "
                strSQL = strSQL & "[SerialNumber]) Values ("
                ' Year and ID are concatenated as plain numbers, while strings, dates, the flag
                ' and the key go through gDB.FixSql.
                strSQL = strSQL & mdblYear & ", "
                strSQL = strSQL & gDB.FixSql(mstrSalesOffice, "") & ", "
                strSQL = strSQL & mintID & ", "
                strSQL = strSQL & gDB.FixSql(mstrCustomerName, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrUserName, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrDestination, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrPurchaseReference, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrAppl, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrPrimarySalesPerson, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrSecondSalesPerson, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrThirdSalesPerson, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrPrimaryAgent, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrSecondAgent, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrThirdAgent, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrPrimaryEngineer, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrSecondEngineer, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrThirdEngineer, "") & ", "
                ' Dates are rendered as MM/dd/yyyy with the invariant culture, so the text is the
                ' same on any machine; 1 January 1900 becomes "01/01/1900" and any time of day is
                ' dropped.
                strSQL = strSQL & gDB.FixSql(mdteRFQReceivedDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture), "") & ", "
                strSQL = strSQL & gDB.FixSql(mdteEnteredDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture), "") & ", "
                strSQL = strSQL & gDB.FixSql(mdteQuoteDueDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture), "") & ", "
                strSQL = strSQL & gDB.FixSql(mdteQuoteDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture), "") & ", "
                strSQL = strSQL & gDB.FixSql(mdteLastUpdatedDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture), "") & ", "
                strSQL = strSQL & gDB.FixSql(mdteOrderDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture), "") & ", "
                strSQL = strSQL & gDB.FixSql(mbolSecrecyAgreement, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrStatus, "") & ", "
                strSQL = strSQL & gDB.FixSql(mstrSerialNumber, "") & ")"
            Else
                strSQL = "Update tblProposals Set "
                strSQL = strSQL & "[Year] = " & mdblYear & ", "
                strSQL = strSQL & "[SalesOffice] = " & gDB.FixSql(mstrSalesOffice, "") & ", "
                strSQL = strSQL & "[ID] = " & mintID & ", "
                strSQL = strSQL & "[CustomerName] = " & gDB.FixSql(mstrCustomerName, "") & ", "
                strSQL = strSQL & "[UserName] = " & gDB.FixSql(mstrUserName, "") & ", "
                strSQL = strSQL & "[Destination] = " & gDB.FixSql(mstrDestination, "") & ", "
                strSQL = strSQL & "[PurchaseReference] = " & gDB.FixSql(mstrPurchaseReference, "") & ", "
                strSQL = strSQL & "[Appl] = " & gDB.FixSql(mstrAppl, "") & ", "
                strSQL = strSQL & "[PrimarySalesPerson] = " & gDB.FixSql(mstrPrimarySalesPerson, "") & ", "
                strSQL = strSQL & "[SecondSalesPerson] = " & gDB.FixSql(mstrSecondSalesPerson, "") & ", "
                strSQL = strSQL & "[ThirdSalesPerson] = " & gDB.FixSql(mstrThirdSalesPerson, "") & ", "
                strSQL = strSQL & "[PrimaryAgent] = " & gDB.FixSql(mstrPrimaryAgent, "") & ", "
                strSQL = strSQL & "[SecondAgent] = " & gDB.FixSql(mstrSecondAgent, "") & ", "
                strSQL = strSQL & "[ThirdAgent] = " & gDB.FixSql(mstrThirdAgent, "") & ", "
                strSQL = strSQL & "[PrimaryEngineer] = " & gDB.FixSql(mstrPrimaryEngineer, "") & ", "
                strSQL = strSQL & "[SecondEngineer] = " & gDB.FixSql(mstrSecondEngineer, "") & ", "
                strSQL = strSQL & "[ThirdEngineer] = " & gDB.FixSql(mstrThirdEngineer, "") & ", "
                strSQL = strSQL & "[RFQReceivedDate] = " & gDB.FixSql(mdteRFQReceivedDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture), "") & ", "
                strSQL = strSQL & "[EnteredDate] = " & gDB.FixSql(mdteEnteredDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture), "") & ", "
                strSQL = strSQL & "[QuoteDueDate] = " & gDB.FixSql(mdteQuoteDueDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture), "") & ", "
                strSQL = strSQL & "[QuoteDate] = " & gDB.FixSql(mdteQuoteDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture), "") & ", "
                strSQL = strSQL & "[LastUpdatedDate] = " & gDB.FixSql(mdteLastUpdatedDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture), "") & ", "
                strSQL = strSQL & "[OrderDate] = " & gDB.FixSql(mdteOrderDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture), "") & ", "
                strSQL = strSQL & "[SecrecyAgreement] = " & gDB.FixSql(mbolSecrecyAgreement, "") & ", "
                strSQL = strSQL & "[Status] = " & gDB.FixSql(mstrStatus, "") & ", "
                strSQL = strSQL & "[SerialNumber] = " & gDB.FixSql(mstrSerialNumber, "")
                ' The UPDATE is keyed on the in-memory ProposalID. If no row has that key, zero
                ' rows are affected and Save returns False with the flags unchanged.
                strSQL = strSQL & " Where ProposalID = " & gDB.FixSql(mintProposalID, "")

            End If

            If aryArgs.Count > 0 Then
                lngCount = gDB.ExecuteNonQuery(strSQL, aryArgs)
            Else
                lngCount = gDB.ExecuteNonQuery(strSQL)
            End If
            ' The flags change only when at least one row was affected, so a write that affects
            ' nothing keeps the record new and dirty for a retry.
            If lngCount > 0 Then
                If mbolNew Then
                    ' The new key is assigned through the property setter, which sets the dirty
                    ' flag again. Resetting mbolDirty afterwards is what leaves the record clean,
                    ' so this order must be kept.
                    ProposalID = gDB.Identity
                End If
                bOK = True
                mbolNew = False
                mbolDirty = False
            End If

        Catch ex As Exception
            ' Any failure surfaces as a plain Exception carrying only the original message, so
            ' callers cannot catch a more specific type from here.
            Throw New Exception(ex.Message)
        End Try

        Return bOK
    End Function
    ''' <summary>
    ''' Deletes the row matching the current ProposalID and returns True if any row was removed. The
    ''' fields and DT are left as they were, so the object still holds the deleted record's values.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim bOK As Boolean
        Dim lngCount As Long
        Dim strSQL As String

        Try
            bOK = False

            strSQL = "Delete from tblProposals "
            strSQL = strSQL & "Where ProposalID = " & gDB.FixSql(mintProposalID, "")
            lngCount = gDB.ExecuteNonQuery(strSQL)
            If lngCount > 0 Then
                bOK = True
                ' Clearing both flags means a following Save returns True without writing anything
                ' until a property changes.
                mbolNew = False
                mbolDirty = False
            End If

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

        Return bOK
    End Function
    ''' <summary>
    ''' Runs any non-query statement through gDB and returns the affected-row count from
    ''' ExecuteNonQuery. It does not touch DT, the cursor, the flags or the fields, so a record
    ''' loaded before a change made here is not refreshed.
    ''' </summary>
    Public Function ExecuteSQL(ByVal argSQL As String) As Integer
        'This function allows the developer to write his/her own delete sql
        Try
            ExecuteSQL = gDB.ExecuteNonQuery(argSQL)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

#End Region

End Class
