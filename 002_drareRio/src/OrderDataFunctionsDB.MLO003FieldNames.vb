' Translates the order-header matrix and comment fields of MLO003 between their upper-case names,
' their numbers 1 to 14, their data types and their display labels. It also provides three small
' lookups: the Objekt number of an invoice in MLO002, a customer's currency in MLC001, and a
' webshop total. Numbers 1 to 7 are the Ordnumfield integer fields and 8 to 14 are the Ordcomm
' string fields, and both field-name functions share that mapping. Every function swallows
' exceptions and returns its default instead, so callers must treat an empty string or zero as not
' found.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports fenmeTia
Imports ixleNia
Imports fennoNex
Imports vallaTro
Imports calsaVel
Imports melraNo
Imports quanoNex
Imports System.Data

Partial Public Class OrderDataFunctionsDB

    ''' <summary>
    ''' Function gets field/label name in MLO003 for each order header matrix fields and order comments.
    ''' </summary>
    ''' <param name="sOrigName">Parameter could be 16 characters field from MLO003 or field number for
    ''' fields from MLO006 : (field 8 = Ordermarks)</param>
    ''' <param name="nWhat">0 = The label for the header comments field (from the lng file), if no label
    ''' is found the 16 character field name is returned
    ''' 0, 3 = The 16 character field name
    ''' 1 = The data type of the field ("integer" or "string")
    ''' Other values = The field number
    ''' </param>
    ''' <returns>String </returns>
    ''' <remarks></remarks>
    Public Function GetMLO003FieldName(ByVal sOrigName As String,
                                       ByVal nWhat As Short,
                                       Optional g_sOrderFrmLngFile As String = "") As String

        Dim sName As String
        Dim sWhere As String
        Dim sTable As String
        Dim sLabel As String
        Dim sLang As String = "L"
        ' This result is kept when the input matches no known field and, for nWhat 0, no label is
        ' found either. An exception caught below also leaves whatever value had been set so far.
        GetMLO003FieldName = String.Empty

        Try


            'Can we get this from MLO003?
            If nWhat = 0 Then

                '2009.09.04 Header comments labels are read from the lng files
                'MLO003 labels for the comments cannot be tared since they can contain information
                sTable = "Order Header"
                sName = sOrigName
                sLabel = sOrigName

                ' For nWhat 0, each known field first maps to a language key read from the Order
                ' Comments section for the current company. The Ordnumfield fields 1 to 7 use L40
                ' to L46, and the Ordcomm fields 8 to 14 use L47 to L53. The upper-cased name and
                ' the plain number select the same key, so "ORDNUMFIELD3" and "3" both give L42.
                Select Case sLabel
                    Case "Ordnumfield1".ToUpper, "1" : sLang = "L40" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)
                    Case "Ordnumfield2".ToUpper, "2" : sLang = "L41" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)
                    Case "Ordnumfield3".ToUpper, "3" : sLang = "L42" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)
                    Case "Ordnumfield4".ToUpper, "4" : sLang = "L43" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)
                    Case "Ordnumfield5".ToUpper, "5" : sLang = "L44" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)
                    Case "Ordnumfield6".ToUpper, "6" : sLang = "L45" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)
                    Case "Ordnumfield7".ToUpper, "7" : sLang = "L46" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)

                    'Ordcomm1 is the first order header comments field in customer order header, but second
                    'linking field in MLO006 file - 8 character long fields!!
                    Case "Ordcomm1".ToUpper, "8" : sLang = "L47" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)
                    Case "Ordcomm2".ToUpper, "9" : sLang = "L48" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)
                    Case "Ordcomm3".ToUpper, "10" : sLang = "L49" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)
                    Case "Ordcomm4".ToUpper, "11" : sLang = "L50" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)
                    Case "Ordcomm5".ToUpper, "12" : sLang = "L51" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)
                    Case "Ordcomm6".ToUpper, "13" : sLang = "L52" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)
                    Case "Ordcomm7".ToUpper, "14" : sLang = "L53" : GetMLO003FieldName = GetLabel5(g_lCompanyNr, "Order Comments", sLang)
                    ' Unknown names get no language key here, but they can still be resolved by
                    ' the lng file lookup below.
                    Case Else
                        GetMLO003FieldName = ""
                End Select
                ' If GetLabel5 gave nothing or only blanks, the label is read from the Order
                ' Header section of the given lng file, keyed by the caller's original text. This
                ' is also the only way a name outside the fourteen known fields can get a label.
                If VB.Trim(GetMLO003FieldName) = "" Then GetMLO003FieldName = c_INI.ReadProfileString(sTable, sOrigName, g_sOrderFrmLngFile)
                ' A non-blank label ends the function here. Otherwise execution falls through to
                ' the name mapping below, so nWhat 0 then returns the field name instead of a
                ' label.
                If VB.Trim(GetMLO003FieldName) <> "" Then Exit Function
            End If

            'Else, get the 16 bit field name
            Select Case sOrigName
                ' Both spellings of each field reach the same case. nWhat 0 or 3 returns the
                ' mixed-case field name, 1 returns the data type, and any other value returns the
                ' field number as text. Input that matches no case leaves the result as it was
                ' before this Select.
                Case "Ordnumfield1".ToUpper, "1"
                    ' For example, "ORDNUMFIELD1" with nWhat 2 reaches the final Else and returns
                    ' "1". With nWhat 3 it returns "Ordnumfield1", not the upper-case text that
                    ' was passed in.
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordnumfield1" Else If nWhat = 1 Then GetMLO003FieldName = "integer" Else GetMLO003FieldName = "1"
                Case "Ordnumfield2".ToUpper, "2"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordnumfield2" Else If nWhat = 1 Then GetMLO003FieldName = "integer" Else GetMLO003FieldName = "2"
                Case "Ordnumfield3".ToUpper, "3"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordnumfield3" Else If nWhat = 1 Then GetMLO003FieldName = "integer" Else GetMLO003FieldName = "3"
                Case "Ordnumfield4".ToUpper, "4"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordnumfield4" Else If nWhat = 1 Then GetMLO003FieldName = "integer" Else GetMLO003FieldName = "4"
                Case "Ordnumfield5".ToUpper, "5"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordnumfield5" Else If nWhat = 1 Then GetMLO003FieldName = "integer" Else GetMLO003FieldName = "5"
                Case "Ordnumfield6".ToUpper, "6"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordnumfield6" Else If nWhat = 1 Then GetMLO003FieldName = "integer" Else GetMLO003FieldName = "6"
                Case "Ordnumfield7".ToUpper, "7"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordnumfield7" Else If nWhat = 1 Then GetMLO003FieldName = "integer" Else GetMLO003FieldName = "7"

                'Ordcomm1 is the first order header comments field in customer order header, but second
                'linking field in MLO006 file - 8 character long fields!!
                Case "Ordcomm1".ToUpper, "8"
                    ' The comment fields 8 to 14 report "string" for nWhat 1, whereas fields 1 to
                    ' 7 report "integer".
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordcomm1" Else If nWhat = 1 Then GetMLO003FieldName = "string" Else GetMLO003FieldName = "8"
                Case "Ordcomm2".ToUpper, "9"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordcomm2" Else If nWhat = 1 Then GetMLO003FieldName = "string" Else GetMLO003FieldName = "9"
                Case "Ordcomm3".ToUpper, "10"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordcomm3" Else If nWhat = 1 Then GetMLO003FieldName = "string" Else GetMLO003FieldName = "10"
                Case "Ordcomm4".ToUpper, "11"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordcomm4" Else If nWhat = 1 Then GetMLO003FieldName = "string" Else GetMLO003FieldName = "11"
                Case "Ordcomm5".ToUpper, "12"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordcomm5" Else If nWhat = 1 Then GetMLO003FieldName = "string" Else GetMLO003FieldName = "12"
                Case "Ordcomm6".ToUpper, "13"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordcomm6" Else If nWhat = 1 Then GetMLO003FieldName = "string" Else GetMLO003FieldName = "13"
                Case "Ordcomm7".ToUpper, "14"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003FieldName = "Ordcomm7" Else If nWhat = 1 Then GetMLO003FieldName = "string" Else GetMLO003FieldName = "14"

            End Select

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' This uses the same mapping as GetMLO003FieldName but has no label lookup, so nWhat 0 behaves
    ''' exactly like 3 and returns the field name for a known field. For example, "12" with nWhat 0
    ''' gives "Ordcomm5", with nWhat 1 gives "string", and with nWhat 5 gives "12".
    ''' </summary>
    Public Function GetMLO003LinkingFieldName(ByVal sOrigName As String,
                                              ByVal nWhat As Short,
                                              Optional g_sOrderFrmLngFile As String = "") As String

        Dim sName As String
        Dim sTable As String
        Dim sLabel As String
        Dim sLang As String = "L"
        Dim sWhere As String

        ' The result stays empty for any text that is neither one of the fourteen listed names nor
        ' a number from 1 to 14, such as "15".
        GetMLO003LinkingFieldName = String.Empty

        Try

            'Else, get the 16 bit field name
            Select Case sOrigName
                Case "Ordnumfield1".ToUpper, "1"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordnumfield1" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "integer" Else GetMLO003LinkingFieldName = "1"
                Case "Ordnumfield2".ToUpper, "2"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordnumfield2" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "integer" Else GetMLO003LinkingFieldName = "2"
                Case "Ordnumfield3".ToUpper, "3"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordnumfield3" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "integer" Else GetMLO003LinkingFieldName = "3"
                Case "Ordnumfield4".ToUpper, "4"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordnumfield4" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "integer" Else GetMLO003LinkingFieldName = "4"
                Case "Ordnumfield5".ToUpper, "5"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordnumfield5" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "integer" Else GetMLO003LinkingFieldName = "5"
                Case "Ordnumfield6".ToUpper, "6"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordnumfield6" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "integer" Else GetMLO003LinkingFieldName = "6"
                Case "Ordnumfield7".ToUpper, "7"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordnumfield7" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "integer" Else GetMLO003LinkingFieldName = "7"

                'Ordcomm1 is the first order header comments field in customer order header, but second
                'linking field in MLO006 file - 8 character long fields!!
                Case "Ordcomm1".ToUpper, "8"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordcomm1" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "string" Else GetMLO003LinkingFieldName = "8"
                Case "Ordcomm2".ToUpper, "9"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordcomm2" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "string" Else GetMLO003LinkingFieldName = "9"
                Case "Ordcomm3".ToUpper, "10"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordcomm3" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "string" Else GetMLO003LinkingFieldName = "10"
                Case "Ordcomm4".ToUpper, "11"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordcomm4" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "string" Else GetMLO003LinkingFieldName = "11"
                Case "Ordcomm5".ToUpper, "12"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordcomm5" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "string" Else GetMLO003LinkingFieldName = "12"
                Case "Ordcomm6".ToUpper, "13"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordcomm6" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "string" Else GetMLO003LinkingFieldName = "13"
                Case "Ordcomm7".ToUpper, "14"
                    If nWhat = 0 Or nWhat = 3 Then GetMLO003LinkingFieldName = "Ordcomm7" Else If nWhat = 1 Then GetMLO003LinkingFieldName = "string" Else GetMLO003LinkingFieldName = "14"
            End Select

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns Objekt number in MLO002 by invoice number
    ''' </summary>
    ''' <param name="lInv">The invoice number to search for</param>
    ''' <returns>The value of the Objekt field in MLO002</returns>
    ''' <remarks></remarks>
    Public Function GetObjektNr(ByVal lInv As Integer) As Integer

        Dim sSQL As String

        Try

            Dim locDV As DataView
            ' The query asks only for rows with a positive Objekt. An invoice whose rows all carry
            ' zero or a negative Objekt is therefore treated the same as a missing invoice and
            ' yields 0.
            sSQL = "SELECT MLO002.Objekt FROM MLO002 "
            ' The invoice number is an Integer, so concatenation writes it into the WHERE clause
            ' as plain digits.
            sSQL = sSQL & "WHERE ((MLO002.Orhnuminv =" & lInv & ")) "
            sSQL = sSQL & "AND ((MLO002.Objekt>0)) "

            locDV = New DataView
            locDV = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' When several rows match, only the first returned row is used. With no row, the
            ' function keeps its Integer default of 0, and any failure in the query or conversion
            ' is swallowed with the same result.
            If locDV.Count > 0 Then GetObjektNr = F.GVal(Format(locDV(0)("Objekt").ToString(), "{0}"))

        Catch ex As Exception
            'Do nothing
        Finally
            'Do nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns customer currency from MLC001
    ''' </summary>
    ''' <param name="lCNr">The customer number</param>
    ''' <param name="g_sCompanyCurrency">The currency user for the company (if customer currency is missing</param>
    ''' <returns>The 3 letter customer currency</returns>
    ''' <remarks></remarks>
    Public Function ReturnCusCurrency(ByVal lCNr As Integer, ByVal g_sCompanyCurrency As String) As String

        ' An empty result comes back only when an exception stops the function before the
        ' company-currency fallback further down.
        ReturnCusCurrency = String.Empty

        Try

            Dim locDV As DataView
            Dim bFound As Boolean

            locDV = Nothing
            ' The customer is looked up by the Cusnum key, with the number passed as text. locDV
            ' goes in as Nothing and is read on the next line only when the lookup reports
            ' success.
            bFound = FindADORecord(1, 1, locDV, "MLC001_CusnumKey", "Cusnum", CStr(lCNr), "", False)
            If bFound = True Then ReturnCusCurrency = Format(locDV(0)("Cuscurrency").ToString(), "{0}")
            ' This fallback covers both a missing customer and a customer whose currency field is
            ' empty. For example, customer 1001 with a blank Cuscurrency and g_sCompanyCurrency
            ' "EUR" returns "EUR".
            If F.Length(ReturnCusCurrency) = 0 Then ReturnCusCurrency = g_sCompanyCurrency

        Catch ex As Exception
            'Do nothing
        Finally
            'Do nothing
        End Try

    End Function

    ''' <summary>
    ''' This chooses between the two webshop total helpers based on bWebPHP. It hands either helper
    ''' the same order or quote number, nNr, table selector and sWhat unchanged.
    ''' </summary>
    Public Function GetTotalWebshop(ByVal lNr As Integer, ByVal nNr As Short, ByVal nTable As Short, ByVal sWhat As String, ByVal bWebPHP As Boolean) As String

        GetTotalWebshop = String.Empty

        Try
            If bWebPHP = True Then
                ' needs order/or quote number
                GetTotalWebshop = GetTotalMySQLPHP(lNr, nNr, nTable, sWhat)
            Else
                ' needs order/or quote number
                GetTotalWebshop = GetTotalMySQL(lNr, nNr, nTable, sWhat)
            End If
        Catch ex As Exception
        Finally
        End Try

        ' The trimming sits after the Try block, so it applies to the result of either helper and
        ' also to the empty default left when a helper throws.
        GetTotalWebshop = Trim(GetTotalWebshop)

    End Function

End Class
