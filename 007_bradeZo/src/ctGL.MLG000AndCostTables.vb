' Builds in-memory table definitions for the general-ledger company tables and passes one of them
' to the database layer to be created. Each builder sub resizes a class-level definition's Fields,
' Indexes and, where used, BitDefault arrays, then fills each slot with a column name, an
' ADO-style type code and, for text columns, a length. CreateTableMake is the only public member
' here: it maps a table name to its builder and hands the filled definition to BLLDF.CreateTable.
' Because the definitions are shared class state, a builder must run before its definition is
' passed on, and running it again replaces the arrays.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports melraNo.innGlobal
Imports melraNo.basGlobal
Imports melraNo.modBLLDatabaseManagement
Imports vallaTro
Imports mivelorDatabaseManagement
Imports fennoNex
Imports quanoNex
Imports fenmeTia
Imports calsaVel
Imports ixleNia

Partial Public Class ctGL

#Region "Create new Tables"

    ''' <summary>
    ''' Describes the 18-column MLG000 table: calendar start and end, period count, year text and
    ''' closed-until period, repeated with a P suffix (and a PP year), plus two boolean switches and
    ''' the entered/updated audit columns.
    ''' </summary>
    Private Sub CompanyMLG000()

        Try
            ' ReDim to 17 gives 18 slots, indices 0 through 17, one per column assigned below;
            ' without Preserve any earlier contents are discarded.
            ReDim MLG000.Fields(17)
            ReDim MLG000.Indexes(0)
            ReDim MLG000.Indexes(0).Fields(0)

            ' BitDefault lists by name the boolean columns that get a default; its two slots end
            ' up holding Accautonum and AccWorkOnPrevious.
            ReDim MLG000.BitDefault(1)
            MLG000.Name = "MLG000"

            MLG000.Fields(0).Name = "Accautonum"
            MLG000.Fields(0).Type = adBoolean
            MLG000.BitDefault(0) = "Accautonum"

            MLG000.Fields(1).Name = "Acclastnum"
            MLG000.Fields(1).Type = adInteger

            MLG000.Fields(2).Name = "AccCalendarStart"
            MLG000.Fields(2).Type = adDate

            MLG000.Fields(3).Name = "AccCalendarEnd"
            MLG000.Fields(3).Type = adDate

            MLG000.Fields(4).Name = "AccPeriods"
            MLG000.Fields(4).Type = adInteger

            ' The year is stored as 4-character text, not as a number, and the P and PP year
            ' columns use the same width.
            MLG000.Fields(5).Name = "Accyear"
            MLG000.Fields(5).Type = adWChar
            MLG000.Fields(5).Len = 4

            MLG000.Fields(6).Name = "AccClosedUntil"
            MLG000.Fields(6).Type = adInteger

            MLG000.Fields(7).Name = "AccCalendarStartP"
            MLG000.Fields(7).Type = adDate

            MLG000.Fields(8).Name = "AccCalendarEndP"
            MLG000.Fields(8).Type = adDate

            MLG000.Fields(9).Name = "AccPeriodsP"
            MLG000.Fields(9).Type = adInteger

            MLG000.Fields(10).Name = "AccyearP"
            MLG000.Fields(10).Type = adWChar
            MLG000.Fields(10).Len = 4

            MLG000.Fields(11).Name = "AccyearPP"
            MLG000.Fields(11).Type = adWChar
            MLG000.Fields(11).Len = 4

            MLG000.Fields(12).Name = "AccClosedUntilP"
            MLG000.Fields(12).Type = adInteger

            MLG000.Fields(13).Name = "AccWorkOnPrevious"
            MLG000.Fields(13).Type = adBoolean
            MLG000.BitDefault(1) = "AccWorkOnPrevious"

            MLG000.Fields(14).Name = "Date Entered"
            MLG000.Fields(14).Type = adDate

            MLG000.Fields(15).Name = "Entered By"
            MLG000.Fields(15).Type = adWChar
            MLG000.Fields(15).Len = 10

            MLG000.Fields(16).Name = "Date Updated"
            MLG000.Fields(16).Type = adDate

            MLG000.Fields(17).Name = "Updated By"
            MLG000.Fields(17).Type = adWChar
            MLG000.Fields(17).Len = 10

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds and creates the table whose name is passed; only "MLGTree" is handled, so any other
    ''' name, or an exception from the builder or from CreateTable, leaves the result at the Boolean
    ''' default False.
    ''' </summary>
    Public Function CreateTableMake(ByVal sTable As String) As Boolean

        Try
            Select Case sTable
                Case "MLGTree"
                    ' The builder has to run first because CreateTable reads the class-level
                    ' MLGTree definition that it fills.
                    Call MakeMLGTree()
                    CreateTableMake = BLLDF.CreateTable(1, MLGTree)

            End Select
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Describes the 13-column MLGTree table: per Chanum, its class, group and subgroup codes (10
    ''' characters) with 30-character texts, two one-character type columns and the audit columns.
    ''' </summary>
    Private Sub MakeMLGTree()
        Try
            ReDim MLGTree.Fields(12)
            ReDim MLGTree.Indexes(0)
            ReDim MLGTree.Indexes(0).Fields(0)

            MLGTree.Name = "MLGTree"

            MLGTree.Fields(0).Name = "Chanum"
            MLGTree.Fields(0).Type = adWChar
            MLGTree.Fields(0).Len = 10

            MLGTree.Fields(1).Name = "Class"
            MLGTree.Fields(1).Type = adWChar
            MLGTree.Fields(1).Len = 10

            MLGTree.Fields(2).Name = "Class Text"
            MLGTree.Fields(2).Type = adWChar
            MLGTree.Fields(2).Len = 30

            MLGTree.Fields(3).Name = "Group"
            MLGTree.Fields(3).Type = adWChar
            MLGTree.Fields(3).Len = 10

            MLGTree.Fields(4).Name = "Group Text"
            MLGTree.Fields(4).Type = adWChar
            MLGTree.Fields(4).Len = 30

            MLGTree.Fields(5).Name = "Subgroup"
            MLGTree.Fields(5).Type = adWChar
            MLGTree.Fields(5).Len = 10

            MLGTree.Fields(6).Name = "Subgroup Text"
            MLGTree.Fields(6).Type = adWChar
            MLGTree.Fields(6).Len = 30

            MLGTree.Fields(7).Name = "ChCtype"
            MLGTree.Fields(7).Type = adWChar
            MLGTree.Fields(7).Len = 1

            MLGTree.Fields(8).Name = "ChGtype"
            MLGTree.Fields(8).Type = adWChar
            MLGTree.Fields(8).Len = 1

            MLGTree.Fields(9).Name = "Date Entered"
            MLGTree.Fields(9).Type = adDate

            MLGTree.Fields(10).Name = "Entered By"
            MLGTree.Fields(10).Type = adWChar
            MLGTree.Fields(10).Len = 10

            MLGTree.Fields(11).Name = "Date Updated"
            MLGTree.Fields(11).Type = adDate

            MLGTree.Fields(12).Name = "Updated By"
            MLGTree.Fields(12).Type = adWChar
            MLGTree.Fields(12).Len = 10

            ' Single-column primary key on Chanum, so each Chanum value can occur in only one row.
            MLGTree.Indexes(0).Name = "PrimaryKey"
            MLGTree.Indexes(0).Fields(0).Name = "Chanum"
            MLGTree.Indexes(0).PrimaryKey = True

            MLGTree.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes the tax-type lookup table with a 4-character TaxTypeCode as primary key, a
    ''' 250-character description and a 10-character ATC code.
    ''' </summary>
    Private Sub CompanyMLGATCtype()
        Try
            ReDim MLGATCtype.Fields(2)
            ReDim MLGATCtype.Indexes(0)
            ReDim MLGATCtype.Indexes(0).Fields(0)


            MLGATCtype.Name = "MLGATCtype"

            MLGATCtype.Fields(0).Name = "TaxTypeCode"
            MLGATCtype.Fields(0).Type = adWChar
            MLGATCtype.Fields(0).Len = 4

            MLGATCtype.Fields(1).Name = "TypeOfTax"
            MLGATCtype.Fields(1).Type = adWChar
            MLGATCtype.Fields(1).Len = 250

            MLGATCtype.Fields(2).Name = "ATC"
            MLGATCtype.Fields(2).Type = adWChar
            MLGATCtype.Fields(2).Len = 10

            MLGATCtype.Indexes(0).Name = "TaxTypeCodeKey"
            MLGATCtype.Indexes(0).Fields(0).Name = "TaxTypeCode"
            MLGATCtype.Indexes(0).PrimaryKey = True

            MLGATCtype.SetDefault = False
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Describes MLGATCe with ATC code, nature text, tax base and tax rate; unlike MLGATC it
    ''' carries ATCTaxBase and has no TaxTypeCode, account or rate-history column.
    ''' </summary>
    Private Sub CompanyMLGATCe()
        Try
            ReDim MLGATCe.Fields(3)
            ReDim MLGATCe.Indexes(0)
            ReDim MLGATCe.Indexes(0).Fields(0)

            MLGATCe.Name = "MLGATCe"

            MLGATCe.Fields(0).Name = "ATC"
            MLGATCe.Fields(0).Type = adWChar
            MLGATCe.Fields(0).Len = 10

            MLGATCe.Fields(1).Name = "ATCnature"
            MLGATCe.Fields(1).Type = adWChar
            MLGATCe.Fields(1).Len = 250

            MLGATCe.Fields(2).Name = "ATCTaxBase"
            MLGATCe.Fields(2).Type = adDouble

            MLGATCe.Fields(3).Name = "ATCTaxRate"
            MLGATCe.Fields(3).Type = adDouble

            MLGATCe.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Describes MLGATC, keyed on ATC; its TaxTypeCode has the same 4-character width as the key of
    ''' MLGATCtype, and ATCAccount the same 10-character width as an ATC code.
    ''' </summary>
    Private Sub CompanyMLGATC()
        Try
            ReDim MLGATC.Fields(5)
            ReDim MLGATC.Indexes(0)
            ReDim MLGATC.Indexes(0).Fields(0)


            MLGATC.Name = "MLGATC"

            MLGATC.Fields(0).Name = "ATC"
            MLGATC.Fields(0).Type = adWChar
            MLGATC.Fields(0).Len = 10

            MLGATC.Fields(1).Name = "ATCnature"
            MLGATC.Fields(1).Type = adWChar
            MLGATC.Fields(1).Len = 250

            MLGATC.Fields(2).Name = "TaxTypeCode"
            MLGATC.Fields(2).Type = adWChar
            MLGATC.Fields(2).Len = 4

            MLGATC.Fields(3).Name = "ATCTaxRate"
            MLGATC.Fields(3).Type = adDouble

            MLGATC.Fields(4).Name = "ATCAccount"
            MLGATC.Fields(4).Type = adWChar
            MLGATC.Fields(4).Len = 10

            ' The rate history is held as one 50-character text column instead of separate rows.
            MLGATC.Fields(5).Name = "ATCHistoryRates"
            MLGATC.Fields(5).Type = adWChar
            MLGATC.Fields(5).Len = 50

            MLGATC.Indexes(0).Name = "ATCKey"
            MLGATC.Indexes(0).Fields(0).Name = "ATC"
            MLGATC.Indexes(0).PrimaryKey = True

            MLGATC.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes MLGCostLinking, where each row ties a CCCONr to an AccountNr with a Percent share
    ''' and remarks, plus the audit columns.
    ''' </summary>
    Private Sub MakeMLGCostLinking()
        Try
            ReDim MLGCostLinking.Fields(8)
            ' Two index slots: slot 0 becomes the primary key on Nr and slot 1 a non-primary index
            ' on CCCONr; each needs its own one-element Fields array before its Fields(0) can be
            ' named.
            ReDim MLGCostLinking.Indexes(1)
            ReDim MLGCostLinking.Indexes(0).Fields(0)
            ReDim MLGCostLinking.Indexes(1).Fields(0)

            MLGCostLinking.Name = "MLGCostLinking"

            MLGCostLinking.Fields(0).Name = "Nr"
            MLGCostLinking.Fields(0).Type = adInteger
            ' Nr is marked auto-increment, so rows are inserted without supplying it and it serves
            ' as the primary key.
            MLGCostLinking.Fields(0).AuotoInc = True

            MLGCostLinking.Fields(1).Name = "CCCONr"
            MLGCostLinking.Fields(1).Type = adInteger

            MLGCostLinking.Fields(2).Name = "AccountNr"
            MLGCostLinking.Fields(2).Type = adInteger

            MLGCostLinking.Fields(3).Name = "Percent"
            MLGCostLinking.Fields(3).Type = adDouble

            MLGCostLinking.Fields(4).Name = "Remarks"
            MLGCostLinking.Fields(4).Type = adWChar
            MLGCostLinking.Fields(4).Len = 150

            MLGCostLinking.Fields(5).Name = "Date Entered"
            MLGCostLinking.Fields(5).Type = adDate

            MLGCostLinking.Fields(6).Name = "Entered By"
            MLGCostLinking.Fields(6).Type = adWChar
            MLGCostLinking.Fields(6).Len = 10

            MLGCostLinking.Fields(7).Name = "Date Updated"
            MLGCostLinking.Fields(7).Type = adDate

            MLGCostLinking.Fields(8).Name = "Updated By"
            MLGCostLinking.Fields(8).Type = adWChar
            MLGCostLinking.Fields(8).Len = 10

            MLGCostLinking.Indexes(0).Name = "PrimaryKey"
            MLGCostLinking.Indexes(0).Fields(0).Name = "Nr"
            MLGCostLinking.Indexes(0).PrimaryKey = True

            MLGCostLinking.Indexes(1).Name = "CCCONrKey"
            MLGCostLinking.Indexes(1).Fields(0).Name = "CCCONr"
            MLGCostLinking.Indexes(1).PrimaryKey = False


            MLGCostLinking.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes a 12-column cost-account layout under a caller-chosen name, so the same layout can
    ''' be created under several names; it defines no index, only a 10-character Code, a
    ''' 70-character description and ten double columns.
    ''' </summary>
    Private Sub CreateMLGCostAcct(ByVal sNewTable As String)

        Try
            ReDim MLGCostAcct.Fields(11)

            MLGCostAcct.Name = sNewTable

            MLGCostAcct.Fields(0).Name = "Code"
            MLGCostAcct.Fields(0).Type = adWChar
            MLGCostAcct.Fields(0).Len = 10

            MLGCostAcct.Fields(1).Name = "Description"
            MLGCostAcct.Fields(1).Type = adWChar
            MLGCostAcct.Fields(1).Len = 70

            ' Columns 2 to 11 are all doubles, grouped by their KM_ and ERF_ prefixes.
            MLGCostAcct.Fields(2).Name = "KM_kst"
            MLGCostAcct.Fields(2).Type = adDouble

            MLGCostAcct.Fields(3).Name = "KM_kstUmlage"
            MLGCostAcct.Fields(3).Type = adDouble

            MLGCostAcct.Fields(4).Name = "KM_kstDirekt"
            MLGCostAcct.Fields(4).Type = adDouble

            MLGCostAcct.Fields(5).Name = "KM_ktSum"
            MLGCostAcct.Fields(5).Type = adDouble

            MLGCostAcct.Fields(6).Name = "KM_ktReport"
            MLGCostAcct.Fields(6).Type = adDouble

            MLGCostAcct.Fields(7).Name = "KM_ktDifferenz"
            MLGCostAcct.Fields(7).Type = adDouble


            MLGCostAcct.Fields(8).Name = "ERF_Total"
            MLGCostAcct.Fields(8).Type = adDouble

            MLGCostAcct.Fields(9).Name = "ERF_mitKST"
            MLGCostAcct.Fields(9).Type = adDouble

            MLGCostAcct.Fields(10).Name = "ERF_mitKT"
            MLGCostAcct.Fields(10).Type = adDouble

            MLGCostAcct.Fields(11).Name = "ERF_OHNE"
            MLGCostAcct.Fields(11).Type = adDouble

            MLGCostAcct.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Describes a six-column list layout under a caller-chosen name: reason, entry date, type,
    ''' debit/credit account text, text and amount; no index is defined.
    ''' </summary>
    Private Sub CreateMLGOPList(ByVal sNewTable As String)

        Try
            ReDim MLGOPList.Fields(5)

            MLGOPList.Name = sNewTable

            MLGOPList.Fields(0).Name = "Reasons"
            MLGOPList.Fields(0).Type = adWChar
            MLGOPList.Fields(0).Len = 150

            ' This column is named with an underscore, unlike the "Date Entered" audit column used
            ' by the other tables.
            MLGOPList.Fields(1).Name = "Date_Entered"
            MLGOPList.Fields(1).Type = adDate

            MLGOPList.Fields(2).Name = "Type"
            MLGOPList.Fields(2).Type = adWChar
            MLGOPList.Fields(2).Len = 20

            MLGOPList.Fields(3).Name = "Account_Debit_Credit"
            MLGOPList.Fields(3).Type = adWChar
            MLGOPList.Fields(3).Len = 20

            MLGOPList.Fields(4).Name = "OPText"
            MLGOPList.Fields(4).Type = adWChar
            MLGOPList.Fields(4).Len = 150

            MLGOPList.Fields(5).Name = "Amount"
            MLGOPList.Fields(5).Type = adDouble

            MLGOPList.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

#End Region


End Class
