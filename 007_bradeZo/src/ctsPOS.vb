' Brings a company's POS tables up to the layout the POS code expects, and seeds first-run data.
' Most checks probe a column with a SELECT through BLLDF. When the probe throws, they run an ALTER
' TABLE built for the active database type: type 0 gets Jet syntax and the other type gets SQL
' Server syntax. RunPOSTableStructureSQL runs the steps in a fixed order, while GetStructureName
' and RunTableStructure let a caller run the same steps one at a time by name. The constructor
' must supply BLLDF and globalvars, dtColumn1 supplies the schema table two checks read, and
' NewPOSFromCo must run before UpdatePOSData on a type-0 database.
Option Strict Off
Option Explicit On 

Imports System.data
Imports System.data.OleDb
Imports System.Data.SqlClient
Imports melraNo.innGlobal
Imports quanoNex

Public Class ctsPOS
    ''' <summary>
    ''' Every query and DDL statement in the class goes through this object, and only the
    ''' constructor assigns it, so while it is Nothing the database steps fail with
    ''' NullReferenceException.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing

    ''' <summary>
    ''' Created together with the instance; CheckFieldType builds its own local helper of the same
    ''' type instead of using this field.
    ''' </summary>
    Private innCompanyConString As New fennoNex.DbCompanyHelperDA
    Private innTemporaryConString As New fennoNex.DbTempHelperDA
    ''' <summary>
    ''' Chooses the SQL dialect in every branch. 0 selects the Jet form (ADD COLUMN, TEXT, LONG,
    ''' MEMO, DISTINCTROW, IN 'file') and any other value the SQL Server form, except where a branch
    ''' tests for 1 explicitly. Set once in the constructor.
    ''' </summary>
    Private g_nDatabaseType As Short

    ''' <summary>
    ''' Supplies g_lCompanyNr to SetNewPOSA, g_sDateFormat to the tender-type seed and
    ''' g_sMivelorCatalog to link paths, and receives g_sPassword from NewPOSFromCo, so it must be
    ''' set before those run.
    ''' </summary>
    Public globalvars As ixleNia.innFormats = Nothing
    Public F As New fenmeTia.Formats

    ''' <summary>
    ''' A local connection of the same name in CheckFieldType hides this field inside that method.
    ''' </summary>
    Private OLEDBConn1 As OleDbConnection
    Private SchemaTable As DataTable
    ''' <summary>
    ''' Column schema rows with TABLE_NAME and COLUMN_NAME, set through dtColumn1. CheckSalesmen and
    ''' CheckPOSTransaction filter it to test for a column without querying the table; while it is
    ''' Nothing those tests throw and are skipped.
    ''' </summary>
    Private dtTemp As DataTable

    ''' <summary>
    ''' Set through the lCompanyNr property, but the structure steps pass globalvars.g_lCompanyNr to
    ''' SetNewPOSA instead of this value.
    ''' </summary>
    Public lCompanyNr1 As Integer
    ''' <summary>
    ''' Shared scratch array for inserts. The POSTemplate seed, the tender-type seed and
    ''' SavePOSCTFNewDB each reset and refill it before calling BLLDF, so no contents carry from one
    ''' insert to the next.
    ''' </summary>
    Private arrField() As utField
    Private arrWhere() As utField
    Private CurVer1 As String
    Private OldVer1 As String

    ''' <summary>
    ''' Location of the company database that UpdatePOSData's type-0 IN clauses read from; only
    ''' NewPOSFromCo assigns it.
    ''' </summary>
    Private g_sCompanyLinkName As String
    ''' <summary>
    ''' Field builder for the tender-type seed in SetNewPOSA; a new one is created each time that
    ''' seed runs.
    ''' </summary>
    Private utTemp As CreateutField = Nothing

#Region "Property Folder"

    Public WriteOnly Property dtIndex1() As DataTable
        Set(ByVal Value As DataTable)
            SchemaTable = Value
        End Set
    End Property

    ''' <summary>
    ''' Supplies dtTemp. Set it before running CheckSalesmen or CheckPOSTransaction so their
    ''' schema-based column checks can take effect.
    ''' </summary>
    Public WriteOnly Property dtColumn1() As DataTable
        Set(ByVal Value As DataTable)
            dtTemp = Value
        End Set
    End Property

    Public WriteOnly Property OldVersion() As String
        Set(ByVal Value As String)
            OldVer1 = Value
        End Set
    End Property

    Public WriteOnly Property CurVersion() As String
        Set(ByVal Value As String)
            CurVer1 = Value
        End Set
    End Property

    ''' <summary>
    ''' CInt converts with banker's rounding, so 2.5 becomes 2 and 3.5 becomes 4; a value that
    ''' cannot be converted throws InvalidCastException back to the caller.
    ''' </summary>
    Public WriteOnly Property lCompanyNr() As Object
        Set(ByVal Value As Object)
            lCompanyNr1 = CInt(Value)
        End Set
    End Property
#End Region

#Region "Methods & Functions"

    ''' <summary>
    ''' Runs the steps in the order GetStructureName lists for indexes 0 to 9: the three column-size
    ''' rebuilds first, then the column additions, then the UpdatePOSData seed and the SetNewPOSA
    ''' settings. Each return value overwrites bSuccess and is never read. An exception that escapes
    ''' a step lands in the catches below, so the remaining steps are skipped without notice. Index
    ''' 10, CheckFinTranStatus, is not run from here.
    ''' </summary>
    Public Sub RunPOSTableStructureSQL()
        Dim bSuccess As Boolean
        Try
            bSuccess = CheckTblPOSCTF()
            bSuccess = CheckTblPOSTransactionItemNr()
            bSuccess = CheckTblPOSStockBookingNr()
            bSuccess = CheckPOSTransaction(1)
            bSuccess = CheckSalesmen(1)
            bSuccess = CheckStocksExtension(1)
            bSuccess = CheckTenderTypes(1)

            bSuccess = CheckNewPPOSGLBookings()
            UpdatePOSData()
            ' This reads globalvars.g_lCompanyNr, so a Nothing globalvars ends the run at this
            ' point with a NullReferenceException caught below.
            SetNewPOSA(globalvars.g_lCompanyNr)

        Catch NME As NullReferenceException
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds new columns to the GL booking, POS booking, transaction, salesmen, stock booking and
    ''' money-count tables, one probe per column. Each ALTER runs inside a catch with no inner
    ''' handler, so if it throws, the exception leaves this method and no later column is checked.
    ''' No result type is declared, so the method returns an Object; it returns True once every
    ''' probe has passed or its ALTER has run.
    ''' </summary>
    Public Function CheckNewPPOSGLBookings()
        Dim dvView As DataView = Nothing
        Dim sSQL As String

        Try
            ' Pattern used by every block below: select only the one column, and if that fails,
            ' treat the column as missing and add it in the current dialect. A probe that fails
            ' for any other reason also leads to the ALTER.
            sSQL = "SELECT [New POS GL Bookings].TranNr FROM [New POS GL Bookings]"
            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        Catch ex As Exception
            ' Err.Clear resets the Visual Basic Err object after a handled failure; the Try/Catch
            ' flow itself never reads Err.
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [New POS GL Bookings] ADD COLUMN TranNr INTEGER;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE dbo.[New POS GL Bookings] ADD TranNr [int];"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End Try

        Try
            sSQL = "SELECT [GL Bookings 2006].[BkgCC] FROM [GL Bookings 2006]"
            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [GL Bookings 2006] ADD COLUMN [BkgCC] TEXT (10);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE [dbo].[GL Bookings 2006] ADD [BkgCC] [nvarchar] (10);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End Try
        Try
            sSQL = "SELECT [GL Bookings 2006].[BkgCO] FROM [GL Bookings 2006]"
            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [GL Bookings 2006] ADD COLUMN [BkgCO] TEXT (10);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE [dbo].[GL Bookings 2006] ADD [BkgCO] [nvarchar] (10);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End Try

        Try
            sSQL = "SELECT [POS Transactions].[Branch] FROM [POS Transactions]"
            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [Branch] LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE [dbo].[POS Transactions] ADD [Branch] [int];"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End Try

        Try
            sSQL = "SELECT [Salesmen Extension].[Branch] FROM [Salesmen Extension]"
            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Salesmen Extension] ADD COLUMN [Branch] LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE [dbo].[Salesmen Extension] ADD [Branch] [int];"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End Try

        'Resellerinfo Salesmen
        Try
            sSQL = "SELECT [Salesmen Extension].[CRMAccess] FROM [Salesmen Extension]"
            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Salesmen Extension] ADD COLUMN [CRMAccess] BIT DEFAULT 0 NULL;"
            Else
                ' The server form declares NOT NULL with default 0, which fills existing rows with
                ' 0 when the column is added; the Jet form allows null.
                sSQL = "ALTER TABLE [dbo].[Salesmen Extension] ADD [CRMAccess] [bit] NOT NULL DEFAULT 0;"
            End If
            BLLDF.ExecuteSQL(1, sSQL)

        End Try
        'Resellerinfo End

        Try
            sSQL = "SELECT [New POS GL Bookings].[Branch] FROM [New POS GL Bookings]"
            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [New POS GL Bookings] ADD COLUMN [Branch] LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE [dbo].[New POS GL Bookings] ADD [Branch] [int];"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End Try

        Try
            sSQL = "SELECT [GL Bookings 2006].[Branch] FROM [GL Bookings 2006]"
            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [GL Bookings 2006] ADD COLUMN [Branch] LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE [dbo].[GL Bookings 2006] ADD [Branch] [int];"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End Try

        Try
            sSQL = "SELECT [POS Stock Bookings].[Branch] FROM [POS Stock Bookings]"
            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Stock Bookings] ADD COLUMN [Branch] LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE [dbo].[POS Stock Bookings] ADD [Branch] [int];"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End Try

        Try
            sSQL = "SELECT [POSMoneyCount].[Branch] FROM [POSMoneyCount]"
            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POSMoneyCount] ADD COLUMN [Branch] LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE [dbo].[POSMoneyCount] ADD [Branch] [int];"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End Try

        Try
            sSQL = "SELECT [POS Transactions].[PCUserInfo] FROM [POS Transactions]"
            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [PCUserInfo] TEXT (100);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE [dbo].[POS Transactions] ADD [PCUserInfo] [nvarchar] (100);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End Try

        Try
            sSQL = "SELECT [POS Transactions].[GiftVoucherNr] FROM [POS Transactions]"
            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [GiftVoucherNr] TEXT (30);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE [dbo].[POS Transactions] ADD [GiftVoucherNr] [nvarchar] (30);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End Try

        Try
            sSQL = "SELECT [POS Transactions].[GiftCustomerNr] FROM [POS Transactions]"
            dvView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [GiftCustomerNr] LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE [dbo].[POS Transactions] ADD [GiftCustomerNr] [int];"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End Try


        Return True
    End Function

    ''' <summary>
    ''' Adds the text, flag, default-branch and gift-voucher columns of [Tender Types], passing
    ''' nType to every BLLDF call. Each flag is added as a bit that defaults to 0, so on the server
    ''' form existing tender types start with every new option off. Returns True when no ALTER has
    ''' thrown; an ALTER that throws leaves the method with its exception.
    ''' </summary>
    Public Function CheckTenderTypes(ByVal nType As Short) As Boolean
        Dim dtView As DataView = Nothing
        Dim sSQL As String = String.Empty

        Dim dvColumn As DataView = Nothing

        Dim bExists As Boolean = False

        Try
            sSQL = "SELECT [Tender Types].[Text] FROM [Tender Types] "
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Tender Types] ADD COLUMN [Text] TEXT(30);"
            ElseIf g_nDatabaseType = 1 Then
                sSQL = "ALTER TABLE dbo.[Tender Types] ADD [Text] [nvarchar](30);"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)
        End Try

        Try
            sSQL = "SELECT [Tender Types].[Validate] FROM [Tender Types] "
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Tender Types] ADD COLUMN [Validate] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [Tender Types] ADD [Validate] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        '  Tender Types
        Try
            sSQL = "SELECT [Tender Types].[Print Slip] FROM [Tender Types] "
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Tender Types] ADD COLUMN [Print Slip] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [Tender Types] ADD [Print Slip] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        '  Tender Types
        Try
            sSQL = "SELECT [Tender Types].[Enabled] FROM [Tender Types] "
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Tender Types] ADD COLUMN [Enabled] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [Tender Types] ADD [Enabled] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        '  Tender Types
        Try
            sSQL = "SELECT [Tender Types].[Document] FROM [Tender Types] "
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Tender Types] ADD COLUMN [Document] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [Tender Types] ADD [Document] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        '  Tender Types
        Try
            sSQL = "SELECT [Tender Types].[Allow Change] FROM [Tender Types] "
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Tender Types] ADD COLUMN [Allow Change] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [Tender Types] ADD [Allow Change] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        '  Tender Types
        Try
            sSQL = "SELECT [Tender Types].[Cash] FROM [Tender Types] "
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Tender Types] ADD COLUMN [Cash] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [Tender Types] ADD [Cash] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        'Tender Types
        Try
            sSQL = "SELECT [Tender Types].[Tip] FROM [Tender Types] "
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Tender Types] ADD COLUMN [Tip] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [Tender Types] ADD [Tip] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        '  Tender Types
        Try
            sSQL = "SELECT [Tender Types].[DefaultBranch] FROM [Tender Types] "
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Tender Types] ADD COLUMN [DefaultBranch] LONG;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [Tender Types] ADD [DefaultBranch] [int];"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)
        End Try

        Try
            sSQL = "SELECT [Tender Types].[GiftVoucher] FROM [Tender Types] "
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Tender Types] ADD COLUMN [GiftVoucher] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [Tender Types] ADD [GiftVoucher] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Ensures [Stocks Extension] has the numeric Artqtyonhand column, DOUBLE under Jet and float
    ''' on the server. Returns True unless the ALTER throws.
    ''' </summary>
    Public Function CheckStocksExtension(ByVal nType As Short) As Boolean
        Dim dtView As DataView = Nothing
        Dim sSQL As String = String.Empty

        Dim dvColumn As DataView = Nothing

        Dim bExists As Boolean = False

        Try
            sSQL = "SELECT [Stocks Extension].[Artqtyonhand] FROM [Stocks Extension] "
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Stocks Extension] ADD COLUMN Artqtyonhand DOUBLE;"
            ElseIf g_nDatabaseType = 1 Then
                sSQL = "ALTER TABLE dbo.[Stocks Extension] ADD Artqtyonhand float;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)
            Err.Clear()

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Adds the Admin and Drawer columns by probing, then adds Inactive by looking it up in dtTemp.
    ''' The dtTemp path runs only when dtTemp has at least one row for [Salesmen Extension]. If the
    ''' table is absent from dtTemp nothing is added, and if dtTemp is Nothing the
    ''' NullReferenceException is caught and the column is skipped.
    ''' </summary>
    Public Function CheckSalesmen(ByVal nType As Short) As Boolean
        Dim dvView As DataView = Nothing
        Dim dvColumn As DataView = Nothing
        Dim sSQL As String = String.Empty
        Dim sWhat As String
        Dim bExists As Boolean = False

        Try
            sSQL = "SELECT [Salesmen Extension].[Admin] FROM [Salesmen Extension] "
            dvView = New DataView
            dvView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception


            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Salesmen Extension] ADD COLUMN [Admin] BIT DEFAULT 0 NULL;"
            ElseIf g_nDatabaseType = 1 Then
                sSQL = "ALTER TABLE [Salesmen Extension] ADD [Admin] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [Salesmen Extension].[Drawer] FROM [Salesmen Extension] "
            dvView = New DataView
            dvView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception

            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Salesmen Extension] ADD COLUMN [Drawer] INTEGER;"
            ElseIf g_nDatabaseType = 1 Then
                sSQL = "ALTER TABLE [Salesmen Extension] ADD [Drawer] [int];"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try

            sWhat = "Salesmen Extension"

            Dim drTemp As DataRow() = dtTemp.Select("TABLE_NAME = '" & sWhat & "'")
            If drTemp.Length > 0 Then

                Dim sColumn As String = "Inactive"
                drTemp = dtTemp.Select("TABLE_NAME = '" & sWhat & "' AND COLUMN_NAME = '" & sColumn & "'")
                ' bExists is True when the filter finds a row for both this table and this column
                ' name.
                bExists = (drTemp.Length > 0)
                If (bExists = False) Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sWhat & "] ADD COLUMN [" & sColumn & "] BIT DEFAULT 0 NULL;"
                    Else 'MIVELORSERVER
                        sSQL = "ALTER TABLE [" & sWhat & "] ADD [" & sColumn & "] [bit] NOT NULL DEFAULT 0;"
                    End If

                    ' Passes 1 literally instead of nType, unlike the probe blocks above.
                    BLLDF.ExecuteSQL(1, sSQL)

                End If

            End If
        Catch NME As NullReferenceException

        Catch ex As Exception

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Adds the columns needed by POS transactions, gastro styles, MLI001 items and POS guests,
    ''' seeds three POSTemplate rows into an empty template table, and adds the Time column through
    ''' a dtTemp lookup. The blocks do not depend on each other, except that an ALTER throwing
    ''' inside a catch leaves the method. utTemplate is rebuilt for each template row, so no field
    ''' from one row carries into the next.
    ''' </summary>
    Public Function CheckPOSTransaction(ByVal nType As Short) As Boolean
        Dim dtView, dvColumn As DataView
        Dim sSQL As String = String.Empty
        Dim bExists As Boolean = False
        Dim utTemplate As CreateutField

        dtView = Nothing
        dvColumn = Nothing

        Try
            sSQL = "SELECT [POS Transactions].[StockBooked] FROM [POS Transactions] "
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            ' When StockBooked is missing it is added and then backfilled, so every row with
            ' Closed set starts with StockBooked set (True under Jet, 1 on the server). The
            ' backfill sits in the catch, so it runs only on the run that adds the column.
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [StockBooked] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POS Transactions] ADD [StockBooked] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

            If g_nDatabaseType = 0 Then
                sSQL = "UPDATE [POS Transactions] SET  StockBooked = True "
                sSQL = sSQL & "WHERE (([POS Transactions].Closed=True)); "
            Else 'MIVELORSERVER
                sSQL = "UPDATE [POS Transactions] SET [POS Transactions].StockBooked=1"
                sSQL = sSQL & "WHERE (([POS Transactions].Closed=1)); "
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [POS Transactions].[GroupedItem] FROM [POS Transactions] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [GroupedItem] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POS Transactions] ADD [GroupedItem] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try


        Try
            sSQL = "SELECT [POS Transactions].[Booked2] FROM [POS Transactions] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            ' Only Booked2 is probed, but BookedOrder and CustNum are added with it, so the three
            ' columns are assumed to arrive together; once Booked2 exists, the other two are never
            ' checked.
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [Booked2] BIT DEFAULT 0 NULL;"
                BLLDF.ExecuteSQL(nType, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [BookedOrder] BIT DEFAULT 0 NULL;"
                BLLDF.ExecuteSQL(nType, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN CustNum INTEGER;"
                BLLDF.ExecuteSQL(nType, sSQL)
                Err.Clear()
            ElseIf g_nDatabaseType = 1 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD [Booked2] [bit] NOT NULL DEFAULT 0;"
                BLLDF.ExecuteSQL(nType, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE [POS Transactions] ADD [BookedOrder] [bit] NOT NULL DEFAULT 0;"
                BLLDF.ExecuteSQL(nType, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE dbo.[POS Transactions] ADD CustNum [int];"
                BLLDF.ExecuteSQL(nType, sSQL)
                Err.Clear()

            End If

        End Try

        Try
            sSQL = "SELECT [POS Transactions].[TableNr] FROM [POS Transactions] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [TableNr] TEXT(5);"

            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POS Transactions] ADD [TableNr] [nvarchar](5);"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [POS Transactions].[NetAmntWithVAT] FROM [POS Transactions] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [NetAmntWithVAT] DOUBLE;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POS Transactions] ADD [NetAmntWithVAT] [float];"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [POS Transactions].[Void] FROM [POS Transactions] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [Void] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POS Transactions] ADD [Void] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [POS Transactions].[Guest] FROM [POS Transactions] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [Guest] TEXT(30);"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POS Transactions] ADD [Guest] [nvarchar](30);"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [POS Transactions].[Status] FROM [POS Transactions] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [Status] INTEGER;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POS Transactions] ADD [Status] [Int];"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [POS Transactions].[DiscountCode] FROM [POS Transactions] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [DiscountCode] TEXT(5);"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POS Transactions] ADD [DiscountCode] [nvarchar](5);"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [POS Transactions].[Course] FROM [POS Transactions] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [Course] INTEGER;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POS Transactions] ADD [Course] [Int];"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try
        'Wird noch gebraucht
        Try
            sSQL = "SELECT [POS Transactions].[Text] FROM [POS Transactions] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [Text] MEMO;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POS Transactions] ADD [Text] [ntext];"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try
        'End Wird
        'Wird noch gebraucht
        Try
            sSQL = "SELECT [POSGastroStyle].[FBold] FROM [POSGastroStyle] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POSGastroStyle] ADD COLUMN [FBold] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POSGastroStyle] ADD [FBold] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [POSGastroStyle].[FItalic] FROM [POSGastroStyle] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POSGastroStyle] ADD COLUMN [FItalic] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POSGastroStyle] ADD [FItalic] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [POSGastroStyle].[FUnderline] FROM [POSGastroStyle] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POSGastroStyle] ADD COLUMN [FUnderline] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POSGastroStyle] ADD [FUnderline] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [POSGastroStyle].[FButtonName] FROM [POSGastroStyle] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POSGastroStyle] ADD COLUMN [FButtonName] TEXT(10);"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POSGastroStyle] ADD [FButtonName] [nvarchar](10);"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [POSGastroStyle].[Grpnum] FROM [POSGastroStyle] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POSGastroStyle] ADD COLUMN [Grpnum] TEXT(50);"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POSGastroStyle] ADD [Grpnum] [nvarchar](50);"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [MLI001].[POSMainItemNr] FROM [MLI001] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [MLI001] ADD COLUMN [POSMainItemNr] TEXT(30);"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [MLI001] ADD [POSMainItemNr] [nvarchar](30);"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [MLI001].[POSLinkDefault] FROM [MLI001] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [MLI001] ADD COLUMN [POSLinkDefault] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [MLI001] ADD [POSLinkDefault] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        Try
            sSQL = "SELECT [MLI001].[POSLinkQty] FROM [MLI001] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [MLI001] ADD COLUMN [POSLinkQty] DOUBLE;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [MLI001] ADD [POSLinkQty] [float];"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)

        End Try

        '************POSTemplate***********
        Try
            sSQL = "SELECT [POSTemplate].* FROM [POSTemplate] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

            ' Seeds only when POSTemplate has no rows, so an existing set is never extended. For i
            ' = 2 the row gets Code 'B' and TemplateName 'Template B(10 inch)(1280 x 800)'. All
            ' three rows get Template and Default set to True. If the table is missing, the SELECT
            ' throws and the empty catch skips the seed.
            If (dtView.Count <= 0) Then
                Dim i As Short
                Dim sCode, sDesc As String
                sCode = String.Empty
                sDesc = String.Empty

                For i = 1 To 3
                    ' The builder gets a fixed MM/dd/yyyy date format here, not
                    ' globalvars.g_sDateFormat as the tender-type seed in SetNewPOSA uses; the
                    ' insert below also passes 1 literally.
                    utTemplate = New CreateutField(g_nDatabaseType, "MM/dd/yyyy")
                    Select Case i
                        Case 1
                            sCode = "A"

                            sDesc = "(15 inch)(1024 x 768)"
                        Case 2
                            sCode = "B"

                            sDesc = "(10 inch)(1280 x 800)"
                        Case 3
                            sCode = "C"

                            sDesc = "(7 inch)(1024 x 600)"
                    End Select


                    utTemplate.SetSQLFields("Code", sCode, 1)
                    utTemplate.SetSQLFields("TemplateName", "Template " & sCode & sDesc, 1)
                    utTemplate.SetSQLFields("Template", True, 3)
                    utTemplate.SetSQLFields("Default", True, 3)

                    arrField = Nothing
                    arrField = utTemplate.GetSQLFields

                    BLLDF.AddData(1, arrField, "POSTemplate")

                Next i
            End If
        Catch ex As Exception
        End Try

        '**********

        Try
            sSQL = "SELECT [POS Transactions].[bInvPay] FROM [POS Transactions] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [bInvPay] BIT DEFAULT 0 NULL;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POS Transactions] ADD [bInvPay] [bit] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)
        End Try

        Try
            sSQL = "SELECT [POS Transactions].[TimeCook] FROM [POS Transactions] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [TimeCook] DATETIME;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE dbo.[POS Transactions] ADD [TimeCook] DATETIME"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)
        End Try

        Try
            sSQL = "SELECT [POSGuest].[Addrnum] FROM [POSGuest] "
            dtView = Nothing
            dtView = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POSGuest] ADD COLUMN [Addrnum] INTEGER;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POSGuest] ADD [Addrnum] [Int];"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)
        End Try

        Try
            sSQL = "SELECT [POS Transactions].[ItemDesc] FROM [POS Transactions] "
            dvColumn = Nothing
            dvColumn = BLLDF.ExecuteDataTable(nType, sSQL).DefaultView

        Catch ex As Exception
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [ItemDesc] Memo;"
            Else 'MIVELORSERVER
                sSQL = "ALTER TABLE [POS Transactions] ADD [ItemDesc] [NTEXT];"
            End If

            BLLDF.ExecuteSQL(nType, sSQL)
        End Try

        Try

            Dim sWhat As String = "POS Transactions"
            ' Time is checked through dtTemp rather than a probe, and only when dtTemp lists [POS
            ' Transactions] at all. Jet gets DATE and the server gets datetime.
            Dim drTemp As DataRow() = dtTemp.Select("TABLE_NAME = '" & sWhat & "'")
            If drTemp.Length > 0 Then
                Dim sColumn As String = "Time"
                drTemp = dtTemp.Select("TABLE_NAME = '" & sWhat & "' AND COLUMN_NAME = '" & sColumn & "'")
                bExists = (drTemp.Length > 0)

                If Not bExists Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sWhat & "] ADD COLUMN [" & sColumn & "] DATE;"
                    Else 'MIVELORSERVER
                        sSQL = "ALTER TABLE [" & sWhat & "] ADD [" & sColumn & "] [datetime];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            End If
        Catch NME As NullReferenceException
        Catch ex As Exception
        End Try


        Return True
    End Function

    ' Slip
    Private Function CheckTblPOSStockBookingNr() As Boolean
        ' Widens [POS Stock Bookings].[Item Nr] to 30 characters by copying the data through a
        ' backup column. The steps are: add Dummy, copy Item Nr into it, drop Item Nr, re-add it
        ' as TEXT(30) or nvarchar(30), copy the data back and drop Dummy. Example: a size of 20
        ' from CheckFieldSize differs from 30 and triggers the rebuild, while 30 skips it. The
        ' order matters because between the drop and the copy back the data exists only in Dummy.
        Try
            Dim sSQL As String
            Dim bExists As Boolean = False
            Dim nSize As Integer
            nSize = BLLDF.CheckFieldSize(1, "POS Stock Bookings", "Item Nr")
            bExists = (nSize = 30)
            If Not bExists Then

                Dim sWhat As String = "Item Nr"
                'Create sWhat Tab Field
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [POS Stock Bookings] ADD COLUMN [Dummy] TEXT(30);"
                Else ' MIVELORSERVER
                    sSQL = "ALTER TABLE [POS Stock Bookings] ADD [Dummy] [nvarchar](30);"

                End If

                BLLDF.ExecuteSQL(1, sSQL)

                ' 02. Update sWhat with backup      
                sWhat = "Dummy"
                If g_nDatabaseType = 0 Then
                    sSQL = "UPDATE DISTINCTROW [POS Stock Bookings] SET [POS Stock Bookings].Dummy = [POS Stock Bookings].[Item Nr];"
                Else ' MIVELORSERVER
                    sSQL = "UPDATE [POS Stock Bookings] SET [POS Stock Bookings].Dummy = [POS Stock Bookings].[Item Nr];"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                ' 03. Delete sWhat       
                sWhat = "Item Nr"
                sSQL = "ALTER TABLE [POS Stock Bookings] DROP COLUMN [Item Nr];"

                BLLDF.ExecuteSQL(1, sSQL)

                ' 04. Create sWhat
                sWhat = "[Item Nr]"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [POS Stock Bookings] ADD COLUMN [Item Nr] TEXT(30);"
                Else ' MIVELORSERVER
                    sSQL = "ALTER TABLE [POS Stock Bookings] ADD [Item Nr] [nvarchar](30);"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                ' 05. Update sWhat with backup      
                sWhat = "[Item Nr]"
                If g_nDatabaseType = 0 Then
                    sSQL = "UPDATE DISTINCTROW [POS Stock Bookings] SET [POS Stock Bookings].[Item Nr] = [POS Stock Bookings].Dummy;"

                Else ' MIVELORSERVER
                    sSQL = "UPDATE [POS Stock Bookings] SET [POS Stock Bookings].[Item Nr] = [POS Stock Bookings].Dummy;"

                End If

                BLLDF.ExecuteSQL(1, sSQL)

                ' 06. Delete backup       
                sWhat = "Dummy"
                sSQL = "ALTER TABLE [POS Stock Bookings] DROP COLUMN [Dummy];"

                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' Reached only when no step throws. On any exception the empty catch leaves the result
            ' False, and a rebuild stopped part way through can leave Dummy in place or Item Nr
            ' missing.
            CheckTblPOSStockBookingNr = True

        Catch ex As Exception
        End Try

    End Function

    ' Folder
    Private Function CheckTblPOSTransactionItemNr() As Boolean
        ' Same six-step rebuild as CheckTblPOSStockBookingNr, applied to [POS Transactions].[Item
        ' Nr] with the same 30-character target. sWhat only names the current step and is not used
        ' in any SQL.
        Try

            Dim sSQL As String
            Dim nSize As Integer
            Dim bExists As Boolean = False

            nSize = BLLDF.CheckFieldSize(1, "POS Transactions", "Item Nr")
            bExists = (nSize = 30)
            If Not bExists Then

                Dim sWhat As String = "Item Nr"

                'Create sWhat Tab Field
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [Dummy] TEXT(30);"
                Else 'MIVELORSERVER
                    sSQL = "ALTER TABLE [POS Transactions] ADD [Dummy] [nvarchar](30);"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                '02. Update sWhat with backup      
                sWhat = "Dummy"
                If g_nDatabaseType = 0 Then
                    sSQL = "UPDATE DISTINCTROW [POS Transactions] SET [POS Transactions].Dummy = [POS Transactions].[Item Nr];"
                Else 'MIVELORSERVER
                    sSQL = "UPDATE [POS Transactions] SET [POS Transactions].Dummy = [POS Transactions].[Item Nr];"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                '03. Delete sWhat       
                sWhat = "Item Nr"
                sSQL = "ALTER TABLE [POS Transactions] DROP COLUMN [Item Nr];"
                BLLDF.ExecuteSQL(1, sSQL)

                '04. Create sWhat
                sWhat = "[Item Nr]"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [POS Transactions] ADD COLUMN [Item Nr] TEXT(30);"
                Else ' MIVELORSERVER

                    sSQL = "ALTER TABLE [POS Transactions] ADD [Item Nr] [nvarchar](30);"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                ' 05. Update sWhat with backup      
                sWhat = "[Item Nr]"
                If g_nDatabaseType = 0 Then
                    sSQL = "UPDATE DISTINCTROW [POS Transactions] SET [POS Transactions].[Item Nr] = [POS Transactions].Dummy;"
                Else ' MIVELORSERVER
                    sSQL = "UPDATE [POS Transactions] SET [POS Transactions].[Item Nr] = [POS Transactions].Dummy;"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                ' 06. Delete backup       
                sWhat = "Dummy"

                sSQL = "ALTER TABLE [POS Transactions] DROP COLUMN [Dummy];"
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            CheckTblPOSTransactionItemNr = True

        Catch ex As Exception
        End Try

    End Function

    ' Change Table 
    Private Function CheckTblPOSCTF() As Boolean
        ' Same rebuild for [POS CTF].[Text] with a 250-character target. It runs first in
        ' RunPOSTableStructureSQL, before SetNewPOSA writes settings into Text. Any size other
        ' than 250 triggers the rebuild, including a larger one such as 255, which then ends up at
        ' 250.
        Try

            Dim sSQL As String
            Dim nSize As Integer
            Dim bExists As Boolean = False
            nSize = BLLDF.CheckFieldSize(1, "POS CTF", "Text")
            bExists = (nSize = 250)
            If Not bExists Then

                Dim sWhat As String = "Text"

                'Create Tab Field
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [POS CTF] ADD COLUMN [Dummy] TEXT(250);"
                Else 'MIVELORSERVER
                    sSQL = "ALTER TABLE [POS CTF] ADD [Dummy] [nvarchar](250);"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                ' 02. Update sWhat with backup      
                sWhat = "Dummy"
                If g_nDatabaseType = 0 Then
                    sSQL = "UPDATE DISTINCTROW [POS CTF] SET [POS CTF].Dummy = [POS CTF].Text;"
                Else 'MIVELORSERVER
                    sSQL = "UPDATE [POS CTF] SET [POS CTF].Dummy = [POS CTF].Text;"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                ' 03. Delete sWhat       
                sWhat = "Text"
                sSQL = "ALTER TABLE [POS CTF] DROP COLUMN [Text];"

                BLLDF.ExecuteSQL(1, sSQL)

                ' 04. Create sWhat
                sWhat = "Text"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [POS CTF] ADD COLUMN [Text] TEXT(250);"
                Else 'MIVELORSERVER
                    sSQL = "ALTER TABLE [POS CTF] ADD [Text] [nvarchar](250);"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                ' 05. Update sWhat with backup      
                sWhat = "Text"
                If g_nDatabaseType = 0 Then
                    sSQL = "UPDATE DISTINCTROW [POS CTF] SET [POS CTF].Text = [POS CTF].Dummy;"
                Else 'MIVELORSERVER
                    sSQL = "UPDATE [POS CTF] SET [POS CTF].Text = [POS CTF].Dummy;"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                ' 06. Delete backup       
                sWhat = "Dummy"

                sSQL = "ALTER TABLE [POS CTF] DROP COLUMN [Dummy];"
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            CheckTblPOSCTF = True

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Seeds the extension tables on the first run, which it detects by an empty [Salesmen
    ''' Extension]; any later run with salesmen present changes nothing and returns True. The steps
    ''' are: copy the salesmen, enable them, copy cash items into [Stocks Extension] and index it,
    ''' then create [Accounts Extension] from MLG001 and index that. An exception at any step ends
    ''' the method with False and skips the rest.
    ''' </summary>
    Public Function UpdatePOSData() As Boolean
        Try
            'CHECK COPY SALESMEN
            Dim dvDataView As DataView
            Dim sSQL As String
            sSQL = "SELECT * FROM [Salesmen Extension]"
            dvDataView = New DataView
            dvDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dvDataView.Count = 0 Then

                If g_nDatabaseType = 0 Then
                    ' Under Jet the salesmen come from the external company database named by
                    ' g_sCompanyLinkName through IN '...', so NewPOSFromCo must have set it first.
                    ' The server form reads [Salesmen] over the same BLLDF target 1.
                    sSQL = "INSERT INTO [Salesmen Extension] ( Nr, Name ) "
                    sSQL = sSQL & "SELECT Salesmen.Nr, Salesmen.Name "
                    sSQL = sSQL & "FROM Salesmen IN '" & g_sCompanyLinkName & "';"
                Else
                    sSQL = "INSERT INTO [Salesmen Extension] ( Nr, Name ) SELECT [Salesmen].[Nr], [Salesmen].[Name] FROM [Salesmen]"

                End If


                BLLDF.ExecuteSQL(1, sSQL)

                ' Sets Enabled on every row, which here means only the rows just copied, because
                ' the table was empty before the insert.
                sSQL = "UPDATE [Salesmen Extension] SET [Enabled] = 1"
                BLLDF.ExecuteSQL(1, sSQL)

                'Copy all Items from cashitem as stocks
                If g_nDatabaseType = 0 Then
                    sSQL = "INSERT INTO [Stocks Extension] ([Artnum], [Artdesl1], [Artdesl1ex], [Artprice], [Artunit], [Artvatcat], [Artaccountnr], [Artcomm1], [Artcomm2], [Artcomm3], [Artcomm4], [Artcomm5], "
                    sSQL = sSQL & "[Artcomm6], [Artcomm7], [Artcomm8], [Artcomm9], [Artcomm10]) "
                    sSQL = sSQL & "SELECT [Artnum], [Artdesl1], [Artdesl1ex], [Artprice], [Artunit], [Artvatcat], [Artaccountnr], "
                    sSQL = sSQL & "[Artcomm1], [Artcomm2], [Artcomm3], [Artcomm4], [Artcomm5], [Artcomm6], [Artcomm7], [Artcomm8], [Artcomm9], [Artcomm10] "
                    ' ArtCashItem=-1 is Jet's value for True, while the server form compares the
                    ' bit with 1; in both forms only items flagged as cash items are copied.
                    sSQL = sSQL & "FROM [MLI001] IN '" & g_sCompanyLinkName & "' WHERE ArtCashItem=-1"
                Else
                    sSQL = "INSERT INTO [Stocks Extension] ([Artnum], [Artdesl1], [Artdesl1ex], [Artprice], [Artunit], [Artvatcat], [Artaccountnr], [Artcomm1], [Artcomm2], [Artcomm3], [Artcomm4], [Artcomm5], "
                    sSQL = sSQL & "[Artcomm6], [Artcomm7], [Artcomm8], [Artcomm9], [Artcomm10]) "
                    sSQL = sSQL & "SELECT [Artnum], [Artdesl1], [Artdesl1ex], [Artprice], [Artunit], [Artvatcat], [Artaccountnr], "
                    sSQL = sSQL & "[Artcomm1], [Artcomm2], [Artcomm3], [Artcomm4], [Artcomm5], [Artcomm6], [Artcomm7], [Artcomm8], [Artcomm9], [Artcomm10] "
                    sSQL = sSQL & "FROM [MLI001] WHERE ArtCashItem=1"

                End If

                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    ' Under Jet, WITH PRIMARY makes ArtnumKey the table's primary key. The server
                    ' form builds a plain nonclustered index on the PRIMARY filegroup, which does
                    ' not enforce uniqueness.
                    sSQL = "CREATE INDEX ArtnumKey ON [Stocks Extension] (Artnum) WITH PRIMARY;"
                Else

                    sSQL = "CREATE NONCLUSTERED INDEX ArtnumKey ON [Stocks Extension] (Artnum) ON [PRIMARY];"

                End If

                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE INDEX Artdesl1Key ON [Stocks Extension] (Artdesl1);"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX Artdesl1Key ON [Stocks Extension] (Artdesl1) ON [PRIMARY];"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                'Accountlist hier
                Dim bSuccess As Boolean = True
                ' bSuccess is set True just above, so the account copy always follows the stock
                ' indexes.
                If bSuccess Then

                    'Copy Accountlist
                    If g_nDatabaseType = 0 Then
                        ' SELECT ... INTO creates [Accounts Extension] and fills it with the
                        ' MLG001 rows whose ChaType is at or below '4'; the three indexes below
                        ' are then built on the new table.
                        sSQL = "SELECT DISTINCTROW MLG001.* INTO [Accounts Extension] "
                        sSQL = sSQL & "FROM MLG001 "
                        sSQL = sSQL & "WHERE (((MLG001.ChaType)<='4'));"
                    Else
                        sSQL = "SELECT MLG001.* INTO [Accounts Extension] "
                        sSQL = sSQL & "FROM MLG001 "
                        sSQL = sSQL & "WHERE (((MLG001.ChaType)<='4'));"

                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                    'Natural index
                    If g_nDatabaseType = 0 Then


                        sSQL = "CREATE INDEX ChanumKey ON [Accounts Extension] (Chanum) WITH PRIMARY;"
                    Else
                        sSQL = "CREATE NONCLUSTERED INDEX ChanumKey ON [Accounts Extension] (Chanum) ON [PRIMARY];"

                    End If

                    BLLDF.ExecuteSQL(1, sSQL)


                    If g_nDatabaseType = 0 Then
                        sSQL = "CREATE INDEX Chagroupkey ON [Accounts Extension] (Chagroup);"
                    Else
                        sSQL = "CREATE NONCLUSTERED INDEX Chagroupkey ON [Accounts Extension] (Chagroup) ON [PRIMARY];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "CREATE INDEX ChatypeKey ON [Accounts Extension] (Chatype);"
                    Else
                        sSQL = "CREATE NONCLUSTERED INDEX ChatypeKey ON [Accounts Extension] (Chatype) ON [PRIMARY];"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)


                End If

            End If

            UpdatePOSData = True

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Writes default settings into [POS CTF], seeds one tender type when none exists, and copies
    ''' the company's name, address, VAT number and rounding from MLB001 into header codes. Most
    ''' codes are written only when missing, so values edited later survive. The company-derived
    ''' codes are rewritten on every run, because SavePOSCTFNewDB always updates Text.
    ''' </summary>
    Public Function SetNewPOSA(ByVal lWhatPOS As Long) As Boolean

        Dim lDummy As Long

        Dim bResult As Boolean
        Dim dvData, dvTemplate As DataView
        Dim sSQL, srsKey As String
        Dim nSQL As Integer

        Try

            'POS CTF
            For nSQL = 1 To 2
                ' Format with an empty format string gives the plain number, so nSQL values 1 and
                ' 2 produce the codes CSHD01 and CSHD02.
                srsKey = "CSHD0" & Format(nSQL, "")   ' 0001
                sSQL = "SELECT [POS CTF].* FROM [POS CTF] WHERE Code='" & srsKey & "'"
                dvTemplate = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                If dvTemplate.Count = 0 Then
                    bResult = SavePOSCTFNewDB(srsKey, "0")
                End If
            Next

            'Tranumber Nr
            sSQL = "SELECT [POS CTF].* FROM [POS CTF] WHERE Code='TRANNR'"
            dvTemplate = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvTemplate.Count = 0 Then
                ' TRANNR starts at '1', while the printing and VAT counters later in this method
                ' start at '0001'.
                bResult = SavePOSCTFNewDB("TRANNR", "1")
            End If

            'Check POS Number
            Dim nCount As Integer
            nCount = 1

            'POS GET

            sSQL = "SELECT [POS CTF].* FROM [POS CTF] WHERE Code='POSNUM'"
            dvTemplate = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvTemplate.Count = 0 Then
                ' With nCount at 1 the default POS number is 'POS' followed by '001', giving
                ' POS001.
                bResult = SavePOSCTFNewDB("POSNUM", "POS" & Format(nCount, "000"))
            End If

            '--- Get Konto wareneinkauf ACCTOP
            sSQL = "SELECT [POS CTF].* FROM [POS CTF] WHERE Code='ACCTOP'"
            dvTemplate = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvTemplate.Count = 0 Then
                bResult = SavePOSCTFNewDB("ACCTOP", "6000")
            End If

            '--- Tender Types

            sSQL = "SELECT * FROM [Tender Types]"
            dvTemplate = New DataView
            dvTemplate = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ' Seeds the single CASH tender type, and only into an empty table.
            If dvTemplate.Count = 0 Then
                'Check Tender Types
                utTemp = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                ' When CheckFieldType returns False, which includes the cases where it fails, Nr
                ' is supplied as 1; when it returns True, no Nr is written.
                If Not CheckFieldType("Tender Types") Then
                    utTemp.SetSQLFields("Nr", 1, 0)
                End If

                utTemp.SetSQLFields("Name", "CASH", 1)
                utTemp.SetSQLFields("Account", "1000", 1)
                utTemp.SetSQLFields("Enabled", True, 3)

                arrField = Nothing
                arrField = utTemp.GetSQLFields

                BLLDF.AddData(1, arrField, "Tender Types")

            End If
            '--- End Tender Types

            'Check Rechnungs Printsettings and Nr
            For nSQL = 1 To 3
                ' Across the three passes the loop writes RHDF01 to RHDF03 and SHDF01 to SHDF03,
                ' each with '0001' when missing.
                srsKey = "RHDF0" & Format(nSQL, "")
                sSQL = "SELECT [POS CTF].* FROM [POS CTF] WHERE Code='" & srsKey & "'"
                dvTemplate = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                If dvTemplate.Count = 0 Then
                    bResult = SavePOSCTFNewDB("RHDF0" & Format(nSQL, ""), "0001")
                End If

                srsKey = "SHDF0" & Format(nSQL, "")
                sSQL = "SELECT [POS CTF].* FROM [POS CTF] WHERE Code='" & srsKey & "'"
                dvTemplate = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                If dvTemplate.Count = 0 Then
                    bResult = SavePOSCTFNewDB("SHDF0" & Format(nSQL, ""), "0001")
                End If
            Next
            'Check Rechnungs und Berichtsnummer
            sSQL = "SELECT [POS CTF].* FROM [POS CTF] WHERE Code='SVATFT'"
            dvTemplate = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvTemplate.Count = 0 Then
                bResult = SavePOSCTFNewDB("SVATFT", "0001")
            End If

            sSQL = "SELECT [POS CTF].* FROM [POS CTF] WHERE Code='RVATFT'"
            dvTemplate = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvTemplate.Count = 0 Then
                bResult = SavePOSCTFNewDB("RVATFT", "0001")
            End If


            'Adress and Vatnr

            sSQL = "SELECT [POS CTF].* FROM [POS CTF] WHERE Code='CpyNum'"
            dvTemplate = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvTemplate.Count = 0 Then
                ' Val of the Long returns the same number, so 7 gives 7, which is stored as text
                ' under CpyNum.
                lDummy = Val(lWhatPOS)

                bResult = SavePOSCTFNewDB("CpyNum", CStr(lDummy))

            End If
            ' The company row is read through ExecuteDataTable(0, ...), while every [POS CTF]
            ' access in this method uses 1.
            sSQL = "SELECT * FROM MLB001 WHERE CpyNum= " & lDummy & ""

            dvData = New DataView
            dvData = BLLDF.ExecuteDataTable(0, sSQL).DefaultView

            ' Each company field is stored under a paired S and R code, such as Cpyname into
            ' SHDL01 and RHDL01, so both code families carry the same header text.
            If dvData.Count > 0 Then
                srsKey = dvData(0)("Cpyname").ToString
                bResult = SavePOSCTFNewDB("SHDL01", srsKey)
                bResult = SavePOSCTFNewDB("RHDL01", srsKey)

                srsKey = dvData(0)("Cpyaddr1").ToString
                bResult = SavePOSCTFNewDB("SHDL02", srsKey)
                bResult = SavePOSCTFNewDB("RHDL02", srsKey)

                ''''''''''''''' Plc    
                srsKey = dvData(0)("Cpyzipc").ToString
                ' A space follows the zip only when the zip is present: zip 4000 and place Town
                ' give '4000 Town', and an empty zip gives just 'Town'.
                If srsKey <> "" Then
                    srsKey = srsKey & " "
                End If
                Dim sPlace As String = dvData(0)("Cpyplace").ToString

                srsKey = srsKey & sPlace

                '''''''''''''' Plc Ende

                bResult = SavePOSCTFNewDB("SHDL03", srsKey)
                bResult = SavePOSCTFNewDB("RHDL03", srsKey)

                srsKey = dvData(0)("Cpyvatnum").ToString
                bResult = SavePOSCTFNewDB("SVATRG", srsKey)
                bResult = SavePOSCTFNewDB("RVATRG", srsKey)

                ' Val parses Cpyround into an Integer, so text that does not start with a number
                ' gives 0 and ROUNDG is stored as '0'.
                nCount = Val(dvData(0)("Cpyround").ToString)
                bResult = SavePOSCTFNewDB("ROUNDG", Format(nCount, ""))

            End If

            SetNewPOSA = True

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Inserts a [POS CTF] row for the code when none exists, then always overwrites its Text with
    ''' the value and reads the row back. Quotes in the code and the value are doubled before they
    ''' go into SQL, so a value such as it's is stored as typed. Because the update always runs,
    ''' calling this for an existing code replaces the stored value.
    ''' </summary>
    Private Function SavePOSCTFNewDB(ByVal sWhatCode As String, ByVal sWhatValue As String) As Boolean

        Try
            Dim sSQL As String
            Dim dvTemplate As DataView
            Dim sCodeSQL As String = Replace(sWhatCode, "'", "''")

            sSQL = "SELECT [POS CTF].* FROM [POS CTF] WHERE Code='" & sCodeSQL & "'"
            dvTemplate = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvTemplate.Count <= 0 Then
                arrField = Nothing
                ReDim Preserve arrField(0)

                arrField(0).Name = "Code"
                ' The insert value carries its own surrounding quotes, with bNum False and
                ' Validate True, and the SELECT in sSQL is passed along to AddDataWithValidation.
                arrField(0).Value = "'" & F.CheckForQuote(Trim(sWhatCode)) & "'"

                arrField(0).Validate = True
                arrField(0).bNum = False

                If BLLDF.AddDataWithValidation(1, arrField, "POS CTF", sSQL) Then
                    SavePOSCTFNewDB = True
                End If
            End If

            dvTemplate = Nothing

            sSQL = "UPDATE [POS CTF] SET [POS CTF].Text='" & Replace(sWhatValue, "'", "''") & "' WHERE Code='" & sCodeSQL & "'"
            BLLDF.ExecuteSQL(1, sSQL)

            sSQL = "SELECT * FROM [POS CTF] WHERE Code = '" & sCodeSQL & "'"

            dvTemplate = New DataView
            dvTemplate = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvTemplate.Count > 0 Then
                SavePOSCTFNewDB = (dvTemplate.Count > 0)
            End If

        Catch ex As Exception
            ' Any exception, whether from the lookup, the insert, the update or the read-back,
            ' gives False.
            Return False
        End Try

        ' Every path without an exception ends here, so callers get True.
        Return True

    End Function

    ''' <summary>
    ''' Opens its own connection through the JetOleDb provider factory with the company connection
    ''' string, and reads the Columns schema for the Nr column of sTable. The result is True only
    ''' when that column's COLUMN_FLAGS equals the value chosen for the database type. A missing Nr
    ''' column, an exception or any other flag value gives False. The Finally closes the connection
    ''' on every path, including the Return inside the Try.
    ''' </summary>
    Private Function CheckFieldType(ByVal sTable As String) As Boolean
        Dim OLEDBConn1 As System.Data.Common.DbConnection = Nothing

        Dim dr As DataRow()

        Try
            Dim innCompanyConString As New fennoNex.DbCompanyHelperDA
            OLEDBConn1 = System.Data.Common.DbProviderFactories.GetFactory("JetOleDb").CreateConnection()
            OLEDBConn1.ConnectionString = innCompanyConString.ConnectionString()

            OLEDBConn1.Open()

            ' The restrictions are catalog, schema, table and column, so only the Nr column of
            ' sTable comes back.
            dr = OLEDBConn1.GetSchema("Columns", New String() {Nothing, Nothing, sTable, "Nr"}).Select()

            If dr.Length > 0 Then
                If g_nDatabaseType = 0 Then
                    Return dr(0)("COLUMN_FLAGS") = 90
                Else
                    Return dr(0)("COLUMN_FLAGS") = 16
                End If


            End If

        Catch ex As Exception

        Finally
            If OLEDBConn1 IsNot Nothing Then
                OLEDBConn1.Close()
            End If
            OLEDBConn1 = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Looks up company lCompany in MLB001 and stores the location of its database in
    ''' g_sCompanyLinkName for UpdatePOSData. Under Jet it also sets globalvars.g_sPassword from the
    ''' CpyDBPassword field through F.GetPassChars. g_sCompanyLinkName is assigned even when no
    ''' company row matches, in which case it receives sLink's initial value.
    ''' </summary>
    Public Function NewPOSFromCo(ByVal lCompany As Long) As Boolean

        Dim sLink, sPass As String
        sLink = ""
        sPass = ""
        Try
            Dim sSQL As String
            Dim dvData As DataView

            'I use This Select only to read Company and Company Link for defaultsalesman
            sSQL = "SELECT * FROM MLB001 WHERE Cpynum = " & CStr(lCompany) & ""

            dvData = New DataView
            dvData = BLLDF.ExecuteDataTable(0, sSQL).DefaultView

            Dim sName As String

            If dvData.Count > 0 Then
                sName = dvData(0)("Cpyname").ToString

                Dim sLinkName As String = dvData(0)("Cpymdb").ToString

                If g_nDatabaseType = 0 Then
                    Dim sDRV As String = F.GetPath(globalvars.g_sMivelorCatalog)

                    ' A name with no drive colon that does not start with \\ is treated as
                    ' relative and prefixed with F.GetPath(g_sMivelorCatalog). A drive path or
                    ' a UNC path is kept as is.
                    If (sLinkName <> "" And InStr(sLinkName, ":") = 0) And F.Left(sLinkName, 2) <> "\\" Then

                        sLink = sDRV & sLinkName

                    Else

                        sLink = sLinkName

                    End If

                Else
                    sLinkName = F.GetFilename(sLinkName)
                    ' Drops the last four characters, so 'abcd.mdb' becomes 'abcd'. A name shorter
                    ' than four characters makes Left throw; the catch swallows the exception and
                    ' g_sCompanyLinkName keeps its previous value.
                    sLink = Left(sLinkName, Len(sLinkName) - 4)
                End If

                If g_nDatabaseType = 0 Then
                    ' Only the Jet path reads CpyDBPassword. If globalvars is Nothing, the
                    ' exception here is swallowed after sLink is computed but before
                    ' g_sCompanyLinkName is assigned.
                    globalvars.g_sPassword = F.GetPassChars(dvData.Item(0)("CpyDBPassword").ToString)
                End If

            End If

            g_sCompanyLinkName = sLink

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Maps indexes 0 to 10 onto the step names that RunTableStructure accepts; indexes 0 to 9
    ''' follow the order RunPOSTableStructureSQL uses. Any other index returns an empty string.
    ''' </summary>
    Public Function GetStructureName(ByVal nIndex As Short) As String

        Dim sReturn As String = ""
        Try
            Select Case nIndex
                Case 0 : sReturn = "CheckTblPOSCTF"
                Case 1 : sReturn = "CheckTblPOSTransactionItemNr"
                Case 2 : sReturn = "CheckTblPOSStockBookingNr"
                Case 3 : sReturn = "CheckPOSTransaction"
                Case 4 : sReturn = "CheckSalesmen"
                Case 5 : sReturn = "CheckStocksExtension"
                Case 6 : sReturn = "CheckTenderTypes"

                    'New POS Ende

                Case 7 : sReturn = "CheckNewPPOSGLBookings"
                Case 8 : sReturn = "UpdatePOSData"
                Case 9 : sReturn = "SetNewPOSA"
                Case 10 : sReturn = "CheckFinTranStatus"

            End Select

        Catch ex As Exception
        End Try

        Return sReturn
    End Function

    ''' <summary>
    ''' Runs one step by name, comparing upper-cased forms, so 'checksalesmen' and 'CheckSalesmen'
    ''' both match. The result starts as True, so an unknown name returns True without doing
    ''' anything, and a Nothing name throws at ToUpper, is caught and also returns True.
    ''' CheckNewPPOSGLBookings returns an Object, which is converted to Boolean here.
    ''' </summary>
    Public Function RunTableStructure(ByVal sName As String) As Boolean

        Try
            RunTableStructure = True
            Dim sTemp As String = sName.ToUpper
            ' 01. CheckTblPOSCTF. 
            If sTemp = "CheckTblPOSCTF".ToUpper Then RunTableStructure = CheckTblPOSCTF() : Exit Function
            ' 02. CheckTblPOSTransactionItemNr. 
            If sTemp = "CheckTblPOSTransactionItemNr".ToUpper Then RunTableStructure = CheckTblPOSTransactionItemNr() : Exit Function
            ' 02. CheckTblPOSStockBookingNr. 
            If sTemp = "CheckTblPOSStockBookingNr".ToUpper Then RunTableStructure = CheckTblPOSStockBookingNr() : Exit Function
            ' 02. CheckPOSTransaction. 
            If sTemp = "CheckPOSTransaction".ToUpper Then RunTableStructure = CheckPOSTransaction(1) : Exit Function
            ' 02. CheckSalesmen. 
            If sTemp = "CheckSalesmen".ToUpper Then RunTableStructure = CheckSalesmen(1) : Exit Function
            ' 02. CheckStocksExtension. 
            If sTemp = "CheckStocksExtension".ToUpper Then RunTableStructure = CheckStocksExtension(1) : Exit Function
            ' 02. CheckTenderTypes. 
            If sTemp = "CheckTenderTypes".ToUpper Then RunTableStructure = CheckTenderTypes(1) : Exit Function

            ' 02. CheckNewPPOSGLBookings. 
            If sTemp = "CheckNewPPOSGLBookings".ToUpper Then RunTableStructure = CheckNewPPOSGLBookings() : Exit Function
            ' 02. UpdatePOSData. 
            If sTemp = "UpdatePOSData".ToUpper Then RunTableStructure = UpdatePOSData() : Exit Function
            ' 02. SetNewPOSA. 
            If sTemp = "SetNewPOSA".ToUpper Then RunTableStructure = SetNewPOSA(globalvars.g_lCompanyNr) : Exit Function
            ' The last check needs no Exit Function because nothing follows it.
            If sTemp = "CheckFinTranStatus".ToUpper Then RunTableStructure = CheckFinTranStatus()
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Only these three are set here; dtTemp, g_sCompanyLinkName and the version strings stay unset
    ''' until the properties and NewPOSFromCo supply them.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal BLLDF1 As vallaTro.DatabaseFunctionBL, ByVal globalvars1 As ixleNia.innFormats)
        g_nDatabaseType = nDatabaseType
        BLLDF = BLLDF1
        globalvars = globalvars1
    End Sub

    Public Sub RunTableStructureAlways()

        Try
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sets Status to 1 on [POS Transactions] rows with Code 95 or 96 whose Status is null. Rows
    ''' that already hold a Status are left alone, so running it again changes nothing. Returns
    ''' False only if the UPDATE throws.
    ''' </summary>
    Private Function CheckFinTranStatus() As Boolean

        Try

            Dim sSQL As String = "UPDATE [POS Transactions] SET [POS Transactions].[Status] = 1 WHERE [POS Transactions].[Code] IN ('95','96') AND [POS Transactions].[Status] IS NULL "
            BLLDF.ExecuteSQL(1, sSQL)

        Catch ex As Exception

            Return False

        End Try

        Return True

    End Function

#End Region

End Class
