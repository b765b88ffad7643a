''' <summary>
''' Looks up accounts-payable values through the BLLDF object passed to the constructor. It finds a
''' discount percentage from a payment condition's day brackets, a counter's stored value, an
''' account's type and validity, and a count of MLD005 rows, and it can create a six-column table
''' under the dbo prefix. Each query is built as a string, with single quotes doubled in string
''' arguments, and run through ExecuteDataTable or ExecuteSQL with 1 as the first argument. The
''' constructor supplies the database type and helper objects that the methods rely on.
''' ReturnAccountType also needs g_bGL1ModOK set True first. Each method catches all exceptions and
''' returns its default result instead.
''' </summary>
Public Class APFunctionsDB

#Region "Local Variables"
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
    Private g_DataFunctions As quanoNex.DataFunctions = Nothing
    Private g_DataFunctionsDB As quanoNex.DataFunctionsDB = Nothing
    ''' <summary>
    ''' F is created with the instance rather than passed in, and is used for length checks,
    ''' text-to-number parsing and field cleanup.
    ''' </summary>
    Private F As fenmeTia.Formats = New fenmeTia.Formats
    ''' <summary>
    ''' Only ReturnNumRecs reads this: 0 selects the DISTINCTROW/HAVING query form, and any other
    ''' value selects DISTINCT/WHERE.
    ''' </summary>
    Private g_nDatabaseType As Short
    ''' <summary>
    ''' Gate for ReturnAccountType; it starts False, so that method returns an empty string until
    ''' the property below sets it.
    ''' </summary>
    Private g_bGL1ModOK1 As Boolean
    ''' <summary>
    ''' The only way to set the gate; there is no getter, so callers cannot read the flag back.
    ''' </summary>
    Public WriteOnly Property g_bGL1ModOK() As Boolean
        Set(ByVal Value As Boolean)
            g_bGL1ModOK1 = Value
        End Set
    End Property
#End Region

#Region "Class Functions"
    Public Sub New(ByVal _nDatabasetype As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL, ByVal g_Datafunctions1 As quanoNex.DataFunctions, ByVal g_DataFunctionsDB1 As quanoNex.DataFunctionsDB)
        g_nDatabaseType = _nDatabasetype
        BLLDF = blldf1
        g_DataFunctions = g_Datafunctions1
        g_DataFunctionsDB = g_DataFunctionsDB1
    End Sub
#End Region

#Region "General"

    ''' <summary>
    ''' Reads the Conditions row whose Code is sWhatTemp and returns Percent n for the first bracket
    ''' n (1 to 3) whose Days n is at least dDays. For example, with Days 1 = 10, Days 2 = 30 and
    ''' dDays = 20, bracket 1 is skipped and Percent 2 is returned. The result is 0 for an empty
    ''' code, no matching row, an inactive condition, dDays above all three Days values, or any
    ''' exception.
    ''' </summary>
    Public Function GetOPConditionDisc(ByVal sWhatTemp As String, ByVal dDays As Double) As Double
        Dim lCount As Integer
        Dim dPercent As Double
        Dim sSQL As String
        Dim RetrieveRecordset As DataView

        Try
            If F.Length(sWhatTemp) > 0 Then
                sSQL = "Select [Conditions].* from [Conditions] Where Code = '" & Replace(sWhatTemp, "'", "''") & "'"
                ' DefaultView gives the rows by index and the columns by name; only row 0 is used,
                ' so if several rows share the code, the first one returned decides.
                RetrieveRecordset = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If RetrieveRecordset.Count > 0 Then
                    ' A null Inactive counts as active, and the Else branch runs the same bracket
                    ' search; only a non-null value that converts to True suppresses the discount.
                    If Not IsDBNull(RetrieveRecordset(0).Item("Inactive")) Then
                        If Not RetrieveRecordset(0).Item("Inactive") Then
                            ' Column names are built as "Days 1" to "Days 3" and "Percent 1" to
                            ' "Percent 3", since Format(lCount, "") gives the bare digit. Brackets
                            ' are tried in order and the first match wins, so a lower-numbered
                            ' bracket with larger Days hides the later ones.
                            For lCount = 1 To 3
                                If dDays <= F.GVal(Trim(RetrieveRecordset(0).Item("Days " & Format(lCount, "")).ToString)) Then
                                    dPercent = g_DataFunctions.GetValue(Trim(RetrieveRecordset(0).Item("Percent " & Format(lCount, "")).ToString), False)
                                    Exit For
                                End If
                            Next
                        End If
                    Else
                        For lCount = 1 To 3
                            If dDays <= F.GVal(Trim(RetrieveRecordset(0).Item("Days " & Format(lCount, "")).ToString)) Then
                                dPercent = g_DataFunctions.GetValue(Trim(RetrieveRecordset(0).Item("Percent " & Format(lCount, "")).ToString), False)
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        Return dPercent
    End Function

    ''' <summary>
    ''' Returns the Text column of the MLCTF row whose Code is sWhatCounter, converted to Long. For
    ''' example, Text "15" gives 15, while "0", "-3", no row or an empty counter name gives 1. An
    ''' exception raised before the floor below leaves the initial 0.
    ''' </summary>
    Public Function GetCounterValue(ByVal sWhatCounter As String, ByVal sWhatType As String) As Long
        Dim expectedRs2 As DataView
        Dim strSQL As String

        GetCounterValue = 0

        Try
            If F.Length(sWhatCounter) > 0 Then
                strSQL = "Select MLCTF.* from MLCTF Where Code = '" & Replace(sWhatCounter, "'", "''") & "'"
                expectedRs2 = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                If expectedRs2.Count > 0 Then
                    GetCounterValue = CLng(F.GVal(Trim(expectedRs2(0).Item("Text").ToString)))
                End If
            End If
            ' Floors the result at 1, so callers get a positive value whenever no exception
            ' occurred.
            If GetCounterValue <= 0 Then
                GetCounterValue = 1
            End If
        Catch ex As Exception
        End Try
    End Function


#End Region

#Region "Additional Routines"
    ''' <summary>
    ''' Returns F.GetFieldContents of the Chatype of the MLG001 row whose Chanum is sWhat. It
    ''' returns an empty string when the gate is False, sWhat is empty, no row matches, or an
    ''' exception is raised, which includes CStr on a null Chatype.
    ''' </summary>
    Public Function ReturnAccountType(ByVal sWhat As String) As String
        Dim rsExpected As DataView
        Dim bSuccess As Boolean
        Dim strSQL As String
        ReturnAccountType = ""

        Try
            If g_bGL1ModOK1 Then
                If F.Length(sWhat) > 0 Then
                    strSQL = "Select [MLG001].* From [MLG001] Where [MLG001].Chanum = '" & Replace(sWhat, "'", "''") & "'"
                    rsExpected = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                    bSuccess = (rsExpected.Count > 0)
                    ' Err is the global Visual Basic error object, so a nonzero value other than
                    ' 3021 still held from earlier code makes this return an empty string even
                    ' when a row was found.
                    If bSuccess And (Err.Number = 0 Or Err.Number = 3021) Then
                        ReturnAccountType = F.GetFieldContents(CStr(rsExpected(0).Item("Chatype")))
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when [Chart of Accounts] has a row with Code sAcnt and Kind 4. No row
    ''' gives False, and an exception leaves the Boolean default, False.
    ''' </summary>
    Public Function ValidateChart(ByVal sAcnt As String) As Boolean
        Dim RetrieveData As DataView
        Dim strSQL As String

        Try
            strSQL = "SELECT [Chart of Accounts].Code From [Chart of Accounts] Where ((([Chart of Accounts].Code) = '" & Replace(sAcnt, "'", "''") & "') And (([Chart of Accounts].Kind) = 4))"
            RetrieveData = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
            If Not RetrieveData.Count > 0 Then
                ValidateChart = False
            Else
                ValidateChart = True
            End If
        Catch ex As Exception
        End Try
    End Function


#End Region

#Region "Creation of Tables"
    ''' <summary>
    ''' Creates dbo.&lt;sWhatName&gt; with six columns, four of which (DebTranNr1, Debcusnum,
    ''' Debvoucher, Debtype) are the MLD005 fields that ReturnNumRecs filters on. It returns False
    ''' only for an exception that reaches this method.
    ''' </summary>
    Public Function CreateTablesSQL(ByVal sWhatName As String, ByVal nWhatNum As Integer) As Boolean
        Dim sSQL As String

        Try
            sSQL = "CREATE TABLE dbo." & sWhatName & " (" & _
                "DebTranNr1 int, " & _
                "Debcusnum int, " & _
                "Debvoucher varchar(10), " & _
                "Debvouchseq int, " & _
                "Debtype varchar(1), " & _
                "Debwizard int" & _
                ");"

            ' Clears Err for the caller. ExecuteSQL catches database errors itself, so a failed
            ' CREATE TABLE still returns True.
            Err.Number = 0
            BLLDF.ExecuteSQL(1, sSQL)
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "Additional Routines added as part of personalization"
    ''' <summary>
    ''' Counts MLD005 rows matching a voucher, transaction number, customer number and type. The
    ''' voucher is compared as quoted text (1234 becomes '1234'), while the transaction and customer
    ''' numbers are compared unquoted. The count comes from the first column of the first result
    ''' row. An exception leaves the default 0.
    ''' </summary>
    Public Function ReturnNumRecs(ByVal lCusnum As Integer, ByVal lVoucher As Integer, ByVal sType As String, ByVal lTranNr As Integer) As Integer
        Dim RetrieveRecordset As DataView
        Dim sSQL As String

        Try
            ' Only the opening differs by database type: type 0 gets DISTINCTROW with a HAVING
            ' clause, and any other value gets DISTINCT with WHERE.
            If g_nDatabaseType = 0 Then
                sSQL = "SELECT DISTINCTROW Count(MLD005.Debcusnum) AS CountOfDebcusnum "
                sSQL = sSQL & "FROM MLD005 "
                sSQL = sSQL & "HAVING ((MLD005.Debvoucher='" & Format(lVoucher, "") & "') AND "
            Else
                sSQL = "SELECT DISTINCT Count(MLD005.Debcusnum) AS CountOfDebcusnum "
                sSQL = sSQL & "FROM MLD005 "
                sSQL = sSQL & "WHERE ((MLD005.Debvoucher='" & Format(lVoucher, "") & "') AND "
            End If
            ' Both branches continue here; the "((" opened in either branch is closed by the "));"
            ' appended after the type condition.
            sSQL = sSQL & "(MLD005.DebTranNr1=" & Format(lTranNr, "") & ") AND "
            sSQL = sSQL & "(MLD005.Debcusnum=" & Format(lCusnum, "") & ") AND "
            sSQL = sSQL & "(MLD005.Debtype='" & Replace(sType, "'", "''") & "'));"

            RetrieveRecordset = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' Item(0) is CountOfDebcusnum, passed through ToString, F.GVal and CInt to give an
            ' Integer.
            ReturnNumRecs = CInt(F.GVal(RetrieveRecordset(0).Item(0).ToString))
        Catch ex As Exception
        End Try
    End Function

#End Region

End Class
