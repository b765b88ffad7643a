''' <summary>
''' Creates T-SQL lookup stored procedures through the DatabaseFunctionBL object passed to the
''' constructor. Each procedure selects every column of one table, filtered by equality on one or
''' more columns. Both public methods follow one pattern: ask the helper whether a procedure name
''' exists, and only if it does not, build a CREATE PROCEDURE string and send it to the helper to
''' execute. The helper reference is the only state the class keeps, and nothing is returned.
''' Because each block skips names that already exist, the two methods can run in either order and
''' be run repeatedly.
''' </summary>
Public Class spStocks
#Region "Variables"
    ''' <summary>
    ''' Set only by the constructor. If Nothing is passed in, the first StoredProExists call
    ''' throws a NullReferenceException. The Catch in each method passes it on, so neither
    ''' method creates anything and the caller receives the exception.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
#End Region
#Region "Constructors"
    ''' <summary>
    ''' The stored helper serves every existence check and every execute in both methods. No other
    ''' state is set up here, so an instance is ready to call either method straight after
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal blldf1 As vallaTro.DatabaseFunctionBL)
        BLLDF = blldf1
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Defines the lookup procedures for the currency, company, label, country, user, bank and
    ''' related tables. Each procedure is guarded by its own existence check. A procedure that
    ''' already exists is left exactly as it is, even if the text below has since changed. Editing a
    ''' definition here only reaches databases that do not yet have that procedure.
    ''' </summary>
    Public Sub CreateMainSearchStoredProcedure()
        ' All blocks share this one Try. An exception from any call leaves the Try at once, so
        ' every block after the failing one is skipped for this run. The Catch passes the
        ' failure on to the caller. A later run picks up the missing ones, since the existing
        ' ones are skipped.
        Try

            ' One string is reused by every block. Each block assigns it fresh with "=" before
            ' appending, so no text from an earlier block leaks into the next statement.
            Dim sSQL As String
            '*******************************************************************************
            '*  Insert Stored procedures for Main Searching                                  *
            '*******************************************************************************

            If BLLDF.StoredProExists(1, "inn_Currencies_PrimaryKey") = False Then
                ' Every block has the same two-part shape. The first string names the procedure
                ' and declares its parameters, and the second appends a SELECT filtered on those
                ' parameters. The bracketed name here must match the name given to the existence
                ' check just above. If the two differ, the check never finds this procedure, and
                ' every run tries to create it again.
                sSQL = "CREATE PROCEDURE dbo.[inn_Currencies_PrimaryKey] @Currency varchar(3) AS "
                ' The leading space gives "AS  SELECT" with two spaces, which T-SQL treats the
                ' same as one.
                sSQL = sSQL & " SELECT [Currencies].* FROM [Currencies] WHERE [Currency]=@Currency "
                ' T-SQL requires CREATE PROCEDURE to be the only statement in its batch. Sending
                ' each definition in its own call keeps that rule; joining several definitions
                ' into one string would break it.
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' [Currency Formats] contains a space, so the table name must stay in brackets inside
            ' the SQL. The procedure name drops the space, so callers see a name without one.
            If BLLDF.StoredProExists(1, "inn_CurrencyFormats_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_CurrencyFormats_PrimaryKey] @Nr int AS "
                sSQL = sSQL & " SELECT [Currency Formats].* FROM [Currency Formats] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Every procedure in this class filters with "=" only, so a lookup returns exact
            ' matches and never does partial or wildcard matching. Under the default ANSI_NULLS
            ' setting, a NULL argument matches no row, because NULL = NULL is not true in T-SQL.
            If BLLDF.StoredProExists(1, "inn_MLB001_CpynumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLB001_CpynumKey] @Cpynum int AS "
                sSQL = sSQL & " SELECT [MLB001].* FROM [MLB001] WHERE [Cpynum]=@Cpynum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' This is the first of two lookups on [ESRInfo]. This one uses the Nr column; the next
            ' block uses company plus description.
            If BLLDF.StoredProExists(1, "inn_ESRInfo_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_ESRInfo_PrimaryKey] @Nr int AS "
                sSQL = sSQL & " SELECT [ESRInfo].* FROM [ESRInfo] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' The two conditions are joined with AND, so a row must match both the company number
            ' and the full description. A caller that knows only the description gets no rows
            ' unless it also passes the right company.
            If BLLDF.StoredProExists(1, "inn_ESRInfo_SecondaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_ESRInfo_SecondaryKey] @Company int, @Description varchar(50) AS "
                sSQL = sSQL & " SELECT [ESRInfo].* FROM [ESRInfo] WHERE [Company]=@Company AND [Description]=@Description "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' All three parameters are required and are ANDed together. A caller must supply the
            ' company number, the type and the code, and a partial key returns nothing.
            If BLLDF.StoredProExists(1, "inn_Labels_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_Labels_PrimaryKey] @CompanyNr int, @Type varchar(25), @Code varchar(6) AS "
                sSQL = sSQL & " SELECT [Labels].* FROM [Labels] WHERE [CompanyNr]=@CompanyNr AND [Type]=@Type AND [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' T-SQL truncates a string assigned to a shorter varchar parameter. If a caller passes
            ' "ABCD" to @Code varchar(3), it is compared as "ABC". A longer value can therefore
            ' still match a row instead of failing.
            If BLLDF.StoredProExists(1, "inn_Country_CodeKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_Country_CodeKey] @Code varchar(3) AS "
                sSQL = sSQL & " SELECT [Country].* FROM [Country] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' The same name and the same text appear again in CreateMLSearchStoredProcedure.
            ' Whichever method runs first creates this procedure, and the other method's check
            ' then skips it. Changing the text in only one of the two places gives different
            ' definitions depending on which method ran first.
            If BLLDF.StoredProExists(1, "inn_MLB002_UserNameKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLB002_UserNameKey] @UserName varchar(20) AS "
                sSQL = sSQL & " SELECT [MLB002].* FROM [MLB002] WHERE [UserName]=@UserName "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' [CTF] is keyed here by a six-character code. [MLCTF] in the other method uses the
            ' same parameter shape.
            If BLLDF.StoredProExists(1, "inn_CTF_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_CTF_PrimaryKey] @Code varchar(6) AS "
                sSQL = sSQL & " SELECT [CTF].* FROM [CTF] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' There is no space after the comma between the two parameter declarations. T-SQL
            ' accepts this, and the two int arguments must be given in the declared order when
            ' called by position.
            If BLLDF.StoredProExists(1, "inn_BankNr_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_BankNr_PrimaryKey] @BnkBCNr int,@BnkBranchID int AS "
                sSQL = sSQL & " SELECT [BankNr].* FROM [BankNr] WHERE [BnkBCNr]=@BnkBCNr AND [BnkBranchID]=@BnkBranchID "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' This is the last block of this method, and its trailing double space is harmless. If
            ' every earlier check and create has succeeded, this block alone decides whether the
            ' method finishes with all of its procedures present.
            If BLLDF.StoredProExists(1, "inn_MLB005_AcrProCodeKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLB005_AcrProCodeKey] @AcrProCode varchar(20) AS "
                sSQL = sSQL & " SELECT [MLB005].* FROM [MLB005] WHERE [AcrProCode]=@AcrProCode  "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

        Catch ex As System.Exception
            ' Throw with no argument rethrows the caught exception with its original stack trace.
            ' The Catch adds no handling of its own, so callers see exactly what the helper
            ' raised.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Defines the lookup procedures for the item, purchase, delivery, report, serial number, unit,
    ''' document and discount tables, plus several others. Each block uses the same
    ''' check-then-create shape as the main method. Two procedures are dropped before their
    ''' existence check, so they are rebuilt from the current text rather than kept. One name
    ''' overlaps with CreateMainSearchStoredProcedure.
    ''' </summary>
    Public Sub CreateMLSearchStoredProcedure()
        ' All blocks sit in one Try, as in the main method. An exception raised before the two
        ' DROP steps further down also stops those drops from running on this call.
        Try

            ' As in the main method, each block assigns this string afresh before appending to it,
            ' so one block's statement never carries text from another.
            Dim sSQL As String

            '*******************************************************************************
            '*  Insert Stored procedures for Ml Searching                                  *
            '*******************************************************************************

            If BLLDF.StoredProExists(1, "inn_ABCCodes1_PrimaryKey") = False Then
                ' [ABC Codes 1] has spaces in its name and needs its brackets. The two-character
                ' @Code means a longer argument is cut to its first two characters before the
                ' comparison.
                sSQL = "CREATE PROCEDURE dbo.[inn_ABCCodes1_PrimaryKey] @Code varchar(2) AS "
                sSQL = sSQL & " SELECT [ABC Codes 1].* FROM [ABC Codes 1] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_AlternateLocation_PrimaryKey") = False Then
                ' This is a composite key: an item string together with an int location. Both must
                ' match for a row to be returned.
                sSQL = "CREATE PROCEDURE dbo.[inn_AlternateLocation_PrimaryKey] @Item varchar(30),@Location int AS "
                sSQL = sSQL & " SELECT [Alternate Location].* FROM [Alternate Location] WHERE [Item]=@Item AND [Location]=@Location "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_ArtikelType_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_ArtikelType_PrimaryKey] @Code varchar(10) AS "
                sSQL = sSQL & " SELECT [ArtikelType].* FROM [ArtikelType] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_DepositCodes_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_DepositCodes_PrimaryKey] @Code varchar(2) AS "
                sSQL = sSQL & " SELECT [Deposit Codes].* FROM [Deposit Codes] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' The detail definition is looked up by a varchar(10) number. The header definitions
            ' below use an int @HeaderNr, so the two tables are keyed by different types.
            If BLLDF.StoredProExists(1, "inn_DetailImpDef_DetnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_DetailImpDef_DetnumKey] @Detnum varchar(10) AS "
                sSQL = sSQL & " SELECT [DetailImpDef].* FROM [DetailImpDef] WHERE [Detnum]=@Detnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_ItemDocuments_PrimaryKey") = False Then
                ' This lookup and the next both read [Item Documents]. This one filters on the
                ' DocNr column; the next filters on ItemNr. The SELECT does not limit the result
                ' to one row, so ItemNr returns every document row whose item matches.
                sSQL = "CREATE PROCEDURE dbo.[inn_ItemDocuments_PrimaryKey] @DocNr int AS "
                sSQL = sSQL & " SELECT [Item Documents].* FROM [Item Documents] WHERE [DocNr]=@DocNr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_ItemDocuments_ItemNrKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_ItemDocuments_ItemNrKey] @ItemNr varchar(30) AS "
                sSQL = sSQL & " SELECT [Item Documents].* FROM [Item Documents] WHERE [ItemNr]=@ItemNr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_Formula_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_Formula_PrimaryKey] @Code varchar(5) AS "
                sSQL = sSQL & " SELECT [Formula].* FROM [Formula] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' [HeaderImpDef] gets three separate lookups: by number, by name and by module. Each
            ' takes a single argument and matches on that one column.
            If BLLDF.StoredProExists(1, "inn_HeaderImpDef_HeaderNrKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_HeaderImpDef_HeaderNrKey] @HeaderNr int AS "
                sSQL = sSQL & " SELECT [HeaderImpDef].* FROM [HeaderImpDef] WHERE [HeaderNr]=@HeaderNr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_HeaderImpDef_NameKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_HeaderImpDef_NameKey] @HeaderName varchar(30) AS "
                sSQL = sSQL & " SELECT [HeaderImpDef].* FROM [HeaderImpDef] WHERE [HeaderName]=@HeaderName "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_HeaderImpDef_ModuleKey") = False Then
                ' The @Module parameter is varchar(2), so a module code longer than two characters
                ' is truncated before the comparison.
                sSQL = "CREATE PROCEDURE dbo.[inn_HeaderImpDef_ModuleKey] @Module varchar(2) AS "
                sSQL = sSQL & " SELECT [HeaderImpDef].* FROM [HeaderImpDef] WHERE [Module]=@Module "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_ItemDossier_PrimaryKey") = False Then
                ' Both the dossier number and the item number must match. The int comes first in
                ' the parameter list.
                sSQL = "CREATE PROCEDURE dbo.[inn_ItemDossier_PrimaryKey] @DosNum int,@DosItemNum varchar(30) AS "
                sSQL = sSQL & " SELECT [Item Dossier].* FROM [Item Dossier] WHERE [DosNum]=@DosNum AND [DosItemNum]=@DosItemNum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLB002_UserNrKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLB002_UserNrKey] @UserNr int AS "
                sSQL = sSQL & " SELECT [MLB002].* FROM [MLB002] WHERE [UserNr]=@UserNr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' This repeats the block of the same name in CreateMainSearchStoredProcedure with
            ' identical text. If that method has already run, the check here returns True and
            ' nothing is sent.
            If BLLDF.StoredProExists(1, "inn_MLB002_UserNameKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLB002_UserNameKey] @UserName varchar(20) AS "
                sSQL = sSQL & " SELECT [MLB002].* FROM [MLB002] WHERE [UserName]=@UserName "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLB003_PrimaryKey") = False Then
                ' [MLB003] is looked up both by the pair of columns here and by @UserPNr alone in
                ' the next block. The pair narrows the single-column lookup to one module.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLB003_PrimaryKey] @UserPModNr int,@UserPNr int AS "
                sSQL = sSQL & " SELECT [MLB003].* FROM [MLB003] WHERE [UserPModNr]=@UserPModNr AND [UserPNr]=@UserPNr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLB003_UserPNrKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLB003_UserPNrKey] @UserPNr int AS "
                sSQL = sSQL & " SELECT [MLB003].* FROM [MLB003] WHERE [UserPNr]=@UserPNr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' From here on, the second string has no leading space. The trailing space after AS in
            ' the first string is what keeps the two words apart: "... varchar(6) AS " & "SELECT
            ' ..." gives "AS SELECT". Dropping that trailing space would produce "ASSELECT" and
            ' make the CREATE fail.
            If BLLDF.StoredProExists(1, "inn_MLCTF_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLCTF_PrimaryKey] @Code varchar(6) AS "
                sSQL = sSQL & "SELECT [MLCTF].* FROM [MLCTF] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLG004_VatcatKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLG004_VatcatKey] @Vatcat varchar(4) AS "
                sSQL = sSQL & "SELECT [MLG004].* FROM [MLG004] WHERE [Vatcat]=@Vatcat "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLG001_ChanumKey") = False Then
                ' The double space before varchar is harmless in T-SQL.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLG001_ChanumKey] @Chanum  varchar(4) AS "
                sSQL = sSQL & "SELECT [MLG001].* FROM [MLG001] WHERE [Chanum]=@Chanum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLG001_ChatypeKey") = False Then
                ' With @ChaType varchar(1), only the first character of the argument is compared.
                ' For example, "AB" is treated as "A".
                sSQL = "CREATE PROCEDURE dbo.[inn_MLG001_ChatypeKey] @ChaType  varchar(1) AS "
                sSQL = sSQL & "SELECT [MLG001].* FROM [MLG001] WHERE [ChaType]=@ChaType "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI001_ArtnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI001_ArtnumKey] @Artnum varchar(30) AS "
                sSQL = sSQL & "SELECT [MLI001].* FROM [MLI001] WHERE [Artnum]=@Artnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI001_Artdesl1Key") = False Then
                ' This is an exact match on a 100-character description column. A caller searching
                ' by part of a description gets no rows from this procedure.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI001_Artdesl1Key] @Artdesl1 varchar(100) AS "
                sSQL = sSQL & "SELECT [MLI001].* FROM [MLI001] WHERE [Artdesl1]=@Artdesl1 "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI001_ArtcountcodeKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI001_ArtcountcodeKey] @Artcountcode int AS "
                sSQL = sSQL & "SELECT [MLI001].* FROM [MLI001] WHERE [Artcountcode]=@Artcountcode "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI001_ArtsupnumKey") = False Then
                ' The name mentions only the supplier number, but the WHERE clause also requires
                ' @Artnum. A caller must pass both the supplier number and the article number, in
                ' that order.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI001_ArtsupnumKey] @Artsupnum int,@Artnum varchar(30) AS "
                sSQL = sSQL & "SELECT [MLI001].* FROM [MLI001] WHERE [Artsupnum]=@Artsupnum AND [Artnum]=@Artnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI001_ArtlocKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI001_ArtlocKey] @Artloc varchar(10) AS "
                sSQL = sSQL & "SELECT [MLI001].* FROM [MLI001] WHERE [Artloc]=@Artloc "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI001_ArtgroupKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI001_ArtgroupKey] @Artgroup varchar(10) AS "
                sSQL = sSQL & "SELECT [MLI001].* FROM [MLI001] WHERE [Artgroup]=@Artgroup "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' This block and the four after it each read [MLI002] by one int column. Each is a
            ' separate procedure, so a caller picks the one for the column it has.
            If BLLDF.StoredProExists(1, "inn_MLI002_PohnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI002_PohnumKey] @Pohnum int AS "
                sSQL = sSQL & "SELECT [MLI002].* FROM [MLI002] WHERE [Pohnum]=@Pohnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI002_PohsupnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI002_PohsupnumKey] @Pohsupnum int AS "
                sSQL = sSQL & "SELECT [MLI002].* FROM [MLI002] WHERE [Pohsupnum]=@Pohsupnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI002_PohnumqtnKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI002_PohnumqtnKey] @Pohnumqtn int AS "
                sSQL = sSQL & "SELECT [MLI002].* FROM [MLI002] WHERE [Pohnumqtn]=@Pohnumqtn "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI002_PohnumPOKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI002_PohnumPOKey] @PohnumPO int AS "
                sSQL = sSQL & "SELECT [MLI002].* FROM [MLI002] WHERE [PohnumPO]=@PohnumPO "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI002_PohnumRIKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI002_PohnumRIKey] @PohnumRI int AS "
                sSQL = sSQL & "SELECT [MLI002].* FROM [MLI002] WHERE [PohnumRI]=@PohnumRI "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI003_PrimaryKey") = False Then
                ' [MLI003] has two composite lookups that share @Podnum. This one pairs it with
                ' the line key; the Podnumposkey block pairs it with the line position.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI003_PrimaryKey] @Podnum int,@PodKey int AS "
                sSQL = sSQL & "SELECT [MLI003].* FROM [MLI003] WHERE [Podnum]=@Podnum AND [PodKey]=@PodKey "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI003_PodartnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI003_PodartnumKey] @Podartnum varchar(30) AS "
                sSQL = sSQL & "SELECT [MLI003].* FROM [MLI003] WHERE [Podartnum]=@Podartnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI003_Podnumposkey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI003_Podnumposkey] @Podnum int,@PodPos int AS "
                sSQL = sSQL & "SELECT [MLI003].* FROM [MLI003] WHERE [Podnum]=@Podnum AND [PodPos]=@PodPos "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI004_TranNumberKey") = False Then
                ' [MLI004] is looked up by transaction number alone here. The blocks that follow
                ' combine the item number with a post date, a date or a transaction number.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI004_TranNumberKey] @TranNumber int AS "
                sSQL = sSQL & "SELECT [MLI004].* FROM [MLI004] WHERE [TranNumber]=@TranNumber "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI004_TranItemDateKey") = False Then
                ' This procedure filters on [TranPostDate], while the next one, with a similar
                ' name, filters on [TranDate]. datetime comparison with "=" includes the time of
                ' day, so a stored value with a time part does not match an argument that carries
                ' only midnight.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI004_TranItemDateKey] @TranItemNumber varchar(30),@TranPostDate datetime AS "
                sSQL = sSQL & "SELECT [MLI004].* FROM [MLI004] WHERE [TranItemNumber]=@TranItemNumber AND [TranPostDate]=@TranPostDate "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI004_TranDateKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI004_TranDateKey] @TranItemNumber varchar(30),@TranDate datetime AS "
                sSQL = sSQL & "SELECT [MLI004].* FROM [MLI004] WHERE [TranItemNumber]=@TranItemNumber AND [TranDate]=@TranDate "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI004_TranItemNumberKey") = False Then
                ' Despite the name, both the item number and @TranNumber must match.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI004_TranItemNumberKey] @TranItemNumber varchar(30),@TranNumber int AS "
                sSQL = sSQL & "SELECT [MLI004].* FROM [MLI004] WHERE [TranItemNumber]=@TranItemNumber AND [TranNumber]=@TranNumber "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI005_InvNumberKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI005_InvNumberKey] @InvNumber int AS "
                sSQL = sSQL & "SELECT [MLI005].* FROM [MLI005] WHERE [InvNumber]=@InvNumber "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI006_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI006_PrimaryKey] @Subkey int AS "
                sSQL = sSQL & "SELECT [MLI006].* FROM [MLI006] WHERE [Subkey]=@Subkey "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI006_SubartnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI006_SubartnumKey] @Subartnum varchar(30) AS "
                sSQL = sSQL & "SELECT [MLI006].* FROM [MLI006] WHERE [Subartnum]=@Subartnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI006_SecondaryKey") = False Then
                ' This narrows the Subartnum lookup above to one supplier by adding @Subsuppnr to
                ' the WHERE clause.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI006_SecondaryKey] @Subartnum varchar(30),@Subsuppnr int AS "
                sSQL = sSQL & "SELECT [MLI006].* FROM [MLI006] WHERE [Subartnum]=@Subartnum AND [Subsuppnr]=@Subsuppnr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI007_GrpnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI007_GrpnumKey] @Grpnum varchar(10) AS "
                sSQL = sSQL & "SELECT [MLI007].* FROM [MLI007] WHERE [Grpnum]=@Grpnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI007_GrpdiscountKey") = False Then
                ' The name ends in GrpdiscountKey, but the column and parameter are
                ' Grpdiscountnum. Callers must use the parameter name declared here.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI007_GrpdiscountKey] @Grpdiscountnum int AS "
                sSQL = sSQL & "SELECT [MLI007].* FROM [MLI007] WHERE [Grpdiscountnum]=@Grpdiscountnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI008_DiscnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI008_DiscnumKey] @Discnum int AS "
                sSQL = sSQL & "SELECT [MLI008].* FROM [MLI008] WHERE [Discnum]=@Discnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI009_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI009_PrimaryKey] @Discdetkey int AS "
                sSQL = sSQL & "SELECT [MLI009].* FROM [MLI009] WHERE [Discdetkey]=@Discdetkey "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI009_DiscdetnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI009_DiscdetnumKey] @Discdetnum int AS "
                sSQL = sSQL & "SELECT [MLI009].* FROM [MLI009] WHERE [Discdetnum]=@Discdetnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI009_SecondaryKey") = False Then
                ' @Discdetqty is float and is compared with "=", so a row matches only when the
                ' stored quantity equals the argument exactly as a floating-point value.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI009_SecondaryKey] @Discdetnum int,@Discdetqty float AS "
                sSQL = sSQL & "SELECT [MLI009].* FROM [MLI009] WHERE [Discdetnum]=@Discdetnum AND [Discdetqty]=@Discdetqty "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI010_PrimaryKey") = False Then
                ' @Arsnumyear is a full datetime compared with "=". The stored value must equal
                ' the argument exactly, including day and time, not just the year.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI010_PrimaryKey] @Arsnum varchar(30),@Arsnumyear datetime AS "
                sSQL = sSQL & "SELECT [MLI010].* FROM [MLI010] WHERE [Arsnum]=@Arsnum AND [Arsnumyear]=@Arsnumyear "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI011_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI011_PrimaryKey] @Setnum int AS "
                sSQL = sSQL & "SELECT [MLI011].* FROM [MLI011] WHERE [Setnum]=@Setnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI012_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI012_PrimaryKey] @Setdetkey int AS "
                sSQL = sSQL & "SELECT [MLI012].* FROM [MLI012] WHERE [Setdetkey]=@Setdetkey "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' The name says SetnumKey, but the column and parameter are [Setdetnum]. This reads
            ' detail rows by their set number, unlike inn_MLI011_PrimaryKey, which reads [MLI011]
            ' by [Setnum].
            If BLLDF.StoredProExists(1, "inn_MLI012_SetnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI012_SetnumKey] @Setdetnum int AS "
                sSQL = sSQL & "SELECT [MLI012].* FROM [MLI012] WHERE [Setdetnum]=@Setdetnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI012_ArtnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI012_ArtnumKey] @Setdetartnum varchar(30) AS "
                sSQL = sSQL & "SELECT [MLI012].* FROM [MLI012] WHERE [Setdetartnum]=@Setdetartnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI012_SecondaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI012_SecondaryKey] @Setdetnum int,@Setdetartnum varchar(30) AS "
                sSQL = sSQL & "SELECT [MLI012].* FROM [MLI012] WHERE [Setdetnum]=@Setdetnum AND [Setdetartnum]=@Setdetartnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI014_PrimaryKey") = False Then
                ' [MLI014] gets four lookups: article plus date, article alone, date alone, and
                ' key. The date-based ones need an exact datetime match.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI014_PrimaryKey] @DPAartnum varchar(30),@DPAdate datetime AS "
                sSQL = sSQL & "SELECT [MLI014].* FROM [MLI014] WHERE [DPAartnum]=@DPAartnum AND [DPAdate]=@DPAdate "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI014_DPAartnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI014_DPAartnumKey] @DPAartnum varchar(30) AS "
                sSQL = sSQL & "SELECT [MLI014].* FROM [MLI014] WHERE [DPAartnum]=@DPAartnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI014_DPAdateKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI014_DPAdateKey] @DPAdate datetime AS "
                sSQL = sSQL & "SELECT [MLI014].* FROM [MLI014] WHERE [DPAdate]=@DPAdate "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI014_DPAkeyKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI014_DPAkeyKey] @DPAkey int AS "
                sSQL = sSQL & "SELECT [MLI014].* FROM [MLI014] WHERE [DPAkey]=@DPAkey "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI015_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI015_PrimaryKey] @Artnum varchar(30) AS "
                sSQL = sSQL & "SELECT [MLI015].* FROM [MLI015] WHERE [Artnum]=@Artnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI016_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI016_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [MLI016].* FROM [MLI016] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI016_SecondaryKey") = False Then
                ' All four values must match. For example, salesman 3, item "X1", year and month
                ' together select at most the rows for that one salesman, item and month; leaving
                ' any argument out is not possible, because none has a default.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI016_SecondaryKey] @Salesman int,@ItemNr varchar(30),@SPYear int,@SPMonth int AS "
                sSQL = sSQL & "SELECT [MLI016].* FROM [MLI016] WHERE [Salesman]=@Salesman AND [ItemNr]=@ItemNr AND [SPYear]=@SPYear AND [SPMonth]=@SPMonth "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI021_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI021_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [MLI021].* FROM [MLI021] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI021_OrderNrKey") = False Then
                ' The parameter list has a space after the comma here and none in most other
                ' blocks; T-SQL treats both forms the same.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI021_OrderNrKey] @OrderNr int, @OrderKey int AS "
                sSQL = sSQL & "SELECT [MLI021].* FROM [MLI021] WHERE [OrderNr]=@OrderNr AND [OrderKey]=@OrderKey "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI022_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI022_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [MLI022].* FROM [MLI022] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI022_LinkKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI022_LinkKey] @Link int AS "
                sSQL = sSQL & "SELECT [MLI022].* FROM [MLI022] WHERE [Link]=@Link "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLI022_LinkArtNumKey") = False Then
                ' This combines the link number with the article number. The LinkKey block above
                ' returns every row for the link.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLI022_LinkArtNumKey] @Link int,@Artnum varchar(30) AS "
                sSQL = sSQL & "SELECT [MLI022].* FROM [MLI022] WHERE [Link]=@Link AND [Artnum]=@Artnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLIeGroup_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLIeGroup_PrimaryKey] @eGroupNum int AS "
                sSQL = sSQL & "SELECT [MLIeGroup].* FROM [MLIeGroup] WHERE [eGroupNum]=@eGroupNum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLIeGroupLink_PrimaryKey") = False Then
                ' The parameter name @ArtNum differs only in case from @Artnum elsewhere. Each
                ' procedure declares its own parameters, so callers use the spelling declared
                ' here.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLIeGroupLink_PrimaryKey] @eGroupNum int,@ArtNum varchar(30) AS "
                sSQL = sSQL & "SELECT [MLIeGroupLink].* FROM [MLIeGroupLink] WHERE [eGroupNum]=@eGroupNum AND [ArtNum]=@ArtNum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_OLI001_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_OLI001_PrimaryKey] @Origartnum varchar(30) AS "
                sSQL = sSQL & "SELECT [OLI001].* FROM [OLI001] WHERE [Origartnum]=@Origartnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_PODeliveries_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_PODeliveries_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [PO Deliveries].* FROM [PO Deliveries] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_PODeliveries_OrderKey") = False Then
                ' [Order] is a T-SQL reserved word, so the column needs brackets. The parameter
                ' @Order is fine without them, because the @ prefix separates it from the keyword.
                sSQL = "CREATE PROCEDURE dbo.[inn_PODeliveries_OrderKey] @Order int AS "
                sSQL = sSQL & "SELECT [PO Deliveries].* FROM [PO Deliveries] WHERE [Order]=@Order "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_PODeliveries_InvoiceKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_PODeliveries_InvoiceKey] @Invoice int AS "
                sSQL = sSQL & "SELECT [PO Deliveries].* FROM [PO Deliveries] WHERE [Invoice]=@Invoice "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_PODeliveries_DateKey") = False Then
                ' Both the date and Nr must match. Because the date is a datetime compared with
                ' "=", the time of day counts too.
                sSQL = "CREATE PROCEDURE dbo.[inn_PODeliveries_DateKey] @Date datetime,@Nr int AS "
                sSQL = sSQL & "SELECT [PO Deliveries].* FROM [PO Deliveries] WHERE [Date]=@Date AND [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_PODeliveryDetails_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_PODeliveryDetails_PrimaryKey] @Delivery int,@Key int AS "
                sSQL = sSQL & "SELECT [PO Delivery Details].* FROM [PO Delivery Details] WHERE [Delivery]=@Delivery AND [Key]=@Key "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_PODeliveryDetails_OrderKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_PODeliveryDetails_OrderKey] @Order int,@OrderKey int AS "
                ' The column [Order Key] contains a space, and the parameter drops it as
                ' @OrderKey. [Order] is bracketed as a reserved word.
                sSQL = sSQL & "SELECT [PO Delivery Details].* FROM [PO Delivery Details] WHERE [Order]=@Order AND [Order Key]=@OrderKey "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_ReportNames_PrimaryKey") = False Then
                ' This uses a three-part int key. [Key], like [Order], is a reserved word and
                ' stays bracketed.
                sSQL = "CREATE PROCEDURE dbo.[inn_ReportNames_PrimaryKey] @Module int, @Report int, @Key int AS "
                sSQL = sSQL & "SELECT [Report Names].* FROM [Report Names] WHERE [Module]=@Module AND [Report]=@Report AND [Key]=@Key "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_ReportNames_NameKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_ReportNames_NameKey] @Name varchar(30) AS "
                sSQL = sSQL & "SELECT [Report Names].* FROM [Report Names] WHERE [Name]=@Name "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_ReportNames_FilenameKey") = False Then
                ' @Filename allows up to 150 characters. A longer path is truncated before the
                ' comparison, and the truncated value may then fail to match.
                sSQL = "CREATE PROCEDURE dbo.[inn_ReportNames_FilenameKey] @Filename varchar(150) AS "
                sSQL = sSQL & "SELECT [Report Names].* FROM [Report Names] WHERE [Filename]=@Filename "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_Reports_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_Reports_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [Reports].* FROM [Reports] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_Reports_VariableKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_Reports_VariableKey] @Variable varchar(50) AS "
                sSQL = sSQL & "SELECT [Reports].* FROM [Reports] WHERE [Variable]=@Variable "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_SerialNumber_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_SerialNumber_PrimaryKey] @Serialnr varchar(30) AS "
                sSQL = sSQL & "SELECT [SerialNumber].* FROM [SerialNumber] WHERE [Serialnr]=@Serialnr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_SerialNumber_ItemnumKey") = False Then
                ' This procedure and the CustnumKey one below filter on the same three columns
                ' with the same WHERE clause. Only the order of the declared parameters differs,
                ' so a caller passing arguments by position must follow each procedure's own
                ' order.
                sSQL = "CREATE PROCEDURE dbo.[inn_SerialNumber_ItemnumKey] @Itemnr varchar(30), @Custnr int, @Serialnr varchar(30) AS "
                sSQL = sSQL & "SELECT [SerialNumber].* FROM [SerialNumber] WHERE [Itemnr]=@Itemnr AND [Custnr]=@Custnr AND [Serialnr]=@Serialnr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_SerialNumber_CustnumKey") = False Then
                ' The customer number is declared first here, whereas it is second in ItemnumKey;
                ' the rows returned for the same three values are identical.
                sSQL = "CREATE PROCEDURE dbo.[inn_SerialNumber_CustnumKey]  @Custnr int, @Itemnr varchar(30), @Serialnr varchar(30) AS "
                sSQL = sSQL & "SELECT [SerialNumber].* FROM [SerialNumber] WHERE [Itemnr]=@Itemnr AND [Custnr]=@Custnr AND [Serialnr]=@Serialnr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_SetGroup_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_SetGroup_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [SetGroup].* FROM [SetGroup] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_SetGroup_DescriptionKey") = False Then
                ' This is an exact match on a 50-character description.
                sSQL = "CREATE PROCEDURE dbo.[inn_SetGroup_DescriptionKey] @Description varchar(50) AS "
                sSQL = sSQL & "SELECT [SetGroup].* FROM [SetGroup] WHERE [Description]=@Description "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_ShipmentCodes_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_ShipmentCodes_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [Shipment Codes].* FROM [Shipment Codes] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_ShipmentCodes_ShipmentKey") = False Then
                ' The name says ShipmentKey, but the filter is on [Description]. The CodeKey block
                ' below is the lookup by [Code].
                sSQL = "CREATE PROCEDURE dbo.[inn_ShipmentCodes_ShipmentKey] @Description varchar(50) AS "
                sSQL = sSQL & "SELECT [Shipment Codes].* FROM [Shipment Codes] WHERE [Description]=@Description "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_ShipmentCodes_CodeKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_ShipmentCodes_CodeKey] @Code varchar(6) AS "
                sSQL = sSQL & "SELECT [Shipment Codes].* FROM [Shipment Codes] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_SplitSchedule_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_SplitSchedule_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [SplitSchedule].* FROM [SplitSchedule] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_StandardText2_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_StandardText2_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [StandardText2].* FROM [StandardText2] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_Status_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_Status_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [Status].* FROM [Status] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_Status_SecondaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_Status_SecondaryKey] @Code varchar(6) AS "
                sSQL = sSQL & "SELECT [Status].* FROM [Status] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_Units_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_Units_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [Units].* FROM [Units] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' The DROP runs unconditionally, before the existence check. Once it has succeeded,
            ' the check below finds no procedure, and the current text is created again. The
            ' definition in the database therefore always follows this code, unlike procedures
            ' guarded only by the check.
            sSQL = "DROP PROCEDURE dbo.inn_Units_Description1Key"
            BLLDF.ExecuteSQL(1, sSQL)

            If BLLDF.StoredProExists(1, "inn_Units_Description1Key") = False Then
                ' This is only reached when the procedure is absent, which after the DROP above is
                ' the normal case on each run.
                sSQL = "CREATE PROCEDURE dbo.[inn_Units_Description1Key] @Description1 varchar(20) AS "
                sSQL = sSQL & "SELECT [Units].* FROM [Units] WHERE [Description1]=@Description1 "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_Wickart_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_Wickart_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [Wickart].* FROM [Wickart] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLOBJ01_PrimaryKey") = False Then
                ' [MLOBJ01] and [Object Documents] follow. The documents table is read by document
                ' number or by object number.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLOBJ01_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [MLOBJ01].* FROM [MLOBJ01] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_ObjectDocuments_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_ObjectDocuments_PrimaryKey] @DocNr int AS "
                sSQL = sSQL & "SELECT [Object Documents].* FROM [Object Documents] WHERE [DocNr]=@DocNr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_ObjectDocuments_ObjNrKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_ObjectDocuments_ObjNrKey] @ObjNr int AS "
                sSQL = sSQL & "SELECT [Object Documents].* FROM [Object Documents] WHERE [ObjNr]=@ObjNr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_FilterDef_FLTNumKey") = False Then
                ' [FilterDef] and [SortDef] are each read by their own int number.
                sSQL = "CREATE PROCEDURE dbo.[inn_FilterDef_FLTNumKey] @FLTNum int AS "
                sSQL = sSQL & "SELECT [FilterDef].* FROM [FilterDef] WHERE [FLTNum]=@FLTNum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_SortDef_SRTNumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_SortDef_SRTNumKey] @SRTNum int AS "
                sSQL = sSQL & "SELECT [SortDef].* FROM [SortDef] WHERE [SRTNum]=@SRTNum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLS001_SupnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLS001_SupnumKey] @Supnum int AS "
                sSQL = sSQL & "SELECT [MLS001].* FROM [MLS001] WHERE [Supnum]=@Supnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLA001_AdrnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLA001_AdrnumKey] @Adrnum int AS "
                sSQL = sSQL & "SELECT [MLA001].* FROM [MLA001] WHERE [Adrnum]=@Adrnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_OpenForms_IDRecNrKey") = False Then
                ' Both [ID Nr] and [Record Nr] have spaces and need brackets, and both are matched
                ' as varchar(25) strings. Numbers passed here are compared as text, not as ints.
                sSQL = "CREATE PROCEDURE dbo.[inn_OpenForms_IDRecNrKey] @IDNr  varchar(25), @RecordNr  varchar(25) AS "
                sSQL = sSQL & "SELECT [Open Forms].* FROM [Open Forms] WHERE [ID Nr]=@IDNr AND [Record Nr]=@RecordNr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_Salesmen_PrimaryKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_Salesmen_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [Salesmen].* FROM [Salesmen] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' The DROP comes before the check, in the same drop-then-create way as
            ' inn_Units_Description1Key. If the DROP succeeds, the create below always runs, so
            ' this procedure is rebuilt from the current text.
            sSQL = "DROP PROCEDURE dbo.inn_ChartOfAccounts_Codekey"
            BLLDF.ExecuteSQL(1, sSQL)
            If BLLDF.StoredProExists(1, "inn_ChartOfAccounts_Codekey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_ChartOfAccounts_Codekey] @Code varchar(10) AS "
                sSQL = sSQL & "SELECT [Chart of Accounts].* FROM [Chart of Accounts] WHERE [Code]=@Code "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLO002_OrhnumKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_MLO002_OrhnumKey] @Orhnum int AS "
                ' Orhnum is unbracketed. It has no space and is not a reserved word, so T-SQL
                ' accepts it as written.
                sSQL = sSQL & "SELECT [MLO002].* FROM [MLO002] WHERE Orhnum=@Orhnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            'UserDoc index search

            If BLLDF.StoredProExists(1, "inn_UserDoc_PrimaryKey") = False Then
                ' The SELECT is spread over two appended strings, each ending in a space, so the
                ' WHERE and AND parts join correctly.
                sSQL = "CREATE PROCEDURE dbo.[inn_UserDoc_PrimaryKey] @UserNr int, @ReportType int, @ReportNum int AS "
                sSQL = sSQL & "SELECT [UserDoc].* FROM [UserDoc] WHERE [UserNr]=@UserNr "
                sSQL = sSQL & "AND [ReportType]=@ReportType AND [ReportNum]=@ReportNum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_UserDoc_SecondaryKey") = False Then
                ' [Default] is a reserved word and is bracketed. @Default is bit, and T-SQL
                ' converts any non-zero value to 1, so this returns either the default row or the
                ' non-default rows for a user and report type.
                sSQL = "CREATE PROCEDURE dbo.[inn_UserDoc_SecondaryKey] @UserNr int, @ReportType int, @Default bit AS "
                sSQL = sSQL & "SELECT [UserDoc].* FROM [UserDoc] WHERE [UserNr]=@UserNr "
                sSQL = sSQL & "AND [ReportType]=@ReportType AND [Default]=@Default "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_UserDoc_NrKey") = False Then
                sSQL = "CREATE PROCEDURE dbo.[inn_UserDoc_NrKey] @Nr int AS "
                ' The blank line before the execute does not affect the statement; the string is
                ' complete at this point.
                sSQL = sSQL & "SELECT [UserDoc].* FROM [UserDoc] WHERE [Nr]=@Nr "

                BLLDF.ExecuteSQL(1, sSQL)
            End If

            'XMLCatalog index search

            If BLLDF.StoredProExists(1, "inn_XMLCatalog_PrimaryKey") = False Then
                ' [XMLCatalog] has a single lookup by Nr.
                sSQL = "CREATE PROCEDURE dbo.[inn_XMLCatalog_PrimaryKey] @Nr int AS "
                sSQL = sSQL & "SELECT [XMLCatalog].* FROM [XMLCatalog] WHERE [Nr]=@Nr "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            'DiscountLevel index search

            If BLLDF.StoredProExists(1, "inn_DiscountLevel_ArtgroupKey") = False Then
                ' [DiscountLevel] is read by article group alone here. The next block narrows it
                ' with @Disclevel.
                sSQL = "CREATE PROCEDURE dbo.[inn_DiscountLevel_ArtgroupKey] @Artgroup varchar(10) AS "
                sSQL = sSQL & " SELECT [DiscountLevel].* FROM [DiscountLevel] WHERE [Artgroup]=@Artgroup "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_DiscountLevel_ArtgroupLevelKey") = False Then
                ' @Disclevel is varchar(3), so a longer level code is truncated before the
                ' comparison.
                sSQL = "CREATE PROCEDURE dbo.[inn_DiscountLevel_ArtgroupLevelKey] @Artgroup varchar(10),@Disclevel varchar(3) AS "
                sSQL = sSQL & " SELECT [DiscountLevel].* FROM [DiscountLevel] WHERE [Artgroup]=@Artgroup AND [Disclevel]=@Disclevel "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            If BLLDF.StoredProExists(1, "inn_MLC001_CusnumKey") = False Then
                ' This is the last block. Even if everything before it succeeds, an error here
                ' still reaches the Catch and is rethrown, and a later run creates only what is
                ' still absent.
                sSQL = "CREATE PROCEDURE dbo.[inn_MLC001_CusnumKey] @Cusnum int AS "
                sSQL = sSQL & "SELECT [MLC001].* FROM [MLC001] WHERE [Cusnum]=@Cusnum "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

        Catch ex As System.Exception
            ' This rethrows the same exception unchanged, so the caller sees the helper's own
            ' error.
            Throw
        End Try
    End Sub

#End Region
End Class
