' Builds in-memory table definitions. Each private Sub fills one class-level definition object
' with a table name and an ordered list of columns. Each column gets a name, an ADO data type
' constant, a character length for adWChar columns and an optional auto-increment flag. The object
' also gets its indexes with their key columns, and, for tables with Boolean columns, the names of
' those columns in BitDefault. Every Sub first ReDims its arrays to exact upper bounds and only
' then assigns slots, so each bound must equal the highest slot written. The Subs share no state
' with each other and can run in any order.
Imports melraNo.innGlobal
Imports fenmeTia.basGeneral
Imports ixleNia.basStartup
Imports ixleNia.basTrans
Imports vallaTro.ctGL
Imports fennoNex.basDatabase
Imports calsaVel.basMessages

Partial Public Class ctGL

    ''' <summary>
    ''' Defines the FilterDef table. It has an auto-numbered key, a two-character code and a
    ''' 50-character name, and four long-text columns named for a filter's fields, table, operators
    ''' and parameters. These are followed by a sort number and the four audit columns that most
    ''' tables in this file end with.
    ''' </summary>
    Private Sub MakeFilterDef()
        Try
            ' ReDim without Preserve throws away any earlier contents, so a repeated call starts
            ' from empty elements. Bound 11 gives twelve columns, slots 0 to 11, and it must be
            ' raised for every column added below. An index past the bound raises
            ' IndexOutOfRangeException, which the Catch absorbs, so the assignments after it would
            ' not run.
            ReDim FilterDef.Fields(11)
            ReDim FilterDef.Indexes(2)
            ' Each index's own Fields array must be sized before its key column names are set;
            ' every index here has one key column, hence bound 0.
            ReDim FilterDef.Indexes(0).Fields(0)
            ReDim FilterDef.Indexes(1).Fields(0)
            ReDim FilterDef.Indexes(2).Fields(0)

            ' Name is the table name this definition carries; of all the Subs here, only the
            ' MLG005 one picks it at run time.
            FilterDef.Name = "FilterDef"

            FilterDef.Fields(0).Name = "FLTNum"
            FilterDef.Fields(0).Type = adInteger
            ' Only this column is flagged auto-increment, and FLTNumKey below makes it the
            ' primary-key column.
            FilterDef.Fields(0).AuotoInc = True

            FilterDef.Fields(1).Name = "FLTCode"
            FilterDef.Fields(1).Type = adWChar
            FilterDef.Fields(1).Len = 2

            FilterDef.Fields(2).Name = "FLTName"
            FilterDef.Fields(2).Type = adWChar
            FilterDef.Fields(2).Len = 50

            FilterDef.Fields(3).Name = "FLTFields"
            ' adLongVarWChar is ADO's long Unicode text type, so these four columns carry no Len,
            ' unlike the fixed-width adWChar columns.
            FilterDef.Fields(3).Type = adLongVarWChar

            FilterDef.Fields(4).Name = "FLTTable"
            FilterDef.Fields(4).Type = adLongVarWChar

            FilterDef.Fields(5).Name = "FLTOperators"
            FilterDef.Fields(5).Type = adLongVarWChar

            FilterDef.Fields(6).Name = "FLTParameters"
            FilterDef.Fields(6).Type = adLongVarWChar

            FilterDef.Fields(7).Name = "FLTSortNum"
            FilterDef.Fields(7).Type = adInteger


            ' Audit columns are two dates and two ten-character user names; the same four appear
            ' on most tables in this file, with the user columns widened to 30 only in MLG005.
            FilterDef.Fields(8).Name = "Date Entered"
            FilterDef.Fields(8).Type = adDate

            FilterDef.Fields(9).Name = "Entered By"
            FilterDef.Fields(9).Type = adWChar
            FilterDef.Fields(9).Len = 10

            FilterDef.Fields(10).Name = "Date Updated"
            FilterDef.Fields(10).Type = adDate

            FilterDef.Fields(11).Name = "Updated By"
            FilterDef.Fields(11).Type = adWChar
            FilterDef.Fields(11).Len = 10

            ' Of the three indexes only FLTNumKey is flagged PrimaryKey; FLTCodeKey and FLTNameKey
            ' each cover one column and are flagged False.
            FilterDef.Indexes(0).Name = "FLTNumKey"
            FilterDef.Indexes(0).Fields(0).Name = "FLTNum"
            FilterDef.Indexes(0).PrimaryKey = True

            FilterDef.Indexes(1).Name = "FLTCodeKey"
            FilterDef.Indexes(1).Fields(0).Name = "FLTCode"
            FilterDef.Indexes(1).PrimaryKey = False

            FilterDef.Indexes(2).Name = "FLTNameKey"
            FilterDef.Indexes(2).Fields(0).Name = "FLTName"
            FilterDef.Indexes(2).PrimaryKey = False

            ' FilterDef has no Boolean columns, so unlike MLG001, MLG003, MLG004 and MLG005 it
            ' never sizes or fills BitDefault.
            FilterDef.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines the Reports table: an auto-numbered Nr, a 50-character Variable and four
    ''' 50-character label columns numbered 0 to 3, with no audit columns.
    ''' </summary>
    Private Sub MakeReports()
        Try
            ' Bound 5 covers Nr, Variable and Label 0 to Label 3; the two indexes each have one
            ' key column, hence the three index ReDims.
            ReDim Reports.Fields(5)
            ReDim Reports.Indexes(1)
            ReDim Reports.Indexes(0).Fields(0)
            ReDim Reports.Indexes(1).Fields(0)

            Reports.Name = "Reports"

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

            Reports.Indexes(0).Name = "PrimaryKey"
            Reports.Indexes(0).Fields(0).Name = "Nr"
            Reports.Indexes(0).PrimaryKey = True

            ' VariableKey adds a secondary index on the Variable text alone; it is not flagged as
            ' primary.
            Reports.Indexes(1).Name = "VariableKey"
            Reports.Indexes(1).Fields(0).Name = "Variable"
            Reports.Indexes(1).PrimaryKey = False

            Reports.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines Temp as a single ten-character column, ID_Number, which alone forms the primary-key
    ''' index.
    ''' </summary>
    Private Sub MakeTemp()
        Try
            ' Bound 0 on all three arrays: one column, one index, one key column.
            ReDim Temp.Fields(0)
            ReDim Temp.Indexes(0)
            ReDim Temp.Indexes(0).Fields(0)

            Temp.Name = "Temp"

            Temp.Fields(0).Name = "ID_Number"
            Temp.Fields(0).Type = adWChar
            Temp.Fields(0).Len = 10

            Temp.Indexes(0).Name = "PrimaryKey"
            Temp.Indexes(0).Fields(0).Name = "ID_Number"
            Temp.Indexes(0).PrimaryKey = True

            Temp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines StandardText: an auto-numbered Nr primary key, a 30-character Description and the
    ''' four audit columns.
    ''' </summary>
    Private Sub MakeStandardText()
        Try
            ReDim StandardText.Fields(5)
            ReDim StandardText.Indexes(0)
            ReDim StandardText.Indexes(0).Fields(0)

            StandardText.Name = "StandardText"

            StandardText.Fields(0).Name = "Nr"
            StandardText.Fields(0).Type = adInteger
            StandardText.Fields(0).AuotoInc = True

            StandardText.Fields(1).Name = "Description"
            StandardText.Fields(1).Type = adWChar
            StandardText.Fields(1).Len = 30

            StandardText.Fields(2).Name = "Date Entered"
            StandardText.Fields(2).Type = adDate

            StandardText.Fields(3).Name = "Entered By"
            StandardText.Fields(3).Type = adWChar
            StandardText.Fields(3).Len = 10

            StandardText.Fields(4).Name = "Date Updated"
            StandardText.Fields(4).Type = adDate

            StandardText.Fields(5).Name = "Updated By"
            StandardText.Fields(5).Type = adWChar
            StandardText.Fields(5).Len = 10

            StandardText.Indexes(0).Name = "PrimaryKey"
            StandardText.Indexes(0).Fields(0).Name = "Nr"
            StandardText.Indexes(0).PrimaryKey = True

            StandardText.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLG010, a table of per-period rows for a Chanum. It carries CharbalDebit,
    ''' CharbalCredit and ChaVATBase, all adCurrency, and is keyed by the combination of Chanum,
    ''' year period and month period.
    ''' </summary>
    Private Sub CompanyMLG010()
        Try
            ReDim MLG010.Fields(9)
            ReDim MLG010.Indexes(0)
            ' The primary key has three columns, so its Fields array needs bound 2, and the order
            ' set below, Chanum first, is the key's column order. For example, one Chanum may have
            ' a row for a given year value with month 1 and another with month 2, but only one row
            ' for each such pair.
            ReDim MLG010.Indexes(0).Fields(2)

            MLG010.Name = "MLG010"

            MLG010.Fields(0).Name = "Chanum"
            MLG010.Fields(0).Type = adWChar
            MLG010.Fields(0).Len = 10

            MLG010.Fields(1).Name = "ChanumYearperiod"
            MLG010.Fields(1).Type = adWChar
            ' The year period is stored as four characters of text while the month period is an
            ' integer, so a key lookup has to supply both in their own types.
            MLG010.Fields(1).Len = 4

            MLG010.Fields(2).Name = "ChanumMonthperiod"
            MLG010.Fields(2).Type = adInteger

            MLG010.Fields(3).Name = "CharbalDebit"
            ' adCurrency is ADO's fixed-point type scaled by 10,000, so amounts keep exactly four
            ' decimal places, e.g. 12.3456.
            MLG010.Fields(3).Type = adCurrency

            MLG010.Fields(4).Name = "CharbalCredit"
            MLG010.Fields(4).Type = adCurrency

            MLG010.Fields(5).Name = "ChaVATBase"
            MLG010.Fields(5).Type = adCurrency

            MLG010.Fields(6).Name = "Date Entered"
            MLG010.Fields(6).Type = adDate

            MLG010.Fields(7).Name = "Entered By"
            MLG010.Fields(7).Type = adWChar
            MLG010.Fields(7).Len = 10

            MLG010.Fields(8).Name = "Date Updated"
            MLG010.Fields(8).Type = adDate

            MLG010.Fields(9).Name = "Updated By"
            MLG010.Fields(9).Type = adWChar
            MLG010.Fields(9).Len = 10

            MLG010.Indexes(0).Name = "PrimaryKey"
            MLG010.Indexes(0).Fields(0).Name = "Chanum"
            MLG010.Indexes(0).Fields(1).Name = "ChanumYearPeriod"
            MLG010.Indexes(0).Fields(2).Name = "ChanumMonthPeriod"
            MLG010.Indexes(0).PrimaryKey = True

            MLG010.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines the MLG005 lines; bTempFlag chooses only the table name, MLG005T or MLG005, while
    ''' the columns and indexes are identical. Both variants fill the same MLG005 object, so calling
    ''' with True and then False leaves Name = "MLG005". The definition therefore has to be used
    ''' before the next call replaces it.
    ''' </summary>
    Private Sub CompanyMLG005(ByVal bTempFlag As Boolean)
        Try
            ' There are 33 columns (0 to 32), two indexes, a three-column primary key and three
            ' Boolean columns in BitDefault (0 to 2). Each bound must rise together with the
            ' assignments below.
            ReDim MLG005.Fields(32)
            ReDim MLG005.Indexes(1)
            ReDim MLG005.Indexes(0).Fields(2)
            ReDim MLG005.Indexes(1).Fields(0)
            ' BitDefault holds the names of the Boolean columns in the order they are assigned, so
            ' its bound equals the number of adBoolean columns minus one, here 3 - 1 = 2.
            ReDim MLG005.BitDefault(2)

            If bTempFlag Then
                MLG005.Name = "MLG005T"
            Else
                MLG005.Name = "MLG005"
            End If

            MLG005.Fields(0).Name = "Bkgvouchergr"
            MLG005.Fields(0).Type = adWChar
            MLG005.Fields(0).Len = 3

            MLG005.Fields(1).Name = "Bkgvoucher"
            MLG005.Fields(1).Type = adInteger

            MLG005.Fields(2).Name = "Bkgvouchseq"
            MLG005.Fields(2).Type = adInteger

            MLG005.Fields(3).Name = "Bkgentrydate"
            MLG005.Fields(3).Type = adDate

            MLG005.Fields(4).Name = "Bkgvoudate"
            MLG005.Fields(4).Type = adDate

            MLG005.Fields(5).Name = "Bkgacctnum"
            MLG005.Fields(5).Type = adWChar
            MLG005.Fields(5).Len = 10

            MLG005.Fields(6).Name = "BkgacctnumOpp"
            MLG005.Fields(6).Type = adWChar
            MLG005.Fields(6).Len = 10

            MLG005.Fields(7).Name = "Bkgtext"
            MLG005.Fields(7).Type = adWChar
            MLG005.Fields(7).Len = 100

            MLG005.Fields(8).Name = "BkgamountDebit"
            MLG005.Fields(8).Type = adCurrency

            MLG005.Fields(9).Name = "BkgamountCredit"
            MLG005.Fields(9).Type = adCurrency

            MLG005.Fields(10).Name = "Bkgvouseqvat"
            MLG005.Fields(10).Type = adInteger

            MLG005.Fields(11).Name = "BkgTranNr"
            MLG005.Fields(11).Type = adInteger

            MLG005.Fields(12).Name = "BkgFCCode"
            MLG005.Fields(12).Type = adWChar
            MLG005.Fields(12).Len = 3

            MLG005.Fields(13).Name = "BkgFCAmount"
            MLG005.Fields(13).Type = adCurrency

            MLG005.Fields(14).Name = "BkgExchRate"
            ' Rates and percentages are also stored as adCurrency, so they too hold four decimal
            ' places; a rate of 1.234567 is kept as 1.2346.
            MLG005.Fields(14).Type = adCurrency

            MLG005.Fields(15).Name = "BkgVATBase"
            MLG005.Fields(15).Type = adCurrency

            MLG005.Fields(16).Name = "BkgVATCode"
            MLG005.Fields(16).Type = adWChar
            MLG005.Fields(16).Len = 4

            MLG005.Fields(17).Name = "BkgVATPercent"
            MLG005.Fields(17).Type = adCurrency

            MLG005.Fields(18).Name = "BkgVATIncl"
            MLG005.Fields(18).Type = adBoolean
            ' Each Boolean column is paired with a BitDefault entry written right after its type,
            ' which keeps the two lists in step; the next free slot in this table would be 3.
            MLG005.BitDefault(0) = "BkgVATIncl"

            MLG005.Fields(19).Name = "BkgVATFixed"
            MLG005.Fields(19).Type = adBoolean
            MLG005.BitDefault(1) = "BkgVATFixed"

            MLG005.Fields(20).Name = "BkgOrigin"
            MLG005.Fields(20).Type = adInteger

            MLG005.Fields(21).Name = "BkgVATPaid"
            MLG005.Fields(21).Type = adBoolean
            MLG005.BitDefault(2) = "BkgVATPaid"

            MLG005.Fields(22).Name = "BkgVATPaidDate"
            MLG005.Fields(22).Type = adDate

            MLG005.Fields(23).Name = "BkgCC"
            MLG005.Fields(23).Type = adWChar
            MLG005.Fields(23).Len = 10

            MLG005.Fields(24).Name = "BkgCO"
            MLG005.Fields(24).Type = adWChar
            MLG005.Fields(24).Len = 10

            MLG005.Fields(25).Name = "Bkgvoucher1"
            MLG005.Fields(25).Type = adWChar
            MLG005.Fields(25).Len = 10

            MLG005.Fields(26).Name = "Bkgtext1"
            MLG005.Fields(26).Type = adWChar
            MLG005.Fields(26).Len = 100

            MLG005.Fields(27).Name = "Date Entered"
            MLG005.Fields(27).Type = adDate

            MLG005.Fields(28).Name = "Entered By"
            ' User columns here are 30 characters, against the 10 used by the other tables in this
            ' file.
            MLG005.Fields(28).Type = adWChar
            MLG005.Fields(28).Len = 30

            MLG005.Fields(29).Name = "Date Updated"
            MLG005.Fields(29).Type = adDate

            MLG005.Fields(30).Name = "Updated By"
            MLG005.Fields(30).Type = adWChar
            MLG005.Fields(30).Len = 30

            MLG005.Fields(31).Name = "BkgVatpUsed"
            MLG005.Fields(31).Type = adCurrency

            ' ICCode sits after the audit columns, so a new column is appended by raising the
            ' Fields bound past 32 and using the next slot, not by renumbering.
            MLG005.Fields(32).Name = "ICCode"
            MLG005.Fields(32).Type = adWChar
            MLG005.Fields(32).Len = 100

            MLG005.Indexes(0).Name = "PrimaryKey"
            ' Key order is BkgTranNr, then Bkgvoucher, then Bkgvouchseq, so the index sorts first
            ' by BkgTranNr; the three-character Bkgvouchergr is not part of the key.
            MLG005.Indexes(0).Fields(0).Name = "BkgTranNr"
            MLG005.Indexes(0).Fields(1).Name = "Bkgvoucher"
            MLG005.Indexes(0).Fields(2).Name = "Bkgvouchseq"
            MLG005.Indexes(0).PrimaryKey = True

            ' A secondary, non-primary index on Bkgacctnum alone, for lookups by that column.
            MLG005.Indexes(1).Name = "BkgacctnumKey"
            MLG005.Indexes(1).Fields(0).Name = "Bkgacctnum"
            MLG005.Indexes(1).PrimaryKey = False

            MLG005.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLG004, keyed by the four-character Vatcat. It carries a one-character Vattype, six
    ''' 30-character text columns, two percentages with the date Vatdate2, three Boolean columns and
    ''' the audit columns.
    ''' </summary>
    Private Sub CompanyMLG004()
        Try
            ReDim MLG004.Fields(20)
            ReDim MLG004.Indexes(0)
            ReDim MLG004.Indexes(0).Fields(0)
            ' Three Boolean columns, Vatinclu, Vatdeduct and Vatinvest, so BitDefault needs bound
            ' 2.
            ReDim MLG004.BitDefault(2)

            MLG004.Name = "MLG004"

            ' Vatcat has the same width, 4, as Chavatcat in MLG001 and BkgVATCode in MLG005.
            MLG004.Fields(0).Name = "Vatcat"
            MLG004.Fields(0).Type = adWChar
            MLG004.Fields(0).Len = 4

            MLG004.Fields(1).Name = "Vattype"
            MLG004.Fields(1).Type = adWChar
            MLG004.Fields(1).Len = 1

            MLG004.Fields(2).Name = "Vattext"
            MLG004.Fields(2).Type = adWChar
            MLG004.Fields(2).Len = 30

            MLG004.Fields(3).Name = "Vatpercent"
            MLG004.Fields(3).Type = adCurrency

            MLG004.Fields(4).Name = "Vatpercent2"
            MLG004.Fields(4).Type = adCurrency

            MLG004.Fields(5).Name = "Vatdate2"
            MLG004.Fields(5).Type = adDate

            MLG004.Fields(6).Name = "Vatnumvat"
            MLG004.Fields(6).Type = adWChar
            MLG004.Fields(6).Len = 10

            MLG004.Fields(7).Name = "Vatinclu"
            MLG004.Fields(7).Type = adBoolean
            MLG004.BitDefault(0) = "Vatinclu"

            MLG004.Fields(8).Name = "Vatdeduct"
            MLG004.Fields(8).Type = adBoolean
            MLG004.BitDefault(1) = "Vatdeduct"

            MLG004.Fields(9).Name = "Vatdeductp"
            MLG004.Fields(9).Type = adCurrency

            MLG004.Fields(10).Name = "Vatinvest"
            MLG004.Fields(10).Type = adBoolean
            MLG004.BitDefault(2) = "Vatinvest"

            MLG004.Fields(11).Name = "Vattext2"
            MLG004.Fields(11).Type = adWChar
            MLG004.Fields(11).Len = 30

            MLG004.Fields(12).Name = "Vattext3"
            MLG004.Fields(12).Type = adWChar
            MLG004.Fields(12).Len = 30

            MLG004.Fields(13).Name = "VattextB"
            MLG004.Fields(13).Type = adWChar
            MLG004.Fields(13).Len = 30

            MLG004.Fields(14).Name = "Vattext2B"
            MLG004.Fields(14).Type = adWChar
            MLG004.Fields(14).Len = 30

            MLG004.Fields(15).Name = "Vattext3B"
            MLG004.Fields(15).Type = adWChar
            MLG004.Fields(15).Len = 30

            MLG004.Fields(16).Name = "VatKZ"
            MLG004.Fields(16).Type = adWChar
            MLG004.Fields(16).Len = 3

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

            MLG004.Indexes(0).Name = "VatcatKey"
            MLG004.Indexes(0).Fields(0).Name = "Vatcat"
            MLG004.Indexes(0).PrimaryKey = True

            MLG004.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLG003, keyed by the ten-character ChgCode. It has type, class, group and subgroup
    ''' columns, a text, two Boolean flags listed in BitDefault, and the audit columns.
    ''' </summary>
    Private Sub CompanyMLG003()
        Try
            ReDim MLG003.Fields(11)
            ReDim MLG003.Indexes(0)
            ReDim MLG003.Indexes(0).Fields(0)
            ' Bound 1 covers the two Boolean columns Chgvat and Chgdepr.
            ReDim MLG003.BitDefault(1)

            MLG003.Name = "MLG003"

            MLG003.Fields(0).Name = "ChgCode"
            MLG003.Fields(0).Type = adWChar
            MLG003.Fields(0).Len = 10

            MLG003.Fields(1).Name = "Chgtype"
            MLG003.Fields(1).Type = adWChar
            MLG003.Fields(1).Len = 1

            MLG003.Fields(2).Name = "Chgclass"
            MLG003.Fields(2).Type = adWChar
            MLG003.Fields(2).Len = 10

            MLG003.Fields(3).Name = "Chggroup"
            MLG003.Fields(3).Type = adWChar
            MLG003.Fields(3).Len = 10

            MLG003.Fields(4).Name = "Chgsubgroup"
            MLG003.Fields(4).Type = adWChar
            MLG003.Fields(4).Len = 10

            MLG003.Fields(5).Name = "Chgtext"
            MLG003.Fields(5).Type = adWChar
            MLG003.Fields(5).Len = 30

            MLG003.Fields(6).Name = "Chgvat"
            MLG003.Fields(6).Type = adBoolean
            MLG003.BitDefault(0) = "Chgvat"

            MLG003.Fields(7).Name = "Chgdepr"
            MLG003.Fields(7).Type = adBoolean
            MLG003.BitDefault(1) = "Chgdepr"

            MLG003.Fields(8).Name = "Date Entered"
            MLG003.Fields(8).Type = adDate

            MLG003.Fields(9).Name = "Entered By"
            MLG003.Fields(9).Type = adWChar
            MLG003.Fields(9).Len = 10

            MLG003.Fields(10).Name = "Date Updated"
            MLG003.Fields(10).Type = adDate

            MLG003.Fields(11).Name = "Updated By"
            MLG003.Fields(11).Type = adWChar
            MLG003.Fields(11).Len = 10

            MLG003.Indexes(0).Name = "ChgCodeKey"
            MLG003.Indexes(0).Fields(0).Name = "ChgCode"
            MLG003.Indexes(0).PrimaryKey = True

            MLG003.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLG002 as a small lookup: a ten-character Chrtype primary key, a 30-character text
    ''' and the audit columns. It has no Boolean columns, so BitDefault is not sized.
    ''' </summary>
    Private Sub CompanyMLG002()
        Try
            ReDim MLG002.Fields(5)
            ReDim MLG002.Indexes(0)
            ReDim MLG002.Indexes(0).Fields(0)

            MLG002.Name = "MLG002"

            MLG002.Fields(0).Name = "Chrtype"
            MLG002.Fields(0).Type = adWChar
            MLG002.Fields(0).Len = 10

            MLG002.Fields(1).Name = "Chrtext"
            MLG002.Fields(1).Type = adWChar
            MLG002.Fields(1).Len = 30

            MLG002.Fields(2).Name = "Date Entered"
            MLG002.Fields(2).Type = adDate

            MLG002.Fields(3).Name = "Entered By"
            MLG002.Fields(3).Type = adWChar
            MLG002.Fields(3).Len = 10

            MLG002.Fields(4).Name = "Date Updated"
            MLG002.Fields(4).Type = adDate

            MLG002.Fields(5).Name = "Updated By"
            MLG002.Fields(5).Type = adWChar
            MLG002.Fields(5).Len = 10

            MLG002.Indexes(0).Name = "PrimaryKey"
            MLG002.Indexes(0).Fields(0).Name = "Chrtype"
            MLG002.Indexes(0).PrimaryKey = True

            MLG002.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLG001, the widest table here: 37 columns keyed by the ten-character Chanum, with
    ''' secondary indexes on Chagroup and on the type column. Some settings exist under two column
    ''' names with separate storage, such as ChaAllowFC and Allow FC.
    ''' </summary>
    Private Sub CompanyMLG001()
        Try
            ReDim MLG001.Fields(36)
            ReDim MLG001.Indexes(2)
            ReDim MLG001.Indexes(0).Fields(0)
            ReDim MLG001.Indexes(1).Fields(0)
            ReDim MLG001.Indexes(2).Fields(0)
            ' Twelve Boolean columns, so BitDefault runs 0 to 11, with slots following column
            ' order; for example, Chalock at column 7 takes slot 0 and Productive at column 31
            ' takes slot 11.
            ReDim MLG001.BitDefault(11)

            MLG001.Name = "MLG001"

            MLG001.Fields(0).Name = "Chanum"
            MLG001.Fields(0).Type = adWChar
            MLG001.Fields(0).Len = 10

            MLG001.Fields(1).Name = "Chatext"
            MLG001.Fields(1).Type = adWChar
            MLG001.Fields(1).Len = 50

            MLG001.Fields(2).Name = "Chagroup"
            MLG001.Fields(2).Type = adWChar
            MLG001.Fields(2).Len = 10

            MLG001.Fields(3).Name = "Chatype"
            MLG001.Fields(3).Type = adWChar
            MLG001.Fields(3).Len = 1

            MLG001.Fields(4).Name = "Chavatcat"
            MLG001.Fields(4).Type = adWChar
            MLG001.Fields(4).Len = 4

            MLG001.Fields(5).Name = "Chadeprp"
            MLG001.Fields(5).Type = adCurrency

            MLG001.Fields(6).Name = "Chanumdep"
            MLG001.Fields(6).Type = adWChar
            MLG001.Fields(6).Len = 10

            MLG001.Fields(7).Name = "Chalock"
            MLG001.Fields(7).Type = adBoolean
            MLG001.BitDefault(0) = "Chalock"

            MLG001.Fields(8).Name = "Chacomm1"
            MLG001.Fields(8).Type = adWChar
            MLG001.Fields(8).Len = 30

            MLG001.Fields(9).Name = "Chacomm2"
            MLG001.Fields(9).Type = adWChar
            MLG001.Fields(9).Len = 30

            MLG001.Fields(10).Name = "ChaAllowFC"
            MLG001.Fields(10).Type = adBoolean
            MLG001.BitDefault(1) = "ChaAllowFC"

            MLG001.Fields(11).Name = "ChaFCCode"
            MLG001.Fields(11).Type = adWChar
            MLG001.Fields(11).Len = 3

            MLG001.Fields(12).Name = "ChaDefaultGrp"
            MLG001.Fields(12).Type = adWChar
            MLG001.Fields(12).Len = 3

            MLG001.Fields(13).Name = "ChaSettAcct"
            MLG001.Fields(13).Type = adWChar
            MLG001.Fields(13).Len = 10

            MLG001.Fields(14).Name = "Category"
            MLG001.Fields(14).Type = adInteger

            ' Cost Center and Cost Object each come with three Boolean flags (Needed, Fixed, Not
            ' Allowed); these are independent columns, and this definition declares no rule
            ' linking them.
            MLG001.Fields(15).Name = "Cost Center"
            MLG001.Fields(15).Type = adWChar
            MLG001.Fields(15).Len = 10

            MLG001.Fields(16).Name = "CC Needed"
            MLG001.Fields(16).Type = adBoolean
            MLG001.BitDefault(2) = "CC Needed"

            MLG001.Fields(17).Name = "CC Fixed"
            MLG001.Fields(17).Type = adBoolean
            MLG001.BitDefault(3) = "CC Fixed"

            MLG001.Fields(18).Name = "CC Not Allowed"
            MLG001.Fields(18).Type = adBoolean
            MLG001.BitDefault(4) = "CC Not Allowed"

            MLG001.Fields(19).Name = "Cost Object"
            MLG001.Fields(19).Type = adWChar
            MLG001.Fields(19).Len = 10

            MLG001.Fields(20).Name = "CO Needed"
            MLG001.Fields(20).Type = adBoolean
            MLG001.BitDefault(5) = "CO Needed"

            MLG001.Fields(21).Name = "CO Fixed"
            MLG001.Fields(21).Type = adBoolean
            MLG001.BitDefault(6) = "CO Fixed"

            MLG001.Fields(22).Name = "CO Not Allowed"
            MLG001.Fields(22).Type = adBoolean
            MLG001.BitDefault(7) = "CO Not Allowed"

            MLG001.Fields(23).Name = "Skip Flag"
            MLG001.Fields(23).Type = adBoolean
            MLG001.BitDefault(8) = "Skip Flag"

            ' Type is an integer column, defined separately from the one-character Chatype at
            ' column 3.
            MLG001.Fields(24).Name = "Type"
            MLG001.Fields(24).Type = adInteger

            MLG001.Fields(25).Name = "Locked"
            MLG001.Fields(25).Type = adBoolean
            MLG001.BitDefault(9) = "Locked"

            MLG001.Fields(26).Name = "Depr"
            MLG001.Fields(26).Type = adCurrency

            MLG001.Fields(27).Name = "Comment 2"
            MLG001.Fields(27).Type = adWChar
            MLG001.Fields(27).Len = 100

            MLG001.Fields(28).Name = "Allow FC"
            MLG001.Fields(28).Type = adBoolean
            MLG001.BitDefault(10) = "Allow FC"

            MLG001.Fields(29).Name = "Default Group"
            MLG001.Fields(29).Type = adWChar
            MLG001.Fields(29).Len = 10

            MLG001.Fields(30).Name = "Sett Account"
            MLG001.Fields(30).Type = adWChar
            MLG001.Fields(30).Len = 10

            MLG001.Fields(31).Name = "Productive"
            MLG001.Fields(31).Type = adBoolean
            MLG001.BitDefault(11) = "Productive"

            MLG001.Fields(32).Name = "BAB Code"
            MLG001.Fields(32).Type = adInteger

            MLG001.Fields(33).Name = "Date Entered"
            MLG001.Fields(33).Type = adDate

            MLG001.Fields(34).Name = "Entered By"
            MLG001.Fields(34).Type = adWChar
            MLG001.Fields(34).Len = 10

            MLG001.Fields(35).Name = "Date Updated"
            MLG001.Fields(35).Type = adDate

            MLG001.Fields(36).Name = "Updated By"
            MLG001.Fields(36).Type = adWChar
            MLG001.Fields(36).Len = 10

            ' Only ChanumKey is flagged primary; ChagroupKey and ChaTypeKey are single-column
            ' secondary indexes.
            MLG001.Indexes(0).Name = "ChanumKey"
            MLG001.Indexes(0).Fields(0).Name = "Chanum"
            MLG001.Indexes(0).PrimaryKey = True

            MLG001.Indexes(1).Name = "ChagroupKey"
            MLG001.Indexes(1).Fields(0).Name = "Chagroup"
            MLG001.Indexes(1).PrimaryKey = False

            MLG001.Indexes(2).Name = "ChaTypeKey"
            MLG001.Indexes(2).Fields(0).Name = "ChaType"
            MLG001.Indexes(2).PrimaryKey = False

            MLG001.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLCTF as a code-to-text table: a six-character Code that alone forms the primary key
    ''' and a 250-character Text, with no audit or Boolean columns.
    ''' </summary>
    Private Sub CompanyMLCTF()
        Try
            ' Bound 1 gives the two columns Code and Text.
            ReDim MLCTF.Fields(1)
            ReDim MLCTF.Indexes(0)
            ReDim MLCTF.Indexes(0).Fields(0)

            MLCTF.Name = "MLCTF"

            MLCTF.Fields(0).Name = "Code"
            MLCTF.Fields(0).Type = adWChar
            MLCTF.Fields(0).Len = 6

            MLCTF.Fields(1).Name = "Text"
            MLCTF.Fields(1).Type = adWChar
            MLCTF.Fields(1).Len = 250

            MLCTF.Indexes(0).Name = "PrimaryKey"
            MLCTF.Indexes(0).Fields(0).Name = "Code"
            MLCTF.Indexes(0).PrimaryKey = True

            MLCTF.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
End Class
