Imports melraNo
Imports vallaTro.DatabaseFunctionBL
Imports ixleNia.Variables
Imports fenmeTia.Functions
Imports melraNo.innGlobal
''' <summary>
''' Describes each accounts-payable table as an innGlobal.TableType value and passes it to the data
''' layer for creation. A public entry point takes a table name, fills the matching holder field
''' through a private Main or Make sub, and then hands that holder to BLLDF.CreateTable under the
''' main kind MDB_AP or the company kind MDBC_AP. The payment work tables may then get column
''' defaults by SQL. Every method except the constructor and InitDB catches and drops its own
''' exceptions, so callers see only the Boolean result.
''' </summary>
Public Class ctAP
    ''' <summary>
    ''' Set by the constructor. Every CreateTable, ExecuteSQL and InitDB call goes through this
    ''' object.
    ''' </summary>
    Dim BLLDF As vallaTro.DatabaseFunctionBL = Nothing

    ''' <summary>
    ''' Each holder is filled by its Make or Main sub right before CreateTable reads it, and it
    ''' keeps that layout afterwards. Each holder is replaced in full on the next call.
    ''' </summary>
    Private CTF As innGlobal.TableType
    ''' <summary>
    ''' CTF, declared above, and the three holders here are the main-database layouts.
    ''' CreateMainTable passes each of them with MDB_AP. A layout holder is an instance field, so
    ''' two overlapping calls on one instance write into the same holders.
    ''' </summary>
    Private MLB001 As innGlobal.TableType
    Private Labels As innGlobal.TableType
    Private UserInfo As innGlobal.TableType
    ''' <summary>
    ''' From this holder down to APDocuments, each holder is a company-database layout that
    ''' CreateCompanyTable passes with MDBC_AP. Each name that CreateCompanyTable accepts has its
    ''' own holder in this range, except PAINHistory and MLAFTPDocuments, which borrow EZAGHistory.
    ''' </summary>
    Private MLCTF As innGlobal.TableType
    Private MLS001 As innGlobal.TableType
    Private MLK005 As innGlobal.TableType
    Private MLG004 As innGlobal.TableType
    Private Conditions As innGlobal.TableType
    Private Reports As innGlobal.TableType
    Private Pay_Centers As innGlobal.TableType
    Private Supplier_Pay_Centers As innGlobal.TableType
    Private MLK005_Info As innGlobal.TableType
    Private Report_Names As innGlobal.TableType
    Private MLB002 As innGlobal.TableType
    Private MLB003 As innGlobal.TableType
    Private Supplier_Advice As innGlobal.TableType
    Private Defaults As innGlobal.TableType
    Private PW_Header As innGlobal.TableType
    Private PW_Details As innGlobal.TableType
    Private Frutt_Info As innGlobal.TableType
    Private Frutt_Info_Split As innGlobal.TableType
    Private DTAHistory As innGlobal.TableType
    Private ReservedInvoice As innGlobal.TableType
    ''' <summary>
    ''' Three layouts are written into this holder: MakeEZAGHistory, MakePAINHistory and
    ''' MakeMLAFTPDocuments. CreateCompanyTable passes it for all three table names. Whatever it
    ''' holds at any moment is whatever the most recent of those three subs wrote.
    ''' </summary>
    Private EZAGHistory As innGlobal.TableType
    Private APDocuments As innGlobal.TableType
    ''' <summary>
    ''' This holder serves both TempPayWiz1 and TempPayWiz4. The name is set from the flag passed to
    ''' MakeTempPayWiz1.
    ''' </summary>
    Private TempPayWiz1 As innGlobal.TableType
    ''' <summary>
    ''' TempPayWiz2 and TempPayWiz3 are filled through CreateTempTable, not through the table-name
    ''' dispatchers. GetTableNames gives no name for them, so callers name these tables directly.
    ''' </summary>
    Private TempPayWiz2 As innGlobal.TableType
    Private TempPayWiz3 As innGlobal.TableType
    Private TempPayWiz4 As innGlobal.TableType
    Private TempPayWizINI As innGlobal.TableType
    ''' <summary>
    ''' Filled by MakeAP03b through CreateTempTable1. Its Name is the table name that caller passed,
    ''' so after several calls the holder keeps only the last name used.
    ''' </summary>
    Private AP03b As innGlobal.TableType

    ''' <summary>
    ''' Read only by the two Alt subs. It selects the SQL form used for column defaults.
    ''' </summary>
    Private g_nDatabaseType As Short

    ''' <summary>
    ''' These values match the ADO DataTypeEnum codes, for example adWChar is 130 and adLongVarWChar
    ''' is 203. Every Type below is one of these codes or the same number written out.
    ''' </summary>
    Const adWChar As Integer = 130
    Const adDate As Integer = 7
    ''' <summary>
    ''' In the permanent layouts, adBoolean columns are the ones whose names also go into
    ''' BitDefault. The payment work tables leave BitDefault unset and get their boolean defaults
    ''' through the Alt subs instead.
    ''' </summary>
    Const adBoolean As Integer = 11
    Const adDouble As Integer = 5
    Const adSmallInt As Integer = 2
    Const adInteger As Integer = 3
    Const adLongVarWChar As Integer = 203

    ''' <summary>
    ''' The database type stored here decides later which ALTER statements run for the work tables.
    ''' Only 0 and 1 lead to any SQL.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL)

        ' Stored without a range check, so any Short is accepted. A value other than 0 or 1 does
        ' not fail here. It only makes both Alt subs skip every ALTER branch later.
        g_nDatabaseType = nDatabaseType
        ' The data layer is held as given, not created here. Every create, SQL and connection call
        ' goes through it. If it is Nothing, InitDB throws to its caller, since InitDB has no Try,
        ' while the create methods catch the exception and return False.
        BLLDF = blldf1

    End Sub

    ''' <summary>
    ''' Hands the connection settings unchanged to the data layer. The g_ names here are plain
    ''' parameters, not class state.
    ''' </summary>
    Public Sub InitDB(ByVal nWhat As Short, ByVal Factory As Integer, ByVal g_sServer As String, ByVal g_sCatalog As String, ByVal g_sLoginName As String, ByVal g_sPassword As String, ByVal g_bWindowsAuthentication As Boolean)

        ' Unlike the rest of the class this call has no Try, so an exception raised by the data
        ' layer's InitDB reaches the caller of this method unchanged.
        BLLDF.InitDB(nWhat, Factory, g_sServer, g_sCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)

    End Sub

    ''' <summary>
    ''' Turns a database kind and a table enum into the table name that CreateMainTable or
    ''' CreateCompanyTable expects. A table value is read only under its own kind. For example, a
    ''' company table value passed with MDB_AP matches nothing and gives an empty string.
    ''' </summary>
    Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String
        ' Starts empty. Every path that matches no Case, and the Catch path, return it as it
        ' stands.
        Dim sTable As String = ""
        Try

            ' Both kinds use the one TablesAPType enum, so the kind decides which Case list is
            ' searched. For example, GetTableNames(MDBC_AP, TablesAPType.Pay_Centers) returns "Pay
            ' Centers", which CreateCompanyTable then accepts. GetTableNames(MDB_AP,
            ' TablesAPType.Pay_Centers) returns an empty string.
            Select Case nWhatMDB
                ' Main database: four table values, the same four names that CreateMainTable
                ' accepts as Case labels.
                Case innGlobal.MDBType.MDB_AP
                    Select Case nWhatTable
                        Case innGlobal.TablesAPType.CTF
                            sTable = "CTF"
                        Case innGlobal.TablesAPType.MLB001
                            sTable = "MLB001"
                        Case innGlobal.TablesAPType.Labels
                            sTable = "Labels"
                        Case innGlobal.TablesAPType.UserInfo
                            sTable = "UserInfo"
                    End Select
                ' Company database: 24 table values, and each returned string is one of the 24
                ' Case labels in CreateCompanyTable. The work tables TempPayWiz1 to TempPayWiz3
                ' and AP03b have no entry here. They are created by literal name through
                ' CreateTempTable and CreateTempTable1.
                Case innGlobal.MDBType.MDBC_AP
                    Select Case nWhatTable
                        Case innGlobal.TablesAPType.MLCTF
                            sTable = "MLCTF"
                        Case innGlobal.TablesAPType.MLS001
                            sTable = "MLS001"
                        Case innGlobal.TablesAPType.MLG004
                            sTable = "MLG004"
                        Case innGlobal.TablesAPType.Conditions
                            sTable = "Conditions"
                        Case innGlobal.TablesAPType.MLK005
                            sTable = "MLK005"
                        Case innGlobal.TablesAPType.Reports
                            sTable = "Reports"
                        Case innGlobal.TablesAPType.Pay_Centers
                            ' Several names contain spaces. These strings must match the Case
                            ' labels in CreateCompanyTable and the Name set in each Make sub
                            ' character for character, or the table is not created.
                            sTable = "Pay Centers"
                        Case innGlobal.TablesAPType.Supplier_Pay_Centers
                            sTable = "Supplier Pay Centers"
                        Case innGlobal.TablesAPType.MLK005_Info
                            sTable = "MLK005 Info"
                        Case innGlobal.TablesAPType.Report_Names
                            sTable = "Report Names"
                        Case innGlobal.TablesAPType.MLB002
                            sTable = "MLB002"
                        Case innGlobal.TablesAPType.MLB003
                            sTable = "MLB003"
                        Case innGlobal.TablesAPType.Supplier_Advice
                            sTable = "Supplier Advice"
                        Case innGlobal.TablesAPType.Defaults
                            sTable = "Defaults"
                        ' Several enum members drop the space that the returned string keeps:
                        ' PWHeader gives "PW Header", FruttInfo gives "Frutt Info" and
                        ' FruttInfoSplit gives "Frutt Info Split". CreateCompanyTable matches the
                        ' string, not the enum member name.
                        Case innGlobal.TablesAPType.PWHeader
                            sTable = "PW Header"
                        Case innGlobal.TablesAPType.PWDetails
                            sTable = "PW Details"
                        Case innGlobal.TablesAPType.FruttInfo
                            sTable = "Frutt Info"
                        Case innGlobal.TablesAPType.FruttInfoSplit
                            sTable = "Frutt Info Split"
                        Case innGlobal.TablesAPType.DTAHistory
                            sTable = "DTAHistory"
                        Case innGlobal.TablesAPType.ReservedInvoice
                            sTable = "ReservedInvoice"
                        Case innGlobal.TablesAPType.EZAGHistory
                            sTable = "EZAGHistory"
                        Case innGlobal.TablesAPType.APDocuments
                            sTable = "APDocuments"
                        ' The last two names are built in the EZAGHistory holder by their own Make
                        ' subs, so they reach CreateTable through that holder rather than a holder
                        ' of their own.
                        Case innGlobal.TablesAPType.PAINHistory
                            sTable = "PAINHistory"
                        Case innGlobal.TablesAPType.MLAFTPDocuments
                            sTable = "MLAFTPDocuments"
                    End Select
            End Select
        Catch ex As Exception
        End Try
        ' An empty string comes back for any unknown kind or table value.
        Return sTable

    End Function

    ''' <summary>
    ''' Creates one table of the main database by name. A name not listed falls through, and the
    ''' function returns False, the default for Boolean. An exception from the layout step or from
    ''' CreateTable is dropped, and False is returned as well.
    ''' </summary>
    Public Function CreateMainTable(ByVal sTable As String) As Boolean

        ' Each Case returns whatever CreateTable reports, with no check added here. The Return
        ' also leaves the Try, so nothing after the Select runs on a match.
        Try

            ' CreateMainTable("Labels") runs MainLabels, which rebuilds the Labels holder and
            ' names it "Labels", and then calls CreateTable(MDB_AP, Labels). CreateTable gets the
            ' table name from the holder's Name, not from sTable. The two are equal for each Case
            ' here.
            Select Case sTable
                Case "CTF"
                    ' Each call rebuilds the layout from scratch before CreateTable reads it.
                    ' Calling twice for the same table gives the same layout.
                    MainCTF()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDB_AP, CTF)
                Case "MLB001"
                    ' MainMLB001 is the only main-database layout with BitDefault entries: eight
                    ' boolean column names.
                    MainMLB001()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDB_AP, MLB001)
                Case "Labels"
                    MainLabels()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDB_AP, Labels)
                Case "UserInfo"
                    ' UserInfo is the only main-database layout with an auto-increment primary
                    ' key. MLB001 also has an auto-increment column, but it declares no index.
                    MainUserInfo()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDB_AP, UserInfo)
            End Select

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Seven columns: an auto-increment integer Id and six long-text columns, each given a length.
    ''' LicPath is 250 and the other five are 100.
    ''' </summary>
    Private Sub MainUserInfo()

        Try

            ' Upper bound 6 gives seven columns, 0 through 6. Every Make and Main sub uses this
            ' inclusive VB bound, so the ReDim bound is always the last field number filled.
            ReDim UserInfo.Fields(6)
            ' One index with one column. That is why Indexes is sized to 0 and then
            ' Indexes(0).Fields to 0.
            ReDim UserInfo.Indexes(0)
            ' Each Indexes(k).Fields array must be redimensioned after Indexes itself. ReDim
            ' without Preserve creates new index entries, which would drop any Fields array set on
            ' them earlier.
            ReDim UserInfo.Indexes(0).Fields(0)
            ' This Name is what CreateTable uses for the table. It equals the Case label
            ' "UserInfo" in CreateMainTable, so the table created is the one asked for.
            UserInfo.Name = "UserInfo"

            UserInfo.Fields(0).Name = "Id"
            ' 3 is the same code as adInteger.
            UserInfo.Fields(0).Type = 3
            UserInfo.Fields(0).AuotoInc = True
            UserInfo.Fields(1).Name = "ModuleName"
            ' 203 is the same code as adLongVarWChar. It is given a Len of 100 here, while the
            ' other adLongVarWChar columns in this class get no Len.
            UserInfo.Fields(1).Type = 203
            UserInfo.Fields(1).Len = 100
            UserInfo.Fields(2).Name = "UserName"
            UserInfo.Fields(2).Type = 203
            UserInfo.Fields(2).Len = 100
            UserInfo.Fields(3).Name = "ComputerName"
            UserInfo.Fields(3).Type = 203
            UserInfo.Fields(3).Len = 100
            UserInfo.Fields(4).Name = "LoginName"
            UserInfo.Fields(4).Type = 203
            UserInfo.Fields(4).Len = 100
            UserInfo.Fields(5).Name = "LicFile"
            UserInfo.Fields(5).Type = 203
            UserInfo.Fields(5).Len = 100
            UserInfo.Fields(6).Name = "LicPath"
            UserInfo.Fields(6).Type = 203
            UserInfo.Fields(6).Len = 250

            ' Id is the auto-increment primary key. No other column is indexed.
            UserInfo.Indexes(0).Name = "PrimaryKey"
            UserInfo.Indexes(0).Fields(0).Name = "Id"
            UserInfo.Indexes(0).PrimaryKey = True
            ' No boolean column exists in this layout, so no BitDefault array is set and
            ' SetDefault stays False.
            UserInfo.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Four columns: a small-integer company number and three fixed-width text columns, keyed on
    ''' company, type and code.
    ''' </summary>
    Private Sub MainLabels()

        Try

            ReDim Labels.Fields(3)
            ReDim Labels.Indexes(0)
            ' Upper bound 2 gives the key three column slots, one for each of CompanyNr, Type and
            ' Code set below.
            ReDim Labels.Indexes(0).Fields(2)
            Labels.Name = "Labels"

            Labels.Fields(0).Name = "CompanyNr"
            ' 2 is the same code as adSmallInt.
            Labels.Fields(0).Type = 2
            Labels.Fields(1).Name = "Type"
            ' Type is 25 wide, Code 6 and Text 250. The 6-character Code and 250-character Text
            ' have the same widths as Code and Text in CTF and MLCTF.
            Labels.Fields(1).Type = adWChar
            Labels.Fields(1).Len = 25
            Labels.Fields(2).Name = "Code"
            Labels.Fields(2).Type = adWChar
            Labels.Fields(2).Len = 6
            Labels.Fields(3).Name = "Text"
            Labels.Fields(3).Type = adWChar
            Labels.Fields(3).Len = 250
            ' The key is company, type and code, so the same code can appear under several types
            ' and companies.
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
    ''' Two columns, a six-character Code and a 250-character Text, with Code as the single-column
    ''' primary key.
    ''' </summary>
    Private Sub MainCTF()

        Try

            ReDim CTF.Fields(1)
            ReDim CTF.Indexes(0)
            ReDim CTF.Indexes(0).Fields(0)
            CTF.Name = "CTF"

            CTF.Fields(0).Name = "Code"
            CTF.Fields(0).Type = adWChar
            CTF.Fields(0).Len = 6
            CTF.Fields(1).Name = "Text"
            CTF.Fields(1).Type = adWChar
            CTF.Fields(1).Len = 250
            ' The six-character Code is the primary key. MLCTF uses the same two-column layout.
            CTF.Indexes(0).Name = "PrimaryKey"
            CTF.Indexes(0).Fields(0).Name = "Code"
            CTF.Indexes(0).PrimaryKey = True
            CTF.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' 44 columns, 0 through 43, listed in alphabetical order of name, ignoring case. That is why
    ''' Cpycomm10 sits at slot 9, between Cpycomm1 and Cpycomm2. Columns are positional, so
    ''' inserting one here shifts every later slot number and every later BitDefault slot.
    ''' </summary>
    Private Sub MainMLB001()

        Try

            ReDim MLB001.Fields(43)
            ' An upper bound of -1 gives a zero-length array, so MLB001 is declared with no index
            ' and no primary key. Reading Indexes(0) on this layout would throw.
            ReDim MLB001.Indexes(-1)
            ' Eight slots, 0 through 7, one for each adBoolean column below, filled in field
            ' order. A new boolean column needs this bound raised and its name added.
            ReDim MLB001.BitDefault(7)
            MLB001.Name = "MLB001"

            ' The four address lines at slots 0 to 3 are each 30 characters. They are followed by
            ' account and number columns in name order.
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
            ' CpyBCNr, Cpynum and CpyTNNr are the three integer columns. CpyTolAmount is the only
            ' double and CpyTolDays the only small integer.
            MLB001.Fields(5).Type = adInteger
            MLB001.Fields(6).Name = "CpyBESR"
            MLB001.Fields(6).Type = adBoolean
            ' BitDefault slots follow the boolean columns in field order. CpyBESR at field 6 takes
            ' slot 0, fields 21, 22 and 24 take slots 1 to 3, and fields 38 to 41 take slots 4 to
            ' 7.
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
            ' Fields 21 and 22 are adjacent booleans, so their names take consecutive slots 1 and
            ' 2.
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
            ' Cpymdb is the only 250-character column here. The other text columns range from 3
            ' characters (Cpycount) to 30.
            MLB001.Fields(26).Len = 250
            MLB001.Fields(27).Name = "Cpyname"
            MLB001.Fields(27).Type = adWChar
            MLB001.Fields(27).Len = 30
            MLB001.Fields(28).Name = "Cpynum"
            MLB001.Fields(28).Type = adInteger
            ' Cpynum is auto-increment but has no index, since this table declares none.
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
            ' Fields 38 to 41 are four booleans in a row. They fill slots 4, 5, 6 and 7, and slot
            ' 7 is the last one the BitDefault(7) bound allows.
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
            ' CpyVESRNr is 11 characters, the same width as PC Account in Pay Centers, Supplier
            ' Pay Centers and DTAHistory.
            MLB001.Fields(42).Len = 11
            MLB001.Fields(43).Name = "Cpyzipc"
            MLB001.Fields(43).Type = adWChar
            MLB001.Fields(43).Len = 6
            ' This is the only layout in this class with SetDefault True. Every other table,
            ' including those with BitDefault entries, passes False.
            MLB001.SetDefault = True

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Creates one table of the company database by its display name, as given by GetTableNames.
    ''' Unknown names return False.
    ''' </summary>
    Public Function CreateCompanyTable(ByVal sTable As String) As Boolean

        ' Same pattern as CreateMainTable, but under the company database kind MDBC_AP. Each Case
        ' runs a Make sub to rebuild one holder and then returns what CreateTable reports for it.
        Try

            ' The match is against the display names that GetTableNames returns, with spaces. For
            ' example, "MLK005 Info" runs MakeMLK005_Info and passes the MLK005_Info holder.
            ' "MLK005_Info" with an underscore matches no Case and returns False.
            Select Case sTable
                Case "MLCTF"
                    MakeMLCTF()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, MLCTF)
                Case "MLS001"
                    MakeMLS001()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, MLS001)
                Case "MLK005"
                    MakeMLK005()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, MLK005)
                Case "MLK005 Info"
                    MakeMLK005_Info()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, MLK005_Info)
                Case "MLG004"
                    MakeMLG004()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, MLG004)
                Case "Conditions"
                    MakeConditions()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, Conditions)
                Case "Reports"
                    MakeReports()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, Reports)
                Case "Report Names"
                    MakeReport_Names()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, Report_Names)
                Case "Pay Centers"
                    MakePay_Centers()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, Pay_Centers)
                Case "Supplier Pay Centers"
                    MakeSupplierPay_Centers()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, Supplier_Pay_Centers)
                Case "Supplier Advice"
                    MakeSupplier_Advice()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, Supplier_Advice)
                Case "PW Header"
                    MakePW_Header()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, PW_Header)
                Case "PW Details"
                    MakePW_Details()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, PW_Details)
                Case "MLB002"
                    MakeMLB002()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, MLB002)
                Case "MLB003"
                    MakeMLB003()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, MLB003)
                Case "Defaults"
                    MakeDefaults()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, Defaults)
                Case "Frutt Info"
                    MakeFrutt_Info()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, Frutt_Info)
                Case "Frutt Info Split"
                    MakeFrutt_Info_Split()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, Frutt_Info_Split)
                Case "DTAHistory"
                    MakeDTAHistory()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, DTAHistory)
                Case "ReservedInvoice"
                    MakeReservedInvoice()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, ReservedInvoice)
                Case "EZAGHistory"
                    ' EZAGHistory, PAINHistory and MLAFTPDocuments all hand CreateTable the same
                    ' holder. The Make call right before each CreateTable decides which of the
                    ' three tables the holder describes at that moment, so the order
                    ' Make-then-CreateTable inside each Case must be kept.
                    MakeEZAGHistory()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, EZAGHistory)
                Case "APDocuments"
                    MakeAPDocuments()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, APDocuments)
                ' MakePAINHistory fills the EZAGHistory holder and names it PAINHistory, so
                ' EZAGHistory is the variable handed to CreateTable here.
                Case "PAINHistory"
                    MakePAINHistory()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, EZAGHistory)
                ' MakeMLAFTPDocuments also writes into the EZAGHistory holder: 14 columns under
                ' the name MLAFTPDocuments. That is why EZAGHistory is passed again.
                Case "MLAFTPDocuments"
                    MakeMLAFTPDocuments()
                    Return BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, EZAGHistory)
            End Select

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Same two columns and key as MainCTF, but written into its own holder and created in the
    ''' company database. A change to MainCTF is not carried over here.
    ''' </summary>
    Private Sub MakeMLCTF()

        Try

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
    Private Sub MakeMLG004()

        Try

            ' 21 columns, 0 through 20: VAT category data, three boolean flags, and the four audit
            ' columns at the end. One non-key index follows.
            ReDim MLG004.Fields(20)
            ReDim MLG004.Indexes(0)
            ReDim MLG004.Indexes(0).Fields(0)
            ' Three slots for the three boolean columns Vatinclu, Vatdeduct and Vatinvest, in
            ' field order.
            ReDim MLG004.BitDefault(2)
            MLG004.Name = "MLG004"

            MLG004.Fields(0).Name = "Vatcat"
            MLG004.Fields(0).Type = adWChar
            ' Vatcat is 4 characters, the same width as Supvatcat in MLS001 and Krevatcat in
            ' MLK005 and ReservedInvoice.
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
            ' Booleans at fields 10, 11 and 13 take BitDefault slots 0, 1 and 2. Vatdeductp at
            ' field 12 is a double and takes no slot.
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
            ' Date Entered, Entered By, Date Updated and Updated By close this layout, and also
            ' MLS001, Report Names, Supplier Pay Centers and Pay Centers. In MLK005 and
            ' ReservedInvoice they sit at slots 38 to 41. Entered By and Updated By are 10 wide in
            ' each of these layouts.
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

            ' The only index is not a primary key, so MLG004 is declared without one.
            MLG004.Indexes(0).Name = "VatcatKey"
            MLG004.Indexes(0).Fields(0).Name = "Vatcat"
            MLG004.Indexes(0).PrimaryKey = False
            MLG004.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeConditions()

        Try

            ' Ten columns, 0 through 9: the code, three descriptions, then three pairs of day
            ' count and percentage.
            ReDim Conditions.Fields(9)
            ReDim Conditions.Indexes(0)
            ReDim Conditions.Indexes(0).Fields(0)
            Conditions.Name = "Conditions"

            Conditions.Fields(0).Name = "Code"
            Conditions.Fields(0).Type = adWChar
            ' Code is 2 characters, the same width as Krecondcode in MLK005 and Supcond in MLS001.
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
            ' Days columns are small integers and Percent columns are doubles. They alternate in
            ' pairs at slots 4 and 5, 6 and 7, and 8 and 9.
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
            ' Code, two characters long, is the primary key. Each code carries three description,
            ' day and percent sets.
            Conditions.Indexes(0).Name = "PrimaryKey"
            Conditions.Indexes(0).Fields(0).Name = "Code"
            Conditions.Indexes(0).PrimaryKey = True
            Conditions.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeReports()

        Try

            ' Six columns: an auto-increment Nr, a 50-character Variable, and four 50-character
            ' label columns, Label 0 to Label 3.
            ReDim Reports.Fields(5)
            ' Upper bound 1 gives two indexes. Each one then needs its own Fields ReDim, done
            ' right after, before a column name can be written into it.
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
            ' Second index on Variable, flagged as not primary. The auto-increment Nr stays the
            ' key.
            Reports.Indexes(1).Name = "VariableKey"
            Reports.Indexes(1).Fields(0).Name = "Variable"
            Reports.Indexes(1).PrimaryKey = False
            Reports.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeDTAHistory()

        Try

            ' Same 28 columns, bit defaults and key as EZAGHistory and PAINHistory. A change to
            ' one layout leaves the others unchanged.
            ReDim DTAHistory.Fields(27)
            ReDim DTAHistory.Indexes(0)
            ReDim DTAHistory.Indexes(0).Fields(0)
            ' Two boolean names, ESRInfo and 5Digit, in field order.
            ReDim DTAHistory.BitDefault(1)
            DTAHistory.Name = "DTAHistory"

            ' Key is the auto-increment column and the only key column. Sequence at slot 26 is an
            ' ordinary integer that no index covers.
            DTAHistory.Fields(0).Name = "Key"
            DTAHistory.Fields(0).Type = adInteger
            DTAHistory.Fields(0).AuotoInc = True
            DTAHistory.Fields(1).Name = "Type"
            DTAHistory.Fields(1).Type = adSmallInt
            DTAHistory.Fields(2).Name = "Pay Date"
            DTAHistory.Fields(2).Type = adDate
            DTAHistory.Fields(3).Name = "BC Nr"
            DTAHistory.Fields(3).Type = adInteger
            DTAHistory.Fields(4).Name = "BranchIDNr"
            DTAHistory.Fields(4).Type = adInteger
            DTAHistory.Fields(5).Name = "Charge Account"
            DTAHistory.Fields(5).Type = adWChar
            ' Charge Account is 24 wide, like Bank Account in Pay Centers. Payee Account and End
            ' Payee Account below are 27 wide, like Bank Account in Supplier Pay Centers.
            DTAHistory.Fields(5).Len = 24
            DTAHistory.Fields(6).Name = "IBAN"
            DTAHistory.Fields(6).Type = adWChar
            ' IBAN is 42 characters, the same width as IBAN in Supplier Pay Centers and
            ' TempPayWiz2.
            DTAHistory.Fields(6).Len = 42
            DTAHistory.Fields(7).Name = "Charges"
            DTAHistory.Fields(7).Type = adInteger
            DTAHistory.Fields(8).Name = "Currency"
            DTAHistory.Fields(8).Type = adWChar
            DTAHistory.Fields(8).Len = 3
            DTAHistory.Fields(9).Name = "Amount"
            DTAHistory.Fields(9).Type = adDouble
            DTAHistory.Fields(10).Name = "ESRInfo"
            DTAHistory.Fields(10).Type = adBoolean
            ' ESRInfo at field 10 takes slot 0. 5Digit at field 25 takes slot 1.
            DTAHistory.BitDefault(0) = "ESRInfo"
            DTAHistory.Fields(11).Name = "Reference Nr"
            DTAHistory.Fields(11).Type = adWChar
            DTAHistory.Fields(11).Len = 50
            DTAHistory.Fields(12).Name = "Check Digits"
            DTAHistory.Fields(12).Type = adWChar
            DTAHistory.Fields(12).Len = 2
            DTAHistory.Fields(13).Name = "Payee"
            DTAHistory.Fields(13).Type = adInteger
            DTAHistory.Fields(14).Name = "Payee ESR Nr"
            DTAHistory.Fields(14).Type = adWChar
            DTAHistory.Fields(14).Len = 9
            DTAHistory.Fields(15).Name = "Payee BC Nr"
            DTAHistory.Fields(15).Type = adInteger
            DTAHistory.Fields(16).Name = "Payee BranchIDNr"
            DTAHistory.Fields(16).Type = adInteger
            DTAHistory.Fields(17).Name = "Payee Bank Address"
            DTAHistory.Fields(17).Type = adInteger
            DTAHistory.Fields(18).Name = "Payee Account"
            DTAHistory.Fields(18).Type = adWChar
            DTAHistory.Fields(18).Len = 27
            DTAHistory.Fields(19).Name = "End Payee"
            DTAHistory.Fields(19).Type = adInteger
            DTAHistory.Fields(20).Name = "End Payee Account"
            DTAHistory.Fields(20).Type = adWChar
            DTAHistory.Fields(20).Len = 27
            DTAHistory.Fields(21).Name = "Payee SWIFT"
            DTAHistory.Fields(21).Type = adWChar
            ' Payee SWIFT is 30 wide, while SWIFT in both pay-center tables is 15.
            DTAHistory.Fields(21).Len = 30
            DTAHistory.Fields(22).Name = "Details"
            DTAHistory.Fields(22).Type = adWChar
            DTAHistory.Fields(22).Len = 120
            DTAHistory.Fields(23).Name = "Bank Instructions"
            DTAHistory.Fields(23).Type = adWChar
            DTAHistory.Fields(23).Len = 120
            DTAHistory.Fields(24).Name = "PC Account"
            DTAHistory.Fields(24).Type = adWChar
            DTAHistory.Fields(24).Len = 11
            DTAHistory.Fields(25).Name = "5Digit"
            DTAHistory.Fields(25).Type = adBoolean
            DTAHistory.BitDefault(1) = "5Digit"
            DTAHistory.Fields(26).Name = "Sequence"
            DTAHistory.Fields(26).Type = adInteger
            DTAHistory.Fields(27).Name = "Payment Date"
            DTAHistory.Fields(27).Type = adDate

            DTAHistory.Indexes(0).Name = "PrimaryKey"
            DTAHistory.Indexes(0).Fields(0).Name = "Key"
            DTAHistory.Indexes(0).PrimaryKey = True
            DTAHistory.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeReservedInvoice()

        Try

            ' The first 52 columns, 0 through 51, repeat MLK005 in name, type, length and order.
            ' Columns 52 to 54 add Kresplitcount, Krevoucher1 and Kreslipinfo, so there are 55
            ' columns in all. The four indexes match MLK005 as well.
            ReDim ReservedInvoice.Fields(54)
            ' Four indexes with 3, 2, 2 and 1 columns, which gives the Fields bounds 2, 1, 1 and 0
            ' set just below.
            ReDim ReservedInvoice.Indexes(3)
            ReDim ReservedInvoice.Indexes(0).Fields(2)
            ReDim ReservedInvoice.Indexes(1).Fields(1)
            ReDim ReservedInvoice.Indexes(2).Fields(1)
            ReDim ReservedInvoice.Indexes(3).Fields(0)
            ' Seven boolean names: the six shared with MLK005 plus Kreslipinfo in slot 6.
            ReDim ReservedInvoice.BitDefault(6)
            ReservedInvoice.Name = "ReservedInvoice"

            ' Slots 0 to 2 are supplier number, voucher and voucher sequence, the three columns of
            ' the primary key below.
            ReservedInvoice.Fields(0).Name = "Kresupnum"
            ReservedInvoice.Fields(0).Type = adInteger
            ReservedInvoice.Fields(1).Name = "Krevoucher"
            ReservedInvoice.Fields(1).Type = adWChar
            ReservedInvoice.Fields(1).Len = 10
            ReservedInvoice.Fields(2).Name = "Krevouchseq"
            ReservedInvoice.Fields(2).Type = adInteger
            ReservedInvoice.Fields(3).Name = "Krevouchersup"
            ReservedInvoice.Fields(3).Type = adWChar
            ReservedInvoice.Fields(3).Len = 20
            ReservedInvoice.Fields(4).Name = "Kreentrydate"
            ReservedInvoice.Fields(4).Type = adDate
            ReservedInvoice.Fields(5).Name = "Krevoudate"
            ReservedInvoice.Fields(5).Type = adDate
            ReservedInvoice.Fields(6).Name = "Kreduedate"
            ReservedInvoice.Fields(6).Type = adDate
            ReservedInvoice.Fields(7).Name = "Kreacctnum1"
            ReservedInvoice.Fields(7).Type = adWChar
            ReservedInvoice.Fields(7).Len = 10
            ReservedInvoice.Fields(8).Name = "Kreacctnum2"
            ReservedInvoice.Fields(8).Type = adWChar
            ReservedInvoice.Fields(8).Len = 10
            ReservedInvoice.Fields(9).Name = "Kreacctnum3"
            ReservedInvoice.Fields(9).Type = adWChar
            ReservedInvoice.Fields(9).Len = 10
            ReservedInvoice.Fields(10).Name = "Kreacctnum4"
            ReservedInvoice.Fields(10).Type = adWChar
            ReservedInvoice.Fields(10).Len = 10
            ReservedInvoice.Fields(11).Name = "Kretext"
            ReservedInvoice.Fields(11).Type = adWChar
            ReservedInvoice.Fields(11).Len = 50
            ReservedInvoice.Fields(12).Name = "Kreamount"
            ReservedInvoice.Fields(12).Type = adDouble
            ReservedInvoice.Fields(13).Name = "Krevatamount"
            ReservedInvoice.Fields(13).Type = adDouble
            ReservedInvoice.Fields(14).Name = "Kreotheramount"
            ReservedInvoice.Fields(14).Type = adDouble
            ReservedInvoice.Fields(15).Name = "Kregoods"
            ReservedInvoice.Fields(15).Type = adDouble
            ReservedInvoice.Fields(16).Name = "Krevatcat"
            ReservedInvoice.Fields(16).Type = adWChar
            ReservedInvoice.Fields(16).Len = 4
            ReservedInvoice.Fields(17).Name = "Krevatseq"
            ReservedInvoice.Fields(17).Type = adInteger
            ReservedInvoice.Fields(18).Name = "Kreotherseq"
            ReservedInvoice.Fields(18).Type = adInteger
            ReservedInvoice.Fields(19).Name = "Kretype"
            ReservedInvoice.Fields(19).Type = adWChar
            ReservedInvoice.Fields(19).Len = 1
            ReservedInvoice.Fields(20).Name = "Kreopcode"
            ReservedInvoice.Fields(20).Type = adWChar
            ReservedInvoice.Fields(20).Len = 10
            ReservedInvoice.Fields(21).Name = "Krebookcode"
            ReservedInvoice.Fields(21).Type = adBoolean
            ' The six booleans shared with MLK005 are at fields 21, 23, 30, 33, 35 and 37 and take
            ' slots 0 to 5. Kreslipinfo at field 54 takes slot 6.
            ReservedInvoice.BitDefault(0) = "Krebookcode"
            ReservedInvoice.Fields(22).Name = "Krecondcode"
            ReservedInvoice.Fields(22).Type = adWChar
            ReservedInvoice.Fields(22).Len = 2
            ReservedInvoice.Fields(23).Name = "Kresplitflag"
            ReservedInvoice.Fields(23).Type = adBoolean
            ReservedInvoice.BitDefault(1) = "Kresplitflag"
            ReservedInvoice.Fields(24).Name = "Krecurrency"
            ReservedInvoice.Fields(24).Type = adWChar
            ReservedInvoice.Fields(24).Len = 3
            ReservedInvoice.Fields(25).Name = "Krecurrency1"
            ReservedInvoice.Fields(25).Type = adWChar
            ReservedInvoice.Fields(25).Len = 3
            ReservedInvoice.Fields(26).Name = "Kreamount1"
            ReservedInvoice.Fields(26).Type = adDouble
            ReservedInvoice.Fields(27).Name = "Krevatamount1"
            ReservedInvoice.Fields(27).Type = adDouble
            ReservedInvoice.Fields(28).Name = "Kreotheramount1"
            ReservedInvoice.Fields(28).Type = adDouble
            ReservedInvoice.Fields(29).Name = "Kregoods1"
            ReservedInvoice.Fields(29).Type = adDouble
            ReservedInvoice.Fields(30).Name = "Krevatinclu"
            ReservedInvoice.Fields(30).Type = adBoolean
            ReservedInvoice.BitDefault(2) = "Krevatinclu"
            ReservedInvoice.Fields(31).Name = "Krevatp"
            ReservedInvoice.Fields(31).Type = adDouble
            ReservedInvoice.Fields(32).Name = "Kreexchrate"
            ReservedInvoice.Fields(32).Type = adDouble
            ReservedInvoice.Fields(33).Name = "Kreexchfixed"
            ReservedInvoice.Fields(33).Type = adBoolean
            ReservedInvoice.BitDefault(3) = "Kreexchfixed"
            ReservedInvoice.Fields(34).Name = "KreTranNr"
            ReservedInvoice.Fields(34).Type = adInteger
            ReservedInvoice.Fields(35).Name = "Krepartial"
            ReservedInvoice.Fields(35).Type = adBoolean
            ReservedInvoice.BitDefault(4) = "Krepartial"
            ReservedInvoice.Fields(36).Name = "Krepartialamount"
            ReservedInvoice.Fields(36).Type = adDouble
            ReservedInvoice.Fields(37).Name = "KrespecialVAT"
            ReservedInvoice.Fields(37).Type = adBoolean
            ReservedInvoice.BitDefault(5) = "KrespecialVAT"
            ReservedInvoice.Fields(38).Name = "Date Entered"
            ReservedInvoice.Fields(38).Type = adDate
            ReservedInvoice.Fields(39).Name = "Entered By"
            ReservedInvoice.Fields(39).Type = adWChar
            ReservedInvoice.Fields(39).Len = 10
            ReservedInvoice.Fields(40).Name = "Date Updated"
            ReservedInvoice.Fields(40).Type = adDate
            ReservedInvoice.Fields(41).Name = "Updated By"
            ReservedInvoice.Fields(41).Type = adWChar
            ReservedInvoice.Fields(41).Len = 10
            ReservedInvoice.Fields(42).Name = "KreCC1"
            ReservedInvoice.Fields(42).Type = adWChar
            ReservedInvoice.Fields(42).Len = 10
            ReservedInvoice.Fields(43).Name = "KreCO1"
            ReservedInvoice.Fields(43).Type = adWChar
            ReservedInvoice.Fields(43).Len = 10
            ReservedInvoice.Fields(44).Name = "KreCC2"
            ReservedInvoice.Fields(44).Type = adWChar
            ReservedInvoice.Fields(44).Len = 10
            ReservedInvoice.Fields(45).Name = "KreCO2"
            ReservedInvoice.Fields(45).Type = adWChar
            ReservedInvoice.Fields(45).Len = 10
            ReservedInvoice.Fields(46).Name = "KreCC3"
            ReservedInvoice.Fields(46).Type = adWChar
            ReservedInvoice.Fields(46).Len = 10
            ReservedInvoice.Fields(47).Name = "KreCO3"
            ReservedInvoice.Fields(47).Type = adWChar
            ReservedInvoice.Fields(47).Len = 10
            ReservedInvoice.Fields(48).Name = "KreCC4"
            ReservedInvoice.Fields(48).Type = adWChar
            ReservedInvoice.Fields(48).Len = 10
            ReservedInvoice.Fields(49).Name = "KreCO4"
            ReservedInvoice.Fields(49).Type = adWChar
            ReservedInvoice.Fields(49).Len = 10
            ReservedInvoice.Fields(50).Name = "Krewizard"
            ReservedInvoice.Fields(50).Type = adInteger
            ReservedInvoice.Fields(51).Name = "Krediscduedate"
            ReservedInvoice.Fields(51).Type = adDate
            ' Kresplitcount is stored as text of 10, not as a number.
            ReservedInvoice.Fields(52).Name = "Kresplitcount"
            ReservedInvoice.Fields(52).Type = adWChar
            ReservedInvoice.Fields(52).Len = 10
            ' Columns 52 and later exist only in ReservedInvoice and have no counterpart in
            ' MLK005. Copying rows between the two tables column by column stops at
            ' Krediscduedate.
            ReservedInvoice.Fields(53).Name = "Krevoucher1"
            ReservedInvoice.Fields(53).Type = adWChar
            ReservedInvoice.Fields(53).Len = 10
            ReservedInvoice.Fields(54).Name = "Kreslipinfo"
            ReservedInvoice.Fields(54).Type = adBoolean
            ReservedInvoice.BitDefault(6) = "Kreslipinfo"

            ' A row is unique per supplier, voucher and voucher sequence, so one voucher can span
            ' several sequence rows.
            ReservedInvoice.Indexes(0).Name = "PrimaryKey"
            ReservedInvoice.Indexes(0).Fields(0).Name = "Kresupnum"
            ReservedInvoice.Indexes(0).Fields(1).Name = "Krevoucher"
            ReservedInvoice.Indexes(0).Fields(2).Name = "Krevouchseq"
            ReservedInvoice.Indexes(0).PrimaryKey = True
            ' KreduedateKey orders rows by due date and then voucher. KresupdateKey orders by
            ' supplier and then voucher date.
            ReservedInvoice.Indexes(1).Name = "KreduedateKey"
            ReservedInvoice.Indexes(1).Fields(0).Name = "Kreduedate"
            ReservedInvoice.Indexes(1).Fields(1).Name = "Krevoucher"
            ReservedInvoice.Indexes(1).PrimaryKey = False
            ReservedInvoice.Indexes(2).Name = "KresupdateKey"
            ReservedInvoice.Indexes(2).Fields(0).Name = "Kresupnum"
            ReservedInvoice.Indexes(2).Fields(1).Name = "Krevoudate"
            ReservedInvoice.Indexes(2).PrimaryKey = False
            ReservedInvoice.Indexes(3).Name = "KrevoucherKey"
            ReservedInvoice.Indexes(3).Fields(0).Name = "Krevoucher"
            ReservedInvoice.Indexes(3).PrimaryKey = False
            ReservedInvoice.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeReport_Names()

        Try

            ' 14 columns, 0 through 13: Module and Report as small integers, an auto-increment
            ' Key, file details, two flags, Copies, and the four audit columns.
            ReDim Report_Names.Fields(13)
            ReDim Report_Names.Indexes(2)
            ReDim Report_Names.Indexes(0).Fields(2)
            ReDim Report_Names.Indexes(1).Fields(0)
            ReDim Report_Names.Indexes(2).Fields(0)
            ' Two boolean names, Default and UseSelectedPrinter.
            ReDim Report_Names.BitDefault(1)
            Report_Names.Name = "Report Names"

            Report_Names.Fields(0).Name = "Module"
            Report_Names.Fields(0).Type = adSmallInt
            Report_Names.Fields(1).Name = "Report"
            Report_Names.Fields(1).Type = adSmallInt
            Report_Names.Fields(2).Name = "Key"
            Report_Names.Fields(2).Type = adInteger
            ' Key is the third column here, not the first as in the history and work tables. The
            ' primary key below still ends with it.
            Report_Names.Fields(2).AuotoInc = True
            Report_Names.Fields(3).Name = "Name"
            Report_Names.Fields(3).Type = adWChar
            Report_Names.Fields(3).Len = 30
            Report_Names.Fields(4).Name = "Path"
            Report_Names.Fields(4).Type = adWChar
            Report_Names.Fields(4).Len = 250
            Report_Names.Fields(5).Name = "Filename"
            Report_Names.Fields(5).Type = adWChar
            ' Path allows 250 characters and Filename 150. FilenameKey below indexes the file name
            ' alone.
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

            ' The key combines Module, Report and the auto-increment Key. Key alone already
            ' differs from row to row, and Module and Report lead the order.
            Report_Names.Indexes(0).Name = "PrimaryKey"
            Report_Names.Indexes(0).Fields(0).Name = "Module"
            Report_Names.Indexes(0).Fields(1).Name = "Report"
            Report_Names.Indexes(0).Fields(2).Name = "Key"
            Report_Names.Indexes(0).PrimaryKey = True
            ' NameKey and FilenameKey are single-column, non-key indexes, so they leave the
            ' three-part primary key unchanged.
            Report_Names.Indexes(1).Name = "NameKey"
            Report_Names.Indexes(1).Fields(0).Name = "Name"
            Report_Names.Indexes(1).PrimaryKey = False
            Report_Names.Indexes(2).Name = "FilenameKey"
            Report_Names.Indexes(2).Fields(0).Name = "Filename"
            Report_Names.Indexes(2).PrimaryKey = False
            Report_Names.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeMLB002()

        Try

            ' Three columns: user number, a 20-character user name and a 10-character UserPaswr
            ' column.
            ReDim MLB002.Fields(2)
            ReDim MLB002.Indexes(1)
            ReDim MLB002.Indexes(0).Fields(0)
            ReDim MLB002.Indexes(1).Fields(0)
            MLB002.Name = "MLB002"

            MLB002.Fields(0).Name = "UserNr"
            ' UserNr is not marked AuotoInc here, unlike the Nr and Key columns of other layouts,
            ' and it alone forms the primary key.
            MLB002.Fields(0).Type = adInteger
            MLB002.Fields(1).Name = "UserName"
            MLB002.Fields(1).Type = adWChar
            MLB002.Fields(1).Len = 20
            MLB002.Fields(2).Name = "UserPaswr"
            MLB002.Fields(2).Type = adWChar
            MLB002.Fields(2).Len = 10

            ' The primary key is the user number. User names are indexed separately and are not
            ' part of the key.
            MLB002.Indexes(0).Name = "UserNrKey"
            MLB002.Indexes(0).Fields(0).Name = "UserNr"
            MLB002.Indexes(0).PrimaryKey = True
            MLB002.Indexes(1).Name = "UserNameKey"
            MLB002.Indexes(1).Fields(0).Name = "UserName"
            MLB002.Indexes(1).PrimaryKey = False
            MLB002.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeMLB003()

        Try

            ' Three columns linking a user number to a module number and an access value. The key
            ' has two columns, so Indexes(0).Fields is sized to 1.
            ReDim MLB003.Fields(2)
            ReDim MLB003.Indexes(1)
            ReDim MLB003.Indexes(0).Fields(1)
            ReDim MLB003.Indexes(1).Fields(0)
            MLB003.Name = "MLB003"

            MLB003.Fields(0).Name = "UserPNr"
            ' UserPNr has the same type, adInteger, as UserNr in MLB002. UserPModNr and
            ' UserPAccess are small integers.
            MLB003.Fields(0).Type = adInteger
            MLB003.Fields(1).Name = "UserPModNr"
            MLB003.Fields(1).Type = adSmallInt
            MLB003.Fields(2).Name = "UserPAccess"
            MLB003.Fields(2).Type = adSmallInt

            ' The key starts with the module number and then the user number. A second index on
            ' UserPNr alone serves lookups by user, which the key's column order does not lead
            ' with.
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

    Private Sub MakeDefaults()

        Try

            ' 11 columns, 0 through 10, describing one default value per module, table and field.
            ' The value sits in the Text, Numeric or Boolean column, next to a Type and a Length.
            ReDim Defaults.Fields(10)
            ReDim Defaults.Indexes(1)
            ReDim Defaults.Indexes(0).Fields(0)
            ' Indexes(1) gets Fields(2), three slots, for Module, Table and Field.
            ReDim Defaults.Indexes(1).Fields(2)
            ' Three boolean names, Boolean Value, Required and Valid, in field order.
            ReDim Defaults.BitDefault(2)
            Defaults.Name = "Defaults"

            Defaults.Fields(0).Name = "Nr"
            Defaults.Fields(0).Type = adInteger
            Defaults.Fields(0).AuotoInc = True
            Defaults.Fields(1).Name = "Module"
            Defaults.Fields(1).Type = adSmallInt
            Defaults.Fields(2).Name = "Table"
            Defaults.Fields(2).Type = adWChar
            ' Table and Field are 100 wide each, and Text Value is 250.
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

            Defaults.Indexes(0).Name = "PrimaryKey"
            Defaults.Indexes(0).Fields(0).Name = "Nr"
            Defaults.Indexes(0).PrimaryKey = True
            ' Non-key index on Module, Table and Field, in that order. Lookups that give the
            ' module first can use it.
            Defaults.Indexes(1).Name = "ModuleTableKey"
            Defaults.Indexes(1).Fields(0).Name = "Module"
            Defaults.Indexes(1).Fields(1).Name = "Table"
            Defaults.Indexes(1).Fields(2).Name = "Field"
            Defaults.Indexes(1).PrimaryKey = False
            Defaults.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeFrutt_Info()

        Try

            ' Nine columns, 0 through 8. Nr is the auto-increment primary key, and two further
            ' indexes follow.
            ReDim Frutt_Info.Fields(8)
            ReDim Frutt_Info.Indexes(2)
            ReDim Frutt_Info.Indexes(0).Fields(0)
            ReDim Frutt_Info.Indexes(1).Fields(2)
            ReDim Frutt_Info.Indexes(2).Fields(1)
            Frutt_Info.Name = "Frutt Info"

            ' Columns 1 to 8 here reappear in Frutt Info Split with Sequence inserted after
            ' TranNr. From BT onward, slot numbers differ by one between the two layouts.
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
            ' Menge is the only double here. IC Code is 100 wide, while BT, BST and AEArt are 3, 5
            ' and 4.
            Frutt_Info.Fields(7).Type = adDouble
            Frutt_Info.Fields(8).Name = "IC Code"
            Frutt_Info.Fields(8).Type = adWChar
            Frutt_Info.Fields(8).Len = 100

            Frutt_Info.Indexes(0).Name = "PrimaryKey"
            Frutt_Info.Indexes(0).Fields(0).Name = "Nr"
            Frutt_Info.Indexes(0).PrimaryKey = True
            ' ARKey orders by Source, Voucher and TranNr. APKey uses only Source and Voucher. Both
            ' are non-key indexes beside the auto-increment Nr.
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
    Private Sub MakeFrutt_Info_Split()

        Try

            ReDim Frutt_Info_Split.Fields(9)
            ReDim Frutt_Info_Split.Indexes(2)
            ReDim Frutt_Info_Split.Indexes(0).Fields(0)
            ' Index 1 has four columns and index 2 three, which gives the Fields bounds 3 and 2.
            ' The primary key keeps a single column.
            ReDim Frutt_Info_Split.Indexes(1).Fields(3)
            ReDim Frutt_Info_Split.Indexes(2).Fields(2)
            Frutt_Info_Split.Name = "Frutt Info Split"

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
            ' Sequence takes slot 4, which pushes BT to slot 5, where Frutt Info has it at slot 4.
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

            Frutt_Info_Split.Indexes(0).Name = "PrimaryKey"
            Frutt_Info_Split.Indexes(0).Fields(0).Name = "Nr"
            Frutt_Info_Split.Indexes(0).PrimaryKey = True
            ' This is the Frutt Info layout with an extra Sequence column. Sequence is added to
            ' both the AR and AP indexes, after TranNr in ARKey and after Voucher in APKey.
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
    Private Sub MakeMLS001()

        Try

            ' 33 columns, 0 through 32, of supplier data: numbers, address, terms, VAT, accounts,
            ' ten comment lines, currency, limits, one flag and the audit columns.
            ReDim MLS001.Fields(32)
            ReDim MLS001.Indexes(1)
            ReDim MLS001.Indexes(0).Fields(0)
            ReDim MLS001.Indexes(1).Fields(0)
            ' One slot for the single boolean column, Supdtaenabled.
            ReDim MLS001.BitDefault(0)
            MLS001.Name = "MLS001"

            MLS001.Fields(0).Name = "Supnum"
            ' Supnum is a plain integer, not auto-increment, and it alone forms the primary key.
            MLS001.Fields(0).Type = adInteger
            MLS001.Fields(1).Name = "Supadnum"
            MLS001.Fields(1).Type = adInteger
            MLS001.Fields(2).Name = "Supshon"
            MLS001.Fields(2).Type = adWChar
            MLS001.Fields(2).Len = 10
            MLS001.Fields(3).Name = "Supname"
            MLS001.Fields(3).Type = adWChar
            MLS001.Fields(3).Len = 30
            MLS001.Fields(4).Name = "Supcount"
            MLS001.Fields(4).Type = adWChar
            MLS001.Fields(4).Len = 3
            MLS001.Fields(5).Name = "Supzipc"
            MLS001.Fields(5).Type = adWChar
            MLS001.Fields(5).Len = 30
            MLS001.Fields(6).Name = "Supplace"
            MLS001.Fields(6).Type = adWChar
            MLS001.Fields(6).Len = 30
            MLS001.Fields(7).Name = "Supcond"
            MLS001.Fields(7).Type = adWChar
            MLS001.Fields(7).Len = 2
            MLS001.Fields(8).Name = "Supcredit"
            MLS001.Fields(8).Type = adDouble
            MLS001.Fields(9).Name = "Supminord"
            MLS001.Fields(9).Type = adDouble
            MLS001.Fields(10).Name = "Supvatnum"
            MLS001.Fields(10).Type = adWChar
            MLS001.Fields(10).Len = 10
            MLS001.Fields(11).Name = "Supvatcat"
            MLS001.Fields(11).Type = adWChar
            MLS001.Fields(11).Len = 4
            MLS001.Fields(12).Name = "Supacctn1"
            MLS001.Fields(12).Type = adWChar
            MLS001.Fields(12).Len = 10
            MLS001.Fields(13).Name = "Supacctn2"
            MLS001.Fields(13).Type = adWChar
            MLS001.Fields(13).Len = 10
            ' Unlike MLB001, the ten comment columns here run in numeric order, Supcomm1 to
            ' Supcomm10 at slots 14 to 23, each 30 wide.
            MLS001.Fields(14).Name = "Supcomm1"
            MLS001.Fields(14).Type = adWChar
            MLS001.Fields(14).Len = 30
            MLS001.Fields(15).Name = "Supcomm2"
            MLS001.Fields(15).Type = adWChar
            MLS001.Fields(15).Len = 30
            MLS001.Fields(16).Name = "Supcomm3"
            MLS001.Fields(16).Type = adWChar
            MLS001.Fields(16).Len = 30
            MLS001.Fields(17).Name = "Supcomm4"
            MLS001.Fields(17).Type = adWChar
            MLS001.Fields(17).Len = 30
            MLS001.Fields(18).Name = "Supcomm5"
            MLS001.Fields(18).Type = adWChar
            MLS001.Fields(18).Len = 30
            MLS001.Fields(19).Name = "Supcomm6"
            MLS001.Fields(19).Type = adWChar
            MLS001.Fields(19).Len = 30
            MLS001.Fields(20).Name = "Supcomm7"
            MLS001.Fields(20).Type = adWChar
            MLS001.Fields(20).Len = 30
            MLS001.Fields(21).Name = "Supcomm8"
            MLS001.Fields(21).Type = adWChar
            MLS001.Fields(21).Len = 30
            MLS001.Fields(22).Name = "Supcomm9"
            MLS001.Fields(22).Type = adWChar
            MLS001.Fields(22).Len = 30
            MLS001.Fields(23).Name = "Supcomm10"
            MLS001.Fields(23).Type = adWChar
            MLS001.Fields(23).Len = 30
            MLS001.Fields(24).Name = "Supcurrency"
            MLS001.Fields(24).Type = adWChar
            MLS001.Fields(24).Len = 3
            MLS001.Fields(25).Name = "Supacokey"
            MLS001.Fields(25).Type = adInteger
            ' Supcredit and Supminord at slots 8 and 9 are doubles. So are Supcreditline and
            ' Supminorder at 26 and 27. All four are separate columns.
            MLS001.Fields(26).Name = "Supcreditline"
            MLS001.Fields(26).Type = adDouble
            MLS001.Fields(27).Name = "Supminorder"
            MLS001.Fields(27).Type = adDouble
            MLS001.Fields(28).Name = "Supdtaenabled"
            MLS001.Fields(28).Type = adBoolean
            ' Supdtaenabled at field 28 is the only boolean, so it takes slot 0, the only slot
            ' BitDefault(0) allows.
            MLS001.BitDefault(0) = "Supdtaenabled"
            MLS001.Fields(29).Name = "Date Entered"
            MLS001.Fields(29).Type = adDate
            MLS001.Fields(30).Name = "Entered By"
            MLS001.Fields(30).Type = adWChar
            MLS001.Fields(30).Len = 10
            MLS001.Fields(31).Name = "Date Updated"
            MLS001.Fields(31).Type = adDate
            MLS001.Fields(32).Name = "Updated By"
            MLS001.Fields(32).Type = adWChar
            MLS001.Fields(32).Len = 10

            ' Supnum is the primary key. Supadnum has its own non-key index.
            MLS001.Indexes(0).Name = "SupnumKey"
            MLS001.Indexes(0).Fields(0).Name = "Supnum"
            MLS001.Indexes(0).PrimaryKey = True
            MLS001.Indexes(1).Name = "SupadnumKey"
            MLS001.Indexes(1).Fields(0).Name = "Supadnum"
            MLS001.Indexes(1).PrimaryKey = False
            MLS001.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeMLK005()

        Try

            ' 52 columns, 0 through 51. The same layout is repeated at the start of
            ' ReservedInvoice, so a column change here is needed there too to keep the two
            ' aligned.
            ReDim MLK005.Fields(51)
            ReDim MLK005.Indexes(3)
            ReDim MLK005.Indexes(0).Fields(2)
            ReDim MLK005.Indexes(1).Fields(1)
            ReDim MLK005.Indexes(2).Fields(1)
            ReDim MLK005.Indexes(3).Fields(0)
            ' Six boolean names, slots 0 through 5, in the order the boolean columns appear.
            ReDim MLK005.BitDefault(5)
            MLK005.Name = "MLK005"

            ' Kresupnum, Krevoucher and Krevouchseq at slots 0 to 2 form this key. The same three
            ' columns, in the same order, key ReservedInvoice and make up KresupKey in TempPayWiz1
            ' and TempPayWiz3.
            MLK005.Fields(0).Name = "Kresupnum"
            MLK005.Fields(0).Type = adInteger
            MLK005.Fields(1).Name = "Krevoucher"
            ' Krevoucher is 10 wide here and in each other layout that has it: ReservedInvoice,
            ' MLK005 Info, PW Details, TempPayWiz1 and TempPayWiz3.
            MLK005.Fields(1).Type = adWChar
            MLK005.Fields(1).Len = 10
            MLK005.Fields(2).Name = "Krevouchseq"
            MLK005.Fields(2).Type = adInteger
            MLK005.Fields(3).Name = "Krevouchersup"
            MLK005.Fields(3).Type = adWChar
            MLK005.Fields(3).Len = 20
            MLK005.Fields(4).Name = "Kreentrydate"
            MLK005.Fields(4).Type = adDate
            MLK005.Fields(5).Name = "Krevoudate"
            MLK005.Fields(5).Type = adDate
            MLK005.Fields(6).Name = "Kreduedate"
            MLK005.Fields(6).Type = adDate
            MLK005.Fields(7).Name = "Kreacctnum1"
            MLK005.Fields(7).Type = adWChar
            MLK005.Fields(7).Len = 10
            MLK005.Fields(8).Name = "Kreacctnum2"
            MLK005.Fields(8).Type = adWChar
            MLK005.Fields(8).Len = 10
            MLK005.Fields(9).Name = "Kreacctnum3"
            MLK005.Fields(9).Type = adWChar
            MLK005.Fields(9).Len = 10
            MLK005.Fields(10).Name = "Kreacctnum4"
            MLK005.Fields(10).Type = adWChar
            MLK005.Fields(10).Len = 10
            MLK005.Fields(11).Name = "Kretext"
            MLK005.Fields(11).Type = adWChar
            MLK005.Fields(11).Len = 50
            ' Kreamount, Krevatamount, Kreotheramount and Kregoods at slots 12 to 15 are repeated
            ' with suffix 1 at slots 26 to 29, next to Krecurrency1 at slot 25.
            MLK005.Fields(12).Name = "Kreamount"
            MLK005.Fields(12).Type = adDouble
            MLK005.Fields(13).Name = "Krevatamount"
            MLK005.Fields(13).Type = adDouble
            MLK005.Fields(14).Name = "Kreotheramount"
            MLK005.Fields(14).Type = adDouble
            MLK005.Fields(15).Name = "Kregoods"
            MLK005.Fields(15).Type = adDouble
            MLK005.Fields(16).Name = "Krevatcat"
            MLK005.Fields(16).Type = adWChar
            MLK005.Fields(16).Len = 4
            MLK005.Fields(17).Name = "Krevatseq"
            MLK005.Fields(17).Type = adInteger
            MLK005.Fields(18).Name = "Kreotherseq"
            MLK005.Fields(18).Type = adInteger
            MLK005.Fields(19).Name = "Kretype"
            MLK005.Fields(19).Type = adWChar
            MLK005.Fields(19).Len = 1
            MLK005.Fields(20).Name = "Kreopcode"
            MLK005.Fields(20).Type = adWChar
            MLK005.Fields(20).Len = 10
            MLK005.Fields(21).Name = "Krebookcode"
            MLK005.Fields(21).Type = adBoolean
            ' Krebookcode at field 21 takes slot 0. The other booleans at fields 23, 30, 33, 35
            ' and 37 take slots 1 to 5 in that order.
            MLK005.BitDefault(0) = "Krebookcode"
            MLK005.Fields(22).Name = "Krecondcode"
            MLK005.Fields(22).Type = adWChar
            MLK005.Fields(22).Len = 2
            MLK005.Fields(23).Name = "Kresplitflag"
            MLK005.Fields(23).Type = adBoolean
            MLK005.BitDefault(1) = "Kresplitflag"
            MLK005.Fields(24).Name = "Krecurrency"
            MLK005.Fields(24).Type = adWChar
            MLK005.Fields(24).Len = 3
            MLK005.Fields(25).Name = "Krecurrency1"
            MLK005.Fields(25).Type = adWChar
            MLK005.Fields(25).Len = 3
            MLK005.Fields(26).Name = "Kreamount1"
            MLK005.Fields(26).Type = adDouble
            MLK005.Fields(27).Name = "Krevatamount1"
            MLK005.Fields(27).Type = adDouble
            MLK005.Fields(28).Name = "Kreotheramount1"
            MLK005.Fields(28).Type = adDouble
            MLK005.Fields(29).Name = "Kregoods1"
            MLK005.Fields(29).Type = adDouble
            MLK005.Fields(30).Name = "Krevatinclu"
            MLK005.Fields(30).Type = adBoolean
            MLK005.BitDefault(2) = "Krevatinclu"
            MLK005.Fields(31).Name = "Krevatp"
            MLK005.Fields(31).Type = adDouble
            MLK005.Fields(32).Name = "Kreexchrate"
            MLK005.Fields(32).Type = adDouble
            MLK005.Fields(33).Name = "Kreexchfixed"
            MLK005.Fields(33).Type = adBoolean
            MLK005.BitDefault(3) = "Kreexchfixed"
            MLK005.Fields(34).Name = "KreTranNr"
            MLK005.Fields(34).Type = adInteger
            MLK005.Fields(35).Name = "Krepartial"
            MLK005.Fields(35).Type = adBoolean
            MLK005.BitDefault(4) = "Krepartial"
            MLK005.Fields(36).Name = "Krepartialamount"
            MLK005.Fields(36).Type = adDouble
            MLK005.Fields(37).Name = "KrespecialVAT"
            MLK005.Fields(37).Type = adBoolean
            MLK005.BitDefault(5) = "KrespecialVAT"
            MLK005.Fields(38).Name = "Date Entered"
            MLK005.Fields(38).Type = adDate
            MLK005.Fields(39).Name = "Entered By"
            MLK005.Fields(39).Type = adWChar
            MLK005.Fields(39).Len = 10
            MLK005.Fields(40).Name = "Date Updated"
            MLK005.Fields(40).Type = adDate
            MLK005.Fields(41).Name = "Updated By"
            MLK005.Fields(41).Type = adWChar
            MLK005.Fields(41).Len = 10
            ' KreCC1 to KreCO4 alternate CC and CO columns in four pairs at slots 42 to 49, all 10
            ' wide.
            MLK005.Fields(42).Name = "KreCC1"
            MLK005.Fields(42).Type = adWChar
            MLK005.Fields(42).Len = 10
            MLK005.Fields(43).Name = "KreCO1"
            MLK005.Fields(43).Type = adWChar
            MLK005.Fields(43).Len = 10
            MLK005.Fields(44).Name = "KreCC2"
            MLK005.Fields(44).Type = adWChar
            MLK005.Fields(44).Len = 10
            MLK005.Fields(45).Name = "KreCO2"
            MLK005.Fields(45).Type = adWChar
            MLK005.Fields(45).Len = 10
            MLK005.Fields(46).Name = "KreCC3"
            MLK005.Fields(46).Type = adWChar
            MLK005.Fields(46).Len = 10
            MLK005.Fields(47).Name = "KreCO3"
            MLK005.Fields(47).Type = adWChar
            MLK005.Fields(47).Len = 10
            MLK005.Fields(48).Name = "KreCC4"
            MLK005.Fields(48).Type = adWChar
            MLK005.Fields(48).Len = 10
            MLK005.Fields(49).Name = "KreCO4"
            MLK005.Fields(49).Type = adWChar
            MLK005.Fields(49).Len = 10
            MLK005.Fields(50).Name = "Krewizard"
            MLK005.Fields(50).Type = adInteger
            ' Krediscduedate at slot 51 is the last column here. ReservedInvoice continues past it
            ' from slot 52.
            MLK005.Fields(51).Name = "Krediscduedate"
            MLK005.Fields(51).Type = adDate

            ' The key is supplier, voucher and sequence. The other three indexes cover lookup by
            ' due date, by supplier and voucher date, and by voucher alone.
            MLK005.Indexes(0).Name = "PrimaryKey"
            MLK005.Indexes(0).Fields(0).Name = "Kresupnum"
            MLK005.Indexes(0).Fields(1).Name = "Krevoucher"
            MLK005.Indexes(0).Fields(2).Name = "Krevouchseq"
            MLK005.Indexes(0).PrimaryKey = True
            MLK005.Indexes(1).Name = "KreduedateKey"
            MLK005.Indexes(1).Fields(0).Name = "Kreduedate"
            MLK005.Indexes(1).Fields(1).Name = "Krevoucher"
            MLK005.Indexes(1).PrimaryKey = False
            MLK005.Indexes(2).Name = "KresupdateKey"
            MLK005.Indexes(2).Fields(0).Name = "Kresupnum"
            MLK005.Indexes(2).Fields(1).Name = "Krevoudate"
            MLK005.Indexes(2).PrimaryKey = False
            MLK005.Indexes(3).Name = "KrevoucherKey"
            MLK005.Indexes(3).Fields(0).Name = "Krevoucher"
            MLK005.Indexes(3).PrimaryKey = False
            MLK005.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeMLK005_Info()

        Try

            ' Six columns, 0 through 5. One row per supplier and voucher carries the pay center,
            ' reference data and one flag.
            ReDim MLK005_Info.Fields(5)
            ReDim MLK005_Info.Indexes(0)
            ReDim MLK005_Info.Indexes(0).Fields(1)
            ' One boolean name, ESRP.
            ReDim MLK005_Info.BitDefault(0)
            MLK005_Info.Name = "MLK005 Info"

            MLK005_Info.Fields(0).Name = "Kresupnum"
            MLK005_Info.Fields(0).Type = adInteger
            MLK005_Info.Fields(1).Name = "Krevoucher"
            MLK005_Info.Fields(1).Type = adWChar
            MLK005_Info.Fields(1).Len = 10
            ' Pay Center is an integer, the same type as Nr in Pay Centers and Pay Center in PW
            ' Details.
            MLK005_Info.Fields(2).Name = "Pay Center"
            MLK005_Info.Fields(2).Type = adInteger
            MLK005_Info.Fields(3).Name = "Reference Nr"
            MLK005_Info.Fields(3).Type = adWChar
            ' Reference Nr at 50 and Check Digits at 2 have the same widths as those columns in
            ' DTAHistory, EZAGHistory and TempPayWiz2.
            MLK005_Info.Fields(3).Len = 50
            MLK005_Info.Fields(4).Name = "Check Digits"
            MLK005_Info.Fields(4).Type = adWChar
            MLK005_Info.Fields(4).Len = 2
            MLK005_Info.Fields(5).Name = "ESRP"
            MLK005_Info.Fields(5).Type = adBoolean
            MLK005_Info.BitDefault(0) = "ESRP"

            ' The key is supplier and voucher only, without the sequence used in MLK005. So there
            ' is at most one info row per voucher, however many sequence rows the voucher has.
            MLK005_Info.Indexes(0).Name = "PrimaryKey"
            MLK005_Info.Indexes(0).Fields(0).Name = "Kresupnum"
            MLK005_Info.Indexes(0).Fields(1).Name = "Krevoucher"
            MLK005_Info.Indexes(0).PrimaryKey = True
            MLK005_Info.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakePW_Details()

        Try

            ' Ten columns, 0 through 9. Key is a plain integer column, separate from the
            ' auto-increment Nr that forms the primary key.
            ReDim PW_Details.Fields(9)
            ReDim PW_Details.Indexes(1)
            ReDim PW_Details.Indexes(0).Fields(0)
            ReDim PW_Details.Indexes(1).Fields(1)
            ' One boolean name, Booked.
            ReDim PW_Details.BitDefault(0)
            PW_Details.Name = "PW Details"

            PW_Details.Fields(0).Name = "Nr"
            PW_Details.Fields(0).Type = adInteger
            PW_Details.Fields(0).AuotoInc = True
            PW_Details.Fields(1).Name = "Key"
            PW_Details.Fields(1).Type = adInteger
            PW_Details.Fields(2).Name = "Kresupnum"
            PW_Details.Fields(2).Type = adInteger
            PW_Details.Fields(3).Name = "Krevoucher"
            PW_Details.Fields(3).Type = adWChar
            PW_Details.Fields(3).Len = 10
            PW_Details.Fields(4).Name = "Booked"
            PW_Details.Fields(4).Type = adBoolean
            PW_Details.BitDefault(0) = "Booked"
            PW_Details.Fields(5).Name = "BkgVoucher"
            ' BkgVoucher and BkgTranNr are integers, while Krevoucher at slot 3 is text of 10.
            PW_Details.Fields(5).Type = adInteger
            PW_Details.Fields(6).Name = "BkgTranNr"
            PW_Details.Fields(6).Type = adInteger
            PW_Details.Fields(7).Name = "Currency"
            PW_Details.Fields(7).Type = adWChar
            PW_Details.Fields(7).Len = 3
            PW_Details.Fields(8).Name = "Type"
            PW_Details.Fields(8).Type = adSmallInt
            PW_Details.Fields(9).Name = "Pay Center"
            PW_Details.Fields(9).Type = adInteger

            PW_Details.Indexes(0).Name = "PrimaryKey"
            PW_Details.Indexes(0).Fields(0).Name = "Nr"
            PW_Details.Indexes(0).PrimaryKey = True
            ' Non-key index on supplier and voucher. It has no sequence column, unlike the MLK005
            ' key.
            PW_Details.Indexes(1).Name = "SupVoucherKey"
            PW_Details.Indexes(1).Fields(0).Name = "Kresupnum"
            PW_Details.Indexes(1).Fields(1).Name = "Krevoucher"
            PW_Details.Indexes(1).PrimaryKey = False
            PW_Details.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakePW_Header()

        Try

            ' Seven columns, 0 through 6, with two dates, a 100-character voucher text, a type,
            ' one flag and a 255-character DTA File.
            ReDim PW_Header.Fields(6)
            ReDim PW_Header.Indexes(1)
            ReDim PW_Header.Indexes(0).Fields(0)
            ReDim PW_Header.Indexes(1).Fields(0)
            ' One boolean name, Booked, the only boolean column of this table.
            ReDim PW_Header.BitDefault(0)
            PW_Header.Name = "PW Header"

            PW_Header.Fields(0).Name = "Nr"
            PW_Header.Fields(0).Type = adInteger
            PW_Header.Fields(0).AuotoInc = True
            PW_Header.Fields(1).Name = "Pay Date"
            PW_Header.Fields(1).Type = adDate
            PW_Header.Fields(2).Name = "Book Date"
            PW_Header.Fields(2).Type = adDate
            PW_Header.Fields(3).Name = "Voucher Text"
            PW_Header.Fields(3).Type = adWChar
            PW_Header.Fields(3).Len = 100
            PW_Header.Fields(4).Name = "Type"
            PW_Header.Fields(4).Type = adSmallInt
            PW_Header.Fields(5).Name = "Booked"
            PW_Header.Fields(5).Type = adBoolean
            PW_Header.BitDefault(0) = "Booked"
            PW_Header.Fields(6).Name = "DTA File"
            PW_Header.Fields(6).Type = adWChar
            PW_Header.Fields(6).Len = 255

            PW_Header.Indexes(0).Name = "PrimaryKey"
            PW_Header.Indexes(0).Fields(0).Name = "Nr"
            PW_Header.Indexes(0).PrimaryKey = True
            ' Non-key index on Pay Date beside the auto-increment primary key Nr.
            PW_Header.Indexes(1).Name = "PayDateKey"
            PW_Header.Indexes(1).Fields(0).Name = "Pay Date"
            PW_Header.Indexes(1).PrimaryKey = False
            PW_Header.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeSupplier_Advice()

        Try

            ' Seven columns: an auto-increment Nr, a Supplier number with its own non-key index,
            ' the UseCustom flag, two 100-wide text columns and two long-text columns.
            ReDim Supplier_Advice.Fields(6)
            ReDim Supplier_Advice.Indexes(1)
            ReDim Supplier_Advice.Indexes(0).Fields(0)
            ReDim Supplier_Advice.Indexes(1).Fields(0)
            ' One boolean name, UseCustom.
            ReDim Supplier_Advice.BitDefault(0)
            Supplier_Advice.Name = "Supplier Advice"

            Supplier_Advice.Fields(0).Name = "Nr"
            Supplier_Advice.Fields(0).Type = adInteger
            Supplier_Advice.Fields(0).AuotoInc = True
            Supplier_Advice.Fields(1).Name = "Supplier"
            Supplier_Advice.Fields(1).Type = adInteger
            Supplier_Advice.Fields(2).Name = "UseCustom"
            Supplier_Advice.Fields(2).Type = adBoolean
            Supplier_Advice.BitDefault(0) = "UseCustom"
            Supplier_Advice.Fields(3).Name = "Salutation"
            Supplier_Advice.Fields(3).Type = adWChar
            Supplier_Advice.Fields(3).Len = 100
            Supplier_Advice.Fields(4).Name = "Closing"
            Supplier_Advice.Fields(4).Type = adWChar
            Supplier_Advice.Fields(4).Len = 100
            Supplier_Advice.Fields(5).Name = "Header"
            ' adLongVarWChar columns are given no length here.
            Supplier_Advice.Fields(5).Type = adLongVarWChar
            Supplier_Advice.Fields(6).Name = "Footer"
            Supplier_Advice.Fields(6).Type = adLongVarWChar

            Supplier_Advice.Indexes(0).Name = "PrimaryKey"
            Supplier_Advice.Indexes(0).Fields(0).Name = "Nr"
            Supplier_Advice.Indexes(0).PrimaryKey = True
            Supplier_Advice.Indexes(1).Name = "SupplierKey"
            Supplier_Advice.Indexes(1).Fields(0).Name = "Supplier"
            Supplier_Advice.Indexes(1).PrimaryKey = False
            Supplier_Advice.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeSupplierPay_Centers()

        Try

            ReDim Supplier_Pay_Centers.Fields(18)
            ' Upper bound 4 gives five indexes. The primary key has one column, SupplierTypeKey
            ' three, and the other three indexes two each, which matches the Fields bounds 0, 2,
            ' 1, 1 and 1 set next.
            ReDim Supplier_Pay_Centers.Indexes(4)
            ReDim Supplier_Pay_Centers.Indexes(0).Fields(0)
            ReDim Supplier_Pay_Centers.Indexes(1).Fields(2)
            ReDim Supplier_Pay_Centers.Indexes(2).Fields(1)
            ReDim Supplier_Pay_Centers.Indexes(3).Fields(1)
            ReDim Supplier_Pay_Centers.Indexes(4).Fields(1)
            ' Two boolean names, Green ESR and 5Digit.
            ReDim Supplier_Pay_Centers.BitDefault(1)
            Supplier_Pay_Centers.Name = "Supplier Pay Centers"

            Supplier_Pay_Centers.Fields(0).Name = "Nr"
            Supplier_Pay_Centers.Fields(0).Type = adInteger
            Supplier_Pay_Centers.Fields(0).AuotoInc = True
            Supplier_Pay_Centers.Fields(1).Name = "Supplier"
            Supplier_Pay_Centers.Fields(1).Type = adInteger
            Supplier_Pay_Centers.Fields(2).Name = "Description"
            Supplier_Pay_Centers.Fields(2).Type = adWChar
            Supplier_Pay_Centers.Fields(2).Len = 50
            Supplier_Pay_Centers.Fields(3).Name = "Type"
            Supplier_Pay_Centers.Fields(3).Type = adSmallInt
            Supplier_Pay_Centers.Fields(4).Name = "Green ESR"
            Supplier_Pay_Centers.Fields(4).Type = adBoolean
            ' Green ESR at field 4 takes slot 0 and 5Digit at field 6 takes slot 1. PC Account
            ' between them is text and takes no slot.
            Supplier_Pay_Centers.BitDefault(0) = "Green ESR"
            Supplier_Pay_Centers.Fields(5).Name = "PC Account"
            Supplier_Pay_Centers.Fields(5).Type = adWChar
            Supplier_Pay_Centers.Fields(5).Len = 11
            Supplier_Pay_Centers.Fields(6).Name = "5Digit"
            Supplier_Pay_Centers.Fields(6).Type = adBoolean
            Supplier_Pay_Centers.BitDefault(1) = "5Digit"
            Supplier_Pay_Centers.Fields(7).Name = "BC Nr"
            Supplier_Pay_Centers.Fields(7).Type = adInteger
            Supplier_Pay_Centers.Fields(8).Name = "BranchIDNr"
            Supplier_Pay_Centers.Fields(8).Type = adInteger
            Supplier_Pay_Centers.Fields(9).Name = "Address"
            ' Address is stored as an integer, not as text, the same as Address in Pay Centers.
            Supplier_Pay_Centers.Fields(9).Type = adInteger
            Supplier_Pay_Centers.Fields(10).Name = "Bank Account"
            Supplier_Pay_Centers.Fields(10).Type = adWChar
            Supplier_Pay_Centers.Fields(10).Len = 27
            Supplier_Pay_Centers.Fields(11).Name = "IBAN"
            Supplier_Pay_Centers.Fields(11).Type = adWChar
            Supplier_Pay_Centers.Fields(11).Len = 42
            Supplier_Pay_Centers.Fields(12).Name = "Charges"
            Supplier_Pay_Centers.Fields(12).Type = adInteger
            Supplier_Pay_Centers.Fields(13).Name = "SWIFT"
            Supplier_Pay_Centers.Fields(13).Type = adWChar
            Supplier_Pay_Centers.Fields(13).Len = 15
            Supplier_Pay_Centers.Fields(14).Name = "Currency"
            Supplier_Pay_Centers.Fields(14).Type = adWChar
            Supplier_Pay_Centers.Fields(14).Len = 3
            Supplier_Pay_Centers.Fields(15).Name = "Date Entered"
            Supplier_Pay_Centers.Fields(15).Type = adDate
            Supplier_Pay_Centers.Fields(16).Name = "Entered By"
            Supplier_Pay_Centers.Fields(16).Type = adWChar
            Supplier_Pay_Centers.Fields(16).Len = 10
            Supplier_Pay_Centers.Fields(17).Name = "Date Updated"
            Supplier_Pay_Centers.Fields(17).Type = adDate
            Supplier_Pay_Centers.Fields(18).Name = "Updated By"
            Supplier_Pay_Centers.Fields(18).Type = adWChar
            Supplier_Pay_Centers.Fields(18).Len = 10

            Supplier_Pay_Centers.Indexes(0).Name = "PrimaryKey"
            Supplier_Pay_Centers.Indexes(0).Fields(0).Name = "Nr"
            Supplier_Pay_Centers.Indexes(0).PrimaryKey = True
            ' Every index apart from the primary key begins with Supplier. Each lookup here is
            ' scoped to one supplier before type, PC account, address or BC number.
            Supplier_Pay_Centers.Indexes(1).Name = "SupplierTypeKey"
            Supplier_Pay_Centers.Indexes(1).Fields(0).Name = "Supplier"
            Supplier_Pay_Centers.Indexes(1).Fields(1).Name = "Type"
            Supplier_Pay_Centers.Indexes(1).Fields(2).Name = "Description"
            Supplier_Pay_Centers.Indexes(1).PrimaryKey = False
            Supplier_Pay_Centers.Indexes(2).Name = "PCAccountKey"
            Supplier_Pay_Centers.Indexes(2).Fields(0).Name = "Supplier"
            Supplier_Pay_Centers.Indexes(2).Fields(1).Name = "PC Account"
            Supplier_Pay_Centers.Indexes(2).PrimaryKey = False
            Supplier_Pay_Centers.Indexes(3).Name = "AddressKey"
            Supplier_Pay_Centers.Indexes(3).Fields(0).Name = "Supplier"
            Supplier_Pay_Centers.Indexes(3).Fields(1).Name = "Address"
            Supplier_Pay_Centers.Indexes(3).PrimaryKey = False
            Supplier_Pay_Centers.Indexes(4).Name = "BCNrKey"
            Supplier_Pay_Centers.Indexes(4).Fields(0).Name = "Supplier"
            Supplier_Pay_Centers.Indexes(4).Fields(1).Name = "BC Nr"
            Supplier_Pay_Centers.Indexes(4).PrimaryKey = False
            Supplier_Pay_Centers.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakePay_Centers()

        Try

            ReDim Pay_Centers.Fields(27)
            ' Four indexes, each on a single column, so every Indexes(k).Fields bound below is 0.
            ReDim Pay_Centers.Indexes(3)
            ReDim Pay_Centers.Indexes(0).Fields(0)
            ReDim Pay_Centers.Indexes(1).Fields(0)
            ReDim Pay_Centers.Indexes(2).Fields(0)
            ReDim Pay_Centers.Indexes(3).Fields(0)
            ' Three boolean names: Green ESR, 5Digit and Enabled.
            ReDim Pay_Centers.BitDefault(2)
            Pay_Centers.Name = "Pay Centers"

            Pay_Centers.Fields(0).Name = "Nr"
            Pay_Centers.Fields(0).Type = adInteger
            Pay_Centers.Fields(0).AuotoInc = True
            Pay_Centers.Fields(1).Name = "Description"
            Pay_Centers.Fields(1).Type = adWChar
            Pay_Centers.Fields(1).Len = 30
            Pay_Centers.Fields(2).Name = "Type"
            Pay_Centers.Fields(2).Type = adSmallInt
            Pay_Centers.Fields(3).Name = "Green ESR"
            Pay_Centers.Fields(3).Type = adBoolean
            ' Green ESR at field 3, 5Digit at field 5 and Enabled at field 15 take slots 0, 1 and
            ' 2 in that order.
            Pay_Centers.BitDefault(0) = "Green ESR"
            Pay_Centers.Fields(4).Name = "PC Account"
            Pay_Centers.Fields(4).Type = adWChar
            Pay_Centers.Fields(4).Len = 11
            Pay_Centers.Fields(5).Name = "5Digit"
            Pay_Centers.Fields(5).Type = adBoolean
            Pay_Centers.BitDefault(1) = "5Digit"
            Pay_Centers.Fields(6).Name = "BC Nr"
            Pay_Centers.Fields(6).Type = adInteger
            Pay_Centers.Fields(7).Name = "BranchIDNr"
            Pay_Centers.Fields(7).Type = adInteger
            Pay_Centers.Fields(8).Name = "Address"
            Pay_Centers.Fields(8).Type = adInteger
            Pay_Centers.Fields(9).Name = "Bank Account"
            Pay_Centers.Fields(9).Type = adWChar
            ' Bank Account here is 24 wide, while the same column in Supplier Pay Centers is 27.
            Pay_Centers.Fields(9).Len = 24
            Pay_Centers.Fields(10).Name = "GL Account"
            Pay_Centers.Fields(10).Type = adWChar
            Pay_Centers.Fields(10).Len = 10
            Pay_Centers.Fields(11).Name = "SWIFT"
            Pay_Centers.Fields(11).Type = adWChar
            Pay_Centers.Fields(11).Len = 15
            Pay_Centers.Fields(12).Name = "Currency"
            Pay_Centers.Fields(12).Type = adWChar
            Pay_Centers.Fields(12).Len = 3
            Pay_Centers.Fields(13).Name = "Priority"
            Pay_Centers.Fields(13).Type = adSmallInt
            Pay_Centers.Fields(14).Name = "Credit Line"
            Pay_Centers.Fields(14).Type = adDouble
            Pay_Centers.Fields(15).Name = "Enabled"
            Pay_Centers.Fields(15).Type = adBoolean
            Pay_Centers.BitDefault(2) = "Enabled"
            Pay_Centers.Fields(16).Name = "Contact"
            Pay_Centers.Fields(16).Type = adWChar
            Pay_Centers.Fields(16).Len = 100
            Pay_Centers.Fields(17).Name = "Salutation"
            Pay_Centers.Fields(17).Type = adWChar
            Pay_Centers.Fields(17).Len = 50
            Pay_Centers.Fields(18).Name = "Closing"
            Pay_Centers.Fields(18).Type = adWChar
            Pay_Centers.Fields(18).Len = 50
            Pay_Centers.Fields(19).Name = "Paragraph 1"
            ' Long text columns get no Len. The same goes for Header and Footer in Supplier
            ' Advice.
            Pay_Centers.Fields(19).Type = adLongVarWChar
            Pay_Centers.Fields(20).Name = "Paragraph 2"
            Pay_Centers.Fields(20).Type = adLongVarWChar
            Pay_Centers.Fields(21).Name = "Paragraph 3"
            Pay_Centers.Fields(21).Type = adLongVarWChar
            Pay_Centers.Fields(22).Name = "Default Report"
            Pay_Centers.Fields(22).Type = adInteger
            Pay_Centers.Fields(23).Name = "Letter Contents"
            Pay_Centers.Fields(23).Type = adSmallInt
            Pay_Centers.Fields(24).Name = "Date Entered"
            Pay_Centers.Fields(24).Type = adDate
            Pay_Centers.Fields(25).Name = "Entered By"
            Pay_Centers.Fields(25).Type = adWChar
            Pay_Centers.Fields(25).Len = 10
            Pay_Centers.Fields(26).Name = "Date Updated"
            Pay_Centers.Fields(26).Type = adDate
            Pay_Centers.Fields(27).Name = "Updated By"
            Pay_Centers.Fields(27).Type = adWChar
            Pay_Centers.Fields(27).Len = 10

            ' Unlike Supplier Pay Centers, these indexes are on single columns: PC Account,
            ' Address and BC Nr.
            Pay_Centers.Indexes(0).Name = "PrimaryKey"
            Pay_Centers.Indexes(0).Fields(0).Name = "Nr"
            Pay_Centers.Indexes(0).PrimaryKey = True
            Pay_Centers.Indexes(1).Name = "PCAccountKey"
            Pay_Centers.Indexes(1).Fields(0).Name = "PC Account"
            Pay_Centers.Indexes(1).PrimaryKey = False
            Pay_Centers.Indexes(2).Name = "AddressKey"
            Pay_Centers.Indexes(2).Fields(0).Name = "Address"
            Pay_Centers.Indexes(2).PrimaryKey = False
            Pay_Centers.Indexes(3).Name = "BCNrKey"
            Pay_Centers.Indexes(3).Fields(0).Name = "BC Nr"
            Pay_Centers.Indexes(3).PrimaryKey = False
            Pay_Centers.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds one payment-wizard work table, creates it through the data layer, then adds column
    ''' defaults where the table has boolean columns. The same bTempTable flag goes to both the
    ''' layout step and the defaults step, so the defaults land on the table that was just created.
    ''' With the optional flag left at False, the table created is TempPayWiz4, not TempPayWiz1.
    ''' </summary>
    Public Function CreateTempTable(ByVal sTable As String, Optional ByVal bTempTable As Boolean = False, Optional ByVal nWhatTemp As Short = -1) As Boolean

        Try

            ' Starts False. A name other than the three Cases, or a False result from CreateTable,
            ' comes back as False.
            Dim bCreated As Boolean

            ' CreateTempTable("TempPayWiz1", True) builds and creates TempPayWiz1 and then adds
            ' its three column defaults. CreateTempTable("TempPayWiz1") with the flag left out
            ' builds TempPayWiz4 and adds the defaults to TempPayWiz4. A call with "TempPayWiz4"
            ' as the name matches no Case and returns False.
            Select Case sTable
                Case "TempPayWiz1"
                    ' False builds the layout under the name TempPayWiz4 and True under
                    ' TempPayWiz1. Both use the TempPayWiz1 holder and the same 28 columns.
                    MakeTempPayWiz1(bTempTable)
                    ' If CreateTable throws, the Alt step below is skipped and the function
                    ' returns False. If CreateTable merely returns False, the Alt step still runs.
                    ' Failures inside the Alt step never change bCreated, so the result reports
                    ' creation only.
                    bCreated = BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, TempPayWiz1)
                    ' This must run after CreateTable, because the ALTER statements need the table
                    ' to exist. It must also get the same flag as the layout step, or the defaults
                    ' go to the other table name.
                    TempPayWiz1Alt(bTempTable)
                Case "TempPayWiz2"
                    MakeTempPayWiz2()
                    bCreated = BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, TempPayWiz2)
                    ' Runs after CreateTable for the same reason: the constraints can only be
                    ' added to an existing table.
                    TempPayWiz2Alt()
                Case "TempPayWiz3"
                    MakeTempPayWiz3()
                    ' TempPayWiz3 has no boolean column, so this Case ends at creation with no
                    ' defaults step.
                    bCreated = BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, TempPayWiz3)
            End Select
            ' Skipped when an exception escapes a Case. The function then ends after the Catch
            ' with its default value, False.
            Return bCreated

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Creates the AP03b layout under a table name chosen by the caller. Any other sOrigname
    ''' matches nothing and creates nothing.
    ''' </summary>
    Public Function CreateTempTable1(ByVal sOrigname As String, ByVal sTable As String) As Boolean

        Try

            Dim bCreated As Boolean

            ' CreateTempTable1("AP03b", "AP03bCopy") builds the three-column layout, names it
            ' AP03bCopy, and returns what CreateTable reports for it.
            Select Case sOrigname
                Case "AP03b"
                    MakeAP03b(sTable)
                    bCreated = BLLDF.CreateTable(innGlobal.MDBType.MDBC_AP, AP03b)
            End Select
            Return bCreated

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' The table name comes from the caller. The same three-column layout can therefore be created
    ''' several times under different names, and the index names stay fixed.
    ''' </summary>
    Private Sub MakeAP03b(ByVal sName As String)

        Try

            ' Three columns: an auto-increment Nr, a 3-character Currency and a double Exchange.
            ' There are two indexes, each with one column.
            ReDim AP03b.Fields(2)
            ReDim AP03b.Indexes(1)
            ReDim AP03b.Indexes(0).Fields(0)
            ReDim AP03b.Indexes(1).Fields(0)
            ' The caller's name is used exactly as given. The column and index names below stay
            ' the same whatever it is.
            AP03b.Name = sName

            AP03b.Fields(0).Name = "Nr"
            AP03b.Fields(0).Type = adInteger
            AP03b.Fields(0).AuotoInc = True
            AP03b.Fields(1).Name = "Currency"
            AP03b.Fields(1).Type = adWChar
            AP03b.Fields(1).Len = 3
            AP03b.Fields(2).Name = "Exchange"
            AP03b.Fields(2).Type = adDouble

            AP03b.Indexes(0).Name = "PrimaryKey"
            AP03b.Indexes(0).Fields(0).Name = "Nr"
            AP03b.Indexes(0).PrimaryKey = True
            ' CurrKey indexes Currency but is not the primary key. The flag shown here says
            ' nothing about whether duplicates are allowed.
            AP03b.Indexes(1).Name = "CurrKey"
            AP03b.Indexes(1).Fields(0).Name = "Currency"
            AP03b.Indexes(1).PrimaryKey = False
            AP03b.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Gives the two boolean columns of TempPayWiz2, ESRInfo and 5Digit, a default of 0. Rows
    ''' inserted without these values then read as false. Database types other than 0 and 1 add
    ''' nothing.
    ''' </summary>
    Private Sub TempPayWiz2Alt()

        Try

            Dim sSql As String

            ' Defaults are added only while the Err object holds no error number. Both database
            ' types use named DEFAULT constraints here.
            If g_nDatabaseType = 0 And Err.Number = 0 Then
                ' Square brackets quote table and column names. 5Digit needs them, since a name
                ' starting with a digit cannot be written unquoted.
                sSql = "ALTER TABLE [TempPayWiz2] WITH NOCHECK ADD "
                ' The constraint names carry the table name. Two tables therefore never ask for
                ' the same constraint name, since these names must be unique within a schema.
                sSql = sSql & "CONSTRAINT [DF_TempPayWiz2_ESRInfo] DEFAULT (0) FOR [ESRInfo], "
                sSql = sSql & "CONSTRAINT [DF_TempPayWiz2_5Digit] DEFAULT (0) FOR [5Digit]"
                ' Clears the Err object right before the statement, so Err shows only what happens
                ' from here on.
                Err.Number = 0
                ' The result of ExecuteSQL is not examined. If the call throws, the Catch ends the
                ' sub, and the caller still sees only the CreateTable result.
                BLLDF.ExecuteSQL(innGlobal.MDBType.MDBC_AP, sSql)
            ElseIf g_nDatabaseType = 1 And Err.Number = 0 Then
                ' Type 1 names the dbo schema explicitly and leaves out WITH NOCHECK. Otherwise it
                ' is the same statement as type 0.
                sSql = "ALTER TABLE [dbo].[TempPayWiz2] ADD "
                sSql = sSql & "CONSTRAINT [DF_TempPayWiz2_ESRInfo] DEFAULT (0) FOR [ESRInfo], "
                sSql = sSql & "CONSTRAINT [DF_TempPayWiz2_5Digit] DEFAULT (0) FOR [5Digit]"
                Err.Number = 0
                ' Both constraints go in one statement, so they are added or fail together.
                BLLDF.ExecuteSQL(innGlobal.MDBType.MDBC_AP, sSql)
            End If

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Adds a default of 0 to the three boolean columns Exchange Fixed, ESRInfo and PPayment. The
    ''' flag chooses the table: True means TempPayWiz1 and False means TempPayWiz4, matching
    ''' MakeTempPayWiz1. Database types other than 0 and 1 get no defaults.
    ''' </summary>
    Private Sub TempPayWiz1Alt(ByVal bWhat As Boolean)

        Try

            Dim sSql As String

            ' bWhat must be the same flag MakeTempPayWiz1 received in the same call.
            ' CreateTempTable passes bTempTable to both, so the defaults reach the table that was
            ' just created.
            If bWhat Then
                ' The Err.Number test reads whatever Err holds on entry. Unlike the type 1 branch,
                ' the type 0 branch does not reset Err before running its statements.
                If g_nDatabaseType = 0 And Err.Number = 0 Then
                    ' Type 0 sets each default with a separate ALTER COLUMN ... SET DEFAULT
                    ' statement, so three statements run. A failure in one is not checked before
                    ' the next runs.
                    sSql = "ALTER TABLE [TempPayWiz1] ALTER Column [Exchange Fixed] SET DEFAULT 0"
                    ' Runs the statement just built. The brackets around Exchange Fixed are needed
                    ' because the column name contains a space.
                    BLLDF.ExecuteSQL(innGlobal.MDBType.MDBC_AP, sSql)
                    sSql = "ALTER TABLE [TempPayWiz1] ALTER Column [ESRInfo] SET DEFAULT 0"
                    BLLDF.ExecuteSQL(innGlobal.MDBType.MDBC_AP, sSql)
                    sSql = "ALTER TABLE [TempPayWiz1] ALTER Column [PPayment] SET DEFAULT 0"
                    BLLDF.ExecuteSQL(innGlobal.MDBType.MDBC_AP, sSql)
                ElseIf g_nDatabaseType = 1 And Err.Number = 0 Then
                    ' Type 1 adds all three defaults as named constraints in one statement against
                    ' the dbo schema. Adding a constraint name that already exists raises an
                    ' error, which the Catch below drops.
                    sSql = "ALTER TABLE [dbo].[TempPayWiz1] ADD "
                    ' Each constraint name joins the table name and the column name, space
                    ' included, inside brackets. For example, DF_TempPayWiz1_Exchange Fixed.
                    sSql = sSql & "CONSTRAINT [DF_TempPayWiz1_Exchange Fixed] DEFAULT (0) FOR [Exchange Fixed], "
                    sSql = sSql & "CONSTRAINT [DF_TempPayWiz1_ESRInfo] DEFAULT (0) FOR [ESRInfo], "
                    sSql = sSql & "CONSTRAINT [DF_TempPayWiz1_PPayment] DEFAULT (0) FOR [PPayment]"
                    Err.Number = 0
                    BLLDF.ExecuteSQL(innGlobal.MDBType.MDBC_AP, sSql)
                End If
            Else
                ' Same database-type test as the TempPayWiz1 branch. Only the table name in the
                ' statements changes with bWhat.
                If g_nDatabaseType = 0 And Err.Number = 0 Then
                    ' Same three statements as the TempPayWiz1 branch, aimed at TempPayWiz4.
                    ' Column names must stay in step with MakeTempPayWiz1.
                    sSql = "ALTER TABLE [TempPayWiz4] ALTER Column [Exchange Fixed] SET DEFAULT 0"
                    BLLDF.ExecuteSQL(innGlobal.MDBType.MDBC_AP, sSql)
                    sSql = "ALTER TABLE [TempPayWiz4] ALTER Column [ESRInfo] SET DEFAULT 0"
                    BLLDF.ExecuteSQL(innGlobal.MDBType.MDBC_AP, sSql)
                    sSql = "ALTER TABLE [TempPayWiz4] ALTER Column [PPayment] SET DEFAULT 0"
                    BLLDF.ExecuteSQL(innGlobal.MDBType.MDBC_AP, sSql)
                ElseIf g_nDatabaseType = 1 And Err.Number = 0 Then
                    ' With bWhat False and database type 1, this single statement adds
                    ' DF_TempPayWiz4_Exchange Fixed, DF_TempPayWiz4_ESRInfo and
                    ' DF_TempPayWiz4_PPayment to TempPayWiz4.
                    sSql = "ALTER TABLE [dbo].[TempPayWiz4] ADD "
                    sSql = sSql & "CONSTRAINT [DF_TempPayWiz4_Exchange Fixed] DEFAULT (0) FOR [Exchange Fixed], "
                    sSql = sSql & "CONSTRAINT [DF_TempPayWiz4_ESRInfo] DEFAULT (0) FOR [ESRInfo], "
                    sSql = sSql & "CONSTRAINT [DF_TempPayWiz4_PPayment] DEFAULT (0) FOR [PPayment]"
                    Err.Number = 0
                    BLLDF.ExecuteSQL(innGlobal.MDBType.MDBC_AP, sSql)
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeTempPayWiz1(ByVal bWhat As Boolean)

        Try

            ' A Short counter. After each increment its value is the slot the next column takes,
            ' so columns are numbered by the order of these blocks.
            Dim iPos As Short
            ' Indexes are sized before the branch because both table names share the same three
            ' indexes. Only Fields and Name depend on bWhat.
            ReDim TempPayWiz1.Indexes(2)
            ReDim TempPayWiz1.Indexes(0).Fields(0)
            ReDim TempPayWiz1.Indexes(1).Fields(2)
            ReDim TempPayWiz1.Indexes(2).Fields(2)

            ' Both branches give the same upper bound of 27, so TempPayWiz1 and TempPayWiz4 always
            ' have the same columns. Only the table name tells them apart.
            If bWhat Then
                ' Upper bound 27: the iPos counter below ends at 27, so adding a column means
                ' raising this bound in both branches.
                ReDim TempPayWiz1.Fields(27)
                TempPayWiz1.Name = "TempPayWiz1"
            Else
                ReDim TempPayWiz1.Fields(27)
                TempPayWiz1.Name = "TempPayWiz4"
            End If

            ' Each column takes the next slot through iPos. The last field written must land on
            ' the ReDim bound, or a slot stays empty or the write overflows the array.
            iPos = 0
            TempPayWiz1.Fields(iPos).Name = "Key"
            TempPayWiz1.Fields(iPos).Type = adInteger
            TempPayWiz1.Fields(iPos).AuotoInc = True
            iPos = iPos + 1
            ' Kresupnum, Krevoucher, Krevouchseq and Krevouchersup at slots 1 to 4 have the same
            ' types and widths as the first four columns of MLK005.
            TempPayWiz1.Fields(iPos).Name = "Kresupnum"
            TempPayWiz1.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Krevoucher"
            TempPayWiz1.Fields(iPos).Type = adWChar
            TempPayWiz1.Fields(iPos).Len = 10
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Krevouchseq"
            TempPayWiz1.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Krevouchersup"
            TempPayWiz1.Fields(iPos).Type = adWChar
            TempPayWiz1.Fields(iPos).Len = 20
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Kreamount"
            TempPayWiz1.Fields(iPos).Type = adDouble
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Currency"
            TempPayWiz1.Fields(iPos).Type = adWChar
            TempPayWiz1.Fields(iPos).Len = 3
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Currency1"
            TempPayWiz1.Fields(iPos).Type = adWChar
            TempPayWiz1.Fields(iPos).Len = 3
            iPos = iPos + 1
            ' SPay Center and Pay Center are separate integer columns. TP2Key below uses SPay
            ' Center, between supplier and voucher.
            TempPayWiz1.Fields(iPos).Name = "SPay Center"
            TempPayWiz1.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Pay Center"
            TempPayWiz1.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Amount1"
            TempPayWiz1.Fields(iPos).Type = adDouble
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Amount2"
            TempPayWiz1.Fields(iPos).Type = adDouble
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Amount3"
            TempPayWiz1.Fields(iPos).Type = adDouble
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Amount4"
            TempPayWiz1.Fields(iPos).Type = adDouble
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Account1"
            TempPayWiz1.Fields(iPos).Type = adWChar
            TempPayWiz1.Fields(iPos).Len = 10
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Account2"
            TempPayWiz1.Fields(iPos).Type = adWChar
            TempPayWiz1.Fields(iPos).Len = 10
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Account3"
            TempPayWiz1.Fields(iPos).Type = adWChar
            TempPayWiz1.Fields(iPos).Len = 10
            iPos = iPos + 1
            ' Exchange Fixed at slot 17, ESRInfo at 18 and PPayment at 25 are the three booleans
            ' that TempPayWiz1Alt gives a default of 0. This layout sets no BitDefault names.
            TempPayWiz1.Fields(iPos).Name = "Exchange Fixed"
            TempPayWiz1.Fields(iPos).Type = adBoolean
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "ESRInfo"
            TempPayWiz1.Fields(iPos).Type = adBoolean
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Status"
            TempPayWiz1.Fields(iPos).Type = adSmallInt
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Payment"
            TempPayWiz1.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Link"
            TempPayWiz1.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Reference Nr"
            TempPayWiz1.Fields(iPos).Type = adWChar
            TempPayWiz1.Fields(iPos).Len = 50
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "PAmount"
            TempPayWiz1.Fields(iPos).Type = adDouble
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "PAccount"
            TempPayWiz1.Fields(iPos).Type = adWChar
            TempPayWiz1.Fields(iPos).Len = 10
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "PPayment"
            TempPayWiz1.Fields(iPos).Type = adBoolean
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Remarks"
            TempPayWiz1.Fields(iPos).Type = adWChar
            ' Remarks at 140 is the widest text column in this layout.
            TempPayWiz1.Fields(iPos).Len = 140
            iPos = iPos + 1
            TempPayWiz1.Fields(iPos).Name = "Include"
            ' Include is written at iPos 27, the last slot of Fields(27).
            TempPayWiz1.Fields(iPos).Type = adInteger
            'Indexes
            TempPayWiz1.Indexes(0).Name = "PrimaryKey"
            ' Key is the auto-increment primary key. KresupKey covers lookup by supplier, voucher
            ' and sequence. TP2Key orders by supplier, the SPay Center column, then voucher.
            TempPayWiz1.Indexes(0).Fields(0).Name = "Key"
            TempPayWiz1.Indexes(0).PrimaryKey = True
            TempPayWiz1.Indexes(1).Name = "KresupKey"
            TempPayWiz1.Indexes(1).Fields(0).Name = "Kresupnum"
            TempPayWiz1.Indexes(1).Fields(1).Name = "Krevoucher"
            TempPayWiz1.Indexes(1).Fields(2).Name = "Krevouchseq"
            TempPayWiz1.Indexes(1).PrimaryKey = False
            TempPayWiz1.Indexes(2).Name = "TP2Key"
            TempPayWiz1.Indexes(2).Fields(0).Name = "Kresupnum"
            TempPayWiz1.Indexes(2).Fields(1).Name = "SPay Center"
            TempPayWiz1.Indexes(2).Fields(2).Name = "Krevoucher"
            TempPayWiz1.Indexes(2).PrimaryKey = False
            ' SetDefault False and no BitDefault, so the boolean defaults come only from
            ' TempPayWiz1Alt after the table exists.
            TempPayWiz1.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeTempPayWiz2()

        Try

            Dim iPos As Short
            ' The 26 columns, 0 through 25, follow DTAHistory in name, type, length and order from
            ' Key to 5Digit. Only Sequence and Payment Date are absent.
            ReDim TempPayWiz2.Fields(25)
            ' One index, the primary key on Key, so Indexes(0) is the only entry and has one
            ' column.
            ReDim TempPayWiz2.Indexes(0)
            ReDim TempPayWiz2.Indexes(0).Fields(0)
            TempPayWiz2.Name = "TempPayWiz2"

            iPos = 0
            TempPayWiz2.Fields(iPos).Name = "Key"
            TempPayWiz2.Fields(iPos).Type = adInteger
            TempPayWiz2.Fields(iPos).AuotoInc = True
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Type"
            TempPayWiz2.Fields(iPos).Type = adSmallInt
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Pay Date"
            TempPayWiz2.Fields(iPos).Type = adDate
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "BC Nr"
            TempPayWiz2.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "BranchIDNr"
            TempPayWiz2.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Charge Account"
            TempPayWiz2.Fields(iPos).Type = adWChar
            TempPayWiz2.Fields(iPos).Len = 24
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "IBAN"
            TempPayWiz2.Fields(iPos).Type = adWChar
            TempPayWiz2.Fields(iPos).Len = 42
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Charges"
            TempPayWiz2.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Currency"
            TempPayWiz2.Fields(iPos).Type = adWChar
            TempPayWiz2.Fields(iPos).Len = 3
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Amount"
            TempPayWiz2.Fields(iPos).Type = adDouble
            iPos = iPos + 1
            ' ESRInfo lands at iPos 10, the same slot as in DTAHistory. TempPayWiz2Alt gives it
            ' and 5Digit a default of 0 after creation.
            TempPayWiz2.Fields(iPos).Name = "ESRInfo"
            TempPayWiz2.Fields(iPos).Type = adBoolean
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Reference Nr"
            TempPayWiz2.Fields(iPos).Type = adWChar
            TempPayWiz2.Fields(iPos).Len = 50
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Check Digits"
            TempPayWiz2.Fields(iPos).Type = adWChar
            TempPayWiz2.Fields(iPos).Len = 2
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Payee"
            TempPayWiz2.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Payee ESR Nr"
            TempPayWiz2.Fields(iPos).Type = adWChar
            TempPayWiz2.Fields(iPos).Len = 9
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Payee BC Nr"
            TempPayWiz2.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Payee BranchIDNr"
            TempPayWiz2.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Payee Bank Address"
            TempPayWiz2.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Payee Account"
            TempPayWiz2.Fields(iPos).Type = adWChar
            TempPayWiz2.Fields(iPos).Len = 27
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "End Payee"
            TempPayWiz2.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "End Payee Account"
            TempPayWiz2.Fields(iPos).Type = adWChar
            TempPayWiz2.Fields(iPos).Len = 27
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Payee SWIFT"
            TempPayWiz2.Fields(iPos).Type = adWChar
            TempPayWiz2.Fields(iPos).Len = 30
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Details"
            TempPayWiz2.Fields(iPos).Type = adWChar
            TempPayWiz2.Fields(iPos).Len = 120
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "Bank Instructions"
            TempPayWiz2.Fields(iPos).Type = adWChar
            TempPayWiz2.Fields(iPos).Len = 120
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "PC Account"
            TempPayWiz2.Fields(iPos).Type = adWChar
            TempPayWiz2.Fields(iPos).Len = 11
            iPos = iPos + 1
            TempPayWiz2.Fields(iPos).Name = "5Digit"
            ' 5Digit is written at iPos 25, the last slot of Fields(25).
            TempPayWiz2.Fields(iPos).Type = adBoolean
            'Indexes
            TempPayWiz2.Indexes(0).Name = "PrimaryKey"
            TempPayWiz2.Indexes(0).Fields(0).Name = "Key"
            TempPayWiz2.Indexes(0).PrimaryKey = True
            ' No BitDefault names either. The two boolean defaults come from TempPayWiz2Alt, which
            ' CreateTempTable runs right after creation.
            TempPayWiz2.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' This table has no boolean column. CreateTempTable therefore runs no defaults step after
    ''' creating it.
    ''' </summary>
    Private Sub MakeTempPayWiz3()

        Try

            Dim iPos As Short
            ReDim TempPayWiz3.Fields(7)
            ' Three indexes: the primary key on Key, KresupKey on supplier, voucher and sequence,
            ' and LinkKey on Link alone. That gives the Fields bounds 0, 2 and 0.
            ReDim TempPayWiz3.Indexes(2)
            ReDim TempPayWiz3.Indexes(0).Fields(0)
            ReDim TempPayWiz3.Indexes(1).Fields(2)
            ReDim TempPayWiz3.Indexes(2).Fields(0)
            TempPayWiz3.Name = "TempPayWiz3"

            iPos = 0
            TempPayWiz3.Fields(iPos).Name = "Key"
            TempPayWiz3.Fields(iPos).Type = adInteger
            TempPayWiz3.Fields(iPos).AuotoInc = True
            iPos = iPos + 1
            TempPayWiz3.Fields(iPos).Name = "Kresupnum"
            TempPayWiz3.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz3.Fields(iPos).Name = "Krevoucher"
            TempPayWiz3.Fields(iPos).Type = adWChar
            TempPayWiz3.Fields(iPos).Len = 10
            iPos = iPos + 1
            TempPayWiz3.Fields(iPos).Name = "Krevouchseq"
            TempPayWiz3.Fields(iPos).Type = adInteger
            iPos = iPos + 1
            TempPayWiz3.Fields(iPos).Name = "Krevouchersup"
            TempPayWiz3.Fields(iPos).Type = adWChar
            TempPayWiz3.Fields(iPos).Len = 20
            iPos = iPos + 1
            ' Kretype is 1 character wide, the same as Kretype in MLK005.
            TempPayWiz3.Fields(iPos).Name = "Kretype"
            TempPayWiz3.Fields(iPos).Type = adWChar
            TempPayWiz3.Fields(iPos).Len = 1
            iPos = iPos + 1
            TempPayWiz3.Fields(iPos).Name = "Kreamount"
            TempPayWiz3.Fields(iPos).Type = adDouble
            iPos = iPos + 1
            TempPayWiz3.Fields(iPos).Name = "Link"
            ' Link is written at iPos 7, the last slot of Fields(7).
            TempPayWiz3.Fields(iPos).Type = adInteger
            'Indexes
            TempPayWiz3.Indexes(0).Name = "PrimaryKey"
            TempPayWiz3.Indexes(0).Fields(0).Name = "Key"
            TempPayWiz3.Indexes(0).PrimaryKey = True
            TempPayWiz3.Indexes(1).Name = "KresupKey"
            TempPayWiz3.Indexes(1).Fields(0).Name = "Kresupnum"
            TempPayWiz3.Indexes(1).Fields(1).Name = "Krevoucher"
            TempPayWiz3.Indexes(1).Fields(2).Name = "Krevouchseq"
            TempPayWiz3.Indexes(1).PrimaryKey = False
            TempPayWiz3.Indexes(2).Name = "LinkKey"
            TempPayWiz3.Indexes(2).Fields(0).Name = "Link"
            TempPayWiz3.Indexes(2).PrimaryKey = False
            TempPayWiz3.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same layout as DTAHistory: 28 columns, ESRInfo and 5Digit as bit defaults, and Key as the
    ''' auto-increment primary key.
    ''' </summary>
    Private Sub MakeEZAGHistory()

        Try

            ReDim EZAGHistory.Fields(27)
            ReDim EZAGHistory.Indexes(0)
            ReDim EZAGHistory.Indexes(0).Fields(0)
            ' Two bit-default slots: ESRInfo at field 10 takes slot 0 and 5Digit at field 25 takes
            ' slot 1.
            ReDim EZAGHistory.BitDefault(1)
            ' Resets the holder name to EZAGHistory. The same holder may have been named
            ' PAINHistory or MLAFTPDocuments by an earlier call.
            EZAGHistory.Name = "EZAGHistory"

            EZAGHistory.Fields(0).Name = "Key"
            EZAGHistory.Fields(0).Type = adInteger
            EZAGHistory.Fields(0).AuotoInc = True
            EZAGHistory.Fields(1).Name = "Type"
            EZAGHistory.Fields(1).Type = adSmallInt
            EZAGHistory.Fields(2).Name = "Pay Date"
            EZAGHistory.Fields(2).Type = adDate
            EZAGHistory.Fields(3).Name = "BC Nr"
            EZAGHistory.Fields(3).Type = adInteger
            EZAGHistory.Fields(4).Name = "BranchIDNr"
            EZAGHistory.Fields(4).Type = adInteger
            EZAGHistory.Fields(5).Name = "Charge Account"
            EZAGHistory.Fields(5).Type = adWChar
            EZAGHistory.Fields(5).Len = 24
            EZAGHistory.Fields(6).Name = "IBAN"
            EZAGHistory.Fields(6).Type = adWChar
            EZAGHistory.Fields(6).Len = 42
            EZAGHistory.Fields(7).Name = "Charges"
            EZAGHistory.Fields(7).Type = adInteger
            EZAGHistory.Fields(8).Name = "Currency"
            EZAGHistory.Fields(8).Type = adWChar
            EZAGHistory.Fields(8).Len = 3
            EZAGHistory.Fields(9).Name = "Amount"
            EZAGHistory.Fields(9).Type = adDouble
            EZAGHistory.Fields(10).Name = "ESRInfo"
            EZAGHistory.Fields(10).Type = adBoolean
            EZAGHistory.BitDefault(0) = "ESRInfo"
            EZAGHistory.Fields(11).Name = "Reference Nr"
            EZAGHistory.Fields(11).Type = adWChar
            EZAGHistory.Fields(11).Len = 50
            EZAGHistory.Fields(12).Name = "Check Digits"
            EZAGHistory.Fields(12).Type = adWChar
            EZAGHistory.Fields(12).Len = 2
            EZAGHistory.Fields(13).Name = "Payee"
            EZAGHistory.Fields(13).Type = adInteger
            EZAGHistory.Fields(14).Name = "Payee ESR Nr"
            EZAGHistory.Fields(14).Type = adWChar
            EZAGHistory.Fields(14).Len = 9
            EZAGHistory.Fields(15).Name = "Payee BC Nr"
            EZAGHistory.Fields(15).Type = adInteger
            EZAGHistory.Fields(16).Name = "Payee BranchIDNr"
            EZAGHistory.Fields(16).Type = adInteger
            EZAGHistory.Fields(17).Name = "Payee Bank Address"
            EZAGHistory.Fields(17).Type = adInteger
            EZAGHistory.Fields(18).Name = "Payee Account"
            EZAGHistory.Fields(18).Type = adWChar
            EZAGHistory.Fields(18).Len = 27
            EZAGHistory.Fields(19).Name = "End Payee"
            EZAGHistory.Fields(19).Type = adInteger
            EZAGHistory.Fields(20).Name = "End Payee Account"
            EZAGHistory.Fields(20).Type = adWChar
            EZAGHistory.Fields(20).Len = 27
            EZAGHistory.Fields(21).Name = "Payee SWIFT"
            EZAGHistory.Fields(21).Type = adWChar
            EZAGHistory.Fields(21).Len = 30
            EZAGHistory.Fields(22).Name = "Details"
            EZAGHistory.Fields(22).Type = adWChar
            EZAGHistory.Fields(22).Len = 120
            EZAGHistory.Fields(23).Name = "Bank Instructions"
            EZAGHistory.Fields(23).Type = adWChar
            EZAGHistory.Fields(23).Len = 120
            EZAGHistory.Fields(24).Name = "PC Account"
            EZAGHistory.Fields(24).Type = adWChar
            EZAGHistory.Fields(24).Len = 11
            EZAGHistory.Fields(25).Name = "5Digit"
            EZAGHistory.Fields(25).Type = adBoolean
            EZAGHistory.BitDefault(1) = "5Digit"
            EZAGHistory.Fields(26).Name = "Sequence"
            EZAGHistory.Fields(26).Type = adInteger
            EZAGHistory.Fields(27).Name = "Payment Date"
            EZAGHistory.Fields(27).Type = adDate

            EZAGHistory.Indexes(0).Name = "PrimaryKey"
            EZAGHistory.Indexes(0).Fields(0).Name = "Key"
            EZAGHistory.Indexes(0).PrimaryKey = True
            EZAGHistory.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    Private Sub MakeAPDocuments()

        Try

            ' Seven columns, 0 through 6. DocNr is the auto-increment primary key, and no other
            ' index is declared, so lookups by VoucherNr have no index.
            ReDim APDocuments.Fields(6)
            ReDim APDocuments.Indexes(0)
            ReDim APDocuments.Indexes(0).Fields(0)
            APDocuments.Name = "APDocuments"

            APDocuments.Fields(0).Name = "DocNr"
            APDocuments.Fields(0).Type = adInteger
            APDocuments.Fields(0).AuotoInc = True
            APDocuments.Fields(1).Name = "VoucherNr"
            APDocuments.Fields(1).Type = adWChar
            APDocuments.Fields(1).Len = 10
            APDocuments.Fields(2).Name = "DocName"
            APDocuments.Fields(2).Type = adWChar
            ' DocName and DocPath allow 255 characters each, the widest text columns in this
            ' layout.
            APDocuments.Fields(2).Len = 255
            APDocuments.Fields(3).Name = "DocPath"
            APDocuments.Fields(3).Type = adWChar
            APDocuments.Fields(3).Len = 255
            APDocuments.Fields(4).Name = "ProjectNr"
            APDocuments.Fields(4).Type = adWChar
            ' ProjectNr is text of 50, while ObjectNr and AddressNr at slots 5 and 6 are integers.
            APDocuments.Fields(4).Len = 50
            APDocuments.Fields(5).Name = "ObjectNr"
            APDocuments.Fields(5).Type = adInteger
            APDocuments.Fields(6).Name = "AddressNr"
            APDocuments.Fields(6).Type = adInteger

            APDocuments.Indexes(0).Name = "PrimaryKey"
            APDocuments.Indexes(0).Fields(0).Name = "DocNr"
            APDocuments.Indexes(0).PrimaryKey = True
            APDocuments.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' The layout is built in the EZAGHistory holder, not in a holder of its own, and only the
    ''' table name differs. It has the same 28 columns, two bit defaults and key as EZAGHistory.
    ''' Once this runs, EZAGHistory holds the PAINHistory name, so MakeEZAGHistory has to run again
    ''' before that holder is used for EZAGHistory itself.
    ''' </summary>
    Private Sub MakePAINHistory()

        Try

            ReDim EZAGHistory.Fields(27)
            ReDim EZAGHistory.Indexes(0)
            ReDim EZAGHistory.Indexes(0).Fields(0)
            ' ReDim without Preserve creates a new two-slot BitDefault array, so any names left in
            ' it by an earlier layout are discarded before ESRInfo and 5Digit are written.
            ReDim EZAGHistory.BitDefault(1)
            ' This Name is the only difference from MakeEZAGHistory. The column list, bit-default
            ' slots and key that follow match it slot for slot.
            EZAGHistory.Name = "PAINHistory"

            EZAGHistory.Fields(0).Name = "Key"
            EZAGHistory.Fields(0).Type = adInteger
            EZAGHistory.Fields(0).AuotoInc = True
            EZAGHistory.Fields(1).Name = "Type"
            EZAGHistory.Fields(1).Type = adSmallInt
            EZAGHistory.Fields(2).Name = "Pay Date"
            EZAGHistory.Fields(2).Type = adDate
            EZAGHistory.Fields(3).Name = "BC Nr"
            EZAGHistory.Fields(3).Type = adInteger
            EZAGHistory.Fields(4).Name = "BranchIDNr"
            EZAGHistory.Fields(4).Type = adInteger
            EZAGHistory.Fields(5).Name = "Charge Account"
            EZAGHistory.Fields(5).Type = adWChar
            EZAGHistory.Fields(5).Len = 24
            EZAGHistory.Fields(6).Name = "IBAN"
            EZAGHistory.Fields(6).Type = adWChar
            EZAGHistory.Fields(6).Len = 42
            EZAGHistory.Fields(7).Name = "Charges"
            EZAGHistory.Fields(7).Type = adInteger
            EZAGHistory.Fields(8).Name = "Currency"
            EZAGHistory.Fields(8).Type = adWChar
            EZAGHistory.Fields(8).Len = 3
            EZAGHistory.Fields(9).Name = "Amount"
            EZAGHistory.Fields(9).Type = adDouble
            EZAGHistory.Fields(10).Name = "ESRInfo"
            EZAGHistory.Fields(10).Type = adBoolean
            EZAGHistory.BitDefault(0) = "ESRInfo"
            EZAGHistory.Fields(11).Name = "Reference Nr"
            EZAGHistory.Fields(11).Type = adWChar
            EZAGHistory.Fields(11).Len = 50
            EZAGHistory.Fields(12).Name = "Check Digits"
            EZAGHistory.Fields(12).Type = adWChar
            EZAGHistory.Fields(12).Len = 2
            EZAGHistory.Fields(13).Name = "Payee"
            EZAGHistory.Fields(13).Type = adInteger
            EZAGHistory.Fields(14).Name = "Payee ESR Nr"
            EZAGHistory.Fields(14).Type = adWChar
            EZAGHistory.Fields(14).Len = 9
            EZAGHistory.Fields(15).Name = "Payee BC Nr"
            EZAGHistory.Fields(15).Type = adInteger
            EZAGHistory.Fields(16).Name = "Payee BranchIDNr"
            EZAGHistory.Fields(16).Type = adInteger
            EZAGHistory.Fields(17).Name = "Payee Bank Address"
            EZAGHistory.Fields(17).Type = adInteger
            EZAGHistory.Fields(18).Name = "Payee Account"
            EZAGHistory.Fields(18).Type = adWChar
            EZAGHistory.Fields(18).Len = 27
            EZAGHistory.Fields(19).Name = "End Payee"
            EZAGHistory.Fields(19).Type = adInteger
            EZAGHistory.Fields(20).Name = "End Payee Account"
            EZAGHistory.Fields(20).Type = adWChar
            EZAGHistory.Fields(20).Len = 27
            EZAGHistory.Fields(21).Name = "Payee SWIFT"
            EZAGHistory.Fields(21).Type = adWChar
            EZAGHistory.Fields(21).Len = 30
            EZAGHistory.Fields(22).Name = "Details"
            EZAGHistory.Fields(22).Type = adWChar
            EZAGHistory.Fields(22).Len = 120
            EZAGHistory.Fields(23).Name = "Bank Instructions"
            EZAGHistory.Fields(23).Type = adWChar
            EZAGHistory.Fields(23).Len = 120
            EZAGHistory.Fields(24).Name = "PC Account"
            EZAGHistory.Fields(24).Type = adWChar
            EZAGHistory.Fields(24).Len = 11
            EZAGHistory.Fields(25).Name = "5Digit"
            EZAGHistory.Fields(25).Type = adBoolean
            EZAGHistory.BitDefault(1) = "5Digit"
            EZAGHistory.Fields(26).Name = "Sequence"
            EZAGHistory.Fields(26).Type = adInteger
            EZAGHistory.Fields(27).Name = "Payment Date"
            EZAGHistory.Fields(27).Type = adDate

            EZAGHistory.Indexes(0).Name = "PrimaryKey"
            EZAGHistory.Indexes(0).Fields(0).Name = "Key"
            EZAGHistory.Indexes(0).PrimaryKey = True
            EZAGHistory.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Reuses the EZAGHistory holder with a different shape: Fields is redimensioned to 14 slots, 0
    ''' through 13, and no BitDefault array is set. Whatever was in the holder before is replaced,
    ''' including any earlier BitDefault contents, which this sub leaves as they were.
    ''' </summary>
    Private Sub MakeMLAFTPDocuments()

        Try

            ' ReDim without Preserve makes a new 14-slot Fields array, so the 28-column layout
            ' left by an earlier EZAGHistory or PAINHistory build is gone after this line.
            ReDim EZAGHistory.Fields(13)
            ReDim EZAGHistory.Indexes(0)
            ' The index is rebuilt too, with one column, so no index entry from the history
            ' layouts survives.
            ReDim EZAGHistory.Indexes(0).Fields(0)
            EZAGHistory.Name = "MLAFTPDocuments"

            EZAGHistory.Fields(0).Name = "Nr"
            EZAGHistory.Fields(0).Type = adInteger
            EZAGHistory.Fields(0).AuotoInc = True
            EZAGHistory.Fields(1).Name = "FTPServer"
            EZAGHistory.Fields(1).Type = adWChar
            ' FTPServer, FTPUser and FTPPass are 50 wide. FTPPath below is 250 and FTPFilename
            ' 100.
            EZAGHistory.Fields(1).Len = 50
            EZAGHistory.Fields(2).Name = "FTPUser"
            EZAGHistory.Fields(2).Type = adWChar
            EZAGHistory.Fields(2).Len = 50
            EZAGHistory.Fields(3).Name = "FTPPass"
            EZAGHistory.Fields(3).Type = adWChar
            EZAGHistory.Fields(3).Len = 50
            EZAGHistory.Fields(4).Name = "FTPPath"
            EZAGHistory.Fields(4).Type = adWChar
            EZAGHistory.Fields(4).Len = 250
            EZAGHistory.Fields(5).Name = "FTPFilename"
            EZAGHistory.Fields(5).Type = adWChar
            EZAGHistory.Fields(5).Len = 100
            EZAGHistory.Fields(6).Name = "ModuleName"
            EZAGHistory.Fields(6).Type = adWChar
            EZAGHistory.Fields(6).Len = 50
            EZAGHistory.Fields(7).Name = "ModuleRecordNr"
            ' ModuleRecordNr, CusSupNum and TranNr at slots 7 to 9 are integers.
            EZAGHistory.Fields(7).Type = adInteger
            EZAGHistory.Fields(8).Name = "CusSupNum"
            EZAGHistory.Fields(8).Type = adInteger
            EZAGHistory.Fields(9).Name = "TranNr"
            EZAGHistory.Fields(9).Type = adInteger
            ' The audit columns here have no spaces in their names, DateEntered and so on.
            ' EnteredBy and UpdatedBy are 50 wide, not the 10 used by the audit columns of the
            ' other layouts.
            EZAGHistory.Fields(10).Name = "DateEntered"
            EZAGHistory.Fields(10).Type = adDate
            EZAGHistory.Fields(11).Name = "EnteredBy"
            EZAGHistory.Fields(11).Type = adWChar
            EZAGHistory.Fields(11).Len = 50
            EZAGHistory.Fields(12).Name = "DateUpdated"
            EZAGHistory.Fields(12).Type = adDate
            EZAGHistory.Fields(13).Name = "UpdatedBy"
            EZAGHistory.Fields(13).Type = adWChar
            EZAGHistory.Fields(13).Len = 50

            ' The only index is named NrKey rather than PrimaryKey, and it is still flagged as the
            ' primary key.
            EZAGHistory.Indexes(0).Name = "NrKey"
            EZAGHistory.Indexes(0).Fields(0).Name = "Nr"
            EZAGHistory.Indexes(0).PrimaryKey = True
            EZAGHistory.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
End Class
