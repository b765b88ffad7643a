Option Strict Off
Option Explicit On
Imports melraNo.innGlobal
Imports quanoNex
Imports mivelorVars
Imports fennoNex
Imports calsaVel
Imports vallaTro

''' <summary>
''' One instance holds one DatabaseFunctionBL reference and reuses the same definition fields on
''' each call, so two calls that run at the same time on one instance would overwrite each other's
''' definitions.
''' </summary>
Public Class ctFA

    ' DatabaseFunctionBL reference
    Dim BLLDF As vallaTro.DatabaseFunctionBL = Nothing


    'Defines the variables for the DBTrees
    Dim FATree As TableType
    ''' <summary>
    ''' Each of these fields holds the definition of one permanent table and is filled only by its
    ''' Create… builder; before the first build it holds whatever TableType starts with.
    ''' </summary>
    Dim FAAsset As TableType
    Dim FAMethods As TableType
    Dim FATypes As TableType
    Dim FADepMethods As TableType
    Dim FATransactions As TableType
    Dim MLXManual As TableType


    ''' <summary>
    ''' Work-table definitions; their Name comes from the caller, so each field describes whichever
    ''' table name was requested last for that layout.
    ''' </summary>
    Dim MLX02Temp1 As TableType
    Dim MLX02Temp2 As TableType
    Dim MLX03Temp1 As TableType
    Dim MLX04Temp As TableType
    Dim MLX05Temp As TableType

    Private g_nDatabaseType As Short


    '**** Start ADODB constants ****
    Const adWChar As Integer = 130
    ''' <summary>
    ''' These are the numeric ADO DataTypeEnum codes, written into each field's Type; adWChar fields
    ''' are always given a Len, while adLongVarWChar, adDouble, adInteger, adDate and adBoolean
    ''' fields are not.
    ''' </summary>
    Const adDate As Integer = 7
    Const adBoolean As Integer = 11
    Const adDouble As Integer = 5
    Const adSmallInt As Integer = 2
    Const adInteger As Integer = 3
    Const adLongVarWChar As Integer = 203
    '**** End ADODB constants ****


    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL)
        ' Both Create… methods call CreateTable on BLLDF; if Nothing is passed here, that call
        ' throws, the exception is caught and the method returns False.
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub


    '-----------------------------------------------------------
    ' Purpose of Function: Returns the name of a table of the
    '                     fixed assets database by its number.
    '
    Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String

        ' The empty string is the result for any unknown database or table number, and also if an
        ' exception occurs.
        GetTableNames = ""

        Try
            ' Only database number 1 has a case, so any other nWhatMDB falls through and the
            ' function returns the empty string.
            Select Case nWhatMDB
                Case 1
                    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                    Select Case nWhatTable
                        ' For example, (1, 2) gives "MLXAsset". Each name returned here equals a
                        ' Case label in CreateCompanyTable, so the result can be passed straight
                        ' to that method.
                        Case 1
                            GetTableNames = "MLXTree"
                            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                        Case 2
                            GetTableNames = "MLXAsset"
                            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                        Case 3
                            GetTableNames = "MLXMethods"
                            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                        Case 4
                            GetTableNames = "MLXTypes"
                            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                        Case 5
                            GetTableNames = "MLXDepMethods"
                            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                        Case 6
                            GetTableNames = "MLXTransactions"
                            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                        Case 7
                            GetTableNames = "MLXManual"
                            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                        Case Else
                            GetTableNames = ""
                            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                    End Select
                    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

            End Select
        Catch ex As Exception
        End Try

    End Function


    ''' <summary>
    ''' Picks the builder by exact table name, fills that definition, then returns CreateTable's
    ''' result. A name that matches no case skips CreateTable and returns False, the default for
    ''' Boolean; an exception also returns False.
    ''' </summary>
    Public Function CreateCompanyTable(ByVal sTable As String) As Boolean

        Try
            Select Case sTable
                Case "MLXTree"
                    ' The builder must come first: CreateTable reads the class field, which holds
                    ' only what the builder has just written.
                    CreateFATree()
                    CreateCompanyTable = BLLDF.CreateTable(DatabaseFunctionBL.DatabaseType.FA, FATree)
                Case "MLXAsset"
                    CreateFAAsset()
                    CreateCompanyTable = BLLDF.CreateTable(DatabaseFunctionBL.DatabaseType.FA, FAAsset)
                Case "MLXMethods"
                    CreateFAMethods()
                    CreateCompanyTable = BLLDF.CreateTable(DatabaseFunctionBL.DatabaseType.FA, FAMethods)
                Case "MLXTypes"
                    CreateFATypes()
                    CreateCompanyTable = BLLDF.CreateTable(DatabaseFunctionBL.DatabaseType.FA, FATypes)
                Case "MLXDepMethods"
                    CreateFADepMethods()
                    CreateCompanyTable = BLLDF.CreateTable(DatabaseFunctionBL.DatabaseType.FA, FADepMethods)
                Case "MLXTransactions"
                    CreateFATransactions()
                    CreateCompanyTable = BLLDF.CreateTable(DatabaseFunctionBL.DatabaseType.FA, FATransactions)
                Case "MLXManual"
                    CreateMLXManual()
                    CreateCompanyTable = BLLDF.CreateTable(DatabaseFunctionBL.DatabaseType.FA, MLXManual)
            End Select
        Catch ex As Exception
        End Try

    End Function


    ''' <summary>
    ''' sTable selects one of five fixed layouts and sNewTable becomes the created table's name, so
    ''' the same layout can be created under several names. An unknown layout name or an exception
    ''' returns False.
    ''' </summary>
    Public Function CreateTempTable(ByVal sTable As String, ByVal sNewTable As String) As Boolean

        Try
            Select Case sTable
                Case "MLX02Temp1"
                    ' The new name is stored in the definition by the builder, so CreateTable
                    ' receives the caller's table name rather than the layout name.
                    CreateMLX02Temp1(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(DatabaseFunctionBL.DatabaseType.FA, MLX02Temp1)
                Case "MLX02Temp2"
                    CreateMLX02Temp2(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(DatabaseFunctionBL.DatabaseType.FA, MLX02Temp2)
                Case "MLX03Temp1"
                    CreateMLX03Temp1(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(DatabaseFunctionBL.DatabaseType.FA, MLX03Temp1)
                Case "MLX04Temp"
                    CreateMLX04Temp(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(DatabaseFunctionBL.DatabaseType.FA, MLX04Temp)
                Case "MLX05Temp"
                    CreateMLX05Temp(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(DatabaseFunctionBL.DatabaseType.FA, MLX05Temp)
            End Select
        Catch ex As Exception
        End Try

    End Function


    Private Sub CreateMLX05Temp(ByVal sNewTable As String)

        ' With Resume Next, any assignment that raises an error is skipped and the remaining ones
        ' still run, so no error from the builder reaches CreateTempTable.
        On Error Resume Next

        ' A bound of 12 gives 13 slots: TreeNr in slot 0 and the twelve months Jan to Dec in slots
        ' 1 to 12. ReDim without Preserve throws away the previous array, so every call starts
        ' from empty fields.
        ReDim MLX05Temp.Fields(12)
        MLX05Temp.Name = sNewTable

        MLX05Temp.Fields(0).Name = "TreeNr"
        MLX05Temp.Fields(0).Type = adInteger

        MLX05Temp.Fields(1).Name = "Jan"
        MLX05Temp.Fields(1).Type = adDouble

        MLX05Temp.Fields(2).Name = "Feb"
        MLX05Temp.Fields(2).Type = adDouble

        MLX05Temp.Fields(3).Name = "Mar"
        MLX05Temp.Fields(3).Type = adDouble

        MLX05Temp.Fields(4).Name = "Apr"
        MLX05Temp.Fields(4).Type = adDouble

        MLX05Temp.Fields(5).Name = "May"
        MLX05Temp.Fields(5).Type = adDouble

        MLX05Temp.Fields(6).Name = "Jun"
        MLX05Temp.Fields(6).Type = adDouble

        MLX05Temp.Fields(7).Name = "Jul"
        MLX05Temp.Fields(7).Type = adDouble

        MLX05Temp.Fields(8).Name = "Aug"
        MLX05Temp.Fields(8).Type = adDouble

        MLX05Temp.Fields(9).Name = "Sep"
        MLX05Temp.Fields(9).Type = adDouble

        MLX05Temp.Fields(10).Name = "Oct"
        MLX05Temp.Fields(10).Type = adDouble

        MLX05Temp.Fields(11).Name = "Nov"
        MLX05Temp.Fields(11).Type = adDouble

        MLX05Temp.Fields(12).Name = "Dec"
        MLX05Temp.Fields(12).Type = adDouble

        MLX05Temp.SetDefault = False

    End Sub


    Private Sub CreateMLX04Temp(ByVal sNewTable As String)

        On Error Resume Next

        ' Bound 10 gives 11 columns: the AssetNr key followed by ten Double amounts. Like the
        ' other work layouts, this one defines no index.
        ReDim MLX04Temp.Fields(10)
        MLX04Temp.Name = sNewTable

        MLX04Temp.Fields(0).Name = "AssetNr"
        MLX04Temp.Fields(0).Type = adInteger

        MLX04Temp.Fields(1).Name = "Purchase"
        MLX04Temp.Fields(1).Type = adDouble

        MLX04Temp.Fields(2).Name = "DepTotal"
        MLX04Temp.Fields(2).Type = adDouble

        MLX04Temp.Fields(3).Name = "RestA"
        MLX04Temp.Fields(3).Type = adDouble

        MLX04Temp.Fields(4).Name = "RestB"
        MLX04Temp.Fields(4).Type = adDouble

        MLX04Temp.Fields(5).Name = "HiddenAssets"
        MLX04Temp.Fields(5).Type = adDouble

        MLX04Temp.Fields(6).Name = "HiddenAssestsPY"
        MLX04Temp.Fields(6).Type = adDouble

        MLX04Temp.Fields(7).Name = "CHiddenAssets"
        MLX04Temp.Fields(7).Type = adDouble

        MLX04Temp.Fields(8).Name = "MethodA"
        MLX04Temp.Fields(8).Type = adDouble

        MLX04Temp.Fields(9).Name = "MethodB"
        MLX04Temp.Fields(9).Type = adDouble

        MLX04Temp.Fields(10).Name = "CPHiddenAssets"
        MLX04Temp.Fields(10).Type = adDouble

        MLX04Temp.SetDefault = False

    End Sub


    Private Sub CreateMLX03Temp1(ByVal sNewTable As String)

        On Error Resume Next

        ' 22 slots, numbered 0 to 21: seven fixed columns in slots 0 to 6, and the loop below
        ' fills slots 7 to 21.
        ReDim MLX03Temp1.Fields(21)
        MLX03Temp1.Name = sNewTable

        MLX03Temp1.Fields(0).Name = "AssetNr"
        MLX03Temp1.Fields(0).Type = adInteger

        ' In this layout Year is text of 10 characters, while MLXManual stores Year as an integer.
        MLX03Temp1.Fields(1).Name = "Year"
        MLX03Temp1.Fields(1).Type = adWChar
        MLX03Temp1.Fields(1).Len = 10

        MLX03Temp1.Fields(2).Name = "Asset"
        MLX03Temp1.Fields(2).Type = adWChar
        MLX03Temp1.Fields(2).Len = 50

        MLX03Temp1.Fields(3).Name = "Purchase"
        MLX03Temp1.Fields(3).Type = adDouble

        MLX03Temp1.Fields(4).Name = "LifeYears"
        MLX03Temp1.Fields(4).Type = adInteger

        MLX03Temp1.Fields(5).Name = "Rest"
        MLX03Temp1.Fields(5).Type = adDouble

        MLX03Temp1.Fields(6).Name = "TreeNr"
        MLX03Temp1.Fields(6).Type = adInteger

        ' The slot is i + 6. For example, i = 1 writes "A1" to slot 7 and i = 15 writes "A15" to
        ' slot 21, the last slot. Changing the loop bound without changing the ReDim above would
        ' run past the array or leave slots unnamed.
        For i As Short = 1 To 15
            MLX03Temp1.Fields(i + 6).Name = "A" & i.ToString
            MLX03Temp1.Fields(i + 6).Type = adDouble
        Next 'i

        MLX03Temp1.SetDefault = False

    End Sub


    Private Sub CreateMLX02Temp1(ByVal sNewTable As String)

        On Error Resume Next

        ' Bound 7 gives eight columns. This layout has both Price and Purchase as separate Double
        ' columns.
        ReDim MLX02Temp1.Fields(7)
        MLX02Temp1.Name = sNewTable

        MLX02Temp1.Fields(0).Name = "Nr"
        MLX02Temp1.Fields(0).Type = adInteger

        MLX02Temp1.Fields(1).Name = "Year"
        MLX02Temp1.Fields(1).Type = adWChar
        MLX02Temp1.Fields(1).Len = 10

        MLX02Temp1.Fields(2).Name = "Asset"
        MLX02Temp1.Fields(2).Type = adWChar
        MLX02Temp1.Fields(2).Len = 50

        MLX02Temp1.Fields(3).Name = "Price"
        MLX02Temp1.Fields(3).Type = adDouble

        MLX02Temp1.Fields(4).Name = "LifeYears"
        MLX02Temp1.Fields(4).Type = adInteger

        MLX02Temp1.Fields(5).Name = "Purchase"
        MLX02Temp1.Fields(5).Type = adDouble

        MLX02Temp1.Fields(6).Name = "Rest"
        MLX02Temp1.Fields(6).Type = adDouble


        ' bFlag is an integer column, not adBoolean, in this layout and in MLX02Temp2.
        MLX02Temp1.Fields(7).Name = "bFlag"
        MLX02Temp1.Fields(7).Type = adInteger

        MLX02Temp1.SetDefault = False

    End Sub

    Private Sub CreateMLX02Temp2(ByVal sNewTable As String)

        On Error Resume Next

        ' Four columns, Nr, Purchase, Rest and bFlag, with the same names and types as the
        ' matching columns in MLX02Temp1.
        ReDim MLX02Temp2.Fields(3)
        MLX02Temp2.Name = sNewTable

        MLX02Temp2.Fields(0).Name = "Nr"
        MLX02Temp2.Fields(0).Type = adInteger

        MLX02Temp2.Fields(1).Name = "Purchase"
        MLX02Temp2.Fields(1).Type = adDouble

        MLX02Temp2.Fields(2).Name = "Rest"
        MLX02Temp2.Fields(2).Type = adDouble

        MLX02Temp2.Fields(3).Name = "bFlag"
        MLX02Temp2.Fields(3).Type = adInteger

        MLX02Temp2.SetDefault = False

    End Sub


    Private Sub CreateMLXManual()

        On Error Resume Next

        ' Six columns. The nested ReDim must come after Indexes is sized, because it creates the
        ' field list inside the single index element that the line before it has just made.
        ReDim MLXManual.Fields(5)
        ReDim MLXManual.Indexes(0)
        ReDim MLXManual.Indexes(0).Fields(0)
        MLXManual.Name = "MLXManual"

        MLXManual.Fields(0).Name = "Nr"
        MLXManual.Fields(0).Type = adInteger
        ' AuotoInc, spelled as the TableType member is spelled, marks Nr as auto-increment. Each
        ' of the seven permanent tables uses this same Nr column as its only key column.
        MLXManual.Fields(0).AuotoInc = True

        MLXManual.Fields(1).Name = "Year"
        MLXManual.Fields(1).Type = adInteger

        MLXManual.Fields(2).Name = "Amount"
        MLXManual.Fields(2).Type = adDouble

        MLXManual.Fields(3).Name = "Percent"
        MLXManual.Fields(3).Type = adDouble

        MLXManual.Fields(4).Name = "MethodType"
        MLXManual.Fields(4).Type = adWChar
        ' MethodType is one character wide here, the same width as MethodType in MLXMethods and
        ' MLXTransactions.
        MLXManual.Fields(4).Len = 1

        ' AssetNr is an integer, the same type as the Nr column of MLXAsset.
        MLXManual.Fields(5).Name = "AssetNr"
        MLXManual.Fields(5).Type = adInteger


        ' The index gets the name "PrimaryKey" and covers only Nr. Every permanent builder in this
        ' class repeats this same index shape.
        MLXManual.Indexes(0).Name = "PrimaryKey"
        MLXManual.Indexes(0).Fields(0).Name = "Nr"
        MLXManual.Indexes(0).PrimaryKey = True

        MLXManual.SetDefault = False

    End Sub


    Private Sub CreateFATree()

        On Error Resume Next

        ReDim FATree.Fields(3)
        ReDim FATree.Indexes(0)
        ReDim FATree.Indexes(0).Fields(0)
        ' The fixed name "MLXTree" equals the string that GetTableNames(1, 1) returns and the
        ' label CreateCompanyTable matches on.
        FATree.Name = "MLXTree"

        FATree.Fields(0).Name = "Nr"
        FATree.Fields(0).Type = adInteger
        FATree.Fields(0).AuotoInc = True

        FATree.Fields(1).Name = "TreeName"
        FATree.Fields(1).Type = adWChar
        FATree.Fields(1).Len = 150

        FATree.Fields(2).Name = "Description"
        ' Description is long text, so unlike the adWChar columns it has no Len.
        FATree.Fields(2).Type = adLongVarWChar


        ' TreeLink has the same integer type as Nr. The TreeNr columns in MLXAsset, MLX03Temp1 and
        ' MLX05Temp are integers as well.
        FATree.Fields(3).Name = "TreeLink"
        FATree.Fields(3).Type = adInteger


        FATree.Indexes(0).Name = "PrimaryKey"
        FATree.Indexes(0).Fields(0).Name = "Nr"
        FATree.Indexes(0).PrimaryKey = True

        FATree.SetDefault = False

    End Sub

    Private Sub CreateFAAsset()

        On Error Resume Next

        ' Bound 26 gives 27 columns. Adding a column means raising this bound and using the next
        ' slot after TreeNr.
        ReDim FAAsset.Fields(26)
        ReDim FAAsset.Indexes(0)
        ReDim FAAsset.Indexes(0).Fields(0)
        FAAsset.Name = "MLXAsset"

        FAAsset.Fields(0).Name = "Nr"
        FAAsset.Fields(0).Type = adInteger
        FAAsset.Fields(0).AuotoInc = True

        ' The text widths in this table are 150 for Description and Location, 50 for Supplier and
        ' Com1 to Com4, 10 for Account, CC and CO, and 1 for Status.
        FAAsset.Fields(1).Name = "Description"
        FAAsset.Fields(1).Type = adWChar
        FAAsset.Fields(1).Len = 150

        FAAsset.Fields(2).Name = "PurchaseDate"
        FAAsset.Fields(2).Type = adDate

        FAAsset.Fields(3).Name = "Supplier"
        FAAsset.Fields(3).Type = adWChar
        FAAsset.Fields(3).Len = 50

        FAAsset.Fields(4).Name = "Quantity"
        FAAsset.Fields(4).Type = adDouble

        FAAsset.Fields(5).Name = "Location"
        FAAsset.Fields(5).Type = adWChar
        FAAsset.Fields(5).Len = 150

        FAAsset.Fields(6).Name = "Comments"
        FAAsset.Fields(6).Type = adLongVarWChar

        FAAsset.Fields(7).Name = "Status"
        FAAsset.Fields(7).Type = adWChar
        FAAsset.Fields(7).Len = 1

        FAAsset.Fields(8).Name = "PurchaseCost"
        FAAsset.Fields(8).Type = adDouble

        FAAsset.Fields(9).Name = "OperatingLife"
        FAAsset.Fields(9).Type = adDouble

        FAAsset.Fields(10).Name = "RestValue"
        FAAsset.Fields(10).Type = adDouble

        FAAsset.Fields(11).Name = "Account"
        FAAsset.Fields(11).Type = adWChar
        FAAsset.Fields(11).Len = 10

        FAAsset.Fields(12).Name = "CC"
        FAAsset.Fields(12).Type = adWChar
        FAAsset.Fields(12).Len = 10

        FAAsset.Fields(13).Name = "CO"
        FAAsset.Fields(13).Type = adWChar
        FAAsset.Fields(13).Len = 10

        ' Com1 to Com4, Dat1 to Dat4 and Chk1 to Chk4 are three groups of four columns each:
        ' 50-character text, date and boolean.
        FAAsset.Fields(14).Name = "Com1"
        FAAsset.Fields(14).Type = adWChar
        FAAsset.Fields(14).Len = 50

        FAAsset.Fields(15).Name = "Com2"
        FAAsset.Fields(15).Type = adWChar
        FAAsset.Fields(15).Len = 50

        FAAsset.Fields(16).Name = "Com3"
        FAAsset.Fields(16).Type = adWChar
        FAAsset.Fields(16).Len = 50

        FAAsset.Fields(17).Name = "Com4"
        FAAsset.Fields(17).Type = adWChar
        FAAsset.Fields(17).Len = 50

        FAAsset.Fields(18).Name = "Dat1"
        FAAsset.Fields(18).Type = adDate

        FAAsset.Fields(19).Name = "Dat2"
        FAAsset.Fields(19).Type = adDate

        FAAsset.Fields(20).Name = "Dat3"
        FAAsset.Fields(20).Type = adDate

        FAAsset.Fields(21).Name = "Dat4"
        FAAsset.Fields(21).Type = adDate

        FAAsset.Fields(22).Name = "Chk1"
        FAAsset.Fields(22).Type = adBoolean

        FAAsset.Fields(23).Name = "Chk2"
        FAAsset.Fields(23).Type = adBoolean

        FAAsset.Fields(24).Name = "Chk3"
        FAAsset.Fields(24).Type = adBoolean

        FAAsset.Fields(25).Name = "Chk4"
        FAAsset.Fields(25).Type = adBoolean

        ' TreeNr is in slot 26, the last one that ReDim allowed above.
        FAAsset.Fields(26).Name = "TreeNr"
        FAAsset.Fields(26).Type = adInteger


        FAAsset.Indexes(0).Name = "PrimaryKey"
        FAAsset.Indexes(0).Fields(0).Name = "Nr"
        FAAsset.Indexes(0).PrimaryKey = True

        FAAsset.SetDefault = False

    End Sub

    Private Sub CreateFAMethods()

        On Error Resume Next

        ' Bound 10 gives 11 columns. Account, CC and CO use the same 10-character width as in
        ' MLXAsset, MLXDepMethods and MLXTransactions.
        ReDim FAMethods.Fields(10)
        ReDim FAMethods.Indexes(0)
        ReDim FAMethods.Indexes(0).Fields(0)
        FAMethods.Name = "MLXMethods"

        FAMethods.Fields(0).Name = "Nr"
        FAMethods.Fields(0).Type = adInteger
        FAMethods.Fields(0).AuotoInc = True

        FAMethods.Fields(1).Name = "MethodType"
        FAMethods.Fields(1).Type = adWChar
        FAMethods.Fields(1).Len = 1

        FAMethods.Fields(2).Name = "Method"
        FAMethods.Fields(2).Type = adWChar
        FAMethods.Fields(2).Len = 50

        FAMethods.Fields(3).Name = "Percentage"
        FAMethods.Fields(3).Type = adDouble

        FAMethods.Fields(4).Name = "Account"
        FAMethods.Fields(4).Type = adWChar
        FAMethods.Fields(4).Len = 10

        FAMethods.Fields(5).Name = "CC"
        FAMethods.Fields(5).Type = adWChar
        FAMethods.Fields(5).Len = 10

        FAMethods.Fields(6).Name = "CO"
        FAMethods.Fields(6).Type = adWChar
        FAMethods.Fields(6).Len = 10

        ' PurchaseValue, DepTotal and RestValue are Double amounts, and AssetNr in the next slot
        ' is an integer like MLXAsset.Nr.
        FAMethods.Fields(7).Name = "PurchaseValue"
        FAMethods.Fields(7).Type = adDouble

        FAMethods.Fields(8).Name = "DepTotal"
        FAMethods.Fields(8).Type = adDouble

        FAMethods.Fields(9).Name = "RestValue"
        FAMethods.Fields(9).Type = adDouble

        FAMethods.Fields(10).Name = "AssetNr"
        FAMethods.Fields(10).Type = adInteger


        FAMethods.Indexes(0).Name = "PrimaryKey"
        FAMethods.Indexes(0).Fields(0).Name = "Nr"
        FAMethods.Indexes(0).PrimaryKey = True

        FAMethods.SetDefault = False

    End Sub

    Private Sub CreateFATypes()

        On Error Resume Next

        ' Two columns: the Nr key and a Description of 250 characters, the widest fixed-length
        ' text in this class.
        ReDim FATypes.Fields(1)
        ReDim FATypes.Indexes(0)
        ReDim FATypes.Indexes(0).Fields(0)
        FATypes.Name = "MLXTypes"

        FATypes.Fields(0).Name = "Nr"
        FATypes.Fields(0).Type = adInteger
        FATypes.Fields(0).AuotoInc = True

        FATypes.Fields(1).Name = "Description"
        FATypes.Fields(1).Type = adWChar
        FATypes.Fields(1).Len = 250


        FATypes.Indexes(0).Name = "PrimaryKey"
        FATypes.Indexes(0).Fields(0).Name = "Nr"
        FATypes.Indexes(0).PrimaryKey = True

        FATypes.SetDefault = False

    End Sub

    Private Sub CreateFADepMethods()

        On Error Resume Next

        ' Six columns. Type is a single character, the same width as MethodType in the other
        ' tables.
        ReDim FADepMethods.Fields(5)
        ReDim FADepMethods.Indexes(0)
        ReDim FADepMethods.Indexes(0).Fields(0)
        FADepMethods.Name = "MLXDepMethods"

        FADepMethods.Fields(0).Name = "Nr"
        FADepMethods.Fields(0).Type = adInteger
        FADepMethods.Fields(0).AuotoInc = True

        FADepMethods.Fields(1).Name = "Description"
        FADepMethods.Fields(1).Type = adWChar
        FADepMethods.Fields(1).Len = 150

        FADepMethods.Fields(2).Name = "Type"
        FADepMethods.Fields(2).Type = adWChar
        FADepMethods.Fields(2).Len = 1

        FADepMethods.Fields(3).Name = "Account"
        FADepMethods.Fields(3).Type = adWChar
        FADepMethods.Fields(3).Len = 10

        FADepMethods.Fields(4).Name = "CC"
        FADepMethods.Fields(4).Type = adWChar
        FADepMethods.Fields(4).Len = 10

        FADepMethods.Fields(5).Name = "CO"
        FADepMethods.Fields(5).Type = adWChar
        FADepMethods.Fields(5).Len = 10


        FADepMethods.Indexes(0).Name = "PrimaryKey"
        FADepMethods.Indexes(0).Fields(0).Name = "Nr"
        FADepMethods.Indexes(0).PrimaryKey = True

        FADepMethods.SetDefault = False

    End Sub


    Private Sub CreateFATransactions()

        On Error Resume Next

        ' Bound 16 gives 17 columns, numbered 0 to 16. MethodType in slot 16 is the last one.
        ReDim FATransactions.Fields(16)
        ReDim FATransactions.Indexes(0)
        ReDim FATransactions.Indexes(0).Fields(0)
        FATransactions.Name = "MLXTransactions"

        FATransactions.Fields(0).Name = "Nr"
        FATransactions.Fields(0).Type = adInteger
        FATransactions.Fields(0).AuotoInc = True

        FATransactions.Fields(1).Name = "BookDate"
        FATransactions.Fields(1).Type = adDate

        ' VoucherNumber is stored as an integer, not text.
        FATransactions.Fields(2).Name = "VoucherNumber"
        FATransactions.Fields(2).Type = adInteger

        FATransactions.Fields(3).Name = "AccountDebit"
        FATransactions.Fields(3).Type = adWChar
        FATransactions.Fields(3).Len = 10

        FATransactions.Fields(4).Name = "AccountCredit"
        FATransactions.Fields(4).Type = adWChar
        FATransactions.Fields(4).Len = 10

        FATransactions.Fields(5).Name = "CC"
        FATransactions.Fields(5).Type = adWChar
        FATransactions.Fields(5).Len = 10

        FATransactions.Fields(6).Name = "CO"
        FATransactions.Fields(6).Type = adWChar
        FATransactions.Fields(6).Len = 10

        FATransactions.Fields(7).Name = "BookingText"
        FATransactions.Fields(7).Type = adWChar
        FATransactions.Fields(7).Len = 50

        FATransactions.Fields(8).Name = "Amount"
        FATransactions.Fields(8).Type = adDouble

        ' Booked and Calculated are separate boolean columns, and Type in slot 11 is an integer.
        FATransactions.Fields(9).Name = "Booked"
        FATransactions.Fields(9).Type = adBoolean

        FATransactions.Fields(10).Name = "Calculated"
        FATransactions.Fields(10).Type = adBoolean

        FATransactions.Fields(11).Name = "Type"
        FATransactions.Fields(11).Type = adInteger

        FATransactions.Fields(12).Name = "Quantity"
        FATransactions.Fields(12).Type = adInteger

        ' DepreciationTotal and RestValue are Double amounts, and AssetNr is an integer like
        ' MLXAsset.Nr.
        FATransactions.Fields(13).Name = "DepreciationTotal"
        FATransactions.Fields(13).Type = adDouble

        FATransactions.Fields(14).Name = "RestValue"
        FATransactions.Fields(14).Type = adDouble

        FATransactions.Fields(15).Name = "AssetNr"
        FATransactions.Fields(15).Type = adInteger

        FATransactions.Fields(16).Name = "MethodType"
        FATransactions.Fields(16).Type = adWChar
        FATransactions.Fields(16).Len = 1

        ' Same one-column primary key on Nr as the other permanent tables; Indexes(0).Fields(0)
        ' exists only because of the nested ReDim above.
        FATransactions.Indexes(0).Name = "PrimaryKey"
        FATransactions.Indexes(0).Fields(0).Name = "Nr"
        FATransactions.Indexes(0).PrimaryKey = True

        FATransactions.SetDefault = False

    End Sub


End Class
