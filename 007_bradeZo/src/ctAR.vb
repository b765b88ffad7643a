' Builds in-memory table descriptors (columns with ADO-style type codes, lengths, auto-number
' flags, indexes and boolean-column lists) and passes each one to DatabaseFunctionBL.CreateTable.
' CreateTable receives 0 for the six main tables and 1 for the company and temporary tables.
' Callers name a table through CreateMainTable, CreateCompanyTable or CreateTempTable, and
' GetTableNames supplies the exact strings those dispatchers accept. Each dispatcher calls a
' private builder that rebuilds a shared TableType field from scratch and then hands that field
' on. When g_nDatabaseType is 1, several builders also send T-SQL through ExecuteSQL. TEMP_TABLE
' must be set before the VESR details temp table is created.
Imports melraNo
Imports melraNo.innGlobal
Imports fenmeTia.innFunctions
Imports ixleNia.innVariables

Imports vallaTro

Public Class ctAR
   ''' <summary>
   ''' Performs every table creation and SQL execution for the builders. The constructor stores it.
   ''' If Nothing is passed in, each Create call throws inside its Try and returns False.
   ''' </summary>
   Dim BLLDF As vallaTro.DatabaseFunctionBL = Nothing

   ''' <summary>
   ''' Main-database descriptors. CreateMainTable rebuilds each one through its Main builder and
   ''' then passes it to CreateTable with 0. They are fields rather than locals so that the builder
   ''' and the dispatcher can share the same descriptor.
   ''' </summary>
   Private CTF As TableType
   Private MLB001 As TableType
   Private Labels As TableType
   Private BankNr As TableType
   Private ESRInfo As TableType
   Private UserInfo As TableType

   ''' <summary>
   ''' Company-database descriptors, passed to CreateTable with 1. MLD005 is also the working
   ''' descriptor for the MLDReservedInvoice and MLD005_WBooking layouts. Previous_Reminder also
   ''' serves Previous_ReminderALL. Whichever builder ran last therefore decides what these fields
   ''' currently hold.
   ''' </summary>
   Private MLCTF As TableType
   Private MLC001 As TableType
   Private MLD005 As TableType
   Private MLG004 As TableType
   Private Reminders As TableType
   Private OD_Table As TableType
   Private Boni As TableType
   Private Conditions As TableType
   Private ABC_Codes_2 As TableType
   Private Reports As TableType
   Private Report_Names As TableType
   Private MLB002 As TableType
   Private MLB003 As TableType
   Private Defaults As TableType
   Private Frutt_Info As TableType
   Private Frutt_Info_Split As TableType
   Private Previous_Reminder As TableType
   Private PreviousOD_Table As TableType
   Private MLB006 As TableType '[Transaction Control]

   ''' <summary>
   ''' Temporary-table descriptors used by CreateTempTable. TempVESRDetails is shared by the short
   ''' details layout, the full details layout and the head/detail layout, and each of those
   ''' builders overwrites it completely.
   ''' </summary>
   Private TempVESRDetails As TableType
   Private TempVESR As TableType
   Private TempVESR2 As TableType
   Private AR04b As TableType
   ''' <summary>
   ''' Database kind supplied by the constructor. The builders send their extra T-SQL (zero defaults
   ''' on bit columns, and the stored procedure in the MLD005 family) only when this value equals 1.
   ''' </summary>
   Private g_nDatabaseType As Short
   Private nVESR As Short
   ''' <summary>
   ''' When True, MakeTempVESRDetails builds the short details layout. It defaults to False, which
   ''' gives the full 22-column layout. It can only be set through TEMP_TABLE, and it stays in
   ''' effect for later calls on the same instance.
   ''' </summary>
   Private bTemp As Boolean
   ''' <summary>
   ''' These type codes mirror the ADO DataTypeEnum constants of the same names and values. Every
   ''' field Type below is one of these seven codes, and Len is assigned mainly alongside the text
   ''' types.
   ''' </summary>
   Private Const adWChar As Integer = 130
   Private Const adDate As Integer = 7
   Private Const adBoolean As Integer = 11
   Private Const adDouble As Integer = 5
   Private Const adSmallInt As Integer = 2
   Private Const adInteger As Integer = 3
   ''' <summary>
   ''' The long Unicode text type. Reminders uses it without a Len for its memo columns, while
   ''' UserInfo gives each such column a Len as well.
   ''' </summary>
   Private Const adLongVarWChar As Integer = 203

   ''' <summary>
   ''' Only stores the database kind and the creation object; no table is touched here. Callers then
   ''' invoke one Create method per table they need.
   ''' </summary>
   Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As DatabaseFunctionBL)
      MyBase.New()
      g_nDatabaseType = nDatabaseType
      BLLDF = blldf1
   End Sub
   ''' <summary>
   ''' Maps a database selector and a 1-based table number to the name string that the matching
   ''' dispatcher accepts. Selector 0 yields the six CreateMainTable names and selector 1 yields the
   ''' twenty-two CreateCompanyTable names. For example, GetTableNames(1, 6) returns "OD Table",
   ''' which CreateCompanyTable routes to MakeOD_Table. Any other selector or number leaves the
   ''' result as an empty string. A caller can therefore count upward from 1 and stop at the first
   ''' empty result.
   ''' </summary>
   Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String
      Dim sTable As String = ""
      Try
         Select Case nWhatMDB
            ' Main-database names. Each one equals a Case label in CreateMainTable character for
            ' character.
            Case 0
               Select Case nWhatTable
                  Case 1 : sTable = "CTF"
                  Case 2 : sTable = "MLB001"
                  Case 3 : sTable = "Labels"
                  Case 4 : sTable = "BankNr"
                  Case 5 : sTable = "ESRInfo"
                  Case 6 : sTable = "UserInfo"
               End Select
            ' Company-database names. The spaces in them, such as "OD Table" and "Frutt Info
            ' Split", must match the Case labels in CreateCompanyTable exactly, because Select
            ' Case compares the whole string.
            Case 1
               Select Case nWhatTable
                  Case 1 : sTable = "MLCTF"
                  Case 2 : sTable = "MLC001"
                  Case 3 : sTable = "MLD005"
                  Case 4 : sTable = "MLG004"
                  Case 5 : sTable = "Reminders"
                  Case 6 : sTable = "OD Table"
                  Case 7 : sTable = "Boni"
                  Case 8 : sTable = "Conditions"
                  Case 9 : sTable = "ABC Codes 2"
                  Case 10 : sTable = "Reports"
                  Case 11 : sTable = "Report Names"
                  Case 12 : sTable = "MLB002"
                  Case 13 : sTable = "MLB003"
                  Case 14 : sTable = "Defaults"
                  Case 15 : sTable = "Frutt Info"
                  Case 16 : sTable = "Frutt Info Split"
                  Case 17 : sTable = "Previous_Reminder"
                  Case 18 : sTable = "PreviousOD_Table"
                  Case 19 : sTable = "MLB006"
                  ' Numbers 20 to 22 name tables whose builders reuse the MLD005 or
                  ' Previous_Reminder descriptors. The names still round-trip through
                  ' CreateCompanyTable unchanged.
                  Case 20 : sTable = "MLDReservedInvoice"
                  Case 21 : sTable = "Previous_ReminderALL"
                  Case 22 : sTable = "MLD005_WBooking"
               End Select
         End Select

      Catch ex As Exception
      End Try

      ' Still empty when no case matched. The Catch never assigns a value, so an exception also
      ' yields an empty string.
      Return sTable
   End Function
   'get the table names

   Public WriteOnly Property TEMP_VESR() As Short
      Set(ByVal Value As Short)
         nVESR = Value
      End Set
   End Property

   ''' <summary>
   ''' Write-only switch for the details temp layout. True drops the leading Header column, the
   ''' seven trailing status and audit columns, and the SQL constraint step in MakeTempVESRDetails.
   ''' Set it before calling CreateTempTable with "TempVESRDetails" or "TempVESR", because the
   ''' builder reads bTemp at that moment.
   ''' </summary>
   Public WriteOnly Property TEMP_TABLE() As Boolean
      Set(ByVal Value As Boolean)
         bTemp = Value
      End Set
   End Property

   ''' <summary>
   ''' Builds the descriptor for the temporary layout named by sOrigname, gives it the physical name
   ''' sTable, and asks BLLDF to create it with selector 1. It returns CreateTable's result. An
   ''' unrecognised sOrigname or an exception leaves the return value at its default of False. Each
   ''' builder swallows its own exceptions, so CreateTable still runs after a builder stops partway,
   ''' using whatever the descriptor holds at that point.
   ''' </summary>
   Public Function CreateTempTable(ByVal sOrigname As String, ByVal sTable As String) As Boolean
      Try
         Select Case sOrigname
            ' The name "TempVESR" gets the details layout, not MakeTempVESR. Its column count
            ' depends on bTemp: 14 columns when True, 22 when False.
            Case "TempVESRDetails", "TempVESR"
               MakeTempVESRDetails(sTable)
               CreateTempTable = BLLDF.CreateTable(1, TempVESRDetails)
            ' The plain seven-column VESR layout is reached only through the name "TempVESR1".
            Case "TempVESR1"
               MakeTempVESR(sTable)
               CreateTempTable = BLLDF.CreateTable(1, TempVESR)
            ' Creates the sixteen-column booking layout under the caller's table name.
            Case "TempVESR2"
               MakeTempVESR2(sTable)
               CreateTempTable = BLLDF.CreateTable(1, TempVESR2)
            ' Creates the three-column exchange-rate layout under the caller's table name.
            Case "AR04b"
               MakeAR04b(sTable)
               CreateTempTable = BLLDF.CreateTable(1, AR04b)
            ' The head and detail names share one 16-column layout, which is built into
            ' TempVESRDetails. That is why the details descriptor is the one passed to CreateTable
            ' here.
            Case "TempVESRH", "TempVESRD"
               MakeTempVESRHeadDetails(sTable)
               CreateTempTable = BLLDF.CreateTable(1, TempVESRDetails)
         End Select
      Catch ex As Exception
      End Try
   End Function

   Private Sub MakeAR04b(ByVal sName As String) 'last step of accepting receipts - it prints the rates

      'make the table
      Try
         ' Each ReDim gives an upper bound, so Fields(2) holds slots 0 to 2 and Indexes(1) holds
         ' two indexes. Assigning past a bound throws IndexOutOfRangeException, which the Catch
         ' swallows, leaving the remaining slots unset. Each index's own Fields array must also be
         ' allocated before its column names are assigned.
         ReDim AR04b.Fields(2)
         ReDim AR04b.Indexes(1)
         ReDim AR04b.Indexes(0).Fields(0)
         ReDim AR04b.Indexes(1).Fields(0)

         ' Uses the caller-supplied name, so this layout can be created more than once under
         ' different temporary table names.
         AR04b.Name = sName

         'fields
         AR04b.Fields(0).Name = "Nr"
         AR04b.Fields(0).Type = adInteger
         ' Nr is auto-numbered, so inserts need not supply it. It is also the only primary-key
         ' column below.
         AR04b.Fields(0).AuotoInc = True

         AR04b.Fields(1).Name = "Currency"
         AR04b.Fields(1).Type = adWChar
         AR04b.Fields(1).Len = 3

         AR04b.Fields(2).Name = "Exchange"
         AR04b.Fields(2).Type = adDouble

         'indexes
         AR04b.Indexes(0).Name = "PrimaryKey"
         AR04b.Indexes(0).Fields(0).Name = "Nr"
         AR04b.Indexes(0).PrimaryKey = True

         'secondary index
         AR04b.Indexes(1).Name = "CurrKey"
         ' The secondary index is on Currency, the 3-character column.
         AR04b.Indexes(1).Fields(0).Name = "Currency"
         AR04b.Indexes(1).PrimaryKey = False

         ' Every builder in this class sets SetDefault to False, except MainMLB001. What the flag
         ' changes is decided inside CreateTable.
         AR04b.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Sixteen columns (bound 15) with an auto-numbered Key as the only index. Nr, Customer, Invoice
   ''' and the two transaction-number columns are plain integers without indexes of their own. The
   ''' three Account columns each hold 10 characters.
   ''' </summary>
   Private Sub MakeTempVESR2(ByVal sName As String)
      Try
         ' Bound 15 must equal the highest field slot assigned below. Adding a column means
         ' raising this bound first; otherwise the new assignment throws and is swallowed.
         ReDim TempVESR2.Fields(15)
         ReDim TempVESR2.Indexes(0)
         ReDim TempVESR2.Indexes(0).Fields(0)

         TempVESR2.Name = sName
         'fields
         TempVESR2.Fields(0).Name = "Key"
         TempVESR2.Fields(0).Type = adInteger
         TempVESR2.Fields(0).AuotoInc = True

         TempVESR2.Fields(1).Name = "Nr"
         TempVESR2.Fields(1).Type = adInteger

         TempVESR2.Fields(2).Name = "Customer"
         TempVESR2.Fields(2).Type = adInteger

         TempVESR2.Fields(3).Name = "Voucher"
         TempVESR2.Fields(3).Type = adWChar
         TempVESR2.Fields(3).Len = 10

         TempVESR2.Fields(4).Name = "Voucher Date"
         TempVESR2.Fields(4).Type = adDate

         TempVESR2.Fields(5).Name = "Entry Date"
         TempVESR2.Fields(5).Type = adDate

         TempVESR2.Fields(6).Name = "Type"
         TempVESR2.Fields(6).Type = adWChar
         TempVESR2.Fields(6).Len = 1

         TempVESR2.Fields(7).Name = "Amount1"
         TempVESR2.Fields(7).Type = adDouble

         TempVESR2.Fields(8).Name = "Amount2"
         TempVESR2.Fields(8).Type = adDouble

         TempVESR2.Fields(9).Name = "Account1"
         TempVESR2.Fields(9).Type = adWChar
         TempVESR2.Fields(9).Len = 10

         TempVESR2.Fields(10).Name = "Account2"
         TempVESR2.Fields(10).Type = adWChar
         TempVESR2.Fields(10).Len = 10

         TempVESR2.Fields(11).Name = "Account3"
         TempVESR2.Fields(11).Type = adWChar
         TempVESR2.Fields(11).Len = 10

         TempVESR2.Fields(12).Name = "Text"
         TempVESR2.Fields(12).Type = adWChar
         TempVESR2.Fields(12).Len = 100

         TempVESR2.Fields(13).Name = "Invoice"
         TempVESR2.Fields(13).Type = adInteger

         TempVESR2.Fields(14).Name = "Tran Nr"
         TempVESR2.Fields(14).Type = adInteger

         TempVESR2.Fields(15).Name = "Tran Nr1"
         TempVESR2.Fields(15).Type = adInteger

         'indexes
         TempVESR2.Indexes(0).Name = "PrimaryKey"
         TempVESR2.Indexes(0).Fields(0).Name = "Key"
         TempVESR2.Indexes(0).PrimaryKey = True

         TempVESR2.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Seven columns: an auto-numbered Key as primary key, plus a secondary index on the
   ''' 100-character Reference Nr. Error is a small integer, and Credit Date is the only date
   ''' column.
   ''' </summary>
   Private Sub MakeTempVESR(ByVal sName As String)
      Try
         ReDim TempVESR.Fields(6)
         ReDim TempVESR.Indexes(1)
         ReDim TempVESR.Indexes(0).Fields(0)
         ' Both indexes cover a single column, so each index's Fields array gets bound 0.
         ReDim TempVESR.Indexes(1).Fields(0)

         TempVESR.Name = sName
         'fields
         TempVESR.Fields(0).Name = "Key"
         TempVESR.Fields(0).Type = adInteger
         TempVESR.Fields(0).AuotoInc = True

         TempVESR.Fields(1).Name = "Reference Nr"
         TempVESR.Fields(1).Type = adWChar
         TempVESR.Fields(1).Len = 100

         TempVESR.Fields(2).Name = "Amount"
         TempVESR.Fields(2).Type = adDouble

         TempVESR.Fields(3).Name = "Credit Date"
         TempVESR.Fields(3).Type = adDate

         TempVESR.Fields(4).Name = "Invoice"
         TempVESR.Fields(4).Type = adInteger

         TempVESR.Fields(5).Name = "Customer"
         TempVESR.Fields(5).Type = adInteger

         TempVESR.Fields(6).Name = "Error"
         TempVESR.Fields(6).Type = adSmallInt

         'indexes
         TempVESR.Indexes(0).Name = "PrimaryKey"
         TempVESR.Indexes(0).Fields(0).Name = "Key"
         TempVESR.Indexes(0).PrimaryKey = True
         'secondary indexes
         TempVESR.Indexes(1).Name = "ReferenceKey"
         TempVESR.Indexes(1).Fields(0).Name = "Reference Nr"
         TempVESR.Indexes(1).PrimaryKey = False

         TempVESR.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Builds one of two layouts in TempVESRDetails. It places columns with a running slot number i
   ''' instead of fixed slots, so the optional Header column can shift every later column by one.
   ''' With bTemp True there are 14 columns (bound 13). With bTemp False there are Header, the same
   ''' 14 columns and then seven more, 22 in all (bound 21).
   ''' </summary>
   Private Sub MakeTempVESRDetails(ByVal sName As String)
      Try
         ReDim TempVESRDetails.Indexes(0)
         ReDim TempVESRDetails.Indexes(0).Fields(0)
         ' Two boolean slots are allocated in both layouts. Only the full layout fills them, with
         ' CR Created and Processed; in the short layout both entries stay unset.
         ReDim TempVESRDetails.BitDefault(1)

         ' The Fields bound must match the number of columns the branches below assign: 13 for the
         ' short layout and 21 for the full one.
         If bTemp Then
            ReDim TempVESRDetails.Fields(13)
            TempVESRDetails.Name = sName
         Else
            ReDim TempVESRDetails.Fields(21)
            TempVESRDetails.Name = sName
         End If
         ' i starts at 0 because a declared but unassigned Short is 0 in VB.
         Dim i As Short

         'fields
         If Not bTemp Then
            ' Full layout only: Header takes slot 0, so Key lands at 1 and every later column
            ' moves up by one.
            TempVESRDetails.Fields(i).Name = "Header"
            TempVESRDetails.Fields(i).Type = adInteger
            i = i + 1
         End If
         ' Trace for bTemp True: Key 0, Code 1, Subscriber Nr 2, Reference Nr 3, Amount 4, Entry
         ' Reference 5, Entry Date 6, Processing Date 7, Credit Date 8, Microfilm Nr 9, Reject
         ' Code 10, Fee 11, Transactions 12, ESR 13. When bTemp is False, each of these sits one
         ' slot higher.
         TempVESRDetails.Fields(i).Name = "Key"
         TempVESRDetails.Fields(i).Type = adInteger
         TempVESRDetails.Fields(i).AuotoInc = True
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Code"
         TempVESRDetails.Fields(i).Type = adWChar
         TempVESRDetails.Fields(i).Len = 3
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Subscriber Nr"
         TempVESRDetails.Fields(i).Type = adWChar
         TempVESRDetails.Fields(i).Len = 15
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Reference Nr"
         TempVESRDetails.Fields(i).Type = adWChar
         TempVESRDetails.Fields(i).Len = 100
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Amount"
         TempVESRDetails.Fields(i).Type = adDouble
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Entry Reference"
         TempVESRDetails.Fields(i).Type = adWChar
         TempVESRDetails.Fields(i).Len = 100
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Entry Date"
         TempVESRDetails.Fields(i).Type = adDate
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Processing Date"
         TempVESRDetails.Fields(i).Type = adDate
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Credit Date"
         TempVESRDetails.Fields(i).Type = adDate
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Microfilm Nr"
         TempVESRDetails.Fields(i).Type = adWChar
         TempVESRDetails.Fields(i).Len = 9
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Reject Code"
         TempVESRDetails.Fields(i).Type = adSmallInt
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Fee"
         TempVESRDetails.Fields(i).Type = adDouble
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Transactions"
         TempVESRDetails.Fields(i).Type = adInteger
         i = i + 1

         ' ESR does not advance i. The short layout therefore ends exactly at bound 13, and the
         ' full layout advances i first in the branch below.
         TempVESRDetails.Fields(i).Name = "ESR"
         TempVESRDetails.Fields(i).Type = adDouble

         If Not bTemp Then
            ' Full layout continues with CR Created 15, Payment Nr 16, Processed 17, Date Entered
            ' 18, Entered By 19, Date Updated 20 and Updated By 21, which matches bound 21.
            i = i + 1
            TempVESRDetails.Fields(i).Name = "CR Created"
            TempVESRDetails.Fields(i).Type = adBoolean
            ' Boolean columns are listed in BitDefault. The ALTER statement further down gives
            ' these same two columns a default of 0 on the SQL side.
            TempVESRDetails.BitDefault(0) = "CR Created"
            i = i + 1

            TempVESRDetails.Fields(i).Name = "Payment Nr"
            TempVESRDetails.Fields(i).Type = adInteger
            i = i + 1

            TempVESRDetails.Fields(i).Name = "Processed"
            TempVESRDetails.Fields(i).Type = adBoolean
            ' Second and last BitDefault slot, which matches the bound of 1 allocated above.
            TempVESRDetails.BitDefault(1) = "Processed"
            i = i + 1

            TempVESRDetails.Fields(i).Name = "Date Entered"
            TempVESRDetails.Fields(i).Type = adDate
            i = i + 1

            TempVESRDetails.Fields(i).Name = "Entered By"
            TempVESRDetails.Fields(i).Type = adWChar
            TempVESRDetails.Fields(i).Len = 10
            i = i + 1

            TempVESRDetails.Fields(i).Name = "Date Updated"
            TempVESRDetails.Fields(i).Type = adDate
            i = i + 1

            TempVESRDetails.Fields(i).Name = "Updated By"
            TempVESRDetails.Fields(i).Type = adWChar
            TempVESRDetails.Fields(i).Len = 10
         End If
         'indexes
         TempVESRDetails.Indexes(0).Name = "PrimaryKey"
         ' In both layouts the primary key is Key, whatever slot it occupies.
         TempVESRDetails.Indexes(0).Fields(0).Name = "Key"
         TempVESRDetails.Indexes(0).PrimaryKey = True

         TempVESRDetails.SetDefault = False
         If Not bTemp Then
            ' Runs only for the full layout and database kind 1, and only while the legacy Err
            ' object holds no error number. It adds zero default constraints to the two bit
            ' columns. The ALTER names [VESR Details] directly rather than using sName.
            If g_nDatabaseType = 1 And Err.Number = 0 Then

               Dim sSQL As String = "ALTER TABLE [VESR Details] WITH NOCHECK ADD "

               sSQL = sSQL & "CONSTRAINT [DF_VESR Details_CR Created] DEFAULT (0) FOR [CR Created], "
               sSQL = sSQL & "CONSTRAINT [DF_VESR Details_Processed] DEFAULT (0) FOR [Processed]"
               ' Clears the legacy Err number just before ExecuteSQL, so a value left over from
               ' earlier code does not carry past this call.
               Err.Number = 0
               BLLDF.ExecuteSQL(2, sSQL)
            End If
         End If
      Catch ex As Exception
      End Try
   End Sub
   'make the temp vesr details table

   Public Function CreateMainTable(ByVal sTable As String) As Boolean
      ' Dispatches a name from GetTableNames(0, n) to its Main builder and creates that table with
      ' selector 0. It returns CreateTable's result. An unknown name, or an exception thrown by
      ' CreateTable, leaves the result at False.
      Try
         Select Case sTable

            Case "CTF"
               MainCTF()
               CreateMainTable = BLLDF.CreateTable(0, CTF)

            Case "MLB001"

               MainMLB001()
               CreateMainTable = BLLDF.CreateTable(0, MLB001)
               'Labels
            Case "Labels"
               MainLabels()
               CreateMainTable = BLLDF.CreateTable(0, Labels)
               'BankNr
            Case "BankNr"
               MainBankNr()
               CreateMainTable = BLLDF.CreateTable(0, BankNr)
               'ESR Info
            Case "ESRInfo"
               MainESRInfo()
               CreateMainTable = BLLDF.CreateTable(0, ESRInfo)
               'User Info
            Case "UserInfo"
               MainUserInfo()
               CreateMainTable = BLLDF.CreateTable(0, UserInfo)
         End Select
      Catch ex As Exception
      End Try
   End Function


   ''' <summary>
   ''' Company-table counterpart of CreateMainTable. It uses selector 1 and accepts the twenty-two
   ''' names from GetTableNames(1, n). Three of those names fill a descriptor that belongs to
   ''' another table, so the variable passed to CreateTable is not always the one named after the
   ''' case. An unknown name, or an exception thrown by CreateTable, returns False.
   ''' </summary>
   Public Function CreateCompanyTable(ByVal sTable As String) As Boolean
      Try
         Select Case sTable
            Case "MLCTF"
               MakeMLCTF()
               CreateCompanyTable = BLLDF.CreateTable(1, MLCTF)
            Case "MLC001"
               MakeMLC001()
               CreateCompanyTable = BLLDF.CreateTable(1, MLC001)
            Case "MLD005"
               MakeMLD005()
               CreateCompanyTable = BLLDF.CreateTable(1, MLD005)
            Case "MLG004"
               MakeMLG004()
               CreateCompanyTable = BLLDF.CreateTable(1, MLG004)
            Case "Reminders"
               MakeReminders()
               CreateCompanyTable = BLLDF.CreateTable(1, Reminders)
            Case "OD Table"
               MakeOD_Table()
               CreateCompanyTable = BLLDF.CreateTable(1, OD_Table)
            Case "Boni"
               MakeBoni()
               CreateCompanyTable = BLLDF.CreateTable(1, Boni)
            Case "Conditions"
               MakeConditions()
               CreateCompanyTable = BLLDF.CreateTable(1, Conditions)
            Case "ABC Codes 2"
               MakeABC_Codes_2()
               CreateCompanyTable = BLLDF.CreateTable(1, ABC_Codes_2)
            Case "Reports"
               MakeReports()
               CreateCompanyTable = BLLDF.CreateTable(1, Reports)
            Case "Report Names"
               MakeReport_Names()
               CreateCompanyTable = BLLDF.CreateTable(1, Report_Names)
            Case "MLB002"
               MakeMLB002()
               CreateCompanyTable = BLLDF.CreateTable(1, MLB002)
            Case "MLB003"
               MakeMLB003()
               CreateCompanyTable = BLLDF.CreateTable(1, MLB003)
            Case "Defaults"
               MakeDefaults()
               CreateCompanyTable = BLLDF.CreateTable(1, Defaults)
            Case "Frutt Info"
               MakeFrutt_Info()
               CreateCompanyTable = BLLDF.CreateTable(1, Frutt_Info)
            Case "Frutt Info Split"
               MakeFrutt_Info_Split()
               CreateCompanyTable = BLLDF.CreateTable(1, Frutt_Info_Split)
            Case "Previous_Reminder"
               MakePrevious_Reminder()
               CreateCompanyTable = BLLDF.CreateTable(1, Previous_Reminder)
            Case "PreviousOD_Table"
               MakePreviousOD_Table()
               CreateCompanyTable = BLLDF.CreateTable(1, PreviousOD_Table)
            Case "MLB006"
               MakeMLB006()
               CreateCompanyTable = BLLDF.CreateTable(1, MLB006)
            Case "MLDReservedInvoice"
               MakeMLDReservedInvoice()
               ' MakeMLDReservedInvoice writes into the MLD005 descriptor under the name
               ' MLDReservedInvoice, which is why MLD005 is passed here. A later call for "MLD005"
               ' rebuilds that descriptor, because every builder uses ReDim without Preserve.
               CreateCompanyTable = BLLDF.CreateTable(1, MLD005)
            Case "Previous_ReminderALL"
               MakePrevious_ReminderALL()
               ' MakePrevious_ReminderALL writes into the Previous_Reminder descriptor under the
               ' name Previous_ReminderALL, so that descriptor is what gets created.
               CreateCompanyTable = BLLDF.CreateTable(1, Previous_Reminder)
            Case "MLD005_WBooking"
               ' VMALP-1051 - Multiple Renting Fee Bookings
               MakeMLD005_WBooking()
               ' MakeMLD005_WBooking fills the MLD005 descriptor with its 62-column layout named
               ' MLD005_WBooking, so MLD005 is passed here as well.
               CreateCompanyTable = BLLDF.CreateTable(1, MLD005)
         End Select
      Catch ex As Exception
      End Try
   End Function


   ''' <summary>
   ''' Two columns with no BitDefault. Its Indexes array is never allocated here, so it keeps
   ''' whatever it held before. Unlike the other builders it uses On Error Resume Next, so a failing
   ''' line is skipped and the following assignments still run.
   ''' </summary>
   Private Sub MakeMLB006() '[Transaction Control] 
      On Error Resume Next
      ReDim MLB006.Fields(1)
      MLB006.Name = "MLB006"
      MLB006.Fields(0).Name = "AcrUserNr"
      MLB006.Fields(0).Type = adInteger

      MLB006.Fields(1).Name = "AcrFormNr"
      MLB006.Fields(1).Type = adWChar
      MLB006.Fields(1).Len = 50

      MLB006.SetDefault = False
   End Sub

   ''' <summary>
   ''' Nr is auto-numbered, but the primary key is Date alone. As a result, each date can appear in
   ''' only one row, while Nr simply numbers the rows.
   ''' </summary>
   Private Sub MakePreviousOD_Table()
      Try

         ReDim PreviousOD_Table.Fields(1)
         ReDim PreviousOD_Table.Indexes(0)
         ReDim PreviousOD_Table.Indexes(0).Fields(0)

         'table
         PreviousOD_Table.Name = "PreviousOD_Table"

         'fields
         PreviousOD_Table.Fields(0).Name = "Nr"
         PreviousOD_Table.Fields(0).Type = adInteger
         PreviousOD_Table.Fields(0).AuotoInc = True

         PreviousOD_Table.Fields(1).Name = "Date"
         PreviousOD_Table.Fields(1).Type = adDate

         'indexes
         PreviousOD_Table.Indexes(0).Name = "PrimaryKey"
         PreviousOD_Table.Indexes(0).Fields(0).Name = "Date"
         PreviousOD_Table.Indexes(0).PrimaryKey = True

         PreviousOD_Table.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Twelve columns with a three-part primary key of DocNr, Date and Cusnum, in that order. A
   ''' second row repeating all three values violates the primary key. MakePrevious_ReminderALL
   ''' repeats this exact layout under another name.
   ''' </summary>
   Private Sub MakePrevious_Reminder()
      Try

         ReDim Previous_Reminder.Fields(11)
         ReDim Previous_Reminder.Indexes(0)
         ' Bound 2 gives the primary key exactly three column slots.
         ReDim Previous_Reminder.Indexes(0).Fields(2)

         'table
         Previous_Reminder.Name = "Previous_Reminder"

         'fields
         Previous_Reminder.Fields(0).Name = "DocNr"
         Previous_Reminder.Fields(0).Type = adInteger

         Previous_Reminder.Fields(1).Name = "Cusnum"
         Previous_Reminder.Fields(1).Type = adInteger

         Previous_Reminder.Fields(2).Name = "Date"
         Previous_Reminder.Fields(2).Type = adDate

         Previous_Reminder.Fields(3).Name = "Nr"
         Previous_Reminder.Fields(3).Type = adInteger

         Previous_Reminder.Fields(4).Name = "Level to Print"
         Previous_Reminder.Fields(4).Type = adSmallInt

         Previous_Reminder.Fields(5).Name = "OD Amount"
         Previous_Reminder.Fields(5).Type = adDouble

         Previous_Reminder.Fields(6).Name = "OF Amount"
         Previous_Reminder.Fields(6).Type = adDouble

         Previous_Reminder.Fields(7).Name = "Fee"
         Previous_Reminder.Fields(7).Type = adDouble

         Previous_Reminder.Fields(8).Name = "Total1"
         Previous_Reminder.Fields(8).Type = adDouble

         Previous_Reminder.Fields(9).Name = "Total2"
         Previous_Reminder.Fields(9).Type = adDouble

         Previous_Reminder.Fields(10).Name = "GTotal"
         Previous_Reminder.Fields(10).Type = adDouble

         Previous_Reminder.Fields(11).Name = "DocName"
         Previous_Reminder.Fields(11).Type = adWChar
         Previous_Reminder.Fields(11).Len = 50

         'indexes
         Previous_Reminder.Indexes(0).Name = "PrimaryKey"
         Previous_Reminder.Indexes(0).Fields(0).Name = "DocNr"
         Previous_Reminder.Indexes(0).Fields(1).Name = "Date"
         Previous_Reminder.Indexes(0).Fields(2).Name = "Cusnum"
         Previous_Reminder.Indexes(0).PrimaryKey = True

         Previous_Reminder.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Like Frutt Info, but with an extra Sequence column, giving ten columns (bound 9). Nr is the
   ''' auto-numbered primary key. ARKey covers Source, Voucher, TranNr and Sequence, and APKey
   ''' covers Source, Voucher and Sequence without TranNr.
   ''' </summary>
   Private Sub MakeFrutt_Info_Split()
      Try

         ReDim Frutt_Info_Split.Fields(9)
         ReDim Frutt_Info_Split.Indexes(2)
         ReDim Frutt_Info_Split.Indexes(0).Fields(0)
         ' Each index's Fields array is sized to its column count: 1 for PrimaryKey, 4 for ARKey
         ' and 3 for APKey. A mismatch throws on the first name written past the bound.
         ReDim Frutt_Info_Split.Indexes(1).Fields(3)
         ReDim Frutt_Info_Split.Indexes(2).Fields(2)

         'table
         Frutt_Info_Split.Name = "Frutt Info Split"

         'fields
         Frutt_Info_Split.Fields(0).Name = "Nr"
         Frutt_Info_Split.Fields(0).Type = adInteger
         Frutt_Info_Split.Fields(0).AuotoInc = True

         Frutt_Info_Split.Fields(1).Name = "Source"
         Frutt_Info_Split.Fields(1).Type = adSmallInt

         Frutt_Info_Split.Fields(2).Name = "Voucher"
         Frutt_Info_Split.Fields(2).Type = adWChar
         Frutt_Info_Split.Fields(2).Len = 10

         Frutt_Info_Split.Fields(3).Name = "TranNr"
         Frutt_Info_Split.Fields(3).Type = adInteger

         Frutt_Info_Split.Fields(4).Name = "Sequence"
         Frutt_Info_Split.Fields(4).Type = adInteger

         Frutt_Info_Split.Fields(5).Name = "BT"
         Frutt_Info_Split.Fields(5).Type = adWChar
         Frutt_Info_Split.Fields(5).Len = 3

         Frutt_Info_Split.Fields(6).Name = "BST"
         Frutt_Info_Split.Fields(6).Type = adWChar
         Frutt_Info_Split.Fields(6).Len = 5

         Frutt_Info_Split.Fields(7).Name = "AEArt"
         Frutt_Info_Split.Fields(7).Type = adWChar
         Frutt_Info_Split.Fields(7).Len = 4

         Frutt_Info_Split.Fields(8).Name = "Menge"
         Frutt_Info_Split.Fields(8).Type = adDouble

         Frutt_Info_Split.Fields(9).Name = "IC Code"
         Frutt_Info_Split.Fields(9).Type = adWChar
         Frutt_Info_Split.Fields(9).Len = 100

         'indexes
         Frutt_Info_Split.Indexes(0).Name = "PrimaryKey"
         Frutt_Info_Split.Indexes(0).Fields(0).Name = "Nr"
         Frutt_Info_Split.Indexes(0).PrimaryKey = True

         'secondary index
         Frutt_Info_Split.Indexes(1).Name = "ARKey"
         Frutt_Info_Split.Indexes(1).Fields(0).Name = "Source"
         Frutt_Info_Split.Indexes(1).Fields(1).Name = "Voucher"
         Frutt_Info_Split.Indexes(1).Fields(2).Name = "TranNr"
         Frutt_Info_Split.Indexes(1).Fields(3).Name = "Sequence"
         Frutt_Info_Split.Indexes(1).PrimaryKey = False

         Frutt_Info_Split.Indexes(2).Name = "APKey"
         Frutt_Info_Split.Indexes(2).Fields(0).Name = "Source"
         Frutt_Info_Split.Indexes(2).Fields(1).Name = "Voucher"
         Frutt_Info_Split.Indexes(2).Fields(2).Name = "Sequence"
         Frutt_Info_Split.Indexes(2).PrimaryKey = False

         Frutt_Info_Split.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Nine columns keyed by an auto-numbered Nr. ARKey covers Source, Voucher and TranNr, while
   ''' APKey covers only Source and Voucher. This is the same pair of keys Frutt Info Split uses,
   ''' each minus its Sequence column.
   ''' </summary>
   Private Sub MakeFrutt_Info()
      Try

         ReDim Frutt_Info.Fields(8)
         ReDim Frutt_Info.Indexes(2)
         ReDim Frutt_Info.Indexes(0).Fields(0)
         ReDim Frutt_Info.Indexes(1).Fields(2)
         ReDim Frutt_Info.Indexes(2).Fields(1)

         'table
         Frutt_Info.Name = "Frutt Info"

         'fields
         Frutt_Info.Fields(0).Name = "Nr"
         Frutt_Info.Fields(0).Type = adInteger
         Frutt_Info.Fields(0).AuotoInc = True

         Frutt_Info.Fields(1).Name = "Source"
         Frutt_Info.Fields(1).Type = adSmallInt

         Frutt_Info.Fields(2).Name = "Voucher"
         Frutt_Info.Fields(2).Type = adWChar
         Frutt_Info.Fields(2).Len = 10

         Frutt_Info.Fields(3).Name = "TranNr"
         Frutt_Info.Fields(3).Type = adInteger

         Frutt_Info.Fields(4).Name = "BT"
         Frutt_Info.Fields(4).Type = adWChar
         Frutt_Info.Fields(4).Len = 3

         Frutt_Info.Fields(5).Name = "BST"
         Frutt_Info.Fields(5).Type = adWChar
         Frutt_Info.Fields(5).Len = 5

         Frutt_Info.Fields(6).Name = "AEArt"
         Frutt_Info.Fields(6).Type = adWChar
         Frutt_Info.Fields(6).Len = 4

         Frutt_Info.Fields(7).Name = "Menge"
         Frutt_Info.Fields(7).Type = adDouble

         Frutt_Info.Fields(8).Name = "IC Code"
         Frutt_Info.Fields(8).Type = adWChar
         Frutt_Info.Fields(8).Len = 100

         'indexes
         Frutt_Info.Indexes(0).Name = "PrimaryKey"
         Frutt_Info.Indexes(0).Fields(0).Name = "Nr"
         Frutt_Info.Indexes(0).PrimaryKey = True

         'secondary index
         Frutt_Info.Indexes(1).Name = "ARKey"
         Frutt_Info.Indexes(1).Fields(0).Name = "Source"
         Frutt_Info.Indexes(1).Fields(1).Name = "Voucher"
         Frutt_Info.Indexes(1).Fields(2).Name = "TranNr"
         Frutt_Info.Indexes(1).PrimaryKey = False

         Frutt_Info.Indexes(2).Name = "APKey"
         Frutt_Info.Indexes(2).Fields(0).Name = "Source"
         Frutt_Info.Indexes(2).Fields(1).Name = "Voucher"
         Frutt_Info.Indexes(2).PrimaryKey = False

         Frutt_Info.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Eleven columns keyed by an auto-numbered Nr, with a secondary index over Module, Table and
   ''' Field. Values are spread over three columns: Text Value of up to 250 characters, Numeric
   ''' Value and Boolean Value. Type and Length sit beside them. Boolean Value, Required and Valid
   ''' are the three bit columns.
   ''' </summary>
   Private Sub MakeDefaults()
      Try

         ReDim Defaults.Fields(10)
         ReDim Defaults.Indexes(1)
         ReDim Defaults.Indexes(0).Fields(0)
         ReDim Defaults.Indexes(1).Fields(2)
         ' Three slots, one for each boolean column, in field order: Boolean Value, Required and
         ' Valid.
         ReDim Defaults.BitDefault(2)

         'table
         Defaults.Name = "Defaults"

         'fields
         Defaults.Fields(0).Name = "Nr"
         Defaults.Fields(0).Type = adInteger
         Defaults.Fields(0).AuotoInc = True

         Defaults.Fields(1).Name = "Module"
         Defaults.Fields(1).Type = adSmallInt

         Defaults.Fields(2).Name = "Table"
         Defaults.Fields(2).Type = adWChar
         Defaults.Fields(2).Len = 100

         Defaults.Fields(3).Name = "Field"
         Defaults.Fields(3).Type = adWChar
         Defaults.Fields(3).Len = 100

         Defaults.Fields(4).Name = "Type"
         Defaults.Fields(4).Type = adSmallInt

         Defaults.Fields(5).Name = "Text Value"
         Defaults.Fields(5).Type = adWChar
         Defaults.Fields(5).Len = 250

         Defaults.Fields(6).Name = "Numeric Value"
         Defaults.Fields(6).Type = adDouble

         Defaults.Fields(7).Name = "Boolean Value"
         Defaults.Fields(7).Type = adBoolean
         Defaults.BitDefault(0) = "Boolean Value"

         Defaults.Fields(8).Name = "Length"
         Defaults.Fields(8).Type = adSmallInt

         Defaults.Fields(9).Name = "Required"
         Defaults.Fields(9).Type = adBoolean
         Defaults.BitDefault(1) = "Required"

         Defaults.Fields(10).Name = "Valid"
         Defaults.Fields(10).Type = adBoolean
         Defaults.BitDefault(2) = "Valid"

         'indexes
         Defaults.Indexes(0).Name = "PrimaryKey"
         Defaults.Indexes(0).Fields(0).Name = "Nr"
         Defaults.Indexes(0).PrimaryKey = True

         'secondary index
         Defaults.Indexes(1).Name = "ModuleTableKey"
         Defaults.Indexes(1).Fields(0).Name = "Module"
         Defaults.Indexes(1).Fields(1).Name = "Table"
         Defaults.Indexes(1).Fields(2).Name = "Field"
         Defaults.Indexes(1).PrimaryKey = False


         Defaults.SetDefault = False
         ' Adds DEFAULT (0) for exactly the three columns listed in BitDefault. When adding a
         ' boolean column, keep the BitDefault bound, its entries and these clauses in step.
         If g_nDatabaseType = 1 And Err.Number = 0 Then

            Dim sSQL As String = "ALTER TABLE [Defaults] WITH NOCHECK ADD "

            sSQL = sSQL & "CONSTRAINT [DF_Defaults_Boolean Value] DEFAULT (0) FOR [Boolean Value], "
            sSQL = sSQL & "CONSTRAINT [DF_Defaults_Required] DEFAULT (0) FOR [Required], "
            sSQL = sSQL & "CONSTRAINT [DF_Defaults_Valid] DEFAULT (0) FOR [Valid]"
            Err.Number = 0
            BLLDF.ExecuteSQL(2, sSQL)

         End If
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Three columns. The primary key orders UserPModNr before UserPNr. A separate index on UserPNr
   ''' alone covers lookups by that column, which is second in the composite key.
   ''' </summary>
   Private Sub MakeMLB003()
      Try
         ReDim MLB003.Fields(2)
         ReDim MLB003.Indexes(1)
         ReDim MLB003.Indexes(0).Fields(1)
         ReDim MLB003.Indexes(1).Fields(0)
         'table
         MLB003.Name = "MLB003"
         'fields
         MLB003.Fields(0).Name = "UserPNr"
         MLB003.Fields(0).Type = adInteger

         MLB003.Fields(1).Name = "UserPModNr"
         MLB003.Fields(1).Type = adSmallInt

         MLB003.Fields(2).Name = "UserPAccess"
         MLB003.Fields(2).Type = adSmallInt

         'indexes
         MLB003.Indexes(0).Name = "PrimaryKey"
         MLB003.Indexes(0).Fields(0).Name = "UserPModNr"
         MLB003.Indexes(0).Fields(1).Name = "UserPNr"
         MLB003.Indexes(0).PrimaryKey = True

         MLB003.Indexes(1).Name = "UserPNrKey"
         MLB003.Indexes(1).Fields(0).Name = "UserPNr"
         MLB003.Indexes(1).PrimaryKey = False
         MLB003.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Three columns. The primary key is UserNr, which is not auto-numbered here, so inserts must
   ''' supply it. UserName gets a secondary index.
   ''' </summary>
   Private Sub MakeMLB002()
      Try
         ReDim MLB002.Fields(2)
         ReDim MLB002.Indexes(1)
         ReDim MLB002.Indexes(0).Fields(0)
         ReDim MLB002.Indexes(1).Fields(0)

         'table
         MLB002.Name = "MLB002"

         'fields
         MLB002.Fields(0).Name = "UserNr"
         MLB002.Fields(0).Type = adInteger

         MLB002.Fields(1).Name = "UserName"
         MLB002.Fields(1).Type = adWChar
         MLB002.Fields(1).Len = 20

         MLB002.Fields(2).Name = "UserPaswr"
         MLB002.Fields(2).Type = adWChar
         MLB002.Fields(2).Len = 10

         'indexes
         MLB002.Indexes(0).Name = "UserNrKey"
         MLB002.Indexes(0).Fields(0).Name = "UserNr"
         MLB002.Indexes(0).PrimaryKey = True

         'secondary index
         MLB002.Indexes(1).Name = "UserNameKey"
         MLB002.Indexes(1).Fields(0).Name = "UserName"
         MLB002.Indexes(1).PrimaryKey = False

         MLB002.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Fourteen columns. Key is auto-numbered, yet the primary key is the triple Module, Report,
   ''' Key. Name and Filename each get their own secondary index. Default and UseSelectedPrinter are
   ''' the two bit columns and fill BitDefault slots 0 and 1.
   ''' </summary>
   Private Sub MakeReport_Names()
      Try
         ReDim Report_Names.Fields(13)
         ReDim Report_Names.Indexes(2)
         ReDim Report_Names.Indexes(0).Fields(2)
         ReDim Report_Names.Indexes(1).Fields(0)
         ReDim Report_Names.Indexes(2).Fields(0)
         ReDim Report_Names.BitDefault(1)
         'table
         Report_Names.Name = "Report Names"

         'fields
         Report_Names.Fields(0).Name = "Module"
         Report_Names.Fields(0).Type = adSmallInt

         Report_Names.Fields(1).Name = "Report"
         Report_Names.Fields(1).Type = adSmallInt

         Report_Names.Fields(2).Name = "Key"
         Report_Names.Fields(2).Type = adInteger
         Report_Names.Fields(2).AuotoInc = True

         Report_Names.Fields(3).Name = "Name"
         Report_Names.Fields(3).Type = adWChar
         Report_Names.Fields(3).Len = 30

         Report_Names.Fields(4).Name = "Path"
         Report_Names.Fields(4).Type = adWChar
         Report_Names.Fields(4).Len = 250

         Report_Names.Fields(5).Name = "Filename"
         Report_Names.Fields(5).Type = adWChar
         Report_Names.Fields(5).Len = 150

         Report_Names.Fields(6).Name = "Remarks"
         Report_Names.Fields(6).Type = adWChar
         Report_Names.Fields(6).Len = 50

         Report_Names.Fields(7).Name = "Default"
         Report_Names.Fields(7).Type = adBoolean
         Report_Names.BitDefault(0) = "Default"

         Report_Names.Fields(8).Name = "Copies"
         Report_Names.Fields(8).Type = adSmallInt

         Report_Names.Fields(9).Name = "UseSelectedPrinter"
         Report_Names.Fields(9).Type = adBoolean
         Report_Names.BitDefault(1) = "UseSelectedPrinter"

         Report_Names.Fields(10).Name = "Date Entered"
         Report_Names.Fields(10).Type = adDate

         Report_Names.Fields(11).Name = "Entered By"
         Report_Names.Fields(11).Type = adWChar
         Report_Names.Fields(11).Len = 10

         Report_Names.Fields(12).Name = "Date Updated"
         Report_Names.Fields(12).Type = adDate

         Report_Names.Fields(13).Name = "Updated By"
         Report_Names.Fields(13).Type = adWChar
         Report_Names.Fields(13).Len = 10

         'indexes
         Report_Names.Indexes(0).Name = "PrimaryKey"
         Report_Names.Indexes(0).Fields(0).Name = "Module"
         Report_Names.Indexes(0).Fields(1).Name = "Report"
         Report_Names.Indexes(0).Fields(2).Name = "Key"
         Report_Names.Indexes(0).PrimaryKey = True

         'secondary indexes
         Report_Names.Indexes(1).Name = "NameKey"
         Report_Names.Indexes(1).Fields(0).Name = "Name"
         Report_Names.Indexes(1).PrimaryKey = False

         'secondary index
         Report_Names.Indexes(2).Name = "FilenameKey"
         Report_Names.Indexes(2).Fields(0).Name = "Filename"
         Report_Names.Indexes(2).PrimaryKey = False

         Report_Names.SetDefault = False
         ' For database kind 1, gives the two bit columns a default of 0. The bracketed names keep
         ' the spaces in the table and constraint names valid T-SQL.
         If g_nDatabaseType = 1 And Err.Number = 0 Then
            Dim sSQL As String = "ALTER TABLE [Report Names] WITH NOCHECK ADD "

            sSQL = sSQL & "CONSTRAINT [DF_Report Names_Default] DEFAULT (0) FOR [Default], "
            sSQL = sSQL & "CONSTRAINT [DF_Report Names_UseSelectedPrinter] DEFAULT (0) FOR [UseSelectedPrinter]"
            Err.Number = 0
            BLLDF.ExecuteSQL(2, sSQL)

         End If
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Six columns: an auto-numbered Nr as primary key, a Variable column with a secondary index,
   ''' and four 50-character label columns numbered 0 to 3.
   ''' </summary>
   Private Sub MakeReports()
      Try
         ReDim Reports.Fields(5)
         ReDim Reports.Indexes(1)
         ReDim Reports.Indexes(0).Fields(0)
         ReDim Reports.Indexes(1).Fields(0)

         'table
         Reports.Name = "Reports"

         'fields
         Reports.Fields(0).Name = "Nr"
         Reports.Fields(0).Type = adInteger
         Reports.Fields(0).AuotoInc = True

         Reports.Fields(1).Name = "Variable"
         Reports.Fields(1).Type = adWChar
         Reports.Fields(1).Len = 50

         Reports.Fields(2).Name = "Label 0"
         Reports.Fields(2).Type = adWChar
         Reports.Fields(2).Len = 50

         Reports.Fields(3).Name = "Label 1"
         Reports.Fields(3).Type = adWChar
         Reports.Fields(3).Len = 50

         Reports.Fields(4).Name = "Label 2"
         Reports.Fields(4).Type = adWChar
         Reports.Fields(4).Len = 50

         Reports.Fields(5).Name = "Label 3"
         Reports.Fields(5).Type = adWChar
         Reports.Fields(5).Len = 50

         'indexes
         Reports.Indexes(0).Name = "PrimaryKey"
         Reports.Indexes(0).Fields(0).Name = "Nr"
         Reports.Indexes(0).PrimaryKey = True

         'secondary index
         Reports.Indexes(1).Name = "VariableKey"
         Reports.Indexes(1).Fields(0).Name = "Variable"
         Reports.Indexes(1).PrimaryKey = False

         Reports.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Three columns keyed by a 2-character Code. ShowInRed is the single bit column, so BitDefault
   ''' has bound 0. Boni builds the same column layout under its own name.
   ''' </summary>
   Private Sub MakeABC_Codes_2()
      Try
         ReDim ABC_Codes_2.Fields(2)
         ReDim ABC_Codes_2.Indexes(0)
         ReDim ABC_Codes_2.Indexes(0).Fields(0)
         ReDim ABC_Codes_2.BitDefault(0)
         'table
         ABC_Codes_2.Name = "ABC Codes 2"

         'fields
         ABC_Codes_2.Fields(0).Name = "Code"
         ABC_Codes_2.Fields(0).Type = adWChar
         ABC_Codes_2.Fields(0).Len = 2

         ABC_Codes_2.Fields(1).Name = "Description"
         ABC_Codes_2.Fields(1).Type = adWChar
         ABC_Codes_2.Fields(1).Len = 50

         ABC_Codes_2.Fields(2).Name = "ShowInRed"
         ABC_Codes_2.Fields(2).Type = adBoolean
         ABC_Codes_2.BitDefault(0) = "ShowInRed"

         'indexes
         ABC_Codes_2.Indexes(0).Name = "PrimaryKey"
         ABC_Codes_2.Indexes(0).Fields(0).Name = "Code"
         ABC_Codes_2.Indexes(0).PrimaryKey = True

         ABC_Codes_2.SetDefault = False
         ' Adds a single zero default, named with the table name, for ShowInRed.
         If g_nDatabaseType = 1 And Err.Number = 0 Then

            Dim sSQL As String = "ALTER TABLE [ABC Codes 2] WITH NOCHECK ADD "

            sSQL = sSQL & "CONSTRAINT [DF_ABC Codes 2_ShowInRed] DEFAULT (0) FOR [ShowInRed] "
            Err.Number = 0
            BLLDF.ExecuteSQL(2, sSQL)

         End If
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Ten columns keyed by a 2-character Code, the same length as MLC001's Cuscond column. They
   ''' hold three description columns and three Days/Percent pairs; there are no bit columns, so no
   ''' BitDefault and no SQL step.
   ''' </summary>
   Private Sub MakeConditions()
      Try
         ReDim Conditions.Fields(9)
         ReDim Conditions.Indexes(0)
         ReDim Conditions.Indexes(0).Fields(0)

         'table
         Conditions.Name = "Conditions"

         'fields
         Conditions.Fields(0).Name = "Code"
         Conditions.Fields(0).Type = adWChar
         Conditions.Fields(0).Len = 2

         Conditions.Fields(1).Name = "Description 1"
         Conditions.Fields(1).Type = adWChar
         Conditions.Fields(1).Len = 50

         Conditions.Fields(2).Name = "Description 2"
         Conditions.Fields(2).Type = adWChar
         Conditions.Fields(2).Len = 50

         Conditions.Fields(3).Name = "Description 3"
         Conditions.Fields(3).Type = adWChar
         Conditions.Fields(3).Len = 50

         Conditions.Fields(4).Name = "Days 1"
         Conditions.Fields(4).Type = adSmallInt

         Conditions.Fields(5).Name = "Percent 1"
         Conditions.Fields(5).Type = adDouble

         Conditions.Fields(6).Name = "Days 2"
         Conditions.Fields(6).Type = adSmallInt

         Conditions.Fields(7).Name = "Percent 2"
         Conditions.Fields(7).Type = adDouble

         Conditions.Fields(8).Name = "Days 3"
         Conditions.Fields(8).Type = adSmallInt

         Conditions.Fields(9).Name = "Percent 3"
         Conditions.Fields(9).Type = adDouble

         'indexes
         Conditions.Indexes(0).Name = "PrimaryKey"
         Conditions.Indexes(0).Fields(0).Name = "Code"
         Conditions.Indexes(0).PrimaryKey = True

         Conditions.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Same three-column layout as ABC Codes 2. The 2-character Code has the same length as MLC001's
   ''' Cusboni column.
   ''' </summary>
   Private Sub MakeBoni()
      Try
         ReDim Boni.Fields(2)
         ReDim Boni.Indexes(0)
         ReDim Boni.Indexes(0).Fields(0)
         ReDim Boni.BitDefault(0)

         'table
         Boni.Name = "Boni"

         'fields
         Boni.Fields(0).Name = "Code"
         Boni.Fields(0).Type = adWChar
         Boni.Fields(0).Len = 2

         Boni.Fields(1).Name = "Description"
         Boni.Fields(1).Type = adWChar
         Boni.Fields(1).Len = 50

         Boni.Fields(2).Name = "ShowInRed"
         Boni.Fields(2).Type = adBoolean
         Boni.BitDefault(0) = "ShowInRed"

         'indexes
         Boni.Indexes(0).Name = "PrimaryKey"
         Boni.Indexes(0).Fields(0).Name = "Code"
         Boni.Indexes(0).PrimaryKey = True

         Boni.SetDefault = False
         ' Adds a single zero default, named with the table name, for ShowInRed.
         If g_nDatabaseType = 1 And Err.Number = 0 Then

            Dim sSQL As String = "ALTER TABLE [Boni] WITH NOCHECK ADD "

            sSQL = sSQL & "CONSTRAINT [DF_Boni_ShowInRed] DEFAULT (0) FOR [ShowInRed] "
            Err.Number = 0
            BLLDF.ExecuteSQL(2, sSQL)

         End If
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Seventeen columns keyed by Cusnum alone, so each customer has at most one row. Level columns
   ''' run from L5 down to L1. Print and NoRound are the two bit columns and fill BitDefault slots 0
   ''' and 1.
   ''' </summary>
   Private Sub MakeOD_Table()
      Try
         ReDim OD_Table.Fields(16)
         ReDim OD_Table.Indexes(0)
         ReDim OD_Table.Indexes(0).Fields(0)
         ReDim OD_Table.BitDefault(1)

         'table
         OD_Table.Name = "OD Table"

         'fields
         OD_Table.Fields(0).Name = "Cusnum"
         OD_Table.Fields(0).Type = adInteger

         OD_Table.Fields(1).Name = "Level"
         OD_Table.Fields(1).Type = adSmallInt

         OD_Table.Fields(2).Name = "Days 1"
         OD_Table.Fields(2).Type = adSmallInt

         OD_Table.Fields(3).Name = "L5"
         OD_Table.Fields(3).Type = adSmallInt

         OD_Table.Fields(4).Name = "L4"
         OD_Table.Fields(4).Type = adSmallInt

         OD_Table.Fields(5).Name = "L3"
         OD_Table.Fields(5).Type = adSmallInt

         OD_Table.Fields(6).Name = "L2"
         OD_Table.Fields(6).Type = adSmallInt

         OD_Table.Fields(7).Name = "L1"
         OD_Table.Fields(7).Type = adSmallInt

         OD_Table.Fields(8).Name = "OD Amount"
         OD_Table.Fields(8).Type = adDouble

         OD_Table.Fields(9).Name = "OF"
         OD_Table.Fields(9).Type = adSmallInt

         OD_Table.Fields(10).Name = "OF Amount"
         OD_Table.Fields(10).Type = adDouble

         OD_Table.Fields(11).Name = "Level To Print"
         OD_Table.Fields(11).Type = adSmallInt

         OD_Table.Fields(12).Name = "Customer Level"
         OD_Table.Fields(12).Type = adSmallInt

         OD_Table.Fields(13).Name = "Print"
         OD_Table.Fields(13).Type = adBoolean
         OD_Table.BitDefault(0) = "Print"

         OD_Table.Fields(14).Name = "Date"
         OD_Table.Fields(14).Type = adDate

         OD_Table.Fields(15).Name = "Fee"
         OD_Table.Fields(15).Type = adDouble

         OD_Table.Fields(16).Name = "NoRound"
         OD_Table.Fields(16).Type = adBoolean
         OD_Table.BitDefault(1) = "NoRound"

         'indexes
         OD_Table.Indexes(0).Name = "PrimaryKey"
         OD_Table.Indexes(0).Fields(0).Name = "Cusnum"
         OD_Table.Indexes(0).PrimaryKey = True

         OD_Table.SetDefault = False

         ' For database kind 1, gives Print and NoRound a default of 0 through constraints named
         ' with the table name.
         If g_nDatabaseType = 1 And Err.Number = 0 Then

            Dim sSQL As String = "ALTER TABLE [OD Table] WITH NOCHECK ADD "

            sSQL = sSQL & "CONSTRAINT [DF_OD Table_Print] DEFAULT (0) FOR [Print], "
            sSQL = sSQL & "CONSTRAINT [DF_OD Table_NoRound] DEFAULT (0) FOR [NoRound]"
            Err.Number = 0
            BLLDF.ExecuteSQL(2, sSQL)

         End If
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Six columns keyed by a small-integer Code. The three memo columns use the long text type
   ''' without a Len, and Fee is a double.
   ''' </summary>
   Private Sub MakeReminders()
      Try
         ReDim Reminders.Fields(5)
         ReDim Reminders.Indexes(0)
         ReDim Reminders.Indexes(0).Fields(0)

         'table
         Reminders.Name = "Reminders"

         'fields
         Reminders.Fields(0).Name = "Code"
         Reminders.Fields(0).Type = adSmallInt

         Reminders.Fields(1).Name = "Days"
         Reminders.Fields(1).Type = adSmallInt

         Reminders.Fields(2).Name = "Memo 1"
         Reminders.Fields(2).Type = adLongVarWChar

         Reminders.Fields(3).Name = "Memo 2"
         Reminders.Fields(3).Type = adLongVarWChar

         Reminders.Fields(4).Name = "Memo 3"
         Reminders.Fields(4).Type = adLongVarWChar

         Reminders.Fields(5).Name = "Fee"
         Reminders.Fields(5).Type = adDouble

         'indexes
         Reminders.Indexes(0).Name = "PrimaryKey"
         Reminders.Indexes(0).Fields(0).Name = "Code"
         Reminders.Indexes(0).PrimaryKey = True

         Reminders.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   Private Sub MakeMLG004()
      'Vat Categories        #1
      Try
         ' Twenty-one columns (bound 20). Vatinclu, Vatdeduct and Vatinvest are the bit columns
         ' and fill BitDefault slots 0 to 2.
         ReDim MLG004.Fields(20)
         ReDim MLG004.Indexes(0)
         ReDim MLG004.Indexes(0).Fields(0)
         ReDim MLG004.BitDefault(2)

         'table
         MLG004.Name = "MLG004"

         'fields
         MLG004.Fields(0).Name = "Vatcat"
         MLG004.Fields(0).Type = adWChar
         MLG004.Fields(0).Len = 4

         MLG004.Fields(1).Name = "Vattype"
         MLG004.Fields(1).Type = adWChar
         MLG004.Fields(1).Len = 1

         MLG004.Fields(2).Name = "VATKZ"
         MLG004.Fields(2).Type = adWChar
         MLG004.Fields(2).Len = 3

         MLG004.Fields(3).Name = "Vattext"
         MLG004.Fields(3).Type = adWChar
         MLG004.Fields(3).Len = 30

         MLG004.Fields(4).Name = "Vattext2"
         MLG004.Fields(4).Type = adWChar
         MLG004.Fields(4).Len = 30

         MLG004.Fields(5).Name = "Vattext3"
         MLG004.Fields(5).Type = adWChar
         MLG004.Fields(5).Len = 30

         MLG004.Fields(6).Name = "Vatpercent"
         MLG004.Fields(6).Type = adDouble

         MLG004.Fields(7).Name = "Vatpercent2"
         MLG004.Fields(7).Type = adDouble

         MLG004.Fields(8).Name = "Vatdate2"
         MLG004.Fields(8).Type = adDate

         MLG004.Fields(9).Name = "Vatnumvat"
         MLG004.Fields(9).Type = adWChar
         MLG004.Fields(9).Len = 10

         MLG004.Fields(10).Name = "Vatinclu"
         MLG004.Fields(10).Type = adBoolean
         MLG004.BitDefault(0) = "Vatinclu"

         MLG004.Fields(11).Name = "Vatdeduct"
         MLG004.Fields(11).Type = adBoolean
         MLG004.BitDefault(1) = "Vatdeduct"

         MLG004.Fields(12).Name = "Vatdeductp"
         MLG004.Fields(12).Type = adDouble

         MLG004.Fields(13).Name = "Vatinvest"
         MLG004.Fields(13).Type = adBoolean
         MLG004.BitDefault(2) = "Vatinvest"

         MLG004.Fields(14).Name = "VattextB"
         MLG004.Fields(14).Type = adWChar
         MLG004.Fields(14).Len = 30

         MLG004.Fields(15).Name = "Vattext2B"
         MLG004.Fields(15).Type = adWChar
         MLG004.Fields(15).Len = 30

         MLG004.Fields(16).Name = "Vattext3B"
         MLG004.Fields(16).Type = adWChar
         MLG004.Fields(16).Len = 30

         MLG004.Fields(17).Name = "Date Entered"
         MLG004.Fields(17).Type = adDate

         MLG004.Fields(18).Name = "Entered By"
         MLG004.Fields(18).Type = adWChar
         MLG004.Fields(18).Len = 10

         MLG004.Fields(19).Name = "Date Updated"
         MLG004.Fields(19).Type = adDate

         MLG004.Fields(20).Name = "Updated By"
         MLG004.Fields(20).Type = adWChar
         MLG004.Fields(20).Len = 10

         'indexes
         MLG004.Indexes(0).Name = "VatcatKey"
         MLG004.Indexes(0).Fields(0).Name = "Vatcat"
         ' The only index, VatcatKey, is not marked primary, so this descriptor defines no primary
         ' key.
         MLG004.Indexes(0).PrimaryKey = False

         MLG004.SetDefault = False
         ' Adds zero defaults for the three bit columns, in the same order as BitDefault.
         If g_nDatabaseType = 1 And Err.Number = 0 Then

            Dim sSQL As String = "ALTER TABLE [MLG004] WITH NOCHECK ADD "

            sSQL = sSQL & "CONSTRAINT [DF_MLG004_Vatinclu] DEFAULT (0) FOR [Vatinclu], "
            sSQL = sSQL & "CONSTRAINT [DF_MLG004_Vatdeduct] DEFAULT (0) FOR [Vatdeduct], "
            sSQL = sSQL & "CONSTRAINT [DF_MLG004_Vatinvest] DEFAULT (0) FOR [Vatinvest]"
            Err.Number = 0
            BLLDF.ExecuteSQL(2, sSQL)

         End If
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Fifty-five columns (bound 54), seven indexes and six bit columns. The primary key combines
   ''' DebTranNr1, Debcusnum, Debvoucher and Debvouchseq. The six secondary indexes cover lookups by
   ''' customer, voucher date plus voucher, type plus voucher, customer plus voucher date, voucher
   ''' alone, and DebTranNr1 alone.
   ''' </summary>
   Private Sub MakeMLD005()
      Try
         ReDim MLD005.Fields(54)
         ReDim MLD005.Indexes(6)
         ' Each index's Fields array is sized to its column count: 4 for PrimaryKey, then 1, 2, 2,
         ' 2, 1 and 1 for the secondary indexes in order.
         ReDim MLD005.Indexes(0).Fields(3)
         ReDim MLD005.Indexes(1).Fields(0)
         ReDim MLD005.Indexes(2).Fields(1)
         ReDim MLD005.Indexes(3).Fields(1)
         ReDim MLD005.Indexes(4).Fields(1)
         ReDim MLD005.Indexes(5).Fields(0)
         ReDim MLD005.Indexes(6).Fields(0)
         ' Six slots, filled in field order by Debbookcode, Debsplitflag, Debvatinclu,
         ' Debexchfixed, Debpartial and DebspecialVAT.
         ReDim MLD005.BitDefault(5)

         'table
         MLD005.Name = "MLD005"

         'fields
         MLD005.Fields(0).Name = "DebTranNr1"
         MLD005.Fields(0).Type = adInteger

         MLD005.Fields(1).Name = "Debcusnum"
         MLD005.Fields(1).Type = adInteger

         MLD005.Fields(2).Name = "Debvoucher"
         MLD005.Fields(2).Type = adWChar
         MLD005.Fields(2).Len = 10

         MLD005.Fields(3).Name = "Debvouchint"
         MLD005.Fields(3).Type = adWChar
         MLD005.Fields(3).Len = 10

         MLD005.Fields(4).Name = "Debvouchseq"
         MLD005.Fields(4).Type = adInteger

         MLD005.Fields(5).Name = "Debentrydate"
         MLD005.Fields(5).Type = adDate

         MLD005.Fields(6).Name = "Debvoudate"
         MLD005.Fields(6).Type = adDate

         MLD005.Fields(7).Name = "Debduedate"
         MLD005.Fields(7).Type = adDate

         MLD005.Fields(8).Name = "Debacctnum1"
         MLD005.Fields(8).Type = adWChar
         MLD005.Fields(8).Len = 10

         MLD005.Fields(9).Name = "Debacctnum2"
         MLD005.Fields(9).Type = adWChar
         MLD005.Fields(9).Len = 10

         MLD005.Fields(10).Name = "Debacctnum3"
         MLD005.Fields(10).Type = adWChar
         MLD005.Fields(10).Len = 10

         MLD005.Fields(11).Name = "Debacctnum4"
         MLD005.Fields(11).Type = adWChar
         MLD005.Fields(11).Len = 10

         MLD005.Fields(12).Name = "Debtext"
         MLD005.Fields(12).Type = adWChar
         MLD005.Fields(12).Len = 50

         MLD005.Fields(13).Name = "Debamount"
         MLD005.Fields(13).Type = adDouble

         MLD005.Fields(14).Name = "Debvatamount"
         MLD005.Fields(14).Type = adDouble

         MLD005.Fields(15).Name = "Debotheramount"
         MLD005.Fields(15).Type = adDouble

         MLD005.Fields(16).Name = "Debvatcat"
         MLD005.Fields(16).Type = adWChar
         MLD005.Fields(16).Len = 4

         MLD005.Fields(17).Name = "Debvatseq"
         MLD005.Fields(17).Type = adInteger

         MLD005.Fields(18).Name = "Debotherseq"
         MLD005.Fields(18).Type = adInteger

         MLD005.Fields(19).Name = "Debtype"
         MLD005.Fields(19).Type = adWChar
         MLD005.Fields(19).Len = 1

         MLD005.Fields(20).Name = "Debopcode"
         MLD005.Fields(20).Type = adWChar
         MLD005.Fields(20).Len = 10

         MLD005.Fields(21).Name = "Debbookcode"
         MLD005.Fields(21).Type = adBoolean
         MLD005.BitDefault(0) = "Debbookcode"

         MLD005.Fields(22).Name = "Debcondcode"
         MLD005.Fields(22).Type = adWChar
         MLD005.Fields(22).Len = 4

         MLD005.Fields(23).Name = "Debsplitflag"
         MLD005.Fields(23).Type = adBoolean
         MLD005.BitDefault(1) = "Debsplitflag"

         MLD005.Fields(24).Name = "Debcurrency"
         MLD005.Fields(24).Type = adWChar
         MLD005.Fields(24).Len = 3

         MLD005.Fields(25).Name = "Debcurrency1"
         MLD005.Fields(25).Type = adWChar
         MLD005.Fields(25).Len = 3

         MLD005.Fields(26).Name = "Debamount1"
         MLD005.Fields(26).Type = adDouble

         MLD005.Fields(27).Name = "Debvatamount1"
         MLD005.Fields(27).Type = adDouble

         MLD005.Fields(28).Name = "Debotheramount1"
         MLD005.Fields(28).Type = adDouble

         MLD005.Fields(29).Name = "Debgoods1"
         MLD005.Fields(29).Type = adDouble

         MLD005.Fields(30).Name = "Debvatinclu"
         MLD005.Fields(30).Type = adBoolean
         MLD005.BitDefault(2) = "Debvatinclu"

         MLD005.Fields(31).Name = "Debvatp"
         MLD005.Fields(31).Type = adDouble

         MLD005.Fields(32).Name = "Debgoods"
         MLD005.Fields(32).Type = adDouble

         MLD005.Fields(33).Name = "Debexchrate"
         MLD005.Fields(33).Type = adDouble

         MLD005.Fields(34).Name = "Debexchfixed"
         MLD005.Fields(34).Type = adBoolean
         MLD005.BitDefault(3) = "Debexchfixed"

         MLD005.Fields(35).Name = "Debremindlevel"
         MLD005.Fields(35).Type = adSmallInt

         MLD005.Fields(36).Name = "Debremindprinted"
         MLD005.Fields(36).Type = adSmallInt

         MLD005.Fields(37).Name = "DebTranNr"
         MLD005.Fields(37).Type = adInteger

         MLD005.Fields(38).Name = "Debpartial"
         MLD005.Fields(38).Type = adBoolean
         MLD005.BitDefault(4) = "Debpartial"

         MLD005.Fields(39).Name = "Debpartialamount"
         MLD005.Fields(39).Type = adDouble

         MLD005.Fields(40).Name = "DebTranNr2"
         MLD005.Fields(40).Type = adInteger

         MLD005.Fields(41).Name = "Date Entered"
         MLD005.Fields(41).Type = adDate

         MLD005.Fields(42).Name = "Entered By"
         MLD005.Fields(42).Type = adWChar
         MLD005.Fields(42).Len = 10

         MLD005.Fields(43).Name = "Date Updated"
         MLD005.Fields(43).Type = adDate

         MLD005.Fields(44).Name = "Updated By"
         MLD005.Fields(44).Type = adWChar
         MLD005.Fields(44).Len = 10

         MLD005.Fields(45).Name = "DebCC1"
         MLD005.Fields(45).Type = adWChar
         MLD005.Fields(45).Len = 10

         MLD005.Fields(46).Name = "DebCO1"
         MLD005.Fields(46).Type = adWChar
         MLD005.Fields(46).Len = 10

         MLD005.Fields(47).Name = "DebCC2"
         MLD005.Fields(47).Type = adWChar
         MLD005.Fields(47).Len = 10

         MLD005.Fields(48).Name = "DebCO2"
         MLD005.Fields(48).Type = adWChar
         MLD005.Fields(48).Len = 10

         MLD005.Fields(49).Name = "DebCC3"
         MLD005.Fields(49).Type = adWChar
         MLD005.Fields(49).Len = 10

         MLD005.Fields(50).Name = "DebCO3"
         MLD005.Fields(50).Type = adWChar
         MLD005.Fields(50).Len = 10

         MLD005.Fields(51).Name = "DebCC4"
         MLD005.Fields(51).Type = adWChar
         MLD005.Fields(51).Len = 10

         MLD005.Fields(52).Name = "DebCO4"
         MLD005.Fields(52).Type = adWChar
         MLD005.Fields(52).Len = 10

         MLD005.Fields(53).Name = "Debwizard"
         MLD005.Fields(53).Type = adInteger

         MLD005.Fields(54).Name = "DebspecialVAT"
         MLD005.Fields(54).Type = adBoolean
         MLD005.BitDefault(5) = "DebspecialVAT"

         'indexes
         MLD005.Indexes(0).Name = "PrimaryKey"
         MLD005.Indexes(0).Fields(0).Name = "DebTranNr1"
         MLD005.Indexes(0).Fields(1).Name = "Debcusnum"
         MLD005.Indexes(0).Fields(2).Name = "Debvoucher"
         MLD005.Indexes(0).Fields(3).Name = "Debvouchseq"
         MLD005.Indexes(0).PrimaryKey = True

         'secondary indexes
         MLD005.Indexes(1).Name = "DebcusnumKey"
         MLD005.Indexes(1).Fields(0).Name = "Debcusnum"
         MLD005.Indexes(1).PrimaryKey = False

         MLD005.Indexes(2).Name = "DebvoudateKey"
         MLD005.Indexes(2).Fields(0).Name = "Debvoudate"
         MLD005.Indexes(2).Fields(1).Name = "Debvoucher"
         MLD005.Indexes(2).PrimaryKey = False

         MLD005.Indexes(3).Name = "DebtypevoucherKey"
         MLD005.Indexes(3).Fields(0).Name = "Debtype"
         MLD005.Indexes(3).Fields(1).Name = "Debvoucher"
         MLD005.Indexes(3).PrimaryKey = False

         MLD005.Indexes(4).Name = "DebcusdateKey"
         MLD005.Indexes(4).Fields(0).Name = "Debcusnum"
         MLD005.Indexes(4).Fields(1).Name = "Debvoudate"
         MLD005.Indexes(4).PrimaryKey = False

         MLD005.Indexes(5).Name = "DebvoucherKey"
         MLD005.Indexes(5).Fields(0).Name = "Debvoucher"
         MLD005.Indexes(5).PrimaryKey = False

         MLD005.Indexes(6).Name = "DebTranNr1Key"
         MLD005.Indexes(6).Fields(0).Name = "DebTranNr1"
         MLD005.Indexes(6).PrimaryKey = False

         MLD005.SetDefault = False
         ' For database kind 1, sends two T-SQL batches once the descriptor is complete. The first
         ' adds zero defaults on the six bit columns. The second creates inn_AR_MLD005PrimaryKey,
         ' which selects MLD005 rows by the four primary-key columns.
         If g_nDatabaseType = 1 And Err.Number = 0 Then

            Dim sSQL As String = "ALTER TABLE [MLD005] WITH NOCHECK ADD "

            sSQL = sSQL & "CONSTRAINT [DF_MLD005_Debbookcode] DEFAULT (0) FOR [Debbookcode], "
            sSQL = sSQL & "CONSTRAINT [DF_MLD005_Debsplitflag] DEFAULT (0) FOR [Debsplitflag], "
            sSQL = sSQL & "CONSTRAINT [DF_MLD005_Debvatinclu] DEFAULT (0) FOR [Debvatinclu], "
            sSQL = sSQL & "CONSTRAINT [DF_MLD005_Debexchfixed] DEFAULT (0) FOR [Debexchfixed], "
            sSQL = sSQL & "CONSTRAINT [DF_MLD005_Debpartial] DEFAULT (0) FOR [Debpartial], "
            sSQL = sSQL & "CONSTRAINT [DF_MLD005_DebspecialVAT] DEFAULT (0) FOR [DebspecialVAT]"
            Err.Number = 0
            BLLDF.ExecuteSQL(2, sSQL)

            ' The result of ExecuteSQL is not read. A failure here therefore does not change what
            ' CreateCompanyTable returns, which comes from the earlier CreateTable call.
            sSQL = "Create Procedure dbo.inn_AR_MLD005PrimaryKey (@TranNr int, @Cusnum int, @Voucher varchar(50), @Vouchseq int) AS "
            sSQL = sSQL & "Select * FROM [MLD005] WHERE (([MLD005].[DebTranNr1]=@TranNr) AND ([MLD005].[Debcusnum]=@Cusnum) AND "
            sSQL = sSQL & "([MLD005].[Debvoucher]=@Voucher) AND ([MLD005].[Debvouchseq]=@Vouchseq))"
            Err.Number = 0
            BLLDF.ExecuteSQL(2, sSQL)

         End If
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Forty-four columns (bound 43) with five single-column indexes, none of them primary.
   ''' Cusremind, Inactive and Lock are the bit columns and fill BitDefault slots 0 to 2.
   ''' </summary>
   Private Sub MakeMLC001()
      Try
         ReDim MLC001.Fields(43)
         ReDim MLC001.Indexes(4)
         ReDim MLC001.Indexes(0).Fields(0)
         ReDim MLC001.Indexes(1).Fields(0)
         ReDim MLC001.Indexes(2).Fields(0)
         ReDim MLC001.Indexes(3).Fields(0)
         ReDim MLC001.Indexes(4).Fields(0)
         ReDim MLC001.BitDefault(2)

         'table
         MLC001.Name = "MLC001"

         'fields
         MLC001.Fields(0).Name = "Cusnum"
         MLC001.Fields(0).Type = adInteger

         MLC001.Fields(1).Name = "Cusadnum"
         MLC001.Fields(1).Type = adInteger

         MLC001.Fields(2).Name = "Cusdeladnum"
         MLC001.Fields(2).Type = adInteger

         MLC001.Fields(3).Name = "Cusshon"
         MLC001.Fields(3).Type = adWChar
         MLC001.Fields(3).Len = 10

         MLC001.Fields(4).Name = "Cusname"
         MLC001.Fields(4).Type = adWChar
         MLC001.Fields(4).Len = 50

         MLC001.Fields(5).Name = "Cuscount"
         MLC001.Fields(5).Type = adWChar
         MLC001.Fields(5).Len = 3

         MLC001.Fields(6).Name = "Cuszipc"
         MLC001.Fields(6).Type = adWChar
         MLC001.Fields(6).Len = 10

         MLC001.Fields(7).Name = "Cusplace"
         MLC001.Fields(7).Type = adWChar
         MLC001.Fields(7).Len = 30

         MLC001.Fields(8).Name = "Cuscond"
         MLC001.Fields(8).Type = adWChar
         MLC001.Fields(8).Len = 2

         MLC001.Fields(9).Name = "Cuscredit"
         MLC001.Fields(9).Type = adDouble

         MLC001.Fields(10).Name = "Cusboni"
         MLC001.Fields(10).Type = adWChar
         MLC001.Fields(10).Len = 2

         MLC001.Fields(11).Name = "Cusvatnum"
         MLC001.Fields(11).Type = adWChar
         MLC001.Fields(11).Len = 10

         MLC001.Fields(12).Name = "Cusvatcat"
         MLC001.Fields(12).Type = adWChar
         MLC001.Fields(12).Len = 4

         MLC001.Fields(13).Name = "Cusremind"
         MLC001.Fields(13).Type = adBoolean
         MLC001.BitDefault(0) = "Cusremind"

         MLC001.Fields(14).Name = "Cusabc"
         MLC001.Fields(14).Type = adWChar
         MLC001.Fields(14).Len = 2

         MLC001.Fields(15).Name = "Cussales" 'original definition adWChar - changed for the new field size for the new structure adInteger #1
         MLC001.Fields(15).Type = adSmallInt

         MLC001.Fields(16).Name = "Cusacctn1"
         MLC001.Fields(16).Type = adWChar
         MLC001.Fields(16).Len = 10

         MLC001.Fields(17).Name = "Cusacctn2"
         MLC001.Fields(17).Type = adWChar
         MLC001.Fields(17).Len = 10

         MLC001.Fields(18).Name = "Cuscomm1"
         MLC001.Fields(18).Type = adWChar
         MLC001.Fields(18).Len = 30

         MLC001.Fields(19).Name = "Cuscomm2"
         MLC001.Fields(19).Type = adWChar
         MLC001.Fields(19).Len = 30

         MLC001.Fields(20).Name = "Cuscomm3"
         MLC001.Fields(20).Type = adWChar
         MLC001.Fields(20).Len = 30

         MLC001.Fields(21).Name = "Cuscomm4"
         MLC001.Fields(21).Type = adWChar
         MLC001.Fields(21).Len = 30

         MLC001.Fields(22).Name = "Cuscomm5"
         MLC001.Fields(22).Type = adWChar
         MLC001.Fields(22).Len = 30

         MLC001.Fields(23).Name = "Cuscomm6"
         MLC001.Fields(23).Type = adWChar
         MLC001.Fields(23).Len = 30

         MLC001.Fields(24).Name = "Cuscomm7"
         MLC001.Fields(24).Type = adWChar
         MLC001.Fields(24).Len = 30

         MLC001.Fields(25).Name = "Cuscomm8"
         MLC001.Fields(25).Type = adWChar
         MLC001.Fields(25).Len = 30

         MLC001.Fields(26).Name = "Cuscomm9"
         MLC001.Fields(26).Type = adWChar
         MLC001.Fields(26).Len = 30

         MLC001.Fields(27).Name = "Cuscomm10"
         MLC001.Fields(27).Type = adWChar
         MLC001.Fields(27).Len = 30

         MLC001.Fields(28).Name = "Cuscurrency"
         MLC001.Fields(28).Type = adWChar
         MLC001.Fields(28).Len = 3

         MLC001.Fields(29).Name = "Cusacokey"
         MLC001.Fields(29).Type = adInteger

         MLC001.Fields(30).Name = "Cusdelacokey"
         MLC001.Fields(30).Type = adInteger

         MLC001.Fields(31).Name = "Cuspricecat"
         MLC001.Fields(31).Type = adSmallInt

         MLC001.Fields(32).Name = "Cusremindlevel"
         MLC001.Fields(32).Type = adSmallInt

         MLC001.Fields(33).Name = "Cusdisccat"
         MLC001.Fields(33).Type = adSmallInt

         MLC001.Fields(34).Name = "Inactive"
         MLC001.Fields(34).Type = adBoolean
         MLC001.BitDefault(1) = "Inactive"

         MLC001.Fields(35).Name = "Lock"
         MLC001.Fields(35).Type = adBoolean
         MLC001.BitDefault(2) = "Lock"

         MLC001.Fields(36).Name = "Cusship"
         'field Cusship has changed type and length #1
         MLC001.Fields(36).Type = adWChar
         MLC001.Fields(36).Len = 50


         MLC001.Fields(37).Name = "Cuscorradnum"
         MLC001.Fields(37).Type = adInteger

         MLC001.Fields(38).Name = "Cuscorracokey"
         MLC001.Fields(38).Type = adInteger

         MLC001.Fields(39).Name = "CusBESR"
         MLC001.Fields(39).Type = adInteger

         MLC001.Fields(40).Name = "Date Entered"
         MLC001.Fields(40).Type = adDate

         MLC001.Fields(41).Name = "Entered By"
         MLC001.Fields(41).Type = adWChar
         MLC001.Fields(41).Len = 10

         MLC001.Fields(42).Name = "Date Updated"
         MLC001.Fields(42).Type = adDate

         MLC001.Fields(43).Name = "Updated By"
         MLC001.Fields(43).Type = adWChar
         MLC001.Fields(43).Len = 10

         'indexes
         MLC001.Indexes(0).Name = "CusnumKey"
         MLC001.Indexes(0).Fields(0).Name = "Cusnum"
         MLC001.Indexes(0).PrimaryKey = False

         MLC001.Indexes(1).Name = "CusadnumKey"
         MLC001.Indexes(1).Fields(0).Name = "Cusadnum"
         MLC001.Indexes(1).PrimaryKey = False

         MLC001.Indexes(2).Name = "CusshonKey"
         MLC001.Indexes(2).Fields(0).Name = "Cusshon"
         MLC001.Indexes(2).PrimaryKey = False

         MLC001.Indexes(3).Name = "CuszipcKey"
         MLC001.Indexes(3).Fields(0).Name = "Cuszipc"
         MLC001.Indexes(3).PrimaryKey = False

         MLC001.Indexes(4).Name = "CusplaceKey"
         MLC001.Indexes(4).Fields(0).Name = "Cusplace"
         MLC001.Indexes(4).PrimaryKey = False

         MLC001.SetDefault = False
         ' Unlike the other builders, this gate does not check Err.Number. The constraints are
         ' sent whenever the database kind is 1.
         If g_nDatabaseType = 1 Then

            Dim sSQL As String = "ALTER TABLE [MLC001] WITH NOCHECK ADD "

            sSQL = sSQL & "CONSTRAINT [DF_MLC001_Cusremind] DEFAULT (0) FOR [Cusremind], "
            sSQL = sSQL & "CONSTRAINT [DF_MLC001_Inactive] DEFAULT (0) FOR [Inactive], "
            sSQL = sSQL & "CONSTRAINT [DF_MLC001_Lock] DEFAULT (0) FOR [Lock]"
            Err.Number = 0
            BLLDF.ExecuteSQL(2, sSQL)

         End If
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Two columns, a 6-character Code as primary key and a 250-character Text. MainCTF builds the
   ''' same layout for the main database.
   ''' </summary>
   Private Sub MakeMLCTF()
      Try
         ReDim MLCTF.Fields(1)
         ReDim MLCTF.Indexes(0)
         ReDim MLCTF.Indexes(0).Fields(0)

         'table
         MLCTF.Name = "MLCTF"

         'fields
         MLCTF.Fields(0).Name = "Code"
         MLCTF.Fields(0).Type = adWChar
         MLCTF.Fields(0).Len = 6

         MLCTF.Fields(1).Name = "Text"
         MLCTF.Fields(1).Type = adWChar
         MLCTF.Fields(1).Len = 250

         'indexes
         MLCTF.Indexes(0).Name = "PrimaryKey"
         MLCTF.Indexes(0).Fields(0).Name = "Code"
         MLCTF.Indexes(0).PrimaryKey = True

         MLCTF.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Seven columns. Id is the auto-numbered primary key, and the six text columns use the long
   ''' text type with a Len of 100, except LicPath, which has 250.
   ''' </summary>
   Private Sub MainUserInfo()
      Try
         ReDim UserInfo.Fields(6)
         ReDim UserInfo.Indexes(0)
         ReDim UserInfo.Indexes(0).Fields(0)

         'table
         UserInfo.Name = "UserInfo"

         'fields
         UserInfo.Fields(0).Name = "Id"
         UserInfo.Fields(0).Type = adInteger
         UserInfo.Fields(0).AuotoInc = True

         UserInfo.Fields(1).Name = "ModuleName"
         UserInfo.Fields(1).Type = adLongVarWChar
         UserInfo.Fields(1).Len = 100

         UserInfo.Fields(2).Name = "UserName"
         UserInfo.Fields(2).Type = adLongVarWChar
         UserInfo.Fields(2).Len = 100

         UserInfo.Fields(3).Name = "ComputerName"
         UserInfo.Fields(3).Type = adLongVarWChar
         UserInfo.Fields(3).Len = 100

         UserInfo.Fields(4).Name = "LoginName"
         UserInfo.Fields(4).Type = adLongVarWChar
         UserInfo.Fields(4).Len = 100

         UserInfo.Fields(5).Name = "LicFile"
         UserInfo.Fields(5).Type = adLongVarWChar
         UserInfo.Fields(5).Len = 100

         UserInfo.Fields(6).Name = "LicPath"
         UserInfo.Fields(6).Type = adLongVarWChar
         UserInfo.Fields(6).Len = 250

         'indexes
         UserInfo.Indexes(0).Name = "PrimaryKey"
         UserInfo.Indexes(0).Fields(0).Name = "Id"
         UserInfo.Indexes(0).PrimaryKey = True

         UserInfo.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Eighteen columns (bound 17). Five booleans fill BitDefault slots 0 to 4, but unlike the
   ''' company builders, no SQL default constraints are sent. The secondary index pairs Company with
   ''' Description.
   ''' </summary>
   Private Sub MainESRInfo()
      Try
         ReDim ESRInfo.Fields(17)
         ReDim ESRInfo.Indexes(1)
         ReDim ESRInfo.Indexes(0).Fields(0)
         ReDim ESRInfo.Indexes(1).Fields(1)
         ReDim ESRInfo.BitDefault(4)

         'table
         ESRInfo.Name = "ESRInfo"

         'fields
         ESRInfo.Fields(0).Name = "Nr"
         ESRInfo.Fields(0).Type = adInteger
         ESRInfo.Fields(0).AuotoInc = True

         ESRInfo.Fields(1).Name = "Company"
         ESRInfo.Fields(1).Type = adInteger

         ESRInfo.Fields(2).Name = "Description"
         ESRInfo.Fields(2).Type = adWChar
         ESRInfo.Fields(2).Len = 50

         ESRInfo.Fields(3).Name = "EnableESR"
         ESRInfo.Fields(3).Type = adBoolean
         ESRInfo.BitDefault(0) = "EnableESR"

         ESRInfo.Fields(4).Name = "VESR5Digit"
         ESRInfo.Fields(4).Type = adBoolean
         ESRInfo.BitDefault(1) = "VESR5Digit"

         ESRInfo.Fields(5).Name = "VESRNr"
         ESRInfo.Fields(5).Type = adWChar
         ESRInfo.Fields(5).Len = 11

         ESRInfo.Fields(6).Name = "BESR"
         ESRInfo.Fields(6).Type = adBoolean
         ESRInfo.BitDefault(2) = "BESR"

         ESRInfo.Fields(7).Name = "BCNr"
         ESRInfo.Fields(7).Type = adInteger

         ESRInfo.Fields(8).Name = "TNNr"
         ESRInfo.Fields(8).Type = adInteger

         ESRInfo.Fields(9).Name = "ESR00"
         ESRInfo.Fields(9).Type = adSmallInt

         ESRInfo.Fields(10).Name = "ESR01"
         ESRInfo.Fields(10).Type = adBoolean
         ESRInfo.BitDefault(3) = "ESR01"

         ESRInfo.Fields(11).Name = "ESR02"
         ESRInfo.Fields(11).Type = adSmallInt

         ESRInfo.Fields(12).Name = "ESR03"
         ESRInfo.Fields(12).Type = adBoolean
         ESRInfo.BitDefault(4) = "ESR03"

         ESRInfo.Fields(13).Name = "ESR09"
         ESRInfo.Fields(13).Type = adSmallInt

         ESRInfo.Fields(14).Name = "ESR10"
         ESRInfo.Fields(14).Type = adSmallInt

         ESRInfo.Fields(15).Name = "ESR11"
         ESRInfo.Fields(15).Type = adSmallInt


         ESRInfo.Fields(16).Name = "BankBC"
         ESRInfo.Fields(16).Type = adWChar
         ESRInfo.Fields(16).Len = 20

         ESRInfo.Fields(17).Name = "ESR12"
         ESRInfo.Fields(17).Type = adSmallInt


         'indexes
         ESRInfo.Indexes(0).Name = "PrimaryKey"
         ESRInfo.Indexes(0).Fields(0).Name = "Nr"
         ESRInfo.Indexes(0).PrimaryKey = True

         'secondary index
         ESRInfo.Indexes(1).Name = "SecondaryKey"
         ESRInfo.Indexes(1).Fields(0).Name = "Company"
         ESRInfo.Indexes(1).Fields(1).Name = "Description"
         ESRInfo.Indexes(1).PrimaryKey = False

         ESRInfo.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Twenty-three columns. The primary key is BnkBCNr plus BnkBranchID, so the same BnkBCNr may
   ''' repeat with different branch ids. BnkName and BnkAddress each get a secondary index.
   ''' </summary>
   Private Sub MainBankNr()
      Try
         ReDim BankNr.Fields(22)
         ReDim BankNr.Indexes(2)
         ReDim BankNr.Indexes(0).Fields(1)
         ReDim BankNr.Indexes(1).Fields(0)
         ReDim BankNr.Indexes(2).Fields(0)

         'table
         BankNr.Name = "BankNr"

         'fields
         BankNr.Fields(0).Name = "BnkGroup"
         BankNr.Fields(0).Type = adInteger

         BankNr.Fields(1).Name = "BnkBCNr"
         BankNr.Fields(1).Type = adInteger

         BankNr.Fields(2).Name = "BnkBranchID"
         BankNr.Fields(2).Type = adInteger

         BankNr.Fields(3).Name = "BnkNewBCNr"
         BankNr.Fields(3).Type = adInteger

         BankNr.Fields(4).Name = "BnkSICNr"
         BankNr.Fields(4).Type = adInteger

         BankNr.Fields(5).Name = "BnkHeadQrts"
         BankNr.Fields(5).Type = adInteger

         BankNr.Fields(6).Name = "BnkBCType"
         BankNr.Fields(6).Type = adInteger

         BankNr.Fields(7).Name = "BnkDate"
         BankNr.Fields(7).Type = adDate

         BankNr.Fields(8).Name = "BnkSICPart"
         BankNr.Fields(8).Type = adInteger

         BankNr.Fields(9).Name = "BnkEuroSICPart"
         BankNr.Fields(9).Type = adInteger

         BankNr.Fields(10).Name = "BnkLanguage"
         BankNr.Fields(10).Type = adInteger

         BankNr.Fields(11).Name = "BnkShoName"
         BankNr.Fields(11).Type = adWChar
         BankNr.Fields(11).Len = 15

         BankNr.Fields(12).Name = "BnkName"
         BankNr.Fields(12).Type = adWChar
         BankNr.Fields(12).Len = 60

         BankNr.Fields(13).Name = "BnkAddress"
         BankNr.Fields(13).Type = adWChar
         BankNr.Fields(13).Len = 35

         BankNr.Fields(14).Name = "BnkPostAddress"
         BankNr.Fields(14).Type = adWChar
         BankNr.Fields(14).Len = 35

         BankNr.Fields(15).Name = "BnkZipCode"
         BankNr.Fields(15).Type = adWChar
         BankNr.Fields(15).Len = 10

         BankNr.Fields(16).Name = "BnkPlace"
         BankNr.Fields(16).Type = adWChar
         BankNr.Fields(16).Len = 35

         BankNr.Fields(17).Name = "BnkPhone"
         BankNr.Fields(17).Type = adWChar
         BankNr.Fields(17).Len = 18

         BankNr.Fields(18).Name = "BnkFax"
         BankNr.Fields(18).Type = adWChar
         BankNr.Fields(18).Len = 18

         BankNr.Fields(19).Name = "BnkCntryDialCode"
         BankNr.Fields(19).Type = adWChar
         BankNr.Fields(19).Len = 5

         BankNr.Fields(20).Name = "BnkCntryCode"
         BankNr.Fields(20).Type = adWChar
         BankNr.Fields(20).Len = 2

         BankNr.Fields(21).Name = "BnkGiroAcct"
         BankNr.Fields(21).Type = adWChar
         BankNr.Fields(21).Len = 12

         BankNr.Fields(22).Name = "BnkSWIFTAdd"
         BankNr.Fields(22).Type = adWChar
         BankNr.Fields(22).Len = 14

         'indexes
         BankNr.Indexes(0).Name = "PrimaryKey"
         BankNr.Indexes(0).Fields(0).Name = "BnkBCNr"
         BankNr.Indexes(0).Fields(1).Name = "BnkBranchID"
         BankNr.Indexes(0).PrimaryKey = True

         'secondary index
         BankNr.Indexes(1).Name = "NameKey"
         BankNr.Indexes(1).Fields(0).Name = "BnkName"
         BankNr.Indexes(1).PrimaryKey = False

         BankNr.Indexes(2).Name = "Address2Key"
         BankNr.Indexes(2).Fields(0).Name = "BnkAddress"
         BankNr.Indexes(2).PrimaryKey = False

         BankNr.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Four columns. The primary key is the triple CompanyNr, Type, Code, so the same Code can
   ''' appear once per type within each company.
   ''' </summary>
   Private Sub MainLabels()
      Try
         ReDim Labels.Fields(3)
         ReDim Labels.Indexes(0)
         ReDim Labels.Indexes(0).Fields(2)

         'table
         Labels.Name = "Labels"

         'fields
         Labels.Fields(0).Name = "CompanyNr"
         Labels.Fields(0).Type = adSmallInt

         Labels.Fields(1).Name = "Type"
         Labels.Fields(1).Type = adWChar
         Labels.Fields(1).Len = 25

         Labels.Fields(2).Name = "Code"
         Labels.Fields(2).Type = adWChar
         Labels.Fields(2).Len = 6

         Labels.Fields(3).Name = "Text"
         Labels.Fields(3).Type = adWChar
         Labels.Fields(3).Len = 250

         'indexes
         Labels.Indexes(0).Name = "PrimaryKey"
         Labels.Indexes(0).Fields(0).Name = "CompanyNr"
         Labels.Indexes(0).Fields(1).Name = "Type"
         Labels.Indexes(0).Fields(2).Name = "Code"
         Labels.Indexes(0).PrimaryKey = True

         Labels.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Forty-four columns with no indexes and eight bit columns. It is the only builder that sets
   ''' SetDefault to True.
   ''' </summary>
   Private Sub MainMLB001()
      Try
         ReDim MLB001.Fields(43)
         ' A bound of -1 gives a zero-length array, so the descriptor has an empty index list
         ' rather than Nothing.
         ReDim MLB001.Indexes(-1)
         ' Eight slots, one for each boolean column below, from CpyBESR at slot 0 to Cpyvesr5digit
         ' at slot 7.
         ReDim MLB001.BitDefault(7)

         'table
         MLB001.Name = "MLB001"

         'fields
         MLB001.Fields(0).Name = "Cpyaddr1"
         MLB001.Fields(0).Type = adWChar
         MLB001.Fields(0).Len = 30

         MLB001.Fields(1).Name = "Cpyaddr2"
         MLB001.Fields(1).Type = adWChar
         MLB001.Fields(1).Len = 30

         MLB001.Fields(2).Name = "Cpyaddr3"
         MLB001.Fields(2).Type = adWChar
         MLB001.Fields(2).Len = 30

         MLB001.Fields(3).Name = "Cpyaddr4"
         MLB001.Fields(3).Type = adWChar
         MLB001.Fields(3).Len = 30

         MLB001.Fields(4).Name = "CpyAdvAccount"
         MLB001.Fields(4).Type = adWChar
         MLB001.Fields(4).Len = 10

         MLB001.Fields(5).Name = "CpyBCNr"
         MLB001.Fields(5).Type = adInteger

         MLB001.Fields(6).Name = "CpyBESR"
         MLB001.Fields(6).Type = adBoolean
         MLB001.BitDefault(0) = "CpyBESR"

         MLB001.Fields(7).Name = "Cpycellu"
         MLB001.Fields(7).Type = adWChar
         MLB001.Fields(7).Len = 20

         MLB001.Fields(8).Name = "Cpycomm1"
         MLB001.Fields(8).Type = adWChar
         MLB001.Fields(8).Len = 30

         MLB001.Fields(9).Name = "Cpycomm10"
         MLB001.Fields(9).Type = adWChar
         MLB001.Fields(9).Len = 30

         MLB001.Fields(10).Name = "Cpycomm2"
         MLB001.Fields(10).Type = adWChar
         MLB001.Fields(10).Len = 30

         MLB001.Fields(11).Name = "Cpycomm3"
         MLB001.Fields(11).Type = adWChar
         MLB001.Fields(11).Len = 30

         MLB001.Fields(12).Name = "Cpycomm4"
         MLB001.Fields(12).Type = adWChar
         MLB001.Fields(12).Len = 30

         MLB001.Fields(13).Name = "Cpycomm5"
         MLB001.Fields(13).Type = adWChar
         MLB001.Fields(13).Len = 30

         MLB001.Fields(14).Name = "Cpycomm6"
         MLB001.Fields(14).Type = adWChar
         MLB001.Fields(14).Len = 30

         MLB001.Fields(15).Name = "Cpycomm7"
         MLB001.Fields(15).Type = adWChar
         MLB001.Fields(15).Len = 30

         MLB001.Fields(16).Name = "Cpycomm8"
         MLB001.Fields(16).Type = adWChar
         MLB001.Fields(16).Len = 30

         MLB001.Fields(17).Name = "Cpycomm9"
         MLB001.Fields(17).Type = adWChar
         MLB001.Fields(17).Len = 30

         MLB001.Fields(18).Name = "Cpycount"
         MLB001.Fields(18).Type = adWChar
         MLB001.Fields(18).Len = 3

         MLB001.Fields(19).Name = "CpyDiscAccount"
         MLB001.Fields(19).Type = adWChar
         MLB001.Fields(19).Len = 10

         MLB001.Fields(20).Name = "CpyDTAid"
         MLB001.Fields(20).Type = adWChar
         MLB001.Fields(20).Len = 5

         MLB001.Fields(21).Name = "CpyEnableDTA"
         MLB001.Fields(21).Type = adBoolean
         MLB001.BitDefault(1) = "CpyEnableDTA"

         MLB001.Fields(22).Name = "CpyEnableESR"
         MLB001.Fields(22).Type = adBoolean
         MLB001.BitDefault(2) = "CpyEnableESR"

         MLB001.Fields(23).Name = "CpyESRAccount"
         MLB001.Fields(23).Type = adWChar
         MLB001.Fields(23).Len = 10

         MLB001.Fields(24).Name = "CpyESRP"
         MLB001.Fields(24).Type = adBoolean
         MLB001.BitDefault(3) = "CpyESRP"

         MLB001.Fields(25).Name = "Cpyfax"
         MLB001.Fields(25).Type = adWChar
         MLB001.Fields(25).Len = 20

         MLB001.Fields(26).Name = "Cpymdb"
         MLB001.Fields(26).Type = adWChar
         MLB001.Fields(26).Len = 250

         MLB001.Fields(27).Name = "Cpyname"
         MLB001.Fields(27).Type = adWChar
         MLB001.Fields(27).Len = 30

         MLB001.Fields(28).Name = "Cpynum"
         MLB001.Fields(28).Type = adInteger
         ' Cpynum is the auto-numbered column, although no index is declared on it here.
         MLB001.Fields(28).AuotoInc = True

         MLB001.Fields(29).Name = "Cpypager"
         MLB001.Fields(29).Type = adWChar
         MLB001.Fields(29).Len = 20

         MLB001.Fields(30).Name = "Cpypaswr"
         MLB001.Fields(30).Type = adWChar
         MLB001.Fields(30).Len = 10

         MLB001.Fields(31).Name = "Cpyphone"
         MLB001.Fields(31).Type = adWChar
         MLB001.Fields(31).Len = 20

         MLB001.Fields(32).Name = "Cpyplace"
         MLB001.Fields(32).Type = adWChar
         MLB001.Fields(32).Len = 25

         MLB001.Fields(33).Name = "Cpyshon"
         MLB001.Fields(33).Type = adWChar
         MLB001.Fields(33).Len = 10

         MLB001.Fields(34).Name = "Cpytelex"
         MLB001.Fields(34).Type = adWChar
         MLB001.Fields(34).Len = 20

         MLB001.Fields(35).Name = "CpyTNNr"
         MLB001.Fields(35).Type = adInteger

         MLB001.Fields(36).Name = "CpyTolAmount"
         MLB001.Fields(36).Type = adDouble

         MLB001.Fields(37).Name = "CpyTolDays"
         MLB001.Fields(37).Type = adSmallInt

         MLB001.Fields(38).Name = "CpyTrusteeExprtDone"
         MLB001.Fields(38).Type = adBoolean
         MLB001.BitDefault(4) = "CpyTrusteeExprtDone"

         MLB001.Fields(39).Name = "CpyUseExchMLF010"
         MLB001.Fields(39).Type = adBoolean
         MLB001.BitDefault(5) = "CpyUseExchMLF010"

         MLB001.Fields(40).Name = "CpyVATOnPayment"
         MLB001.Fields(40).Type = adBoolean
         MLB001.BitDefault(6) = "CpyVATOnPayment"

         MLB001.Fields(41).Name = "Cpyvesr5digit"
         MLB001.Fields(41).Type = adBoolean
         MLB001.BitDefault(7) = "Cpyvesr5digit"

         MLB001.Fields(42).Name = "CpyVESRNr"
         MLB001.Fields(42).Type = adWChar
         MLB001.Fields(42).Len = 11

         MLB001.Fields(43).Name = "Cpyzipc"
         MLB001.Fields(43).Type = adWChar
         MLB001.Fields(43).Len = 6

         MLB001.SetDefault = True
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Two columns, a 6-character Code as primary key and a 250-character Text. MakeMLCTF builds the
   ''' same layout for the company database.
   ''' </summary>
   Private Sub MainCTF()
      Try
         ReDim CTF.Fields(1)
         ReDim CTF.Indexes(0)
         ReDim CTF.Indexes(0).Fields(0)

         'table
         CTF.Name = "CTF"

         'fields
         CTF.Fields(0).Name = "Code"
         CTF.Fields(0).Type = adWChar
         CTF.Fields(0).Len = 6

         CTF.Fields(1).Name = "Text"
         CTF.Fields(1).Type = adWChar
         CTF.Fields(1).Len = 250

         'indexes
         CTF.Indexes(0).Name = "PrimaryKey"
         CTF.Indexes(0).Fields(0).Name = "Code"
         CTF.Indexes(0).PrimaryKey = True

         CTF.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ' VMALP-1051 - Multiple Renting Fee Bookings
   Private Sub MakeMLDReservedInvoice() ''Made Copy of MLD005

      ' Builds the same 55 columns, index names and bit columns as MakeMLD005, but names the table
      ' MLDReservedInvoice and uses a two-column primary key of Debcusnum and Debvouchseq.
      ' Everything is written into the shared MLD005 descriptor.
      Try

         ReDim MLD005.Fields(54)
         ReDim MLD005.Indexes(6)
         ' Sized for two key columns, unlike the four used by MakeMLD005.
         ReDim MLD005.Indexes(0).Fields(1)
         ReDim MLD005.Indexes(1).Fields(0)
         ReDim MLD005.Indexes(2).Fields(1)
         ReDim MLD005.Indexes(3).Fields(1)
         ReDim MLD005.Indexes(4).Fields(1)
         ReDim MLD005.Indexes(5).Fields(0)
         ReDim MLD005.Indexes(6).Fields(0)
         ReDim MLD005.BitDefault(5)

         'table
         MLD005.Name = "MLDReservedInvoice"

         'fields
         MLD005.Fields(0).Name = "DebTranNr1"
         MLD005.Fields(0).Type = adInteger

         MLD005.Fields(1).Name = "Debcusnum"
         MLD005.Fields(1).Type = adInteger

         MLD005.Fields(2).Name = "Debvoucher"
         MLD005.Fields(2).Type = adWChar
         MLD005.Fields(2).Len = 10

         MLD005.Fields(3).Name = "Debvouchint"
         MLD005.Fields(3).Type = adWChar
         MLD005.Fields(3).Len = 10

         MLD005.Fields(4).Name = "Debvouchseq"
         MLD005.Fields(4).Type = adInteger

         MLD005.Fields(5).Name = "Debentrydate"
         MLD005.Fields(5).Type = adDate

         MLD005.Fields(6).Name = "Debvoudate"
         MLD005.Fields(6).Type = adDate

         MLD005.Fields(7).Name = "Debduedate"
         MLD005.Fields(7).Type = adDate

         MLD005.Fields(8).Name = "Debacctnum1"
         MLD005.Fields(8).Type = adWChar
         MLD005.Fields(8).Len = 10

         MLD005.Fields(9).Name = "Debacctnum2"
         MLD005.Fields(9).Type = adWChar
         MLD005.Fields(9).Len = 10

         MLD005.Fields(10).Name = "Debacctnum3"
         MLD005.Fields(10).Type = adWChar
         MLD005.Fields(10).Len = 10

         MLD005.Fields(11).Name = "Debacctnum4"
         MLD005.Fields(11).Type = adWChar
         MLD005.Fields(11).Len = 10

         MLD005.Fields(12).Name = "Debtext"
         MLD005.Fields(12).Type = adWChar
         MLD005.Fields(12).Len = 50

         MLD005.Fields(13).Name = "Debamount"
         MLD005.Fields(13).Type = adDouble

         MLD005.Fields(14).Name = "Debvatamount"
         MLD005.Fields(14).Type = adDouble

         MLD005.Fields(15).Name = "Debotheramount"
         MLD005.Fields(15).Type = adDouble

         MLD005.Fields(16).Name = "Debvatcat"
         MLD005.Fields(16).Type = adWChar
         MLD005.Fields(16).Len = 4

         MLD005.Fields(17).Name = "Debvatseq"
         MLD005.Fields(17).Type = adInteger

         MLD005.Fields(18).Name = "Debotherseq"
         MLD005.Fields(18).Type = adInteger

         MLD005.Fields(19).Name = "Debtype"
         MLD005.Fields(19).Type = adWChar
         MLD005.Fields(19).Len = 1

         MLD005.Fields(20).Name = "Debopcode"
         MLD005.Fields(20).Type = adWChar
         MLD005.Fields(20).Len = 10

         MLD005.Fields(21).Name = "Debbookcode"
         MLD005.Fields(21).Type = adBoolean
         MLD005.BitDefault(0) = "Debbookcode"

         MLD005.Fields(22).Name = "Debcondcode"
         MLD005.Fields(22).Type = adWChar
         MLD005.Fields(22).Len = 4

         MLD005.Fields(23).Name = "Debsplitflag"
         MLD005.Fields(23).Type = adBoolean
         MLD005.BitDefault(1) = "Debsplitflag"

         MLD005.Fields(24).Name = "Debcurrency"
         MLD005.Fields(24).Type = adWChar
         MLD005.Fields(24).Len = 3

         MLD005.Fields(25).Name = "Debcurrency1"
         MLD005.Fields(25).Type = adWChar
         MLD005.Fields(25).Len = 3

         MLD005.Fields(26).Name = "Debamount1"
         MLD005.Fields(26).Type = adDouble

         MLD005.Fields(27).Name = "Debvatamount1"
         MLD005.Fields(27).Type = adDouble

         MLD005.Fields(28).Name = "Debotheramount1"
         MLD005.Fields(28).Type = adDouble

         MLD005.Fields(29).Name = "Debgoods1"
         MLD005.Fields(29).Type = adDouble

         MLD005.Fields(30).Name = "Debvatinclu"
         MLD005.Fields(30).Type = adBoolean
         MLD005.BitDefault(2) = "Debvatinclu"

         MLD005.Fields(31).Name = "Debvatp"
         MLD005.Fields(31).Type = adDouble

         MLD005.Fields(32).Name = "Debgoods"
         MLD005.Fields(32).Type = adDouble

         MLD005.Fields(33).Name = "Debexchrate"
         MLD005.Fields(33).Type = adDouble

         MLD005.Fields(34).Name = "Debexchfixed"
         MLD005.Fields(34).Type = adBoolean
         MLD005.BitDefault(3) = "Debexchfixed"

         MLD005.Fields(35).Name = "Debremindlevel"
         MLD005.Fields(35).Type = adSmallInt

         MLD005.Fields(36).Name = "Debremindprinted"
         MLD005.Fields(36).Type = adSmallInt

         MLD005.Fields(37).Name = "DebTranNr"
         MLD005.Fields(37).Type = adInteger

         MLD005.Fields(38).Name = "Debpartial"
         MLD005.Fields(38).Type = adBoolean
         MLD005.BitDefault(4) = "Debpartial"

         MLD005.Fields(39).Name = "Debpartialamount"
         MLD005.Fields(39).Type = adDouble

         MLD005.Fields(40).Name = "DebTranNr2"
         MLD005.Fields(40).Type = adInteger

         MLD005.Fields(41).Name = "Date Entered"
         MLD005.Fields(41).Type = adDate

         MLD005.Fields(42).Name = "Entered By"
         MLD005.Fields(42).Type = adWChar
         MLD005.Fields(42).Len = 10

         MLD005.Fields(43).Name = "Date Updated"
         MLD005.Fields(43).Type = adDate

         MLD005.Fields(44).Name = "Updated By"
         MLD005.Fields(44).Type = adWChar
         MLD005.Fields(44).Len = 10

         MLD005.Fields(45).Name = "DebCC1"
         MLD005.Fields(45).Type = adWChar
         MLD005.Fields(45).Len = 10

         MLD005.Fields(46).Name = "DebCO1"
         MLD005.Fields(46).Type = adWChar
         MLD005.Fields(46).Len = 10

         MLD005.Fields(47).Name = "DebCC2"
         MLD005.Fields(47).Type = adWChar
         MLD005.Fields(47).Len = 10

         MLD005.Fields(48).Name = "DebCO2"
         MLD005.Fields(48).Type = adWChar
         MLD005.Fields(48).Len = 10

         MLD005.Fields(49).Name = "DebCC3"
         MLD005.Fields(49).Type = adWChar
         MLD005.Fields(49).Len = 10

         MLD005.Fields(50).Name = "DebCO3"
         MLD005.Fields(50).Type = adWChar
         MLD005.Fields(50).Len = 10

         MLD005.Fields(51).Name = "DebCC4"
         MLD005.Fields(51).Type = adWChar
         MLD005.Fields(51).Len = 10

         MLD005.Fields(52).Name = "DebCO4"
         MLD005.Fields(52).Type = adWChar
         MLD005.Fields(52).Len = 10

         MLD005.Fields(53).Name = "Debwizard"
         MLD005.Fields(53).Type = adInteger

         MLD005.Fields(54).Name = "DebspecialVAT"
         MLD005.Fields(54).Type = adBoolean
         MLD005.BitDefault(5) = "DebspecialVAT"

         'indexes
         MLD005.Indexes(0).Name = "PrimaryKey"
         MLD005.Indexes(0).Fields(0).Name = "Debcusnum"
         MLD005.Indexes(0).Fields(1).Name = "Debvouchseq"
         MLD005.Indexes(0).PrimaryKey = True

         'secondary indexes
         MLD005.Indexes(1).Name = "DebcusnumKey"
         MLD005.Indexes(1).Fields(0).Name = "Debcusnum"
         MLD005.Indexes(1).PrimaryKey = False

         MLD005.Indexes(2).Name = "DebvoudateKey"
         MLD005.Indexes(2).Fields(0).Name = "Debvoudate"
         MLD005.Indexes(2).Fields(1).Name = "Debvoucher"
         MLD005.Indexes(2).PrimaryKey = False

         MLD005.Indexes(3).Name = "DebtypevoucherKey"
         MLD005.Indexes(3).Fields(0).Name = "Debtype"
         MLD005.Indexes(3).Fields(1).Name = "Debvoucher"
         MLD005.Indexes(3).PrimaryKey = False

         MLD005.Indexes(4).Name = "DebcusdateKey"
         MLD005.Indexes(4).Fields(0).Name = "Debcusnum"
         MLD005.Indexes(4).Fields(1).Name = "Debvoudate"
         MLD005.Indexes(4).PrimaryKey = False

         MLD005.Indexes(5).Name = "DebvoucherKey"
         MLD005.Indexes(5).Fields(0).Name = "Debvoucher"
         MLD005.Indexes(5).PrimaryKey = False

         MLD005.Indexes(6).Name = "DebTranNr1Key"
         MLD005.Indexes(6).Fields(0).Name = "DebTranNr1"
         MLD005.Indexes(6).PrimaryKey = False

         MLD005.SetDefault = False
         ' Constraint names carry the MLDReservedInvoice prefix, so they differ from the
         ' DF_MLD005_ names. SQL Server requires constraint names to be unique within a schema.
         If g_nDatabaseType = 1 And Err.Number = 0 Then

            Dim sSQL As String = "ALTER TABLE [MLDReservedInvoice] WITH NOCHECK ADD "
            sSQL = sSQL & "CONSTRAINT [DF_MLDReservedInvoice_Debbookcode] DEFAULT (0) FOR [Debbookcode], "
            sSQL = sSQL & "CONSTRAINT [DF_MLDReservedInvoice_Debsplitflag] DEFAULT (0) FOR [Debsplitflag], "
            sSQL = sSQL & "CONSTRAINT [DF_MLDReservedInvoice_Debvatinclu] DEFAULT (0) FOR [Debvatinclu], "
            sSQL = sSQL & "CONSTRAINT [DF_MLDReservedInvoice_Debexchfixed] DEFAULT (0) FOR [Debexchfixed], "
            sSQL = sSQL & "CONSTRAINT [DF_MLDReservedInvoice_Debpartial] DEFAULT (0) FOR [Debpartial], "
            sSQL = sSQL & "CONSTRAINT [DF_MLDReservedInvoice_DebspecialVAT] DEFAULT (0) FOR [DebspecialVAT]"
            Err.Number = 0
            BLLDF.ExecuteSQL(2, sSQL)

            ' Sends the same procedure text as MakeMLD005, including the procedure name
            ' inn_AR_MLD005PrimaryKey and the MLD005 table in its SELECT.
            sSQL = "Create Procedure dbo.inn_AR_MLD005PrimaryKey (@TranNr int, @Cusnum int, @Voucher varchar(50), @Vouchseq int) AS "
            sSQL = sSQL & "Select * FROM [MLD005] WHERE (([MLD005].[DebTranNr1]=@TranNr) AND ([MLD005].[Debcusnum]=@Cusnum) AND "
            sSQL = sSQL & "([MLD005].[Debvoucher]=@Voucher) AND ([MLD005].[Debvouchseq]=@Vouchseq))"
            Err.Number = 0
            BLLDF.ExecuteSQL(2, sSQL)

         End If
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Same twelve columns and three-part primary key as MakePrevious_Reminder. Only Name differs,
   ''' and the shared Previous_Reminder descriptor is overwritten.
   ''' </summary>
   Private Sub MakePrevious_ReminderALL()
      Try

         ReDim Previous_Reminder.Fields(11)
         ReDim Previous_Reminder.Indexes(0)
         ReDim Previous_Reminder.Indexes(0).Fields(2)

         'table
         Previous_Reminder.Name = "Previous_ReminderALL"

         'fields
         Previous_Reminder.Fields(0).Name = "DocNr"
         Previous_Reminder.Fields(0).Type = adInteger

         Previous_Reminder.Fields(1).Name = "Cusnum"
         Previous_Reminder.Fields(1).Type = adInteger

         Previous_Reminder.Fields(2).Name = "Date"
         Previous_Reminder.Fields(2).Type = adDate

         Previous_Reminder.Fields(3).Name = "Nr"
         Previous_Reminder.Fields(3).Type = adInteger

         Previous_Reminder.Fields(4).Name = "Level to Print"
         Previous_Reminder.Fields(4).Type = adSmallInt

         Previous_Reminder.Fields(5).Name = "OD Amount"
         Previous_Reminder.Fields(5).Type = adDouble

         Previous_Reminder.Fields(6).Name = "OF Amount"
         Previous_Reminder.Fields(6).Type = adDouble

         Previous_Reminder.Fields(7).Name = "Fee"
         Previous_Reminder.Fields(7).Type = adDouble

         Previous_Reminder.Fields(8).Name = "Total1"
         Previous_Reminder.Fields(8).Type = adDouble

         Previous_Reminder.Fields(9).Name = "Total2"
         Previous_Reminder.Fields(9).Type = adDouble

         Previous_Reminder.Fields(10).Name = "GTotal"
         Previous_Reminder.Fields(10).Type = adDouble

         Previous_Reminder.Fields(11).Name = "DocName"
         Previous_Reminder.Fields(11).Type = adWChar
         Previous_Reminder.Fields(11).Len = 50

         'indexes
         Previous_Reminder.Indexes(0).Name = "PrimaryKey"
         Previous_Reminder.Indexes(0).Fields(0).Name = "DocNr"
         Previous_Reminder.Indexes(0).Fields(1).Name = "Date"
         Previous_Reminder.Indexes(0).Fields(2).Name = "Cusnum"
         Previous_Reminder.Indexes(0).PrimaryKey = True

         Previous_Reminder.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Builds a fixed 16-column layout (bound 15) with no Header and no audit columns. Account and
   ''' PCKey follow ESR. Slots advance with a running i as in MakeTempVESRDetails, but bTemp is not
   ''' read here and no SQL is sent.
   ''' </summary>
   Private Sub MakeTempVESRHeadDetails(ByVal sName As String)
      Try
         ReDim TempVESRDetails.Indexes(0)
         ReDim TempVESRDetails.Indexes(0).Fields(0)
         ReDim TempVESRDetails.BitDefault(1)
         ' ReDim without Preserve discards any layout that an earlier MakeTempVESRDetails call
         ' left in this descriptor.
         ReDim TempVESRDetails.Fields(15)
         TempVESRDetails.Name = sName
         Dim i As Short

         'fields
         TempVESRDetails.Fields(i).Name = "Key"
         TempVESRDetails.Fields(i).Type = adInteger
         TempVESRDetails.Fields(i).AuotoInc = True
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Code"
         TempVESRDetails.Fields(i).Type = adWChar
         TempVESRDetails.Fields(i).Len = 3
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Subscriber Nr"
         TempVESRDetails.Fields(i).Type = adWChar
         TempVESRDetails.Fields(i).Len = 15
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Reference Nr"
         TempVESRDetails.Fields(i).Type = adWChar
         TempVESRDetails.Fields(i).Len = 100
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Amount"
         TempVESRDetails.Fields(i).Type = adDouble
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Entry Reference"
         TempVESRDetails.Fields(i).Type = adWChar
         TempVESRDetails.Fields(i).Len = 100
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Entry Date"
         TempVESRDetails.Fields(i).Type = adDate
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Processing Date"
         TempVESRDetails.Fields(i).Type = adDate
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Credit Date"
         TempVESRDetails.Fields(i).Type = adDate
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Microfilm Nr"
         TempVESRDetails.Fields(i).Type = adWChar
         TempVESRDetails.Fields(i).Len = 9
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Reject Code"
         TempVESRDetails.Fields(i).Type = adSmallInt
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Fee"
         TempVESRDetails.Fields(i).Type = adDouble
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Transactions"
         TempVESRDetails.Fields(i).Type = adInteger
         i = i + 1

         TempVESRDetails.Fields(i).Name = "ESR"
         TempVESRDetails.Fields(i).Type = adDouble
         i = i + 1

         TempVESRDetails.Fields(i).Name = "Account"
         TempVESRDetails.Fields(i).Type = adWChar
         TempVESRDetails.Fields(i).Len = 10

         ' Slot trace: Key 0 through ESR 13 as in the short details layout, then Account 14 and
         ' PCKey 15, which matches bound 15.
         i = i + 1

         TempVESRDetails.Fields(i).Name = "PCKey"
         TempVESRDetails.Fields(i).Type = adInteger


         'indexes
         TempVESRDetails.Indexes(0).Name = "PrimaryKey"
         TempVESRDetails.Indexes(0).Fields(0).Name = "Key"
         TempVESRDetails.Indexes(0).PrimaryKey = True

         TempVESRDetails.SetDefault = False
      Catch ex As Exception
      End Try
   End Sub

   ' VMALP-1051 - Multiple Renting Fee Bookings  
   Private Sub MakeMLD005_WBooking() 'Same as MLD005
      'VMALP-1112 
      Try
         ' Extends the MLD005 layout to 62 columns (bound 61) under the name MLD005_WBooking. The
         ' added columns are LeasingNr, MIZZAR, DebNoRemind, DebsplitCCCO, Debbranch, DebRentalNr
         ' and DebNoRound. It keeps MakeMLD005's four-column primary key and its six secondary
         ' indexes.
         ReDim MLD005.Fields(61)
         ReDim MLD005.Indexes(6)
         ReDim MLD005.Indexes(0).Fields(3)
         ReDim MLD005.Indexes(1).Fields(0)
         ReDim MLD005.Indexes(2).Fields(1)
         ReDim MLD005.Indexes(3).Fields(1)
         ReDim MLD005.Indexes(4).Fields(1)
         ReDim MLD005.Indexes(5).Fields(0)
         ReDim MLD005.Indexes(6).Fields(0)
         ' Eight slots: the six MLD005 bit columns plus DebsplitCCCO at slot 6 and DebNoRound at
         ' slot 7.
         ReDim MLD005.BitDefault(7)

         'table
         MLD005.Name = "MLD005_WBooking"

         'fields
         MLD005.Fields(0).Name = "DebTranNr1"
         MLD005.Fields(0).Type = adInteger

         MLD005.Fields(1).Name = "Debcusnum"
         MLD005.Fields(1).Type = adInteger

         MLD005.Fields(2).Name = "Debvoucher"
         MLD005.Fields(2).Type = adWChar
         MLD005.Fields(2).Len = 10

         MLD005.Fields(3).Name = "Debvouchint"
         MLD005.Fields(3).Type = adWChar
         MLD005.Fields(3).Len = 10

         MLD005.Fields(4).Name = "Debvouchseq"
         MLD005.Fields(4).Type = adInteger

         MLD005.Fields(5).Name = "Debentrydate"
         MLD005.Fields(5).Type = adDate

         MLD005.Fields(6).Name = "Debvoudate"
         MLD005.Fields(6).Type = adDate

         MLD005.Fields(7).Name = "Debduedate"
         MLD005.Fields(7).Type = adDate

         MLD005.Fields(8).Name = "Debacctnum1"
         MLD005.Fields(8).Type = adWChar
         MLD005.Fields(8).Len = 10

         MLD005.Fields(9).Name = "Debacctnum2"
         MLD005.Fields(9).Type = adWChar
         MLD005.Fields(9).Len = 10

         MLD005.Fields(10).Name = "Debacctnum3"
         MLD005.Fields(10).Type = adWChar
         MLD005.Fields(10).Len = 10

         MLD005.Fields(11).Name = "Debacctnum4"
         MLD005.Fields(11).Type = adWChar
         MLD005.Fields(11).Len = 10

         MLD005.Fields(12).Name = "Debtext"
         MLD005.Fields(12).Type = adWChar
         MLD005.Fields(12).Len = 50

         MLD005.Fields(13).Name = "Debamount"
         MLD005.Fields(13).Type = adDouble

         MLD005.Fields(14).Name = "Debvatamount"
         MLD005.Fields(14).Type = adDouble

         MLD005.Fields(15).Name = "Debotheramount"
         MLD005.Fields(15).Type = adDouble

         MLD005.Fields(16).Name = "Debvatcat"
         MLD005.Fields(16).Type = adWChar
         MLD005.Fields(16).Len = 4

         MLD005.Fields(17).Name = "Debvatseq"
         MLD005.Fields(17).Type = adInteger

         MLD005.Fields(18).Name = "Debotherseq"
         MLD005.Fields(18).Type = adInteger

         MLD005.Fields(19).Name = "Debtype"
         MLD005.Fields(19).Type = adWChar
         MLD005.Fields(19).Len = 1

         MLD005.Fields(20).Name = "Debopcode"
         MLD005.Fields(20).Type = adWChar
         MLD005.Fields(20).Len = 10

         MLD005.Fields(21).Name = "Debbookcode"
         MLD005.Fields(21).Type = adBoolean
         MLD005.BitDefault(0) = "Debbookcode"

         MLD005.Fields(22).Name = "Debcondcode"
         MLD005.Fields(22).Type = adWChar
         MLD005.Fields(22).Len = 4

         MLD005.Fields(23).Name = "Debsplitflag"
         MLD005.Fields(23).Type = adBoolean
         MLD005.BitDefault(1) = "Debsplitflag"

         MLD005.Fields(24).Name = "Debcurrency"
         MLD005.Fields(24).Type = adWChar
         MLD005.Fields(24).Len = 3

         MLD005.Fields(25).Name = "Debcurrency1"
         MLD005.Fields(25).Type = adWChar
         MLD005.Fields(25).Len = 3

         MLD005.Fields(26).Name = "Debamount1"
         MLD005.Fields(26).Type = adDouble

         MLD005.Fields(27).Name = "Debvatamount1"
         MLD005.Fields(27).Type = adDouble

         MLD005.Fields(28).Name = "Debotheramount1"
         MLD005.Fields(28).Type = adDouble

         MLD005.Fields(29).Name = "Debgoods1"
         MLD005.Fields(29).Type = adDouble

         MLD005.Fields(30).Name = "Debvatinclu"
         MLD005.Fields(30).Type = adBoolean
         MLD005.BitDefault(2) = "Debvatinclu"

         MLD005.Fields(31).Name = "Debvatp"
         MLD005.Fields(31).Type = adDouble

         MLD005.Fields(32).Name = "Debgoods"
         MLD005.Fields(32).Type = adDouble

         MLD005.Fields(33).Name = "Debexchrate"
         MLD005.Fields(33).Type = adDouble

         MLD005.Fields(34).Name = "Debexchfixed"
         MLD005.Fields(34).Type = adBoolean
         MLD005.BitDefault(3) = "Debexchfixed"

         MLD005.Fields(35).Name = "Debremindlevel"
         MLD005.Fields(35).Type = adSmallInt

         MLD005.Fields(36).Name = "Debremindprinted"
         MLD005.Fields(36).Type = adSmallInt

         MLD005.Fields(37).Name = "DebTranNr"
         MLD005.Fields(37).Type = adInteger

         MLD005.Fields(38).Name = "Debpartial"
         MLD005.Fields(38).Type = adBoolean
         MLD005.BitDefault(4) = "Debpartial"

         MLD005.Fields(39).Name = "Debpartialamount"
         MLD005.Fields(39).Type = adDouble

         MLD005.Fields(40).Name = "DebTranNr2"
         MLD005.Fields(40).Type = adInteger

         MLD005.Fields(41).Name = "Date Entered"
         MLD005.Fields(41).Type = adDate

         MLD005.Fields(42).Name = "Entered By"
         MLD005.Fields(42).Type = adWChar
         MLD005.Fields(42).Len = 10

         MLD005.Fields(43).Name = "Date Updated"
         MLD005.Fields(43).Type = adDate

         MLD005.Fields(44).Name = "Updated By"
         MLD005.Fields(44).Type = adWChar
         MLD005.Fields(44).Len = 10

         MLD005.Fields(45).Name = "DebCC1"
         MLD005.Fields(45).Type = adWChar
         MLD005.Fields(45).Len = 10

         MLD005.Fields(46).Name = "DebCO1"
         MLD005.Fields(46).Type = adWChar
         MLD005.Fields(46).Len = 10

         MLD005.Fields(47).Name = "DebCC2"
         MLD005.Fields(47).Type = adWChar
         MLD005.Fields(47).Len = 10

         MLD005.Fields(48).Name = "DebCO2"
         MLD005.Fields(48).Type = adWChar
         MLD005.Fields(48).Len = 10

         MLD005.Fields(49).Name = "DebCC3"
         MLD005.Fields(49).Type = adWChar
         MLD005.Fields(49).Len = 10

         MLD005.Fields(50).Name = "DebCO3"
         MLD005.Fields(50).Type = adWChar
         MLD005.Fields(50).Len = 10

         MLD005.Fields(51).Name = "DebCC4"
         MLD005.Fields(51).Type = adWChar
         MLD005.Fields(51).Len = 10

         MLD005.Fields(52).Name = "DebCO4"
         MLD005.Fields(52).Type = adWChar
         MLD005.Fields(52).Len = 10

         MLD005.Fields(53).Name = "Debwizard"
         MLD005.Fields(53).Type = adInteger

         MLD005.Fields(54).Name = "DebspecialVAT"
         MLD005.Fields(54).Type = adBoolean
         MLD005.BitDefault(5) = "DebspecialVAT"

         ' Columns from here on exist only in this layout. Slots 55 to 61 must stay within the
         ' Fields bound of 61.
         MLD005.Fields(55).Name = "LeasingNr"
         MLD005.Fields(55).Type = adWChar
         MLD005.Fields(55).Len = 50

         MLD005.Fields(56).Name = "MIZZAR"
         MLD005.Fields(56).Type = adWChar
         MLD005.Fields(56).Len = 10

         MLD005.Fields(57).Name = "DebNoRemind"
         MLD005.Fields(57).Type = adInteger

         MLD005.Fields(58).Name = "DebsplitCCCO"
         MLD005.Fields(58).Type = adBoolean
         MLD005.BitDefault(6) = "DebsplitCCCO"

         MLD005.Fields(59).Name = "Debbranch"
         MLD005.Fields(59).Type = adInteger

         'VMALP-1112 
         MLD005.Fields(60).Name = "DebRentalNr"
         MLD005.Fields(60).Type = adWChar
         MLD005.Fields(60).Len = 50

         MLD005.Fields(61).Name = "DebNoRound"
         MLD005.Fields(61).Type = adBoolean
         MLD005.BitDefault(7) = "DebNoRound"

         'indexes
         MLD005.Indexes(0).Name = "PrimaryKey"
         MLD005.Indexes(0).Fields(0).Name = "DebTranNr1"
         MLD005.Indexes(0).Fields(1).Name = "Debcusnum"
         MLD005.Indexes(0).Fields(2).Name = "Debvoucher"
         MLD005.Indexes(0).Fields(3).Name = "Debvouchseq"
         MLD005.Indexes(0).PrimaryKey = True

         'secondary indexes
         MLD005.Indexes(1).Name = "DebcusnumKey"
         MLD005.Indexes(1).Fields(0).Name = "Debcusnum"
         MLD005.Indexes(1).PrimaryKey = False

         MLD005.Indexes(2).Name = "DebvoudateKey"
         MLD005.Indexes(2).Fields(0).Name = "Debvoudate"
         MLD005.Indexes(2).Fields(1).Name = "Debvoucher"
         MLD005.Indexes(2).PrimaryKey = False

         MLD005.Indexes(3).Name = "DebtypevoucherKey"
         MLD005.Indexes(3).Fields(0).Name = "Debtype"
         MLD005.Indexes(3).Fields(1).Name = "Debvoucher"
         MLD005.Indexes(3).PrimaryKey = False

         MLD005.Indexes(4).Name = "DebcusdateKey"
         MLD005.Indexes(4).Fields(0).Name = "Debcusnum"
         MLD005.Indexes(4).Fields(1).Name = "Debvoudate"
         MLD005.Indexes(4).PrimaryKey = False

         MLD005.Indexes(5).Name = "DebvoucherKey"
         MLD005.Indexes(5).Fields(0).Name = "Debvoucher"
         MLD005.Indexes(5).PrimaryKey = False

         MLD005.Indexes(6).Name = "DebTranNr1Key"
         MLD005.Indexes(6).Fields(0).Name = "DebTranNr1"
         MLD005.Indexes(6).PrimaryKey = False

         MLD005.SetDefault = False
         ' The constraint list covers all eight bit columns with MLD005_WBooking-prefixed names.
         ' Keep it aligned with BitDefault when columns change.
         If g_nDatabaseType = 1 And Err.Number = 0 Then

            Dim sSQL As String = "ALTER TABLE [MLD005_WBooking] WITH NOCHECK ADD "
            sSQL = sSQL & "CONSTRAINT [DF_MLD005_WBooking_Debbookcode] DEFAULT (0) FOR [Debbookcode], "
            sSQL = sSQL & "CONSTRAINT [DF_MLD005_WBooking_Debsplitflag] DEFAULT (0) FOR [Debsplitflag], "
            sSQL = sSQL & "CONSTRAINT [DF_MLD005_WBooking_Debvatinclu] DEFAULT (0) FOR [Debvatinclu], "
            sSQL = sSQL & "CONSTRAINT [DF_MLD005_WBooking_Debexchfixed] DEFAULT (0) FOR [Debexchfixed], "
            sSQL = sSQL & "CONSTRAINT [DF_MLD005_WBooking_Debpartial] DEFAULT (0) FOR [Debpartial], "
            sSQL = sSQL & "CONSTRAINT [DF_MLD005_WBooking_DebspecialVAT] DEFAULT (0) FOR [DebspecialVAT], "
            sSQL = sSQL & "CONSTRAINT [DF_MLD005_WBooking_DebsplitCCCO] DEFAULT (0) FOR [DebsplitCCCO], "
            sSQL = sSQL & "CONSTRAINT [DF_MLD005_WBooking_DebNoRound] DEFAULT (0) FOR [DebNoRound]"
            Err.Number = 0
            BLLDF.ExecuteSQL(2, sSQL)

            ' Sends the same procedure text as MakeMLD005, naming inn_AR_MLD005PrimaryKey and
            ' selecting from the MLD005 table.
            sSQL = "Create Procedure dbo.inn_AR_MLD005PrimaryKey (@TranNr int, @Cusnum int, @Voucher varchar(50), @Vouchseq int) AS "
            sSQL = sSQL & "Select * FROM [MLD005] WHERE (([MLD005].[DebTranNr1]=@TranNr) AND ([MLD005].[Debcusnum]=@Cusnum) AND "
            sSQL = sSQL & "([MLD005].[Debvoucher]=@Voucher) AND ([MLD005].[Debvouchseq]=@Vouchseq))"
            Err.Number = 0
            BLLDF.ExecuteSQL(2, sSQL)

         End If
      Catch ex As Exception
      End Try
   End Sub

End Class
'class to make the tables
