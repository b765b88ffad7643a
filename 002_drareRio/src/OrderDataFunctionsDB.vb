Imports System.Threading
Imports System.Globalization
Imports vallaTro
Imports fenmeTia
Imports calsaVel
Imports ixleNia
Imports melraNo.innGlobal
Imports fennoNex.DbCompanyHelperDA

Partial Public Class OrderDataFunctionsDB

#Region "Class Data Variables"

    ''' <summary>
    ''' Selects the SQL dialect used by the query builders, set through SetDatabaseType and 0 until
    ''' set. With 2, the count and status queries use MIVELOR-qualified tables with an alias. In
    ''' FindADORecord, 0 always builds a plain SELECT.
    ''' </summary>
    Private g_nDatabaseType As System.Int16

    Private g_Messages As Messages = Nothing
    ''' <summary>
    ''' Every query and update in this class goes through this object, so the instance passed to the
    ''' constructor must not be Nothing.
    ''' </summary>
    Private BLLDF As DatabaseFunctionBL = Nothing
    Private DAD As New fennoNex.DatabaseFunctionDA
    Private F As New Formats
    Private c_INI As New INIManager
    Private globalConstOrder As New OrderGlobalConstants
    Private globalConst As New innFormats
    ''' <summary>
    ''' arrField and arrWhere are shared buffers: SaveCTF and DeleteMLO003 erase and rebuild them on
    ''' each call, so their contents only mean anything during one call.
    ''' </summary>
    Private arrField() As utField
    Private arrWhere() As utField
    Private arrOrder() As utField
    Private arrGrdCol() As GridColumns

    Private g_OrderDataFunctions As OrderDataFunctions
    ''' <summary>
    ''' Used by CheckDelNotes to read the summed quantities through GetValue1.
    ''' </summary>
    Public g_DataFunctions As quanoNex.DataFunctions = Nothing

    Private g_lCompanyNr As System.Int16
    Private g_sFrmLngFile As String

#End Region

#Region "Class Constructors"

    ''' <summary>
    ''' Stores the data access object first. If constructing either helper throws, the failure is
    ''' swallowed and that field stays Nothing for later calls.
    ''' </summary>
    Public Sub New(ByVal blldf1 As DatabaseFunctionBL)
        MyBase.New()
        BLLDF = blldf1

        Try
            g_OrderDataFunctions = New OrderDataFunctions
            g_DataFunctions = New quanoNex.DataFunctions

        Catch xERR As Exception
        End Try

    End Sub

#End Region

#Region "Class Properties"

    Public WriteOnly Property SetMessage() As Messages
        Set(ByVal Value As Messages)
            g_Messages = Value
        End Set
    End Property

    ''' <summary>
    ''' Read by FindADORecord and the Check/Update methods, so it must be set before those are
    ''' called.
    ''' </summary>
    Public WriteOnly Property SetDatabaseType() As System.Int16
        Set(ByVal Value As System.Int16)
            g_nDatabaseType = Value
        End Set
    End Property

    Public WriteOnly Property CompanyNr() As System.Int16
        Set(ByVal Value As System.Int16)
            g_lCompanyNr = Value
        End Set
    End Property

    Public WriteOnly Property SetFormLangFile() As String
        Set(ByVal Value As String)
            g_sFrmLngFile = Value
        End Set
    End Property

#End Region

#Region "Public Database Handling Functions"

    Private Const adWChar As Integer = 130
    Private Const adDate As Integer = 7
    Private Const adBoolean As Integer = 11
    Private Const adDouble As Integer = 5
    Private Const adSmallInt As Integer = 2
    Private Const adInteger As Integer = 3
    Private Const adLongVarWChar As Integer = 203

    ''' <summary>
    ''' Looks up the Text column of the MLCTF row whose Code matches, on database 1, and returns
    ''' sWhatDefault when no row exists. For example, GetCTF("X", "5") with no stored row returns
    ''' "5".
    ''' </summary>
    Public Function GetCTF(ByVal sWhatCode As String, ByVal sWhatDefault As String) As String
        Dim sSQL As String
        Dim dDataView As DataView
        Dim sReturn As String = ""

        ' The code is embedded as a quoted literal after passing through F.CheckForQuote.
        sSQL = "SELECT [MLCTF].* FROM [MLCTF] WHERE (([Code]='" + F.CheckForQuote(sWhatCode) + "')) "
        dDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        If dDataView.Count > 0 Then
            sReturn = dDataView(0)("Text").ToString
        End If
        ' A stored Text that is empty or null (DBNull.ToString gives "") is treated the same as a
        ' missing row, so the default is also returned then.
        If sReturn = "" Then sReturn = sWhatDefault

        Return sReturn
    End Function

    ''' <summary>
    ''' Saves a code/text pair by deleting any MLCTF row with that Code and then inserting a fresh
    ''' one. There is no Try block, so a failing delete or insert propagates; otherwise True is
    ''' returned and the results of DeleteData and AddData are not checked.
    ''' </summary>
    Public Function SaveCTF(ByVal sWhatCode As String, ByVal sWhatValue As String) As Boolean
        Dim sSQL As String = ""
        Dim nCount As Integer

        Erase arrWhere
        nCount = 0
        ReDim arrWhere(nCount)
        arrWhere(nCount).Name = "Code"
        ' Each where entry carries its comparison operator inside Value, giving for example " =
        ' 'X'", not just the bare literal.
        arrWhere(nCount).Value = " = '" & F.CheckForQuote(sWhatCode) & "'"
        BLLDF.DeleteData(1, "MLCTF", arrWhere)

        Erase arrField
        nCount = 0
        ' Field values are passed already wrapped as SQL string literals, with the quotes included
        ' in Value.
        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Code"
        arrField(nCount).Value = "'" & F.CheckForQuote(sWhatCode) & "'"
        nCount += 1
        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Text"
        arrField(nCount).Value = "'" & F.CheckForQuote(sWhatValue) & "'"
        BLLDF.AddData(1, arrField, "MLCTF")

        Return True
    End Function

    ''' <summary>
    ''' Deletes the MLO003 rows that match both Ordnum and Ordkey. The values are not wrapped in
    ''' quotes, so "120" and "3" become the conditions Ordnum = 120 and Ordkey = 3. Any exception is
    ''' caught and reported as False.
    ''' </summary>
    Public Function DeleteMLO003(ByVal sOrdnum As String, ByVal sOrdKey As String) As Boolean

        Try
            Erase arrWhere
            Dim ntel As Int16 = 0
            ReDim Preserve arrWhere(ntel)
            arrWhere(ntel).Name = "Ordnum"
            arrWhere(ntel).Value = " = " & F.CheckForQuote((sOrdnum)) & ""
            ntel = ntel + 1
            ReDim Preserve arrWhere(ntel)
            arrWhere(ntel).Name = "Ordkey"
            arrWhere(ntel).Value = " = " & F.CheckForQuote((sOrdKey)) & ""
            BLLDF.DeleteData(1, "MLO003", arrWhere)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns sField from the first row of sTable, filtered on sFieldCode = sWhatCode when
    ''' sFieldCode is non-empty. It returns "" when there is no row, no parsable number, or any
    ''' error, so callers cannot tell these cases apart.
    ''' </summary>
    Public Function FindADORecordString(ByVal nDB As System.Int16, ByVal sTable As String,
        ByVal sField As String, ByVal sFieldCode As String, ByVal sWhatCode As String,
        ByVal sOrder As String, Optional ByVal bNumeric As Boolean = False) As String

        Dim dDataView1 As DataView
        Dim sSQL As String
        Dim sReturn As String = String.Empty
        Try
            If sFieldCode <> "" Then
                If bNumeric Then
                    Dim dWhatCode As Decimal
                    ' With bNumeric set, the trimmed code is parsed with NumberStyles.Float and
                    ' InvariantCulture. " 12.50 " becomes the literal 12.50, while "1,5" fails to
                    ' parse and returns "" without any query.
                    If Not Decimal.TryParse(Trim(sWhatCode), NumberStyles.Float, CultureInfo.InvariantCulture, dWhatCode) Then
                        Return sReturn
                    End If
                    sSQL = "SELECT [" & sTable & "].[" & sField & "] FROM [" & sTable & "] " & _
                                "WHERE (([" & sFieldCode & "]=" & dWhatCode.ToString(CultureInfo.InvariantCulture) & ")) "
                Else
                    sSQL = "SELECT [" & sTable & "].[" & sField & "] FROM [" & sTable & "] " & _
                                "WHERE (([" & sFieldCode & "]='" & F.CheckForQuote(Trim(sWhatCode)) & "')) "
                End If
            Else
                ' Without a filter field, both branches build the same unfiltered SELECT, so
                ' bNumeric has no effect here.
                If bNumeric Then
                    sSQL = "SELECT [" & sTable & "].[" & sField & "] FROM [" & sTable & "] "
                Else
                    sSQL = "SELECT [" & sTable & "].[" & sField & "] FROM [" & sTable & "] "
                End If
            End If

            If sOrder <> "" Then
                ' The ORDER BY text is appended verbatim. It decides which row counts as the first
                ' one returned.
                sSQL += "ORDER by " & sOrder & ";"
            End If

            dDataView1 = BLLDF.ExecuteDataTable(nDB, sSQL).DefaultView

            If dDataView1.Count > 0 Then
                sReturn = dDataView1(0)(sField).ToString
            End If

        Catch oException As Exception

        End Try

        Return sReturn
    End Function

    ''' <summary>
    ''' Either builds a SELECT on table sName or calls stored procedure sName, depending on
    ''' g_nDatabaseType and nProcedureType. Rows come back through the ByRef dDataView. It returns
    ''' False when no rows come back, the view is Nothing, a value call returns 0, or anything
    ''' throws; otherwise it returns True.
    ''' </summary>
    Public Function FindADORecord(ByVal nProcedureType As System.Int16, ByVal nDB As System.Int16, ByRef dDataView As DataView, ByVal sName As String, _
       ByVal sFields As String, ByVal sValues As String, ByVal sOrder As String, Optional ByVal bSPValue As Boolean = False) As Boolean

        Dim sSQL As String = String.Empty
        Dim bProceed As Boolean
        Dim bStringIsValue As Boolean, bReturn As Boolean
        Dim nCount As System.Int16, nSPCount As System.Int16

        Dim Params() As System.Data.Common.DbParameter
        Dim objParam As fennoNex.DbCompanyHelperDA

        Dim pType As System.Data.DbType

        Dim hashfields As System.Collections.SortedList
        Dim hashvalues As System.Collections.SortedList
        Dim hashorder As System.Collections.SortedList
        Dim hashtypes As System.Collections.SortedList
        Dim sIsType As String
        Dim sToCheck As String
        Dim sString1() As String
        Dim sString2() As String
        Dim nLast As System.Int16
        Dim nLastS As System.Int16

        objParam = New fennoNex.DbCompanyHelperDA
        hashfields = New System.Collections.SortedList
        hashvalues = New System.Collections.SortedList
        hashorder = New System.Collections.SortedList
        hashtypes = New System.Collections.SortedList

        bProceed = False

        sIsType = String.Empty
        sToCheck = ""

        bReturn = True

        pType = Nothing

        Try
            ' sValues holds flag;value pairs, where flag "1" marks a number. "1;5;0;abc" splits
            ' into four parts, UBound 3 \ 2 gives 1, so pairs 0 and 1 are read. A single pair
            ' "1;5" gives 0 and falls to the single-value branch as the whole text.
            sString1 = Split(sValues, ";", , CompareMethod.Binary)
            nLast = UBound(sString1)
            nLast = nLast \ 2
            If nLast > 0 Then
                For nCount = 0 To nLast
                    If sString1(nCount * 2) = "1" Then
                        ' Numeric values are stored through F.GVal unquoted and typed "int" for
                        ' the stored procedure path.
                        hashvalues.Add(nCount, F.GVal(sString1(nCount * 2 + 1)))
                        If nProcedureType = 1 Then hashtypes.Add(nCount, "int")
                    Else
                        hashvalues.Add(nCount, sString1(nCount * 2 + 1))
                        ' String values are quoted only for database type 0, or for type 1 when
                        ' building a SELECT. Stored procedure parameters get the raw text.
                        If g_nDatabaseType = 0 Or (g_nDatabaseType = 1 And nProcedureType = 0) Then
                            sToCheck = ""
                            sToCheck = hashvalues(nCount)
                            hashvalues(nCount) = "'" & F.CheckForQuote(sToCheck) & "'"
                        End If
                        If nProcedureType = 1 Then hashtypes.Add(nCount, "str")
                    End If
                Next nCount
                ' Field names are split the same way. Field i pairs with value pair i, so sFields
                ' needs one name per pair.
                sString2 = Split(sFields, ";", , CompareMethod.Binary)
                nLast = UBound(sString2)
                If nLast > 0 Then
                    For nCount = 0 To nLast
                        hashfields(nCount) = Trim((sString2(nCount)))
                    Next nCount
                End If
            Else
                ' A single value without pairs. A leading "::" forces string treatment even for
                ' numeric text: "::123" becomes '123' in SQL, or a "str" parameter.
                If sValues <> "" Then
                    hashvalues.Add(0, sValues)
                    If sValues.Length > 2 Then
                        If F.Left(sValues, 2) = "::" Then
                            sValues = F.Right(sValues, sValues.Length - 2)
                            hashvalues(0) = sValues
                            sToCheck = ""
                            sToCheck = hashvalues(0)
                            If g_nDatabaseType = 0 Or nProcedureType = 0 Then hashvalues(0) = "'" & F.CheckForQuote(sToCheck) & "'"
                            bStringIsValue = True
                        Else
                            ' Without the "::" marker, a SELECT quotes the value only when
                            ' IsNumeric rejects it, so "42" stays bare and "ABC" becomes a quoted
                            ' literal.
                            If nProcedureType = 0 Then
                                If Not IsNumeric(hashvalues(0)) Then
                                    sToCheck = ""
                                    sToCheck = hashvalues(0)
                                    hashvalues(0) = "'" & F.CheckForQuote(sToCheck) & "'"
                                End If
                            End If
                        End If
                    Else
                        If F.Left(sValues, 2) = "::" Then
                            sValues = F.Right(sValues, sValues.Length - 2)
                            hashvalues(0) = sValues
                            sToCheck = ""
                            sToCheck = hashvalues(0)
                            If g_nDatabaseType = 0 Or nProcedureType = 0 Then hashvalues(0) = "'" & F.CheckForQuote(sToCheck) & "'"
                            bStringIsValue = True
                        Else
                            If nProcedureType = 0 Then
                                If Not IsNumeric(hashvalues(0)) Then
                                    sToCheck = ""
                                    sToCheck = hashvalues(0)
                                    hashvalues(0) = "'" & F.CheckForQuote(sToCheck) & "'"
                                End If
                            End If
                        End If
                    End If
                    hashfields.Add(0, sFields)
                    ' The parameter type follows the value after the "::" prefix is removed.
                    ' bStringIsValue keeps a marked numeric value as "str". An empty value adds no
                    ' type entry.
                    If nProcedureType = 1 Then
                        If sValues.ToString <> "" Then
                            If IsNumeric(sValues) Then
                                If bStringIsValue Then
                                    hashtypes.Add(0, "str")
                                Else
                                    hashtypes.Add(0, "int")
                                End If
                            Else
                                hashtypes.Add(0, "str")
                            End If
                        End If
                    End If
                End If
            End If
            ' Order columns are separated by ";" and later joined with commas, so "Nr;Pos" becomes
            ' ORDER By Nr, Pos.
            If sOrder <> "" Then
                sString1 = Split(sOrder, ";", , CompareMethod.Binary)
                nLast = UBound(sString1)
                If nLast > 0 Then
                    For nCount = 0 To nLast
                        hashorder.Add(nCount, Trim((sString1(nCount))))
                    Next nCount
                Else
                    hashorder.Add(0, sOrder)
                End If
            End If
            If g_nDatabaseType = 0 Then
                bProceed = True
                Try
                    ' A procedure-style name is reduced to a table name by dropping the last "_"
                    ' part and joining the rest. "Deliveries_OrderKey" becomes "Deliveries", and
                    ' "A_B_OrderKey" becomes "AB".
                    If sName.Contains("_") And F.Right(sName, 3).ToUpper = "KEY" Then
                        sString1 = Split(sName, "_", , CompareMethod.Binary)
                        sName = ""
                        For nLastS = 0 To sString1.Length - 2
                            sName += sString1(nLastS).ToString
                        Next
                        sName = Trim(Replace(sName, "_", "").ToString)
                    End If
                Catch ee As Exception

                End Try
            ElseIf nProcedureType = 0 Then
                bProceed = True
                Try
                    If sName.Contains("_") And F.Right(sName, 3).ToUpper = "KEY" Then
                        sString1 = Split(sName, "_", , CompareMethod.Binary)
                        sName = ""
                        For nLastS = 0 To sString1.Length - 2
                            sName += sString1(nLastS).ToString
                        Next
                        sName = Trim(Replace(sName, "_", "").ToString)
                    End If
                Catch ee2 As Exception

                End Try
            ElseIf nProcedureType = 1 Then
                ' Stored procedure path, taken only when the database type is not 0 and
                ' nProcedureType is 1. Here no SELECT is built.
                bProceed = False
                sIsType = ""
                nLast = hashvalues.Count
                If nLast = 1 Then
                    ReDim Params(nLast - 1)
                    ' "int" maps to DbType.Int64 and "str" to DbType.String. The value is always
                    ' handed over as its string text.
                    Select Case hashtypes(0).ToString
                        Case "int"
                            pType = DbType.Int64
                        Case "str"
                            pType = DbType.String
                    End Select
                    ' Each parameter is named "@" plus its field, so field "Order" becomes
                    ' parameter @Order.
                    sIsType += "@" & hashfields(0).ToString
                    Params(0) = objParam.CreateParameter(sIsType, pType, hashvalues(0).ToString)
                    ' With bSPValue, only the scalar result counts: any non-zero value means
                    ' found, and dDataView is left untouched.
                    If bSPValue Then
                        nSPCount = 0
                        nSPCount = BLLDF.ExecuteStoredProcedureValue(nDB, sName, Params)
                        bReturn = nSPCount <> 0
                    Else
                        dDataView = BLLDF.ExecuteStoredProcedureData(nDB, sName, Params).DefaultView
                        If Not IsNothing(dDataView) Then
                            If dDataView.Count <= 0 Then
                                bReturn = False
                            End If
                        Else
                            bReturn = False
                        End If
                    End If
                ElseIf nLast > 1 Then
                    ' Same as the single-parameter case, but one parameter is built per
                    ' value/field/type triple at the same index.
                    ReDim Params(nLast - 1)
                    For nCount = 0 To nLast - 1
                        sIsType = ""
                        Select Case hashtypes(nCount).ToString
                            Case "int"
                                pType = DbType.Int64
                            Case "str"
                                pType = DbType.String
                        End Select
                        sIsType += "@" & hashfields(nCount).ToString
                        Params(nCount) = objParam.CreateParameter(sIsType, pType, hashvalues(nCount).ToString)
                    Next nCount
                    If bSPValue Then
                        nSPCount = 0
                        nSPCount = BLLDF.ExecuteStoredProcedureValue(nDB, sName, Params)
                        bReturn = nSPCount <> 0
                    Else
                        dDataView = BLLDF.ExecuteStoredProcedureData(nDB, sName, Params).DefaultView
                        If Not IsNothing(dDataView) Then
                            If dDataView.Count <= 0 Then
                                bReturn = False
                            End If
                        Else
                            bReturn = False
                        End If
                    End If
                End If
            End If
            If bProceed Then
                ' For example, field "Order" and value 123 give SELECT * FROM [Deliveries] WHERE
                ' (([Order]=123)). Several pairs are joined with AND inside one outer bracket.
                sSQL = "SELECT * FROM [" & sName & "] "
                nLast = hashvalues.Count
                If nLast = 1 Then
                    sSQL += "WHERE (([" & hashfields(0).ToString & "]=" & hashvalues(0).ToString & ")) "
                ElseIf nLast > 1 Then
                    sSQL += "WHERE ( "
                    For nCount = 0 To nLast - 1
                        sSQL += "([" & hashfields(nCount).ToString & "]=" & hashvalues(nCount).ToString & ") "
                        If nCount <> nLast - 1 Then
                            sSQL += "AND "
                        End If
                    Next nCount
                    sSQL += ") "
                End If
                nLast = hashorder.Count
                If nLast = 1 Then
                    sSQL += "ORDER By "
                    sSQL += hashorder(0).ToString
                ElseIf nLast > 1 Then
                    sSQL += "ORDER By "
                    For nCount = 0 To nLast - 1
                        sSQL += hashorder(nCount).ToString
                        If nCount <> nLast - 1 Then
                            sSQL += ", "
                        End If
                    Next nCount
                End If
                ' Success requires at least one row. A Nothing view or an empty result both give
                ' False.
                dDataView = BLLDF.ExecuteDataTable(nDB, sSQL).DefaultView
                If Not IsNothing(dDataView) Then
                    If dDataView.Count <= 0 Then
                        bReturn = False
                    End If
                Else
                    bReturn = False
                End If
            End If
        Catch xERR As Exception
            ' Parse errors, missing pair entries and database errors all end up here as False.
            bReturn = False
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Counts the MLI021 rows linked to the order and returns True when the count is above 0. An
    ''' exception also returns True, so a failed check is treated as if production orders exist.
    ''' </summary>
    Public Function CheckIfOrderHasProdOrders(ByVal lWhatNr As Int32) As Boolean
        Dim sSQL As String
        Dim dDataView As New DataView
        Dim lCountOfOrderNr As Int32

        Try
            ' For type 2 the table is schema-qualified and aliased to MLI021, so the
            ' MLI021.OrderNr condition still resolves.
            If g_nDatabaseType = 2 Then
                sSQL = "SELECT Count(MLI021.Nr) AS Total FROM MIVELOR.MLI021 MLI021 "
            Else
                sSQL = "SELECT Count(MLI021.[Nr]) AS Total FROM MLI021 "
            End If
            sSQL += "WHERE ((MLI021.OrderNr=" & lWhatNr & "));"

            dDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dDataView.Count > 0 Then
                lCountOfOrderNr = CInt(F.GVal(Format(dDataView(0)("Total").ToString, "{0}")))
            End If

            Return lCountOfOrderNr > 0

        Catch oException As Exception
            Return True
        End Try

    End Function

    ''' <summary>
    ''' True when any Deliveries row of the order has bLastInv non-zero. On an exception the empty
    ''' Catch falls through to End Function, which returns False.
    ''' </summary>
    Public Function CheckIfLastInvoice(ByVal lOrdNr As Integer) As Boolean

        Dim sSQL As String
        Dim dDataView As New DataView

        Try
            sSQL = "SELECT Deliveries.[bLastInv] "
            sSQL += "FROM Deliveries "
            sSQL += "WHERE ((Deliveries.[Order]=" & lOrdNr & ")) "
            sSQL += "AND ((Deliveries.[bLastInv]<>0));"
            dDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            Return dDataView.Count > 0

        Catch oException As Exception

        End Try

    End Function

    ''' <summary>
    ''' Reads Lock from the first MLC001 row of the customer and converts it via F.GVal and CBool,
    ''' so any non-zero value means locked. An unknown customer throws on dDataView(0) and returns
    ''' False.
    ''' </summary>
    Public Function CheckLockedCustomer(ByVal lCusnum As Integer) As Boolean

        Dim sSQL As String
        Dim dDataView As DataView
        Dim bReturn As Boolean

        Try
            sSQL = "SELECT [MLC001].Lock FROM [MLC001] WHERE (([Cusnum]=" & lCusnum & ")) "
            dDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            bReturn = CBool(F.GVal(Format(dDataView(0)("Lock").ToString, "{0}")))

        Catch oException As Exception
            Return False

        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Closes the order header only when no MLO003 line of the order still has a non-zero
    ''' OrdOldqtyback. Only the row count is used, so the ORDER BY does not affect the outcome.
    ''' </summary>
    Public Sub UpdateMainOrderStatus(ByVal lOrderNr As Integer)

        Dim sSQL As String
        Dim dDataView As New DataView

        Try
            If g_nDatabaseType = 2 Then
                sSQL = "SELECT * FROM MIVELOR.MLO003 MLO003 "
            Else
                sSQL = "SELECT MLO003.* FROM MLO003 "
            End If
            sSQL += "WHERE ((MLO003.Ordnum=" & lOrderNr & ")) "
            sSQL += "AND ((MLO003.OrdOldqtyback<>0)) "
            sSQL += "ORDER BY MLO003.Ordpos;"

            dDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' Lines with open back-quantity leave MLO002 unchanged. Otherwise the header gets
            ' status 90 and Orhclose -1 on database 1, and errors are swallowed.
            If dDataView.Count > 0 Then
            Else
                sSQL = "UPDATE MLO002 SET Orhstatus=90, Orhclose=-1 "
                sSQL += "WHERE ((MLO002.Orhnum=" & lOrderNr & ")) "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

        Catch oException As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns -1 when the order has more than one delivery, or when it has one and its lines still
    ''' carry quantities. It returns the single delivery's Nr when all quantities are zero. In every
    ''' other case, including no delivery or an error, it returns the default 0.
    ''' </summary>
    Public Function CheckDelNotes(ByVal lOrdNr As Integer) As Integer

        Dim sSQL As String
        Dim dDataView As DataView
        Dim dDataView3 As New DataView
        Dim lCountOfOrderNr As Integer
        Dim dSum As Double

        Try
            dDataView3 = New DataView
            If g_nDatabaseType = 2 Then
                sSQL = "SELECT Count(Deliveries.Order) AS CountOfOrder "
                sSQL += "FROM MIVELOR.DELIVERIES Deliveries "
                sSQL += "WHERE ((Deliveries.Order=" & Format(lOrdNr) & "));"
            Else
                sSQL = "SELECT Count([Deliveries].[Order]) AS CountOfOrder "
                sSQL += "FROM [Deliveries] "
                sSQL += "WHERE (([Deliveries].[Order]=" & Format(lOrdNr) & "));"
            End If

            dDataView = New DataView
            dDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dDataView.Count > 0 Then
                lCountOfOrderNr = CInt(F.GVal(Format(dDataView(0)("CountOfOrder").ToString, "{0}")))
                If lCountOfOrderNr > 1 Then
                    Return -1
                ElseIf lCountOfOrderNr = 1 Then
                    If g_nDatabaseType = 2 Then
                        sSQL = "SELECT Sum(MLO003.Ordqtynewdel) AS SumOfOrdqtynewdel, "
                        sSQL += "Sum(MLO003.Ordqtyback) AS SumOfOrdqtyback "
                        sSQL += "FROM MIVELOR.MLO003 MLO003 "
                    Else
                        sSQL = "SELECT Sum(MLO003.[Ordqtynewdel]) AS SumOfOrdqtynewdel, "
                        sSQL += "Sum(MLO003.[Ordqtyback]) AS SumOfOrdqtyback "
                        sSQL += "FROM MLO003 "
                    End If

                    sSQL += "WHERE ((MLO003.Ordnum=" & Format(lOrdNr) & "));"

                    dDataView = New DataView
                    dDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If dDataView.Count > 0 Then
                        ' Both sums are added, so 3 and -3 give 0 and count as no outstanding
                        ' quantity. Either a positive or a negative total returns -1.
                        dSum = g_DataFunctions.GetValue1(Format(dDataView(0)(0).ToString, "{0}")) + _
                                g_DataFunctions.GetValue1(Format(dDataView(0)(1).ToString, "{0}"))
                        If dSum <> 0 Then
                            Return -1
                        Else
                            ' nProcedureType 1 means database type 0 runs SELECT * FROM
                            ' [Deliveries] WHERE (([Order]=n)), while other types call procedure
                            ' Deliveries_OrderKey with an Int64 @Order. For example, a found Nr of
                            ' 57 is returned.
                            If FindADORecord(1, 1, dDataView3, "Deliveries_OrderKey", "Order", CStr(lOrdNr), "") Then
                                Return CInt(F.GVal(Format(dDataView3(0)("Nr").ToString, "{0}")))
                            End If
                        End If
                    End If
                End If
            End If

        Catch oException As Exception

        End Try

    End Function

#End Region

End Class
