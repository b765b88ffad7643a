' Ensures that a fixed set of one-SELECT lookup stored procedures exists in two databases,
' creating each only when a catalog query reports it missing. The caller builds spOrder with a
' DatabaseFunctionBL, and every method sends all its SQL through it. The caller then runs
' CreateMainSearchStoredProcedure for operation 0 and CreateMLSearchStoredProcedure for operation
' 1. Neither method reads anything the other writes, so they can run in either order. In each
' block, ProcExists queries dbo.sysobjects for one name, and when it returns False a CREATE
' PROCEDURE text is built and sent through ExecuteSQL on the same operation number. Because
' existing procedures are skipped, both methods can be called again on the same databases, and
' they then create only what is still absent.
Imports vallaTro

''' <summary>
''' The only state is the injected helper, so one instance can serve any number of calls. The class
''' opens no connections itself; every query and CREATE goes through DatabaseFunctionBL.
''' </summary>
Public Class spOrder

    'user declarations 
    Private BLLDF As DatabaseFunctionBL = Nothing

    ''' <summary>
    ''' Stores the helper that ProcExists and both create methods use. No check is made here, so
    ''' passing Nothing only shows up later, as a NullReferenceException on the first query.
    ''' </summary>
    Sub New(ByVal blldf1 As DatabaseFunctionBL)
        BLLDF = blldf1
    End Sub

    ''' <summary>
    ''' Returns True only when an object with this name exists in the dbo schema and is a stored
    ''' procedure. If the query throws, the Catch passes the exception on to the caller, which
    ''' then attempts no CREATE.
    ''' </summary>
    Public Function ProcExists(ByVal sWhatProc As String, Optional ByVal iOperation As Integer = 1) As Boolean
        ' The view is read once, for its row count, and is not returned to the caller.
        Dim Dv As DataView = Nothing
        Try
            ' object_id returns NULL for a name that does not exist, and id = NULL is never true,
            ' so a missing procedure gives zero rows rather than an error.
            Dim sSql As String = "SELECT * FROM dbo.sysobjects "
            ' The name is embedded inside a bracketed identifier, where a closing bracket must be
            ' doubled, and inside an N'...' literal, where a single quote must be doubled.
            ' Example: a]b'c becomes a]]b''c, giving N'[dbo].[a]]b''c]'. Only the bare name
            ' belongs here: a name passed already wrapped in brackets is escaped again and names a
            ' different object, so the check returns False.
            sSql &= "WHERE ((id = object_id(N'[dbo].[" + Replace(Replace(sWhatProc, "]", "]]"), "'", "''") + "]'))) "
            sSql &= "AND ((OBJECTPROPERTY(id, N'IsProcedure') = 1)) "
            'the value 1 above is set because of a tested fact found from 
            'Microsoft support center... it is meant to make sure the object identified
            'is a stored procedure and not a table, view , or some other object.
            Dv = BLLDF.ExecuteDataTable(iOperation, sSql).DefaultView
            ' An id identifies one object, so the query returns at most one row and any count
            ' above zero means the procedure exists. The operation number picks which database is
            ' asked, and it must equal the number later given to ExecuteSQL, or the check and the
            ' CREATE would target different databases.
            Return Dv.Count > 0
        Catch ex As Exception
            ' Throw with no operand rethrows the same exception object and keeps its original
            ' stack trace.
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Creates the lookup procedures that the existing comments assign to the main database,
    ''' through operation 0. Every step sits inside one Try, so the first exception skips all later
    ''' steps and is passed on to the caller. Such an exception can come from a
    ''' CREATE whose name is already used by a table or view, or from a procedure created by someone
    ''' else between the check and the CREATE. A block added near the end therefore does not run on
    ''' a database where an earlier block fails.
    ''' </summary>
    Public Sub CreateMainSearchStoredProcedure()
        ' Reused by every block. Each branch overwrites it with a fresh statement before use, so
        ' no text carries over from one block to the next.
        Dim sSql As String
        Try
            'Operation 0 = main database
            'Operation 1 = ml operations

            'this below is database specific on the databases that are connected to main database
            If ProcExists("inn_Currencies_PrimaryKey", 0) = False Then
                ' SQL Server requires CREATE PROCEDURE to be the first statement in its batch, so
                ' each procedure is sent alone in its own ExecuteSQL call rather than joined with
                ' the others. The procedure body is the single SELECT after AS.
                sSql = "CREATE PROCEDURE dbo.[inn_Currencies_PrimaryKey] " & _
                           "@Currency varchar(3) AS "
                ' @Currency is varchar(3), and SQL Server truncates a longer argument to the
                ' declared length before the comparison without raising an error. Example: 'EURO'
                ' is looked up as 'EUR'.
                sSql &= " SELECT [Currencies].* FROM [Currencies] WHERE [Currency]=@Currency "
                ' Runs on operation 0, the same database that ProcExists was asked about.
                BLLDF.ExecuteSQL(0, sSql)
            End If
            ' The procedure name leaves out the space, while the table name keeps it and therefore
            ' needs brackets as [Currency Formats].
            If ProcExists("inn_CurrencyFormats_PrimaryKey", 0) = False Then
                ' The int parameter means a caller passing a non-numeric string gets a conversion
                ' error from the server, not an empty result.
                sSql = "CREATE PROCEDURE dbo.[inn_CurrencyFormats_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= " SELECT [Currency Formats].* FROM [Currency Formats] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(0, sSql)
            End If
            ' Callers find each procedure by this exact text. Renaming it here creates a second
            ' procedure under the new name and leaves the old one in place, since nothing drops
            ' procedures.
            If ProcExists("inn_MLB001_CpynumKey", 0) = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLB001_CpynumKey] " & _
                           "@Cpynum int AS "
                ' Returns every MLB001 row with the given Cpynum; the procedure itself sets no
                ' limit on the row count.
                sSql &= " SELECT [MLB001].* FROM [MLB001] WHERE [Cpynum]=@Cpynum "
                BLLDF.ExecuteSQL(0, sSql)
            End If
            ' [ESRInfo] gets two procedures: this one by Nr and the next one by company and
            ' description together.
            If ProcExists("inn_ESRInfo_PrimaryKey", 0) = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ESRInfo_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= " SELECT [ESRInfo].* FROM [ESRInfo] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(0, sSql)
            End If
            ' The two conditions are joined with AND, so a row must match both. With ANSI_NULLS
            ' on, a NULL argument matches no row, because = NULL is never true.
            If ProcExists("inn_ESRInfo_SecondaryKey", 0) = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ESRInfo_SecondaryKey] " & _
                           "@Company int, @Description varchar(50) AS "
                ' @Description is varchar(50), so only the first 50 characters of a longer
                ' argument take part in the comparison.
                sSql &= " SELECT [ESRInfo].* FROM [ESRInfo] WHERE [Company]=@Company AND [Description]=@Description "
                BLLDF.ExecuteSQL(0, sSql)
            End If
            ' No parameter has a default value, so a call must supply all three or SQL Server
            ' rejects it before the SELECT runs.
            If ProcExists("inn_Labels_PrimaryKey", 0) = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Labels_PrimaryKey] " & _
                           "@CompanyNr int, @Type varchar(25), @Code varchar(6) AS "
                ' [Type] and [Code] stay bracketed like the other column names; the brackets are
                ' harmless where they are not required.
                sSql &= " SELECT [Labels].* FROM [Labels] WHERE [CompanyNr]=@CompanyNr AND [Type]=@Type AND [Code]=@Code "
                BLLDF.ExecuteSQL(0, sSql)
            End If
            ' A three-character code lookup; as above, a longer argument is cut to varchar(3)
            ' before matching.
            If ProcExists("inn_Country_CodeKey", 0) = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Country_CodeKey] " & _
                           "@Code varchar(3) AS "
                sSql &= " SELECT [Country].* FROM [Country] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(0, sSql)
            End If
            ' CreateMLSearchStoredProcedure creates a procedure with this same name and body, but
            ' on operation 1. The two checks look in different databases, so each database gets
            ' its own copy, and the presence of one never skips the other.
            If ProcExists("inn_MLB002_UserNameKey", 0) = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLB002_UserNameKey] " & _
                          "@UserName varchar(20) AS "
                sSql &= " SELECT [MLB002].* FROM [MLB002] WHERE [UserName]=@UserName "
                BLLDF.ExecuteSQL(0, sSql)

            End If

            ' [CTF] is looked up by a six-character code; callers passing more characters get
            ' matches on the first six only.
            If ProcExists("inn_CTF_PrimaryKey", 0) = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_CTF_PrimaryKey] " & _
                           "@Code varchar(6) AS "
                sSql &= " SELECT [CTF].* FROM [CTF] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(0, sSql)
            End If
            ' Both columns must match, and both are int, so a row is found only when the two
            ' numbers are supplied together.
            If ProcExists("inn_BankNr_PrimaryKey", 0) = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_BankNr_PrimaryKey] " & _
                            "@BnkBCNr int,@BnkBranchID int AS "
                sSql &= " SELECT [BankNr].* FROM [BankNr] WHERE [BnkBCNr]=@BnkBCNr AND [BnkBranchID]=@BnkBranchID "
                BLLDF.ExecuteSQL(0, sSql)
            End If

            ' This is the last block for operation 0. A new main-database procedure belongs inside
            ' the Try before the Catch, with 0 passed to both ProcExists and ExecuteSQL.
            If ProcExists("inn_MLB005_AcrProCodeKey", 0) = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLB005_AcrProCodeKey] " & _
                            "@AcrProCode varchar(20) AS "
                ' @AcrProCode is varchar(20); longer arguments are truncated to twenty characters
                ' before the comparison.
                sSql &= " SELECT [MLB005].* FROM [MLB005] WHERE [AcrProCode]=@AcrProCode  "
                BLLDF.ExecuteSQL(0, sSql)
            End If


        Catch Ex As Exception
            ' Nothing is undone on failure: procedures created before the exception stay in the
            ' database. The next call skips them through ProcExists and begins again at the first
            ' one still missing.
            Throw
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Creates the operation-1 lookup procedures with the same check-then-create pattern as the
    ''' main-database method. Every ProcExists call here omits the operation argument, so each check
    ''' uses the default of 1, which matches the ExecuteSQL(1, ...) calls. All blocks share one Try,
    ''' so the first exception ends the method and later procedures stay uncreated until the next
    ''' call. The Conditions and MLG001 Chanum blocks are the only ones with an Else; they issue
    ''' ALTER PROCEDURE each time the procedure is found.
    ''' </summary>
    Public Sub CreateMLSearchStoredProcedure()
        ' Reused by every block; each branch assigns a complete new statement before executing it.
        Dim sSql As String
        Try
            'Operation 0 = main database
            'Operation 1 = ml operations

            'this below is database specific on the databases that are connected to main database
            If ProcExists("inn_ArtikelType_PrimaryKey") = False Then
                ' The name fragment ends with "AS " and the SELECT fragment follows, so the
                ' keywords stay separated when the two parts are joined.
                sSql = "CREATE PROCEDURE dbo.[inn_ArtikelType_PrimaryKey] " & _
                           "@Code varchar(10) AS "
                ' @Code is varchar(10); arguments longer than ten characters are truncated before
                ' the match.
                sSql &= " SELECT [ArtikelType].* FROM [ArtikelType] WHERE " & _
                        " [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' The table name [Wohnwa IstZust] contains a space, so the brackets are required; the
            ' procedure name simply leaves the space out.
            If ProcExists("inn_WohnwaIstZust_PrimaryKey") = False Then 'ViewObjectWohnwagen
                sSql = "CREATE PROCEDURE dbo.[inn_WohnwaIstZust_PrimaryKey] " & _
                          "@Nr int AS "
                sSql &= "SELECT [Wohnwa IstZust].* FROM [Wohnwa IstZust] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Returns every row with the given ObjectNr; the procedure sets no limit on how many
            ' come back.
            If ProcExists("inn_WohnwaIstZust_ObjectKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WohnwaIstZust_ObjectKey] " & _
                               "@ObjectNr int AS "
                sSql &= "SELECT [Wohnwa IstZust].* FROM [Wohnwa IstZust] WHERE [ObjectNr]=@ObjectNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' The numbered variants 2 and 3 each get their own Nr and ObjectNr procedures. Each
            ' selects * from its own table, so a change to one table's columns does not affect the
            ' others.
            If ProcExists("inn_WohnwaIstZust2_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WohnwaIstZust2_PrimaryKey] " & _
                            "@Nr int AS "
                sSql &= "SELECT [Wohnwa IstZust2].* FROM [Wohnwa IstZust2] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Same ObjectNr lookup as the unnumbered table, aimed at [Wohnwa IstZust2].
            If ProcExists("inn_WohnwaIstZust2_ObjectKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WohnwaIstZust2_ObjectKey] " & _
                               "@ObjectNr int AS "
                sSql &= "SELECT [Wohnwa IstZust2].* FROM [Wohnwa IstZust2] WHERE [ObjectNr]=@ObjectNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Nr lookup for the third variant table.
            If ProcExists("inn_WohnwaIstZust3_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WohnwaIstZust3_PrimaryKey] " & _
                            "@Nr int AS "
                sSql &= "SELECT [Wohnwa IstZust3].* FROM [Wohnwa IstZust3] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' ObjectNr lookup for the third variant table; the existence check and the CREATE must
            ' use this identical name.
            If ProcExists("inn_WohnwaIstZust3_ObjectKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WohnwaIstZust3_ObjectKey] " & _
                               "@ObjectNr int AS "
                sSql &= "SELECT [Wohnwa IstZust3].* FROM [Wohnwa IstZust3] WHERE [ObjectNr]=@ObjectNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' [Zelt Ist Zust] has two spaces, and the procedure name inn_ZeltIstZust_PrimaryKey
            ' drops both. The trailing note is only a comment and does not affect the SQL.
            If ProcExists("inn_ZeltIstZust_PrimaryKey") = False Then 'ViewObjectWohnwagen
                sSql = "CREATE PROCEDURE dbo.[inn_ZeltIstZust_PrimaryKey] " & _
                          "@Nr int AS "
                sSql &= "SELECT [Zelt Ist Zust].* FROM [Zelt Ist Zust] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' ObjectNr lookup on the same table, again with its own existence check.
            If ProcExists("inn_ZeltIstZust_ObjectKey") = False Then 'ViewObjectWohnwagen
                sSql = "CREATE PROCEDURE dbo.[inn_ZeltIstZust_ObjectKey] " & _
                          "@ObjectNr int AS "
                sSql &= "SELECT [Zelt Ist Zust].* FROM [Zelt Ist Zust] WHERE [ObjectNr]=@ObjectNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' [Wohnwagen Schutzdach] and its variants 2 and 3 follow the same pair of Nr and
            ' ObjectNr procedures as the tables above.
            If ProcExists("inn_WohnwagenSchutzdach_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WohnwagenSchutzdach_PrimaryKey] " & _
                            "@Nr int AS "
                sSql &= "SELECT [Wohnwagen Schutzdach].* FROM [Wohnwagen Schutzdach] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Selects all rows with the given ObjectNr from the unnumbered table.
            If ProcExists("inn_WohnwagenSchutzdach_ObjectKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WohnwagenSchutzdach_ObjectKey] " & _
                               "@ObjectNr int AS "
                sSql &= "SELECT [Wohnwagen Schutzdach].* FROM [Wohnwagen Schutzdach] WHERE [ObjectNr]=@ObjectNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Nr lookup for variant 2.
            If ProcExists("inn_WohnwagenSchutzdach2_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WohnwagenSchutzdach2_PrimaryKey] " & _
                            "@Nr int AS "
                sSql &= "SELECT [Wohnwagen Schutzdach2].* FROM [Wohnwagen Schutzdach2] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' ObjectNr lookup for variant 2.
            If ProcExists("inn_WohnwagenSchutzdach2_ObjectKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WohnwagenSchutzdach2_ObjectKey] " & _
                               "@ObjectNr int AS "
                sSql &= "SELECT [Wohnwagen Schutzdach2].* FROM [Wohnwagen Schutzdach2] WHERE [ObjectNr]=@ObjectNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Nr lookup for variant 3.
            If ProcExists("inn_WohnwagenSchutzdach3_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WohnwagenSchutzdach3_PrimaryKey] " & _
                            "@Nr int AS "
                sSql &= "SELECT [Wohnwagen Schutzdach3].* FROM [Wohnwagen Schutzdach3] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' ObjectNr lookup for variant 3.
            If ProcExists("inn_WohnwagenSchutzdach3_ObjectKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WohnwagenSchutzdach3_ObjectKey] " & _
                               "@ObjectNr int AS "
                sSql &= "SELECT [Wohnwagen Schutzdach3].* FROM [Wohnwagen Schutzdach3] WHERE [ObjectNr]=@ObjectNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' The WHERE keyword and the condition are joined across two fragments. The leading
            ' space on " [Nr]" keeps WHERE from running into the column name.
            If ProcExists("inn_CampingPlaces_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_CampingPlaces_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= " SELECT [CampingPlaces].* FROM [CampingPlaces] WHERE " & _
                        " [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' The next five blocks each create a single-key Nr lookup; they differ only in table
            ' and procedure name.
            If ProcExists("inn_WWMarke_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WWMarke_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [WWMarke].* FROM [WWMarke] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Nr lookup for [WWTyp].
            If ProcExists("inn_WWTyp_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WWTyp_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [WWTyp].* FROM [WWTyp] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Nr lookup for [WWBezeichnung].
            If ProcExists("inn_WWBezeichnung_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WWBezeichnung_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [WWBezeichnung].* FROM [WWBezeichnung] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Nr lookup for [WWForm].
            If ProcExists("inn_WWForm_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WWForm_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [WWForm].* FROM [WWForm] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Nr lookup for [WWKaminTyp].
            If ProcExists("inn_WWKaminTyp_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WWKaminTyp_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [WWKaminTyp].* FROM [WWKaminTyp] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If


            ' Nr lookup for [ObjectInfo].
            If ProcExists("inn_ObjectInfo_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ObjectInfo_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [ObjectInfo].* FROM [ObjectInfo] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' [Wohnmobil Ist Zustand] has spaces, so it stays bracketed, while the procedure name
            ' joins the words.
            If ProcExists("inn_WohnmobilIstZustand_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WohnmobilIstZustand_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [Wohnmobil Ist Zustand].* FROM [Wohnmobil Ist Zustand] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' ObjectNr lookup on the same table; any number of rows may match.
            If ProcExists("inn_WohnmobilIstZustand_ObjectKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_WohnmobilIstZustand_ObjectKey] " & _
                           "@ObjectNr int AS "
                sSql &= "SELECT [Wohnmobil Ist Zustand].* FROM [Wohnmobil Ist Zustand] WHERE [ObjectNr]=@ObjectNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' [ReplaceVAT] gets an Nr lookup here and a code lookup in the next block.
            If ProcExists("inn_ReplaceVAT_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ReplaceVAT_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [ReplaceVAT].* FROM [ReplaceVAT] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' @VATCode1 is varchar(4), so an argument such as 'ABCDE' is compared as 'ABCD'.
            If ProcExists("inn_ReplaceVAT_CodeKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ReplaceVAT_CodeKey] " & _
                           "@VATCode1 varchar(4) AS "
                sSql &= "SELECT [ReplaceVAT].* FROM [ReplaceVAT] WHERE [VATCode1]=@VATCode1 "
                BLLDF.ExecuteSQL(1, sSql)
            End If


            ' [BESR Records] gets five procedures, each filtering on a different set of columns,
            ' so callers have one named lookup for each way of finding a row.
            If ProcExists("inn_BESRRecords_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_BESRRecords_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= " SELECT [BESR Records].* FROM [BESR Records] WHERE " & _
                        " [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Returns all rows for one invoice number.
            If ProcExists("inn_BESRRecords_InvoiceKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_BESRRecords_InvoiceKey] " & _
                           "@Invoice int AS "
                sSql &= " SELECT [BESR Records].* FROM [BESR Records] WHERE " & _
                        " [Invoice]=@Invoice "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' @Date is datetime and compared with =, so the stored value must match exactly, time
            ' included. Example: a row saved with a time of 14:30 is not found when the caller
            ' passes only the date, because that date becomes midnight.
            If ProcExists("inn_BESRRecords_CustomerKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_BESRRecords_CustomerKey] " & _
                           "@Customer int, @Date datetime AS "
                sSql &= " SELECT [BESR Records].* FROM [BESR Records] WHERE " & _
                        " [Customer]=@Customer AND [Date]=@Date "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' The parameter @ReferenceNr stands for the column [Reference Nr], whose space
            ' requires brackets. A longer argument is cut to 27 characters before the comparison.
            If ProcExists("inn_BESRRecords_ReferenceKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_BESRRecords_ReferenceKey] " & _
                           "@ReferenceNr varchar(27) AS "
                sSql &= " SELECT [BESR Records].* FROM [BESR Records] WHERE " & _
                        " [Reference Nr]=@ReferenceNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Date and Nr must both match, and the same exact-datetime rule applies to @Date.
            If ProcExists("inn_BESRRecords_DateKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_BESRRecords_DateKey] " & _
                           "@Date datetime, @Nr int AS "
                sSql &= " SELECT [BESR Records].* FROM [BESR Records] WHERE " & _
                        "[Date]=@Date AND [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' [Boni] codes are at most two characters; longer arguments are cut to two before
            ' matching.
            If ProcExists("inn_Boni_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Boni_PrimaryKey] " & _
                           "@Code varchar(2) AS "
                sSql &= " SELECT [Boni].* FROM [Boni] WHERE " & _
                        " [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' This is the first of the two blocks that also handle a procedure that already
            ' exists.
            If ProcExists("inn_Conditions_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Conditions_PrimaryKey] " & _
                           "@Code varchar(4) AS "
                sSql &= " SELECT [Conditions].* FROM [Conditions] WHERE " & _
                        " [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            Else
                'then the stored procedures is already existing. lets se if it is to be altered
                sSql = "ALTER PROCEDURE dbo.[inn_Conditions_PrimaryKey] " & _
                    "@Code  varchar(4) AS "
                ' ALTER keeps the procedure's object id and granted permissions while replacing
                ' its text, unlike dropping and re-creating it. Because it runs whenever the
                ' procedure exists, every call rewrites the definition with this text, whether or
                ' not it has changed.
                sSql &= "SELECT [Conditions].* FROM [Conditions] WHERE [Code]=@Code "
                ' Like CREATE, ALTER PROCEDURE must be alone in its batch, so it gets its own
                ' ExecuteSQL call. If it throws, none of the blocks after it run.
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' [Deliveries] gets four lookups: by Nr, order, invoice, and date with Nr.
            If ProcExists("inn_Deliveries_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Deliveries_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= " SELECT [Deliveries].* FROM [Deliveries] WHERE " & _
                        " [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' [Order] stays bracketed because ORDER is a reserved word in T-SQL; the parameter
            ' @Order needs no brackets, since the @ prefix keeps it from being read as a keyword.
            If ProcExists("inn_Deliveries_OrderKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Deliveries_OrderKey] " & _
                           "@Order int AS "
                sSql &= " SELECT [Deliveries].* FROM [Deliveries] WHERE " & _
                        " [Order]=@Order "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Returns every delivery row for the given invoice number.
            If ProcExists("inn_Deliveries_InvoiceKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Deliveries_InvoiceKey] " & _
                           "@Invoice int AS "
                sSql &= " SELECT [Deliveries].* FROM [Deliveries] WHERE " & _
                        " [Invoice]=@Invoice "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Date and Nr combined; as above, the datetime has to match exactly.
            If ProcExists("inn_Deliveries_DateKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Deliveries_DateKey] " & _
                           "@Date datetime, @Nr int AS "
                sSql &= " SELECT [Deliveries].* FROM [Deliveries] WHERE " & _
                        "[Date]=@Date AND [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If


            ' Nr lookup for [DeliveryLocation].
            If ProcExists("inn_DeliveryLocation_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_DeliveryLocation_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= " SELECT [DeliveryLocation].* FROM [DeliveryLocation] WHERE " & _
                        " [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' The parameter is called @Order, but it is compared with the column [OrderNr]. A
            ' caller using named parameters must pass @Order, not @OrderNr.
            If ProcExists("inn_DeliveryLocation_OrderKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_DeliveryLocation_OrderKey] " & _
                           "@Order int AS "
                sSql &= " SELECT [DeliveryLocation].* FROM [DeliveryLocation] WHERE " & _
                        " [OrderNr]=@Order "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Likewise, @Invoice filters the column [InvoiceNr].
            If ProcExists("inn_DeliveryLocation_InvoiceKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_DeliveryLocation_InvoiceKey] " & _
                           "@Invoice int AS "
                sSql &= " SELECT [DeliveryLocation].* FROM [DeliveryLocation] WHERE " & _
                        " [InvoiceNr]=@Invoice "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Combines @Order against [OrderNr] with Nr; both must match.
            If ProcExists("inn_DeliveryLocation_OrderNrKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_DeliveryLocation_OrderNrKey] " & _
                           "@Order int, @Nr int AS "
                sSql &= " SELECT [DeliveryLocation].* FROM [DeliveryLocation] WHERE " & _
                        "[OrderNr]=@Order AND [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' [Key] is bracketed because KEY is a reserved word; leaving the brackets off would
            ' make the CREATE fail with a syntax error.
            If ProcExists("inn_DeliveryDetails_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_DeliveryDetails_PrimaryKey] " & _
                           "@Delivery int, @Key int AS "
                sSql &= " SELECT [Delivery Details].* FROM [Delivery Details] WHERE " & _
                        "[Delivery]=@Delivery AND [Key]=@Key "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' The column [Order Key] contains a space and pairs with the parameter @OrderKey.
            If ProcExists("inn_DeliveryDetails_OrderKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_DeliveryDetails_OrderKey] " & _
                           "@Order int, @OrderKey int AS "
                sSql &= " SELECT [Delivery Details].* FROM [Delivery Details] WHERE " & _
                        " [Order]=@Order AND [Order Key]=@OrderKey "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' [Deposit Codes] needs brackets for its space; codes longer than two characters are
            ' truncated before matching.
            If ProcExists("inn_DepositCodes_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_DepositCodes_PrimaryKey] " & _
                           "@Code varchar(2) AS "
                sSql &= " SELECT [Deposit Codes].* FROM [Deposit Codes] WHERE " & _
                        " [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Nr lookup for [Customer Budget].
            If ProcExists("inn_CustomerBudget_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_CustomerBudget_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= " SELECT [Customer Budget].* FROM [Customer Budget] WHERE " & _
                        " [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' MLB002 gets a UserNr lookup here. The next block adds the UserName lookup that the
            ' main-database method also creates, on operation 0.
            If ProcExists("inn_MLB002_UserNrKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLB002_UserNrKey] " & _
                           "@UserNr int AS "
                sSql &= " SELECT [MLB002].* FROM [MLB002] WHERE [UserNr]=@UserNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Checked on operation 1 only, so a copy on operation 0 does not skip this CREATE.
            If ProcExists("inn_MLB002_UserNameKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLB002_UserNameKey] " & _
                           "@UserName varchar(20) AS "
                sSql &= " SELECT [MLB002].* FROM [MLB002] WHERE [UserName]=@UserName "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Two int keys, both required.
            If ProcExists("inn_MLB003_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLB003_PrimaryKey] " & _
                       "@UserPModNr int, @UserPNr int AS "
                sSql &= "SELECT [MLB003].* FROM [MLB003] WHERE [UserPModNr]=@UserPModNr AND [UserPNr]=@UserPNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Returns all MLB003 rows for one UserPNr; it can match several rows, one per
            ' UserPModNr.
            If ProcExists("inn_MLB003_UserPNrKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLB003_UserPNrKey] " & _
                           "@UserPNr int AS "
                sSql &= "SELECT [MLB003].* FROM [MLB003] WHERE [UserPNr]=@UserPNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' The next five blocks are single-column lookups on MLC001, one per searchable column.
            If ProcExists("inn_MLC001_CusnumKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLC001_CusnumKey] " & _
                       "@Cusnum int AS "
                sSql &= "SELECT [MLC001].* FROM [MLC001] WHERE [Cusnum]=@Cusnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Cusadnum lookup, int.
            If ProcExists("inn_MLC001_CusadnumKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLC001_CusadnumKey] " & _
                               "@Cusadnum int AS "
                sSql &= "SELECT [MLC001].* FROM [MLC001] WHERE [Cusadnum]=@Cusadnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' @Cusshon is varchar(10); only the first ten characters of a longer argument are
            ' compared.
            If ProcExists("inn_MLC001_CusshonKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLC001_CusshonKey] " & _
                               "@Cusshon varchar(10) AS "
                sSql &= "SELECT [MLC001].* FROM [MLC001] WHERE [Cusshon]=@Cusshon "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Cuszipc lookup; the same varchar(10) truncation applies.
            If ProcExists("inn_MLC001_CuszipcKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLC001_CuszipcKey] " & _
                               "@Cuszipc varchar(10) AS "
                sSql &= "SELECT [MLC001].* FROM [MLC001] WHERE [Cuszipc]=@Cuszipc "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Cusplace lookup, up to thirty characters.
            If ProcExists("inn_MLC001_CusplaceKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLC001_CusplaceKey] " & _
                               "@Cusplace varchar(30) AS "
                sSql &= "SELECT [MLC001].* FROM [MLC001] WHERE [Cusplace]=@Cusplace "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Code lookup on [MLCTF], which has the same shape as the [CTF] procedure created on
            ' operation 0.
            If ProcExists("inn_MLCTF_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLCTF_PrimaryKey] " & _
                               "@Code varchar(6) AS "
                sSql &= "SELECT [MLCTF].* FROM [MLCTF] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Has the same WHERE clause as inn_MLG004_VatcatKey further down. Both names get their
            ' own check and CREATE, so either one can be called.
            If ProcExists("inn_MLG004_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLG004_PrimaryKey] " & _
                               "@Vatcat varchar(4) AS "
                sSql &= "SELECT [MLG004].* FROM [MLG004] WHERE [Vatcat]=@Vatcat "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            'ML Offer Table
            If ProcExists("inn_MLI021_PrimaryKey") = False Then
                ' Nr lookup on MLI021.
                sSql = "CREATE PROCEDURE dbo.[inn_MLI021_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [MLI021].* FROM [MLI021] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' OrderNr and OrderKey must both match.
            If ProcExists("inn_MLI021_OrderNrKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLI021_OrderNrKey] " & _
                           "@OrderNr int, @OrderKey int AS "
                sSql &= "SELECT [MLI021].* FROM [MLI021] WHERE [OrderNr]=@OrderNr AND [OrderKey]=@OrderKey "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Nr lookup on MLI022.
            If ProcExists("inn_MLI022_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLI022_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [MLI022].* FROM [MLI022] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Returns all MLI022 rows sharing one Link value.
            If ProcExists("inn_MLI022_LinkKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLI022_LinkKey] " & _
                           "@Link int AS "
                sSql &= "SELECT [MLI022].* FROM [MLI022] WHERE [Link]=@Link "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Narrows the Link lookup with an Artnum match; Artnum is varchar(30).
            If ProcExists("inn_MLI022_LinkArtNumKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLI022_LinkArtNumKey] " & _
                           "@Link int, @Artnum varchar(30) AS "
                sSql &= "SELECT [MLI022].* FROM [MLI022] WHERE [Link]=@Link AND [Artnum]=@Artnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            'ML customer Orders Table
            If ProcExists("inn_MLO001_PrimaryKey") = False Then
                ' Custnum and Itemnum together form the lookup key.
                sSql = "CREATE PROCEDURE dbo.[inn_MLO001_PrimaryKey] " & _
                          "@Custnum int, @Itemnum varchar(30) AS "
                sSql &= "SELECT [MLO001].* FROM [MLO001] WHERE [Custnum]=@Custnum AND [Itemnum]=@Itemnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Orhnum is written without brackets. That works because the name has no space and is
            ' not a reserved word, and bracketed and bare names refer to the same column.
            If ProcExists("inn_MLO002_OrhnumKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLO002_OrhnumKey] " & _
                           "@Orhnum int AS "
                sSql &= "SELECT [MLO002].* FROM [MLO002] WHERE Orhnum=@Orhnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' A positional call must pass the date first and the number second, in the order the
            ' parameters are declared.
            If ProcExists("inn_MLO002_OrhdateorKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLO002_OrhdateorKey] " & _
                          "@Orhdateor datetime, @Orhnum int AS "
                sSql &= "SELECT [MLO002].* FROM [MLO002] WHERE [Orhdateor]=@Orhdateor AND Orhnum=@Orhnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Three parameters in the order customer, date, number; the datetime must match
            ' exactly here too.
            If ProcExists("inn_MLO002_OrhcusdateorKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLO002_OrhcusdateorKey] " & _
                          "@Orhcusnum int, @Orhdateor datetime, @Orhnum int AS "
                sSql &= "SELECT [MLO002].* FROM [MLO002] WHERE [Orhcusnum]=@Orhcusnum AND [Orhdateor]=@Orhdateor AND Orhnum=@Orhnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' This and the next four blocks each look up MLO002 by a different single int column.
            If ProcExists("inn_MLO002_OrhnuminvKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLO002_OrhnuminvKey] " & _
                           "@Orhnuminv int AS "
                sSql &= "SELECT [MLO002].* FROM [MLO002] WHERE [Orhnuminv]=@Orhnuminv "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Lookup by Orhnumcrn.
            If ProcExists("inn_MLO002_OrhnumcrnKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLO002_OrhnumcrnKey] " & _
                           "@Orhnumcrn int AS "
                sSql &= "SELECT [MLO002].* FROM [MLO002] WHERE [Orhnumcrn]=@Orhnumcrn "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Lookup by Orhnumqtn.
            If ProcExists("inn_MLO002_OrhnumqtnKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLO002_OrhnumqtnKey] " & _
                           "@Orhnumqtn int AS "
                sSql &= "SELECT [MLO002].* FROM [MLO002] WHERE [Orhnumqtn]=@Orhnumqtn "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Lookup by Orhnumcon.
            If ProcExists("inn_MLO002_OrhnumconKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLO002_OrhnumconKey] " & _
                           "@Orhnumcon int AS "
                sSql &= "SELECT [MLO002].* FROM [MLO002] WHERE [Orhnumcon]=@Orhnumcon "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Lookup by Orhnumagrmnt.
            If ProcExists("inn_MLO002_OrhnumagrmntKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLO002_OrhnumagrmntKey] " & _
                           "@Orhnumagrmnt int AS "
                sSql &= "SELECT [MLO002].* FROM [MLO002] WHERE [Orhnumagrmnt]=@Orhnumagrmnt "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            'Sales Orders Item Details. Invoice and Delivery Table
            If ProcExists("inn_MLO002A_OrhnuminvKey") = False Then
                ' Filters MLO002A on both Orhnum and Orhnuminv.
                sSql = "CREATE PROCEDURE dbo.[inn_MLO002A_OrhnuminvKey] " & _
                           "@Orhnum int, @Orhnuminv int AS "
                sSql &= "SELECT [MLO002A].* FROM [MLO002A] WHERE Orhnum=@Orhnum AND [Orhnuminv]=@Orhnuminv "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            If ProcExists("inn_MLO002A_InvnumKey") = False Then
                ' The procedure is named InvnumKey but filters on [Orhnuminv] alone. Callers must
                ' use the procedure name exactly as written here.
                sSql = "CREATE PROCEDURE dbo.[inn_MLO002A_InvnumKey] " & _
                           "@Orhnuminv int AS "
                sSql &= "SELECT [MLO002A].* FROM [MLO002A] WHERE [Orhnuminv]=@Orhnuminv "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            'ML Purchase Order
            If ProcExists("inn_MLO003_PrimaryKey") = False Then
                ' Ordnum with OrdKey; Ordnum is left unbracketed, which is valid for a plain name.
                sSql = "CREATE PROCEDURE dbo.[inn_MLO003_PrimaryKey] " & _
                          "@Ordnum int, @OrdKey int AS "
                sSql &= "SELECT [MLO003].* FROM [MLO003] WHERE Ordnum=@Ordnum AND [OrdKey]=@OrdKey "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            If ProcExists("inn_MLO003_OrdnumartKey") = False Then
                ' Ordnum with an item number of up to thirty characters.
                sSql = "CREATE PROCEDURE dbo.[inn_MLO003_OrdnumartKey] " & _
                          "@Ordnum int, @Ordartnum varchar(30) AS "
                sSql &= "SELECT [MLO003].* FROM [MLO003] WHERE Ordnum=@Ordnum AND [Ordartnum]=@Ordartnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            If ProcExists("inn_MLO003_OrdnumposKey") = False Then
                ' Ordnum with OrdPos.
                sSql = "CREATE PROCEDURE dbo.[inn_MLO003_OrdnumposKey] " & _
                           "@Ordnum int, @OrdPos int AS "
                sSql &= "SELECT [MLO003].* FROM [MLO003] WHERE Ordnum=@Ordnum AND [OrdPos]=@OrdPos "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            'ML Invoice Order
            If ProcExists("inn_MLO003A_PrimaryKey") = False Then
                ' A three-part key on MLO003A; the parameters are declared in the order invoice,
                ' number, key.
                sSql = "CREATE PROCEDURE dbo.[inn_MLO003A_PrimaryKey] " & _
                          "@Ordinvoice int, @Ordnum int, @OrdKey int AS "
                sSql &= "SELECT [MLO003A].* FROM [MLO003A] WHERE [Ordinvoice]=@Ordinvoice AND Ordnum=@Ordnum AND [OrdKey]=@OrdKey "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            If ProcExists("inn_MLO003A_OrdnumartKey") = False Then
                ' Same shape as the MLO003 item lookup, aimed at MLO003A.
                sSql = "CREATE PROCEDURE dbo.[inn_MLO003A_OrdnumartKey] " & _
                          "@Ordnum int, @Ordartnum varchar(30) AS "
                sSql &= "SELECT [MLO003A].* FROM [MLO003A] WHERE Ordnum=@Ordnum AND [Ordartnum]=@Ordartnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            If ProcExists("inn_MLO003A_OrdnumposKey") = False Then
                ' Same shape as the MLO003 position lookup, aimed at MLO003A.
                sSql = "CREATE PROCEDURE dbo.[inn_MLO003A_OrdnumposKey] " & _
                           "@Ordnum int, @OrdPos int AS "
                sSql &= "SELECT [MLO003A].* FROM [MLO003A] WHERE Ordnum=@Ordnum AND [OrdPos]=@OrdPos "
                BLLDF.ExecuteSQL(1, sSql)
            End If


            ' The column [Priority Key] has a space, so the parameter is spelled @PriorityKey.
            If ProcExists("inn_OrderBacklog_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_OrderBacklog_PrimaryKey] " & _
                           "@PriorityKey int AS "
                sSql &= "SELECT [OrderBacklog].* FROM [OrderBacklog] WHERE [Priority Key]=@PriorityKey "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Returns all backlog rows for one Ordernum.
            If ProcExists("inn_OrderBacklog_OrderKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_OrderBacklog_OrderKey] " & _
                           "@Ordernum int AS "
                sSql &= "SELECT [OrderBacklog].* FROM [OrderBacklog] WHERE [Ordernum]=@Ordernum "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' [Order Sizes] needs brackets for its space, and [Order] needs them because ORDER is
            ' reserved.
            If ProcExists("inn_OrderSizes_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_OrderSizes_PrimaryKey] " & _
                           "@Order int, @Line int AS "
                sSql &= "SELECT [Order Sizes].* FROM [Order Sizes] WHERE [Order]=@Order AND [Line]=@Line "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' A three-part int key; [Key] must stay bracketed.
            If ProcExists("inn_ReportNames_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ReportNames_PrimaryKey] " & _
                           "@Module int, @Report int, @Key int AS "
                sSql &= "SELECT [Report Names].* FROM [Report Names] WHERE [Module]=@Module AND [Report]=@Report AND [Key]=@Key "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Report lookup by a name of up to thirty characters.
            If ProcExists("inn_ReportNames_NameKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ReportNames_NameKey] " & _
                           "@Name varchar(30) AS "
                sSql &= "SELECT [Report Names].* FROM [Report Names] WHERE [Name]=@Name "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' @Filename is varchar(150); longer paths are truncated to 150 characters before they
            ' are compared.
            If ProcExists("inn_ReportNames_FilenameKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ReportNames_FilenameKey] " & _
                           "@Filename varchar(150) AS "
                sSql &= "SELECT [Report Names].* FROM [Report Names] WHERE [Filename]=@Filename "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' The SELECT is built from two appended fragments. The first ends with a space, so AND
            ' does not run into @Cusnum.
            If ProcExists("inn_CustDocument_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_CustDocument_PrimaryKey] " & _
                           "@Cusnum int, @ReportType int, @ReportNum int AS "
                sSql &= "SELECT [CustDocument].* FROM [CustDocument] WHERE [Cusnum]=@Cusnum "
                sSql &= "AND [ReportType]=@ReportType AND [ReportNum]=@ReportNum "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' @Default is a bit, taking 0 or 1. [Default] is bracketed because DEFAULT is a
            ' reserved word.
            If ProcExists("inn_CustDocument_SecondaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_CustDocument_SecondaryKey] " & _
                           "@Cusnum int, @ReportType int, @Default bit AS "
                sSql &= "SELECT [CustDocument].* FROM [CustDocument] WHERE [Cusnum]=@Cusnum "
                sSql &= "AND [ReportType]=@ReportType AND [Default]=@Default "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Nr lookup on [CustDocument].
            If ProcExists("inn_CustDocument_NrKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_CustDocument_NrKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [CustDocument].* FROM [CustDocument] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Nr lookup on [Reports].
            If ProcExists("inn_Reports_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Reports_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [Reports].* FROM [Reports] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Lookup by a Variable name of up to fifty characters.
            If ProcExists("inn_Reports_VariableKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Reports_VariableKey] " & _
                               "@Variable varchar(50) AS "
                sSql &= "SELECT [Reports].* FROM [Reports] WHERE [Variable]=@Variable "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Nr lookup on [Salesmen].
            If ProcExists("inn_Salesmen_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Salesmen_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [Salesmen].* FROM [Salesmen] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Nr lookup on [Branches].
            If ProcExists("inn_Branches_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Branches_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [Branches].* FROM [Branches] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Nr lookup on [Wickart].
            If ProcExists("inn_Wickart_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Wickart_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [Wickart].* FROM [Wickart] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Nr lookup on MLOBJ01.
            If ProcExists("inn_MLOBJ01_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLOBJ01_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [MLOBJ01].* FROM [MLOBJ01] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' [Object Documents] needs brackets because of its space.
            If ProcExists("inn_ObjectDocuments_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ObjectDocuments_PrimaryKey] " & _
                           "@DocNr int AS "
                sSql &= "SELECT [Object Documents].* FROM [Object Documents] WHERE [DocNr]=@DocNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Returns every document row for one ObjNr.
            If ProcExists("inn_ObjectDocuments_ObjNrKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ObjectDocuments_ObjNrKey] " & _
                           "@ObjNr int AS "
                sSql &= "SELECT [Object Documents].* FROM [Object Documents] WHERE [ObjNr]=@ObjNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Serial numbers are varchar(30) and truncated to that length before matching.
            If ProcExists("inn_SerialNumber_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_SerialNumber_PrimaryKey] " & _
                           "@Serialnr varchar(30) AS "
                sSql &= "SELECT [SerialNumber].* FROM [SerialNumber] WHERE [Serialnr]=@Serialnr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' The WHERE clause requires item, customer and serial number together.
            If ProcExists("inn_SerialNumber_ItemnumKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_SerialNumber_ItemnumKey] " & _
                           "@Itemnr varchar(30), @Custnr int, @Serialnr varchar(30) AS "
                sSql &= "SELECT [SerialNumber].* FROM [SerialNumber] WHERE [Itemnr]=@Itemnr AND [Custnr]=@Custnr AND [Serialnr]=@Serialnr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Same WHERE clause as inn_SerialNumber_ItemnumKey, but @Custnr is declared first, and
            ' the fragment starts with a space instead of the name line ending with one. A caller
            ' passing values by position must follow this order: customer, item, serial.
            If ProcExists("inn_SerialNumber_CustnumKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_SerialNumber_CustnumKey] " & _
                         " @Custnr int, @Itemnr varchar(30), @Serialnr varchar(30) AS "
                sSql &= "SELECT [SerialNumber].* FROM [SerialNumber] WHERE [Itemnr]=@Itemnr AND [Custnr]=@Custnr AND [Serialnr]=@Serialnr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Nr lookup on [DefectiveItem].
            If ProcExists("inn_DefectiveItem_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_DefectiveItem_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= " SELECT [DefectiveItem].* FROM [DefectiveItem] WHERE " & _
                        " [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' The serial number and the int status must both match.
            If ProcExists("inn_DefectiveItem_SerialStatusKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_DefectiveItem_SerialStatusKey] " & _
                           "@SerialNr varchar(30), @Status int AS "
                sSql &= " SELECT [DefectiveItem].* FROM [DefectiveItem] WHERE " & _
                        " [SerialNr]=@SerialNr AND [Status]=@Status "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Nr lookup on [DefectiveHeader].
            If ProcExists("inn_DefectiveHeader_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_DefectiveHeader_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= " SELECT [DefectiveHeader].* FROM [DefectiveHeader] WHERE " & _
                        " [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' [Shipment Codes] gets five procedures: by Nr, by each of three description columns,
            ' and by Code.
            If ProcExists("inn_ShipmentCodes_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ShipmentCodes_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [Shipment Codes].* FROM [Shipment Codes] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Description lookup, up to fifty characters.
            If ProcExists("inn_ShipmentCodes_ShipmentKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ShipmentCodes_ShipmentKey] " & _
                               "@Description varchar(50) AS "
                sSql &= "SELECT [Shipment Codes].* FROM [Shipment Codes] WHERE [Description]=@Description "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Same lookup against Description2.
            If ProcExists("inn_ShipmentCodes_ShipmentKey2") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ShipmentCodes_ShipmentKey2] " & _
                               "@Description2 varchar(50) AS "
                sSql &= "SELECT [Shipment Codes].* FROM [Shipment Codes] WHERE [Description2]=@Description2 "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Same lookup against Description3.
            If ProcExists("inn_ShipmentCodes_ShipmentKey3") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ShipmentCodes_ShipmentKey3] " & _
                               "@Description3 varchar(50) AS "
                sSql &= "SELECT [Shipment Codes].* FROM [Shipment Codes] WHERE [Description3]=@Description3 "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Code lookup, up to six characters.
            If ProcExists("inn_ShipmentCodes_CodeKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ShipmentCodes_CodeKey] " & _
                               "@Code varchar(6) AS "
                sSql &= "SELECT [Shipment Codes].* FROM [Shipment Codes] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Nr lookup on [Single Invoice].
            If ProcExists("inn_SingleInvoice_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_SingleInvoice_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [Single Invoice].* FROM [Single Invoice] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Returns every single-invoice row for one customer.
            If ProcExists("inn_SingleInvoice_CustomerKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_SingleInvoice_CustomerKey] " & _
                               "@Customer int AS "
                sSql &= "SELECT [Single Invoice].* FROM [Single Invoice] WHERE [Customer]=@Customer "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Customer, exact datetime and Nr together.
            If ProcExists("inn_SingleInvoice_CustomerDateNumKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_SingleInvoice_CustomerDateNumKey] " & _
                               "@Customer int, @Date datetime, @Nr int AS "
                sSql &= "SELECT [Single Invoice].* FROM [Single Invoice] WHERE [Customer]=@Customer AND [Date]=@Date AND [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Nr lookup on [Single Invoice Details].
            If ProcExists("inn_SingleInvoiceDetails_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_SingleInvoiceDetails_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [Single Invoice Details].* FROM [Single Invoice Details] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' The column [Single Invoice] has a space; the parameter is @SingleInvoice.
            If ProcExists("inn_SingleInvoiceDetails_SInvoiceKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_SingleInvoiceDetails_SInvoiceKey] " & _
                           "@SingleInvoice int AS "
                sSql &= "SELECT [Single Invoice Details].* FROM [Single Invoice Details] WHERE [Single Invoice]=@SingleInvoice "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Nr lookup on [StandardText1].
            If ProcExists("inn_StandardText1_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_StandardText1_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [StandardText1].* FROM [StandardText1] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Nr lookup on [Status].
            If ProcExists("inn_Status_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Status_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [Status].* FROM [Status] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Code lookup on [Status], up to six characters.
            If ProcExists("inn_Status_SecondaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Status_SecondaryKey] " & _
                           "@Code varchar(6) AS "
                sSql &= "SELECT [Status].* FROM [Status] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Nr lookup on [Units].
            If ProcExists("inn_Units_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Units_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [Units].* FROM [Units] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Description1 lookup, varchar(20).
            If ProcExists("inn_Units_Description1Key") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Units_Description1Key] " & _
                           "@Description1 varchar(20) AS "
                sSql &= "SELECT [Units].* FROM [Units] WHERE [Description1]=@Description1 "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' [Frutt Info2] needs brackets for its space.
            If ProcExists("inn_FruttInfo2_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_FruttInfo2_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= " SELECT [Frutt Info2].* FROM [Frutt Info2] WHERE " & _
                        "[Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Returns every row for one OrderNr.
            If ProcExists("inn_FruttInfo2_OrderKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_FruttInfo2_OrderKey] " & _
                           "@OrderNr int AS "
                sSql &= " SELECT [Frutt Info2].* FROM [Frutt Info2] WHERE " & _
                        "[OrderNr]=@OrderNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' OrderNr with a code of up to ten characters.
            If ProcExists("inn_FruttInfo2Split_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_FruttInfo2Split_PrimaryKey] " & _
                           "@OrderNr int, @Code varchar(10) AS "
                sSql &= " SELECT [Frutt Info2 Split].* FROM [Frutt Info2 Split] WHERE " & _
                        "[OrderNr]=@OrderNr AND [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Selects the same three Dossier columns as inn_Dossier_PrimaryKey further down. Each
            ' name has its own check and CREATE, so both exist once this method has run.
            If ProcExists("inn_Dossier_DateKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Dossier_DateKey] " & _
                           "@DosOrdNum int, @DosOrdKey int, @DosNum int AS "
                sSql &= " SELECT [Dossier].* FROM [Dossier] WHERE " & _
                        "[DosOrdNum]=@DosOrdNum AND [DosOrdKey]=@DosOrdKey AND [DosNum]=@DosNum "
                BLLDF.ExecuteSQL(1, sSql)
            End If


            ' Nr lookup on [SplitSchedule].
            If ProcExists("inn_SplitSchedule_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_SplitSchedule_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [SplitSchedule].* FROM [SplitSchedule] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If


            ' A three-part int key on MLO003SET.
            If ProcExists("inn_MLO003SET_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLO003SET_PrimaryKey] " & _
                           "@Ordsetnum int, @Ordsetkey int, @Ordsetnr int AS "
                sSql &= "SELECT [MLO003SET].* FROM [MLO003SET] WHERE [Ordsetnum]=@Ordsetnum AND [Ordsetkey]=@Ordsetkey AND [Ordsetnr]=@Ordsetnr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' An item number with Nr; the item part is varchar(30).
            If ProcExists("inn_ItemPurPrice_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ItemPurPrice_PrimaryKey] " & _
                           "@ItemNr varchar(30), @Nr int AS "
                sSql &= " SELECT [ItemPurPrice].* FROM [ItemPurPrice] WHERE [ItemNr]=@ItemNr AND [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' [ABC Codes 2] contains spaces and a digit, so it needs brackets.
            If ProcExists("inn_ABCCodes2_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ABCCodes2_PrimaryKey] " & _
                           "@Code varchar(2) AS "
                sSql &= " SELECT [ABC Codes 2].* FROM [ABC Codes 2] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Two-character code lookup on [DocumentType].
            If ProcExists("inn_DocumentType_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_DocumentType_PrimaryKey] " & _
                           "@Code varchar(2) AS "
                sSql &= " SELECT [DocumentType].* FROM [DocumentType] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' MLA001 gets three lookups: two by number and one by name.
            If ProcExists("inn_MLA001_AdrnumKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLA001_AdrnumKey] " & _
                           "@Adrnum int AS "
                sSql &= "SELECT [MLA001].* FROM [MLA001] WHERE [Adrnum]=@Adrnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Adrnum2 is varchar(20), unlike the int Adrnum above.
            If ProcExists("inn_MLA001_Adrnum2Key") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLA001_Adrnum2Key] " & _
                           "@Adrnum2 varchar(20) AS "
                sSql &= "SELECT [MLA001].* FROM [MLA001] WHERE [Adrnum2]=@Adrnum2 "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Name lookup, up to fifty characters.
            If ProcExists("inn_MLA001_AdrnameKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLA001_AdrnameKey] " & _
                           "@Adrname varchar(50) AS "
                sSql &= "SELECT [MLA001].* FROM [MLA001] WHERE [Adrname]=@Adrname "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            'ML AGREEMENT Table
            If ProcExists("inn_MLA004_PrimaryKey") = False Then
                ' Both parameters are declared int and combined with AND.
                sSql = "CREATE PROCEDURE dbo.[inn_MLA004_PrimaryKey] " & _
                           "@Agmnum int, @Agmname int AS "
                sSql &= "SELECT [MLA004].* FROM [MLA004] WHERE [Agmnum]=@Agmnum AND [Agmname]=@Agmname "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Agrnum lookup on MLA003.
            If ProcExists("inn_MLA003_PrimaryKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLA003_PrimaryKey] " & _
                           "@Agrnum int AS "
                sSql &= "SELECT [MLA003].* FROM [MLA003] WHERE [Agrnum]=@Agrnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Agrname lookup, up to thirty characters.
            If ProcExists("inn_MLA003_AgrnameKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLA003_AgrnameKey] " & _
                       "@Agrname varchar(30) AS "
                sSql &= "SELECT [MLA003].* FROM [MLA003] WHERE [Agrname]=@Agrname "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' The name ends in "Primarykey" with a lowercase k, and ProcExists gets the same
            ' spelling. The check therefore finds exactly the object this CREATE makes, whatever
            ' the server's collation.
            If ProcExists("inn_ODTable_Primarykey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_ODTable_Primarykey] " & _
                           "@Cusnum int AS "
                sSql &= "SELECT [OD Table].* FROM [OD Table] WHERE [Cusnum]=@Cusnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Same body as inn_MLG004_PrimaryKey, under a second name with its own check.
            If ProcExists("inn_MLG004_VatcatKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLG004_VatcatKey] " & _
                           "@Vatcat varchar(4) AS "
                sSql &= "SELECT [MLG004].* FROM [MLG004] WHERE [Vatcat]=@Vatcat "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            'the following is an update
            If ProcExists("inn_MLG001_ChanumKey") = False Then
                ' This is the second block with an Else, so an existing procedure is rewritten by
                ' the ALTER below on every run.
                sSql = "CREATE PROCEDURE dbo.[inn_MLG001_ChanumKey] " & _
                       "@Chanum  varchar(20) AS "
                sSql &= "SELECT [MLG001].* FROM [MLG001] WHERE [Chanum]=@Chanum "
                BLLDF.ExecuteSQL(1, sSql)
            Else
                'then the stored procedures is already existing. lets se if it is to be altered
                sSql = "ALTER PROCEDURE dbo.[inn_MLG001_ChanumKey] " & _
                    "@Chanum  varchar(20) AS "
                ' The ALTER text repeats the CREATE text, so the procedure ends up with one
                ' definition whichever branch runs. A change to this lookup has to be made in both
                ' strings.
                sSql &= "SELECT [MLG001].* FROM [MLG001] WHERE [Chanum]=@Chanum "
                ' If this ALTER throws, the blocks after it are skipped until the next call.
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' @ChaType is varchar(1), so only the first character of any argument is compared.
            ' Example: 'AB' is looked up as 'A'.
            If ProcExists("inn_MLG001_ChatypeKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLG001_ChatypeKey] " & _
                       "@ChaType  varchar(1) AS "
                sSql &= "SELECT [MLG001].* FROM [MLG001] WHERE [ChaType]=@ChaType "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' [ID Nr] and [Record Nr] both contain spaces; both parameters are varchar(25) and
            ' must match together.
            If ProcExists("inn_OpenForms_IDRecNrKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_OpenForms_IDRecNrKey] " & _
                       "@IDNr  varchar(25), @RecordNr  varchar(25) AS "
                sSql &= "SELECT [Open Forms].* FROM [Open Forms] WHERE [ID Nr]=@IDNr AND [Record Nr]=@RecordNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Aconum and Acokey together.
            If ProcExists("inn_MLA002_Primarykey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLA002_Primarykey] " & _
                       "@Aconum int, @Acokey int AS "
                sSql &= "SELECT [MLA002].* FROM [MLA002] WHERE [Aconum]=@Aconum AND [Acokey]=@Acokey "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Lookup by an original article number of up to thirty characters.
            If ProcExists("inn_OLI001_Primarykey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_OLI001_Primarykey] " & _
                       "@Origartnum varchar(30) AS "
                sSql &= "SELECT [OLI001].* FROM [OLI001] WHERE [Origartnum]=@Origartnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' Artnum lookup on MLI001.
            If ProcExists("inn_MLI001_ArtnumKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLI001_ArtnumKey] " & _
                        "@Artnum varchar(30) AS "
                sSql &= "SELECT [MLI001].* FROM [MLI001] WHERE [Artnum]=@Artnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            'ml item category group table
            If ProcExists("inn_MLI007_GrpnumKey") = False Then
                ' Group number lookup, varchar(10).
                sSql = "CREATE PROCEDURE dbo.[inn_MLI007_GrpnumKey] " & _
                           "@Grpnum varchar(10) AS "
                sSql &= " SELECT [MLI007].* FROM [MLI007] WHERE " & _
                        " [Grpnum]=@Grpnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            If ProcExists("inn_MLD005_DebcusnumKey") = False Then
                ' Returns every MLD005 row for one Debcusnum.
                sSql = "CREATE PROCEDURE dbo.[inn_MLD005_DebcusnumKey] " & _
                           "@Debcusnum int AS "
                sSql &= " SELECT [MLD005].* FROM [MLD005] WHERE " & _
                        " [Debcusnum]=@Debcusnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            'ml debtor transaction
            If ProcExists("inn_MLD005_DebTranNr1Key") = False Then
                ' Lookup by DebTranNr1 alone.
                sSql = "CREATE PROCEDURE dbo.[inn_MLD005_DebTranNr1Key] " & _
                           "@DebTranNr1 int AS "
                sSql &= " SELECT [MLD005].* FROM [MLD005] WHERE " & _
                        " [DebTranNr1]=@DebTranNr1 "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            If ProcExists("inn_MLD005_PrimaryKey") = False Then
                ' A four-part key. The columns are unbracketed, which is valid since none has a
                ' space or is reserved. The closing fragment needs no trailing space because it
                ' ends the statement.
                sSql = "CREATE PROCEDURE dbo.[inn_MLD005_PrimaryKey] " & _
                           "@DebTranNr1 int, @Debcusnum int, @Debvoucher varchar(10), @Debvouchseq int  AS "
                sSql &= " SELECT [MLD005].* FROM [MLD005] WHERE " & _
                        " DebTranNr1=@DebTranNr1 and Debcusnum=@Debcusnum and Debvoucher=@Debvoucher and Debvouchseq=@Debvouchseq"
                BLLDF.ExecuteSQL(1, sSql)
            End If

            If ProcExists("inn_MLD005_DebvoucherKey") = False Then
                ' Voucher lookup, up to ten characters.
                sSql = "CREATE PROCEDURE dbo.[inn_MLD005_DebvoucherKey] " & _
                           "@Debvoucher varchar(10) AS "
                sSql &= " SELECT [MLD005].* FROM [MLD005] WHERE " & _
                        " [Debvoucher]=@Debvoucher "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            If ProcExists("inn_AddressDocuments_PrimaryKey") = False Then
                ' [Address Documents] needs brackets for its space.
                sSql = "CREATE PROCEDURE dbo.[inn_AddressDocuments_PrimaryKey] " & _
                           "@DocNr int AS "
                sSql &= " SELECT [Address Documents].* FROM [Address Documents] WHERE " & _
                        " [DocNr]=@DocNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            If ProcExists("inn_AlternateLocation_PrimaryKey") = False Then
                ' Item and Location together; the condition fragment ends the statement, so no
                ' trailing space is needed.
                sSql = "CREATE PROCEDURE dbo.[inn_AlternateLocation_PrimaryKey] " & _
                           "@Item varchar(30), @Location int AS "
                sSql &= " SELECT [Alternate Location].* FROM [Alternate Location] WHERE " & _
                        " [Item]=@Item AND [Location]=@Location"
                BLLDF.ExecuteSQL(1, sSql)
            End If

            If ProcExists("inn_MLI002_PohnumKey") = False Then
                ' "AS" has no trailing space here; the SELECT fragment's leading space keeps the
                ' words apart. Dropping that space would produce ASSELECT and a syntax error.
                sSql = "CREATE PROCEDURE dbo.[inn_MLI002_PohnumKey] " & _
                           "@Pohnum int AS"
                sSql &= " SELECT [MLI002].* FROM [MLI002] WHERE " & _
                        " [Pohnum]=@Pohnum"
                BLLDF.ExecuteSQL(1, sSql)
            End If

            If ProcExists("inn_MLI003_PrimaryKey") = False Then
                ' Podnum and Podkey together.
                sSql = "CREATE PROCEDURE dbo.[inn_MLI003_PrimaryKey] " & _
                           "@Podnum int , @Podkey int AS "
                sSql &= " SELECT [MLI003].* FROM [MLI003] WHERE " & _
                        " [Podnum]=@Podnum AND [Podkey]=@Podkey"
                BLLDF.ExecuteSQL(1, sSql)
            End If

            If ProcExists("inn_Defaults_ModuleTableKey") = False Then
                ' [Table] is bracketed because TABLE is a reserved word; the parameter @Table
                ' needs no brackets. All three values must match.
                sSql = "CREATE PROCEDURE dbo.[inn_Defaults_ModuleTableKey] " & _
                           "@Module int,@Table varchar(100),@Field varchar(100) AS "
                sSql &= " SELECT [Defaults].* FROM [Defaults] WHERE [Module]=@Module AND [Table]=@Table AND [Field]=@Field "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            'ml formula table
            If ProcExists("inn_Formula_Primarykey") = False Then
                ' Code lookup on [Formula], up to five characters.
                sSql = "CREATE PROCEDURE dbo.[inn_Formula_Primarykey] " & _
                           "@Code varchar(5) AS "
                sSql &= " SELECT [Formula].* FROM [Formula] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            'ml item Dossier table
            If ProcExists("inn_ItemDossier_Primarykey") = False Then
                ' [Item Dossier] needs brackets; DosNum and the item number must match together.
                sSql = "CREATE PROCEDURE dbo.[inn_ItemDossier_Primarykey] " & _
                           "@DosNum int,@DosItemNum varchar(30) AS "
                sSql &= " SELECT [Item Dossier].* FROM [Item Dossier] WHERE [DosNum]=@DosNum AND [DosItemNum]=@DosItemNum "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            'ml dossier table
            If ProcExists("inn_Dossier_PrimaryKey") = False Then
                ' Same columns and conditions as inn_Dossier_DateKey created earlier in this
                ' method.
                sSql = "CREATE PROCEDURE dbo.[inn_Dossier_PrimaryKey] " & _
                           "@DosOrdNum int,@DosOrdKey int,@DosNum int AS "
                sSql &= " SELECT [Dossier].* FROM [Dossier] WHERE [DosOrdNum]=@DosOrdNum AND [DosOrdKey]=@DosOrdKey AND [DosNum]=@DosNum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            ' Supnum lookup on MLS001.
            If ProcExists("inn_MLS001_SupnumKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_MLS001_SupnumKey] " & _
                           "@Supnum int AS "
                sSql &= "SELECT [MLS001].* FROM [MLS001] WHERE [Supnum]=@Supnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            If ProcExists("inn_MLI016_SecondaryKey") = False Then
                ' A four-part key: salesman, item, year and month, all required.
                sSql = "CREATE PROCEDURE dbo.[inn_MLI016_SecondaryKey] " & _
                           "@Salesman int,@ItemNr varchar(30),@SPYear int,@SPMonth int AS "
                sSql &= "SELECT [MLI016].* FROM [MLI016] WHERE [Salesman]=@Salesman AND [ItemNr]=@ItemNr AND [SPYear]=@SPYear AND [SPMonth]=@SPMonth "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            If ProcExists("inn_MLI004_TranNumberKey") = False Then
                ' TranNumber lookup on MLI004.
                sSql = "CREATE PROCEDURE dbo.[inn_MLI004_TranNumberKey] " & _
                           "@TranNumber int AS "
                sSql &= "SELECT [MLI004].* FROM [MLI004] WHERE [TranNumber]=@TranNumber "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            'MLA revenue account
            If ProcExists("inn_ChartOfAccounts_Codekey") = False Then
                ' [Chart of Accounts] contains spaces; codes are cut to ten characters before they
                ' are compared.
                sSql = "CREATE PROCEDURE dbo.[inn_ChartOfAccounts_Codekey] " & _
                          "@Code varchar(10) AS "
                sSql &= "SELECT [Chart of Accounts].* FROM [Chart of Accounts] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            ' InvoiceNr lookup on [Akonto].
            If ProcExists("inn_Akonto_InvoiceNrKey") = False Then
                sSql = "CREATE PROCEDURE dbo.[inn_Akonto_InvoiceNrKey] " & _
                           "@InvoiceNr int AS "
                sSql &= "SELECT [Akonto].* FROM [Akonto] WHERE [InvoiceNr]=@InvoiceNr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            If ProcExists("inn_UserDoc_PrimaryKey") = False Then
                ' Mirrors inn_CustDocument_PrimaryKey, but keyed by UserNr on [UserDoc].
                sSql = "CREATE PROCEDURE dbo.[inn_UserDoc_PrimaryKey] " & _
                           "@UserNr int, @ReportType int, @ReportNum int AS "
                sSql &= "SELECT [UserDoc].* FROM [UserDoc] WHERE [UserNr]=@UserNr "
                sSql &= "AND [ReportType]=@ReportType AND [ReportNum]=@ReportNum "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            If ProcExists("inn_UserDoc_SecondaryKey") = False Then
                ' Mirrors inn_CustDocument_SecondaryKey. @Default takes 0 or 1, and [Default]
                ' stays bracketed.
                sSql = "CREATE PROCEDURE dbo.[inn_UserDoc_SecondaryKey] " & _
                           "@UserNr int, @ReportType int, @Default bit AS "
                sSql &= "SELECT [UserDoc].* FROM [UserDoc] WHERE [UserNr]=@UserNr "
                sSql &= "AND [ReportType]=@ReportType AND [Default]=@Default "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            If ProcExists("inn_UserDoc_NrKey") = False Then
                ' Nr lookup on [UserDoc].
                sSql = "CREATE PROCEDURE dbo.[inn_UserDoc_NrKey] " & _
                           "@Nr int AS "
                sSql &= "SELECT [UserDoc].* FROM [UserDoc] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            If ProcExists("inn_OrderType_PrimaryKey") = False Then
                ' Two-character code lookup on [OrderType].
                sSql = "CREATE PROCEDURE dbo.[inn_OrderType_PrimaryKey] " & _
                           "@Code varchar(2) AS "
                sSql &= " SELECT [OrderType].* FROM [OrderType] WHERE " & _
                        " [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            If ProcExists("inn_DeliveryCondition_PrimaryKey") = False Then
                ' Two-character code lookup on [DeliveryCondition].
                sSql = "CREATE PROCEDURE dbo.[inn_DeliveryCondition_PrimaryKey] " & _
                           "@Code varchar(2) AS "
                sSql &= " SELECT [DeliveryCondition].* FROM [DeliveryCondition] WHERE " & _
                        " [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If

            If ProcExists("inn_LanguageCodes_PrimaryKey") = False Then
                ' [Language Codes] needs brackets; codes are up to ten characters.
                sSql = "CREATE PROCEDURE dbo.[inn_LanguageCodes_PrimaryKey] " & _
                           "@Code varchar(10) AS "
                sSql &= " SELECT [Language Codes].* FROM [Language Codes] WHERE " & _
                        " [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            If ProcExists("inn_ProjectInfo_PrimaryKey") = False Then
                ' Ordnum lookup on [ProjectInfo].
                sSql = "CREATE PROCEDURE dbo.[inn_ProjectInfo_PrimaryKey] " & _
                           "@Ordnum int AS "
                sSql &= " SELECT [ProjectInfo].* FROM [ProjectInfo] WHERE " & _
                        " [Ordnum]=@Ordnum "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            If ProcExists("inn_ProjectInfoUpdate_PrimaryKey") = False Then
                ' [User] is bracketed because USER is a reserved word in T-SQL; @User is a plain
                ' parameter of up to fifty characters.
                sSql = "CREATE PROCEDURE dbo.[inn_ProjectInfoUpdate_PrimaryKey] " & _
                           "@User varchar(50) AS "
                sSql &= " SELECT [ProjectInfoUpdate].* FROM [ProjectInfoUpdate] WHERE " & _
                        " [User]=@User "
                BLLDF.ExecuteSQL(1, sSql)
            End If
            'ml project info documentation
            If ProcExists("inn_ProjectInfoDocument_PrimaryKey") = False Then
                ' This is the last block. New operation-1 procedures belong after it and before
                ' the Catch, where they run only if every earlier block succeeded.
                sSql = "CREATE PROCEDURE dbo.[inn_ProjectInfoDocument_PrimaryKey] " & _
                           "@Nr int AS "
                sSql &= " SELECT [ProjectInfoDocument].* FROM [ProjectInfoDocument] WHERE " & _
                        " [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSql)
            End If

        Catch ex As Exception
            ' As in the main-database method, procedures created before a failure remain. The next
            ' call resumes at the first one still missing, and the exception reaches the caller
            ' with its stack trace intact.
            Throw
        Finally
        End Try
    End Sub

End Class
