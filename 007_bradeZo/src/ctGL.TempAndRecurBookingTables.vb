' Builds in-memory table definitions for ten table objects that the methods fill in place. Each
' definition has a name, a column list with types and, for adWChar columns, lengths, and in some
' cases indexes and a BitDefault list of boolean column names. The Create methods take the table
' name from their sNewTable argument, while the Make methods use fixed names. Each method resizes
' Fields with ReDim, fills every slot by index and sets SetDefault to False. None of them creates
' a table itself, so other code must read the filled objects afterwards.
Option Strict Off
Option Explicit On

Imports melraNo.innGlobal
Imports melraNo.modGlobal
Imports melraNo.modRTEGlobal
Imports quanoNex.modStandard

Partial Public Class ctGL

#Region "Variables"
#End Region
    ''' <summary>
    ''' Defines a two-column table named by sNewTable: VatCat holds up to 10 characters and Vattext
    ''' up to 30.
    ''' </summary>
    Private Sub CreateMLGCodes(ByVal sNewTable As String)
        ' The Catch is empty, so an exception, such as an index past the ReDim bound, ends the
        ' method silently and leaves the definition partly filled; every method in this file
        ' follows the same pattern.
        Try


            ' ReDim takes an upper bound, so Fields(1) gives two slots, 0 and 1. Without Preserve
            ' it also discards columns from any earlier call, so calling the method again rebuilds
            ' the list instead of appending to it.
            ReDim MLGCodes.Fields(1)
            '------------------------------------------------------
            'name of the new table
            '------------------------------------------------------
            MLGCodes.Name = sNewTable
            '------------------------------------------------------


            '------------------------------------------------------
            'global fields with default values                     
            MLGCodes.Fields(0).Name = "VatCat"
            ' adWChar columns always carry a Len in this file, while numeric, boolean and type-7
            ' columns never set one.
            MLGCodes.Fields(0).Type = adWChar
            MLGCodes.Fields(0).Len = 10


            'global fields with default values       
            MLGCodes.Fields(1).Name = "Vattext"
            MLGCodes.Fields(1).Type = adWChar
            MLGCodes.Fields(1).Len = 30
            '------------------------------------------------------

            'MLGCodes is not created at the customers database.
            MLGCodes.SetDefault = False

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same shape as CreateMLGCodes but with Chanum at 10 characters and Chatext at 50. These are
    ''' the same widths that CreatetblTemp gives its Chanum and Chatext columns.
    ''' </summary>
    Private Sub CreateMLGAccounts(ByVal sNewTable As String)
        Try


            ReDim MLGAccounts.Fields(1)
            '------------------------------------------------------
            'name of the new table
            '------------------------------------------------------
            MLGAccounts.Name = sNewTable
            '------------------------------------------------------


            '------------------------------------------------------
            'global fields with default values                     
            MLGAccounts.Fields(0).Name = "Chanum"
            MLGAccounts.Fields(0).Type = adWChar
            MLGAccounts.Fields(0).Len = 10


            'global fields with default values       
            MLGAccounts.Fields(1).Name = "Chatext"
            MLGAccounts.Fields(1).Type = adWChar
            MLGAccounts.Fields(1).Len = 50
            '------------------------------------------------------

            'MLGAccounts is not created at the customers database.
            MLGAccounts.SetDefault = False

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Describes a single booking line with one account column, separate debit and credit amount
    ''' columns, foreign-currency code, amount and rate, VAT base, code and percent, and the BkgCC
    ''' and BkgCO codes. The table name comes from sNewTable.
    ''' </summary>
    Private Sub CreateSingleBooking(ByVal sNewTable As String)
        Try
            ' Bound 11 gives twelve slots, 0 through 11. Slots 0 to 10 are filled by literal
            ' index, and one more column is placed through the adBoolean constant further down.
            ReDim SingleBooking.Fields(11)
            '------------------------------------------------------
            'name of the new table
            '------------------------------------------------------
            SingleBooking.Name = sNewTable
            '------------------------------------------------------

            SingleBooking.Fields(0).Name = "BkgAcctNum"
            SingleBooking.Fields(0).Type = adWChar
            SingleBooking.Fields(0).Len = 10


            SingleBooking.Fields(1).Name = "Bkgtext"
            SingleBooking.Fields(1).Type = adWChar
            SingleBooking.Fields(1).Len = 100


            ' Debit and credit are two adDouble columns here. BookingTemplates and the recurring
            ' tables instead hold one amount with separate debit and credit account columns.
            SingleBooking.Fields(2).Name = "BkgAmountDebit"
            SingleBooking.Fields(2).Type = adDouble

            SingleBooking.Fields(3).Name = "BkgAmountCredit"
            SingleBooking.Fields(3).Type = adDouble


            ' BkgFCCode is three characters wide, the same width given to every FC code column in
            ' this file.
            SingleBooking.Fields(4).Name = "BkgFCCode"
            SingleBooking.Fields(4).Type = adWChar
            SingleBooking.Fields(4).Len = 3

            SingleBooking.Fields(5).Name = "BkgFCAmount"
            SingleBooking.Fields(5).Type = adDouble
            SingleBooking.Fields(6).Name = "BkgExchRate"
            SingleBooking.Fields(6).Type = adDouble
            SingleBooking.Fields(7).Name = "BkgVATBase"
            SingleBooking.Fields(7).Type = adDouble


            ' The VAT code allows four characters, matching ChartofAccounts' VatCat and the VAT
            ' code columns of the template and recurring tables.
            SingleBooking.Fields(8).Name = "BkgVATCode"
            SingleBooking.Fields(8).Type = adWChar
            SingleBooking.Fields(8).Len = 4


            SingleBooking.Fields(9).Name = "BkgCC"
            SingleBooking.Fields(9).Type = adWChar
            SingleBooking.Fields(9).Len = 10


            SingleBooking.Fields(10).Name = "BkgCO"
            SingleBooking.Fields(10).Type = adWChar
            SingleBooking.Fields(10).Len = 10


            ' This slot is addressed through the adBoolean constant instead of a literal, so
            ' BkgVatPercent's position in Fields follows that constant's value rather than the
            ' visible 0-to-10 sequence.
            SingleBooking.Fields(adBoolean).Name = "BkgVatPercent"
            SingleBooking.Fields(adBoolean).Type = adDouble

            SingleBooking.SetDefault = False

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a four-column budget table named by sNewTable: an auto-incremented Nr, a
    ''' ten-character account number, and two adDouble amount columns.
    ''' </summary>
    Private Sub CreateTempBudget1(ByVal sNewTable As String)
        Try


            ReDim TempBudget1.Fields(3)
            '------------------------------------------------------
            'name of the new table
            '------------------------------------------------------
            TempBudget1.Name = sNewTable
            '------------------------------------------------------
            TempBudget1.Fields(0).Name = "Nr"
            TempBudget1.Fields(0).Type = adInteger
            ' AuotoInc marks Nr as generated, so inserted rows need not supply it. This method
            ' sets no Indexes, so Nr is not declared a key in this definition.
            TempBudget1.Fields(0).AuotoInc = True

            TempBudget1.Fields(1).Name = "BkgAcctnum"
            TempBudget1.Fields(1).Type = adWChar
            TempBudget1.Fields(1).Len = 10


            ' The square brackets are part of the stored name string, so any code that matches
            ' these two columns by name must include them.
            TempBudget1.Fields(2).Name = "[Current]"
            TempBudget1.Fields(2).Type = adDouble
            TempBudget1.Fields(3).Name = "[Previous]"
            TempBudget1.Fields(3).Type = adDouble

            'TempBudget1 is not created at the customers database.
            TempBudget1.SetDefault = False


        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Defines an eleven-column layout named by sNewTable. It holds adDouble sums for Bkg, Prev and
    ''' PrevPrev debit and credit amounts, a budget sum and an FC sum, next to the account's Chanum,
    ''' Chatext and one-character Chatype.
    ''' </summary>
    Private Sub CreatetblTemp(ByVal sNewTable As String)
        Try


            ' Columns are not grouped by kind: the account columns sit at slots 2, 5 and 6 between
            ' the sums. Any code reading them by position must follow this exact order.
            ReDim tblTemp.Fields(10)
            '------------------------------------------------------
            'name of the new table
            '------------------------------------------------------
            tblTemp.Name = sNewTable
            '------------------------------------------------------
            tblTemp.Fields(0).Name = "SumOfPrevamountCredit"
            tblTemp.Fields(0).Type = adDouble

            tblTemp.Fields(1).Name = "SumOfPrevamountDebit"
            tblTemp.Fields(1).Type = adDouble

            tblTemp.Fields(2).Name = "Chanum"
            tblTemp.Fields(2).Type = adWChar
            tblTemp.Fields(2).Len = 10

            tblTemp.Fields(3).Name = "SumOfBkgamountDebit"
            tblTemp.Fields(3).Type = adDouble

            tblTemp.Fields(4).Name = "SumOfBkgamountCredit"
            tblTemp.Fields(4).Type = adDouble

            tblTemp.Fields(5).Name = "Chatext"
            tblTemp.Fields(5).Type = adWChar
            tblTemp.Fields(5).Len = 50

            tblTemp.Fields(6).Name = "Chatype"
            tblTemp.Fields(6).Type = adWChar
            tblTemp.Fields(6).Len = 1

            tblTemp.Fields(7).Name = "SumOfBudgetAmount"
            tblTemp.Fields(7).Type = adDouble

            tblTemp.Fields(8).Name = "SumOfFCAmount"
            tblTemp.Fields(8).Type = adDouble

            tblTemp.Fields(9).Name = "SumOfPrevPrevamountCredit"
            tblTemp.Fields(9).Type = adDouble

            tblTemp.Fields(10).Name = "SumOfPrevPrevamountDebit"
            tblTemp.Fields(10).Type = adDouble
            tblTemp.SetDefault = False


        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the largest definition in the file: 37 columns, two single-column indexes and a
    ''' BitDefault list of its thirteen boolean columns, all on ChartofAccounts. Only after
    ''' everything is set does the last step assign ChartofAccounts to ChartofAccounts1, so
    ''' ChartofAccounts1 receives the complete definition. sNewTable becomes the Name.
    ''' </summary>
    Private Sub CreateChartofAccounts1(ByVal sNewTable As String)
        Try


            ' Fields(36) gives 37 slots, 0 to 36. Fields, Indexes, each index's field list and
            ' BitDefault are all sized up front. Adding a column or flag therefore means raising
            ' the matching bound first; otherwise the assignment throws and the empty Catch ends
            ' the method.
            ReDim ChartofAccounts.Fields(36)
            '------------------------------------------------------
            'name of the new table
            '------------------------------------------------------
            ReDim ChartofAccounts.Indexes(1)
            ReDim ChartofAccounts.Indexes(0).Fields(0)
            ReDim ChartofAccounts.Indexes(1).Fields(0)
            ' BitDefault(12) gives 13 slots, one for each adBoolean column below, from Vat Group
            ' Flag through preCC.
            ReDim ChartofAccounts.BitDefault(12)
            ChartofAccounts.Name = sNewTable
            '------------------------------------------------------

            ChartofAccounts.Fields(0).Name = "Nr"
            ChartofAccounts.Fields(0).Type = adInteger
            ChartofAccounts.Fields(0).AuotoInc = True
            ChartofAccounts.Fields(1).Name = "Code"
            ChartofAccounts.Fields(1).Type = adWChar
            ChartofAccounts.Fields(1).Len = 10

            ChartofAccounts.Fields(2).Name = "Description"
            ChartofAccounts.Fields(2).Type = adWChar
            ChartofAccounts.Fields(2).Len = 30
            ChartofAccounts.Fields(3).Name = "Category"
            ChartofAccounts.Fields(3).Type = adInteger
            ChartofAccounts.Fields(4).Name = "Kind"
            ChartofAccounts.Fields(4).Type = adInteger
            ChartofAccounts.Fields(5).Name = "Class"
            ChartofAccounts.Fields(5).Type = adWChar
            ChartofAccounts.Fields(5).Len = 10
            ChartofAccounts.Fields(6).Name = "Group"
            ChartofAccounts.Fields(6).Type = adWChar
            ChartofAccounts.Fields(6).Len = 10
            ChartofAccounts.Fields(7).Name = "Subgroup"
            ChartofAccounts.Fields(7).Type = adWChar
            ChartofAccounts.Fields(7).Len = 10
            'group of checkboxes
            ChartofAccounts.Fields(8).Name = "Vat Group Flag"
            ChartofAccounts.Fields(8).Type = adBoolean
            ' Each adBoolean column is paired at once with a BitDefault entry holding the column's
            ' name. BitDefault slots count boolean columns, not field positions, so Locked at
            ' field 12 is BitDefault(2) and preCC at field 36 is BitDefault(12).
            ChartofAccounts.BitDefault(0) = "Vat Group Flag"
            ChartofAccounts.Fields(9).Name = "Depr Group Flag"
            ChartofAccounts.Fields(9).Type = adBoolean
            ChartofAccounts.BitDefault(1) = "Depr Group Flag"
            ChartofAccounts.Fields(10).Name = "Type"
            ChartofAccounts.Fields(10).Type = adInteger

            ' As in CreateSingleBooking, this Fields slot comes from the adBoolean constant.
            ' VatCat here is four characters wide.
            ChartofAccounts.Fields(adBoolean).Name = "VatCat"
            ChartofAccounts.Fields(adBoolean).Type = adWChar
            ChartofAccounts.Fields(adBoolean).Len = 4

            ChartofAccounts.Fields(12).Name = "Locked"
            ChartofAccounts.Fields(12).Type = adBoolean
            ChartofAccounts.BitDefault(2) = "Locked"
            ChartofAccounts.Fields(13).Name = "Depr Account"
            ChartofAccounts.Fields(13).Type = adWChar
            ChartofAccounts.Fields(13).Len = 10

            ChartofAccounts.Fields(14).Name = "Depr"
            ChartofAccounts.Fields(14).Type = adDouble

            ChartofAccounts.Fields(15).Name = "Comment 1"
            ChartofAccounts.Fields(15).Type = adWChar
            ChartofAccounts.Fields(15).Len = 100
            ChartofAccounts.Fields(16).Name = "Comment 2"
            ChartofAccounts.Fields(16).Type = adWChar
            ChartofAccounts.Fields(16).Len = 100



            ChartofAccounts.Fields(17).Name = "Allow FC"
            ChartofAccounts.Fields(17).Type = adBoolean
            ChartofAccounts.BitDefault(3) = "Allow FC"
            ChartofAccounts.Fields(18).Name = "FC Code"
            ChartofAccounts.Fields(18).Type = adWChar
            ChartofAccounts.Fields(18).Len = 3
            ChartofAccounts.Fields(19).Name = "Default Group"
            ChartofAccounts.Fields(19).Type = adWChar
            ChartofAccounts.Fields(19).Len = 10
            ChartofAccounts.Fields(20).Name = "Sett Account"
            ChartofAccounts.Fields(20).Type = adWChar
            ChartofAccounts.Fields(20).Len = 10



            'Cost pool allocation fields

            ChartofAccounts.Fields(21).Name = "Cost Center"
            ChartofAccounts.Fields(21).Type = adWChar
            ChartofAccounts.Fields(21).Len = 10
            ChartofAccounts.Fields(22).Name = "CC Needed"
            ChartofAccounts.Fields(22).Type = adBoolean
            ChartofAccounts.BitDefault(4) = "CC Needed"
            ChartofAccounts.Fields(23).Name = "CC Fixed"
            ChartofAccounts.Fields(23).Type = adBoolean
            ChartofAccounts.BitDefault(5) = "CC Fixed"
            ChartofAccounts.Fields(24).Name = "CC Not Allowed"
            ChartofAccounts.Fields(24).Type = adBoolean
            ChartofAccounts.BitDefault(6) = "CC Not Allowed"
            ChartofAccounts.Fields(25).Name = "Cost Object"
            ChartofAccounts.Fields(25).Type = adWChar
            ChartofAccounts.Fields(25).Len = 10
            ChartofAccounts.Fields(26).Name = "CO Needed"
            ChartofAccounts.Fields(26).Type = adBoolean
            ChartofAccounts.BitDefault(7) = "CO Needed"
            ChartofAccounts.Fields(27).Name = "CO Fixed"
            ChartofAccounts.Fields(27).Type = adBoolean
            ChartofAccounts.BitDefault(8) = "CO Fixed"
            ChartofAccounts.Fields(28).Name = "CO Not Allowed"
            ChartofAccounts.Fields(28).Type = adBoolean
            ChartofAccounts.BitDefault(9) = "CO Not Allowed"

            'VP Update fields
            ChartofAccounts.Fields(29).Name = "Skip Flag"
            ChartofAccounts.Fields(29).Type = adBoolean
            ChartofAccounts.BitDefault(10) = "Skip Flag"
            ChartofAccounts.Fields(30).Name = "Productive"
            ChartofAccounts.Fields(30).Type = adBoolean
            ' BitDefault is also indexed through adBoolean here, placed between entries 10 and 12.
            ' Both the Fields and BitDefault positions of these flags therefore depend on that
            ' constant.
            ChartofAccounts.BitDefault(adBoolean) = "Productive"
            ChartofAccounts.Fields(31).Name = "BAB Code"
            ChartofAccounts.Fields(31).Type = adInteger

            'audit fields
            ChartofAccounts.Fields(32).Name = "Date Entered"
            ' The type is set with the literal 7 instead of a named constant. The same is done for
            ' every column in this file whose name contains Date, EntryDate or Valid.
            ChartofAccounts.Fields(32).Type = 7
            ChartofAccounts.Fields(33).Name = "Entered By"
            ChartofAccounts.Fields(33).Type = adWChar
            ChartofAccounts.Fields(33).Len = 10
            ChartofAccounts.Fields(34).Name = "Date Updated"
            ChartofAccounts.Fields(34).Type = 7
            ChartofAccounts.Fields(35).Name = "Updated By"
            ChartofAccounts.Fields(35).Type = adWChar
            ChartofAccounts.Fields(35).Len = 10

            'preCC fields
            ChartofAccounts.Fields(36).Name = "preCC"
            ChartofAccounts.Fields(36).Type = adBoolean
            ChartofAccounts.BitDefault(12) = "preCC"

            ' Nr, the auto-incremented column, is the primary key, and CodeKey indexes Code as a
            ' second, non-primary index. Index fields refer to columns by name string, so renaming
            ' Nr or Code requires changing these strings too.
            ChartofAccounts.Indexes(0).Name = "PrimaryKey"
            ChartofAccounts.Indexes(0).Fields(0).Name = "Nr"
            ChartofAccounts.Indexes(0).PrimaryKey = True

            ChartofAccounts.Indexes(1).Name = "CodeKey"
            ChartofAccounts.Indexes(1).Fields(0).Name = "Code"
            ChartofAccounts.Indexes(1).PrimaryKey = False
            'ChartofAccounts is not created at the customers database.
            ChartofAccounts.SetDefault = False
            ' CreateTempTable creates ChartofAccounts1.
            ChartofAccounts1 = ChartofAccounts

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Defines BookingTemplates under a fixed name. It has an auto-incremented Nr key, debit and
    ''' credit account columns with BkgCC and BkgCO columns for each side, VAT and FC codes, text,
    ''' one amount, VAT base, FC amount, exchange rate, VAT percent and four audit columns.
    ''' </summary>
    Private Sub MakeBookingTemplates()
        Try


            ' Bound 18 gives 19 columns. Indexes(0) with one field slot leaves room for exactly
            ' one single-column primary key.
            ReDim BookingTemplates.Fields(18)
            '------------------------------------------------------
            'name of the new table
            '------------------------------------------------------
            ReDim BookingTemplates.Indexes(0)
            ReDim BookingTemplates.Indexes(0).Fields(0)
            BookingTemplates.Name = "BookingTemplates"
            '------------------------------------------------------

            BookingTemplates.Fields(0).Name = "Nr"
            BookingTemplates.Fields(0).Type = adInteger
            BookingTemplates.Fields(0).AuotoInc = True

            BookingTemplates.Fields(1).Name = "BkgDebit"
            BookingTemplates.Fields(1).Type = adWChar
            BookingTemplates.Fields(1).Len = 10

            BookingTemplates.Fields(2).Name = "BkgCredit"
            BookingTemplates.Fields(2).Type = adWChar
            BookingTemplates.Fields(2).Len = 10

            BookingTemplates.Fields(3).Name = "BkgCCCredit"
            BookingTemplates.Fields(3).Type = adWChar
            BookingTemplates.Fields(3).Len = 10

            BookingTemplates.Fields(4).Name = "BkgCOCredit"
            BookingTemplates.Fields(4).Type = adWChar
            BookingTemplates.Fields(4).Len = 10

            BookingTemplates.Fields(5).Name = "BkgCCDebit"
            BookingTemplates.Fields(5).Type = adWChar
            BookingTemplates.Fields(5).Len = 10

            BookingTemplates.Fields(6).Name = "BkgCODebit"
            BookingTemplates.Fields(6).Type = adWChar
            BookingTemplates.Fields(6).Len = 10

            BookingTemplates.Fields(7).Name = "BkgVatCode"
            BookingTemplates.Fields(7).Type = adWChar
            BookingTemplates.Fields(7).Len = 4

            BookingTemplates.Fields(8).Name = "BkgFCCode"
            BookingTemplates.Fields(8).Type = adWChar
            BookingTemplates.Fields(8).Len = 3

            BookingTemplates.Fields(9).Name = "BkgText"
            BookingTemplates.Fields(9).Type = adWChar
            BookingTemplates.Fields(9).Len = 100

            ' Amount columns run BkgAmount, BkgVatBase, BkgFCAmount, BkgExchRate here and in
            ' RecurForBooking. RecurBookStanding swaps the last two, so copying by position
            ' between these tables would exchange FC amounts and rates.
            BookingTemplates.Fields(10).Name = "BkgAmount"
            BookingTemplates.Fields(10).Type = adDouble

            ' This slot is again addressed through the adBoolean constant, so BkgVatBase's
            ' position follows that constant's value.
            BookingTemplates.Fields(adBoolean).Name = "BkgVatBase"
            BookingTemplates.Fields(adBoolean).Type = adDouble

            BookingTemplates.Fields(12).Name = "BkgFCAmount"
            BookingTemplates.Fields(12).Type = adDouble

            BookingTemplates.Fields(13).Name = "BkgExchRate"
            BookingTemplates.Fields(13).Type = adDouble

            BookingTemplates.Fields(14).Name = "BkgVatPercent"
            BookingTemplates.Fields(14).Type = adDouble

            ' The four audit columns use the same names, types and 10-character user widths as the
            ' audit blocks in ChartofAccounts and RecurBooking.
            BookingTemplates.Fields(15).Name = "Date Entered"
            BookingTemplates.Fields(15).Type = 7

            BookingTemplates.Fields(16).Name = "Entered By"
            BookingTemplates.Fields(16).Type = adWChar
            BookingTemplates.Fields(16).Len = 10

            BookingTemplates.Fields(17).Name = "Date Updated"
            BookingTemplates.Fields(17).Type = 7

            BookingTemplates.Fields(18).Name = "Updated By"
            BookingTemplates.Fields(18).Type = adWChar
            BookingTemplates.Fields(18).Len = 10

            BookingTemplates.Indexes(0).Name = "PrimaryKey"
            BookingTemplates.Indexes(0).Fields(0).Name = "Nr"
            BookingTemplates.Indexes(0).PrimaryKey = True

            'BookingTemplates is not created at the customers database.
            BookingTemplates.SetDefault = False


        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Defines RecurForBooking under a fixed name: the booking columns of BookingTemplates plus
    ''' BkgEntryDate, without audit columns. Its key BookingNr is a plain adInteger without
    ''' AuotoInc, so rows take their BookingNr values from whoever inserts them.
    ''' </summary>
    Private Sub MakeRecurForBooking()
        Try


            ' Bound 15 gives sixteen columns, and all slots are filled by literal index.
            ReDim RecurForBooking.Fields(15)
            '------------------------------------------------------
            'name of the new table
            '------------------------------------------------------
            ReDim RecurForBooking.Indexes(0)
            ReDim RecurForBooking.Indexes(0).Fields(0)
            RecurForBooking.Name = "RecurForBooking"
            '------------------------------------------------------


            '------------------------------------------------------


            RecurForBooking.Fields(0).Name = "BookingNr"
            RecurForBooking.Fields(0).Type = adInteger

            RecurForBooking.Fields(1).Name = "BkgDebit"
            RecurForBooking.Fields(1).Type = adWChar
            RecurForBooking.Fields(1).Len = 10

            RecurForBooking.Fields(2).Name = "BkgCredit"
            RecurForBooking.Fields(2).Type = adWChar
            RecurForBooking.Fields(2).Len = 10

            RecurForBooking.Fields(3).Name = "BkgCCCredit"
            RecurForBooking.Fields(3).Type = adWChar
            RecurForBooking.Fields(3).Len = 10

            RecurForBooking.Fields(4).Name = "BkgCOCredit"
            RecurForBooking.Fields(4).Type = adWChar
            RecurForBooking.Fields(4).Len = 10

            RecurForBooking.Fields(5).Name = "BkgCCDebit"
            RecurForBooking.Fields(5).Type = adWChar
            RecurForBooking.Fields(5).Len = 10

            RecurForBooking.Fields(6).Name = "BkgCODebit"
            RecurForBooking.Fields(6).Type = adWChar
            RecurForBooking.Fields(6).Len = 10

            RecurForBooking.Fields(7).Name = "BkgVatCode"
            RecurForBooking.Fields(7).Type = adWChar
            RecurForBooking.Fields(7).Len = 4

            RecurForBooking.Fields(8).Name = "BkgFCCode"
            RecurForBooking.Fields(8).Type = adWChar
            RecurForBooking.Fields(8).Len = 3

            RecurForBooking.Fields(9).Name = "BkgText"
            RecurForBooking.Fields(9).Type = adWChar
            RecurForBooking.Fields(9).Len = 100

            RecurForBooking.Fields(10).Name = "BkgEntryDate"
            RecurForBooking.Fields(10).Type = 7

            RecurForBooking.Fields(11).Name = "BkgAmount"
            RecurForBooking.Fields(11).Type = adDouble

            RecurForBooking.Fields(12).Name = "BkgVatBase"
            RecurForBooking.Fields(12).Type = adDouble

            RecurForBooking.Fields(13).Name = "BkgFCAmount"
            RecurForBooking.Fields(13).Type = adDouble

            RecurForBooking.Fields(14).Name = "BkgExchRate"
            RecurForBooking.Fields(14).Type = adDouble

            RecurForBooking.Fields(15).Name = "BkgVatPercent"
            RecurForBooking.Fields(15).Type = adDouble


            ' The primary key is on BookingNr. Every other keyed definition in this file uses an
            ' Nr column.
            RecurForBooking.Indexes(0).Name = "PrimaryKey"
            RecurForBooking.Indexes(0).Fields(0).Name = "BookingNr"
            RecurForBooking.Indexes(0).PrimaryKey = True

            'RecurForBooking is not created at the customers database.
            RecurForBooking.SetDefault = False

            '------------------------------------------------------

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines RecurBookStanding under a fixed name. It has the same Bkg columns as RecurForBooking
    ''' plus an auto-incremented Nr key, a RecurNr integer column and a BkgInactive boolean; RecurNr
    ''' gets no index of its own here.
    ''' </summary>
    Private Sub MakeRecurBookStanding()
        Try
            ReDim RecurBookStanding.Fields(17)
            '------------------------------------------------------
            'name of the new table
            '------------------------------------------------------
            ReDim RecurBookStanding.Indexes(0)
            ReDim RecurBookStanding.Indexes(0).Fields(0)
            ' bitDefault is the same member as BitDefault in CreateChartofAccounts1, since Visual
            ' Basic ignores case. Its single slot covers BkgInactive, the only boolean column.
            ReDim RecurBookStanding.bitDefault(0)
            RecurBookStanding.Name = "RecurBookStanding"
            '------------------------------------------------------

            RecurBookStanding.Fields(0).Name = "Nr"
            RecurBookStanding.Fields(0).Type = adInteger
            RecurBookStanding.Fields(0).AuotoInc = True

            RecurBookStanding.Fields(1).Name = "BkgDebit"
            RecurBookStanding.Fields(1).Type = adWChar
            RecurBookStanding.Fields(1).Len = 10

            RecurBookStanding.Fields(2).Name = "BkgCredit"
            RecurBookStanding.Fields(2).Type = adWChar
            RecurBookStanding.Fields(2).Len = 10

            RecurBookStanding.Fields(3).Name = "BkgCCCredit"
            RecurBookStanding.Fields(3).Type = adWChar
            RecurBookStanding.Fields(3).Len = 10

            RecurBookStanding.Fields(4).Name = "BkgCOCredit"
            RecurBookStanding.Fields(4).Type = adWChar
            RecurBookStanding.Fields(4).Len = 10

            RecurBookStanding.Fields(5).Name = "BkgCCDebit"
            RecurBookStanding.Fields(5).Type = adWChar
            RecurBookStanding.Fields(5).Len = 10

            RecurBookStanding.Fields(6).Name = "BkgCODebit"
            RecurBookStanding.Fields(6).Type = adWChar
            RecurBookStanding.Fields(6).Len = 10

            RecurBookStanding.Fields(7).Name = "BkgVatCode"
            RecurBookStanding.Fields(7).Type = adWChar
            RecurBookStanding.Fields(7).Len = 4

            RecurBookStanding.Fields(8).Name = "BkgFCCode"
            RecurBookStanding.Fields(8).Type = adWChar
            RecurBookStanding.Fields(8).Len = 3

            RecurBookStanding.Fields(9).Name = "BkgText"
            RecurBookStanding.Fields(9).Type = adWChar
            RecurBookStanding.Fields(9).Len = 100

            RecurBookStanding.Fields(10).Name = "BkgEntryDate"
            RecurBookStanding.Fields(10).Type = 7

            ' RecurNr takes the slot indexed by adBoolean, placed between BkgEntryDate at 10 and
            ' BkgAmount at 12.
            RecurBookStanding.Fields(adBoolean).Name = "RecurNr"
            RecurBookStanding.Fields(adBoolean).Type = adInteger

            RecurBookStanding.Fields(12).Name = "BkgAmount"
            RecurBookStanding.Fields(12).Type = adDouble

            RecurBookStanding.Fields(13).Name = "BkgVatBase"
            RecurBookStanding.Fields(13).Type = adDouble

            ' BkgExchRate comes before BkgFCAmount here, the reverse of BookingTemplates and
            ' RecurForBooking.
            RecurBookStanding.Fields(14).Name = "BkgExchRate"
            RecurBookStanding.Fields(14).Type = adDouble

            RecurBookStanding.Fields(15).Name = "BkgFCAmount"
            RecurBookStanding.Fields(15).Type = adDouble

            RecurBookStanding.Fields(16).Name = "BkgVatPercent"
            RecurBookStanding.Fields(16).Type = adDouble

            RecurBookStanding.Fields(17).Name = "BkgInactive"
            RecurBookStanding.Fields(17).Type = adBoolean
            RecurBookStanding.bitDefault(0) = "BkgInactive"

            RecurBookStanding.Indexes(0).Name = "PrimaryKey"
            RecurBookStanding.Indexes(0).Fields(0).Name = "Nr"
            RecurBookStanding.Indexes(0).PrimaryKey = True

            RecurBookStanding.SetDefault = False

        Catch exc As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Defines RecurBooking under a fixed name: 24 columns (bound 23) with Rec-prefixed debit,
    ''' credit, VAT, FC and text data. It also has a RecValidFrom/RecValidUntil window,
    ''' RecPeriodicity, RecNoOfRecord, RecStatus and the audit block, and is keyed on an
    ''' auto-incremented Nr.
    ''' </summary>
    Private Sub MakeRecurBooking()
        Try
            ReDim RecurBooking.Fields(23)
            '------------------------------------------------------
            'name of the new table
            '------------------------------------------------------
            ReDim RecurBooking.Indexes(0)
            ReDim RecurBooking.Indexes(0).Fields(0)
            RecurBooking.Name = "RecurBooking"
            '------------------------------------------------------


            '------------------------------------------------------

            RecurBooking.Fields(0).Name = "Nr"
            RecurBooking.Fields(0).Type = adInteger
            RecurBooking.Fields(0).AuotoInc = True

            RecurBooking.Fields(1).Name = "RecDebit"
            RecurBooking.Fields(1).Type = adWChar
            RecurBooking.Fields(1).Len = 10

            RecurBooking.Fields(2).Name = "RecCredit"
            RecurBooking.Fields(2).Type = adWChar
            RecurBooking.Fields(2).Len = 10

            RecurBooking.Fields(3).Name = "RecCCCredit"
            RecurBooking.Fields(3).Type = adWChar
            RecurBooking.Fields(3).Len = 10

            RecurBooking.Fields(4).Name = "RecCOCredit"
            RecurBooking.Fields(4).Type = adWChar
            RecurBooking.Fields(4).Len = 10

            RecurBooking.Fields(5).Name = "RecCCDebit"
            RecurBooking.Fields(5).Type = adWChar
            RecurBooking.Fields(5).Len = 10

            RecurBooking.Fields(6).Name = "RecCODebit"
            RecurBooking.Fields(6).Type = adWChar
            RecurBooking.Fields(6).Len = 10

            RecurBooking.Fields(7).Name = "RecVatCode"
            RecurBooking.Fields(7).Type = adWChar
            RecurBooking.Fields(7).Len = 4

            RecurBooking.Fields(8).Name = "RecFCCode"
            RecurBooking.Fields(8).Type = adWChar
            RecurBooking.Fields(8).Len = 3

            ' RecText allows 50 characters, while BkgText in the booking tables allows 100.
            RecurBooking.Fields(9).Name = "RecText"
            RecurBooking.Fields(9).Type = adWChar
            RecurBooking.Fields(9).Len = 50

            RecurBooking.Fields(10).Name = "RecValidFrom"
            RecurBooking.Fields(10).Type = 7

            ' This slot also comes from the adBoolean constant, so RecValidUntil's position
            ' follows that constant's value.
            RecurBooking.Fields(adBoolean).Name = "RecValidUntil"
            RecurBooking.Fields(adBoolean).Type = 7

            RecurBooking.Fields(12).Name = "RecAmount"
            RecurBooking.Fields(12).Type = adDouble

            RecurBooking.Fields(13).Name = "RecVatBase"
            RecurBooking.Fields(13).Type = adDouble

            RecurBooking.Fields(14).Name = "RecExchRate"
            RecurBooking.Fields(14).Type = adDouble

            RecurBooking.Fields(15).Name = "RecFCAmount"
            RecurBooking.Fields(15).Type = adDouble

            RecurBooking.Fields(16).Name = "RecVatPercent"
            RecurBooking.Fields(16).Type = adDouble

            RecurBooking.Fields(17).Name = "RecPeriodicity"
            RecurBooking.Fields(17).Type = adInteger

            RecurBooking.Fields(18).Name = "RecNoOfRecord"
            RecurBooking.Fields(18).Type = adInteger

            ' RecStatus is stored as adDouble, unlike the adInteger RecPeriodicity and
            ' RecNoOfRecord before it.
            RecurBooking.Fields(19).Name = "RecStatus"
            RecurBooking.Fields(19).Type = adDouble

            'audit fields
            RecurBooking.Fields(20).Name = "Date Entered"
            RecurBooking.Fields(20).Type = 7
            RecurBooking.Fields(21).Name = "Entered By"
            RecurBooking.Fields(21).Type = adWChar
            RecurBooking.Fields(21).Len = 10
            RecurBooking.Fields(22).Name = "Date Updated"
            RecurBooking.Fields(22).Type = 7
            RecurBooking.Fields(23).Name = "Updated By"
            RecurBooking.Fields(23).Type = adWChar
            RecurBooking.Fields(23).Len = 10

            ' Only Nr is indexed. The validity dates and RecPeriodicity get no index in this
            ' definition.
            RecurBooking.Indexes(0).Name = "PrimaryKey"
            RecurBooking.Indexes(0).Fields(0).Name = "Nr"
            RecurBooking.Indexes(0).PrimaryKey = True

            'RecurBooking is not created at the customers database.
            RecurBooking.SetDefault = False

        Catch exc As Exception
        End Try
    End Sub


End Class
