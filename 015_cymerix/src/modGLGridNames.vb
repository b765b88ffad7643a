''' <summary>
''' Fills the shared arrGrdCol array with the column layout of one grid, picked by a key string, and
''' sorts string lists so that entries starting with digits come out in numeric order.
''' LoadGridNamesTables rebuilds arrGrdCol for each key it handles, giving each column a name, a
''' data field, a width and an alignment code, so code that sets up a grid must call it with the
''' right key just before reading the array. NumeroAlphaSort stands alone and changes the caller's
''' list in place. Both routines discard any exception they hit.
''' </summary>
Module modGLGridNames
    ''' <summary>
    ''' Leaves the layout for the given key in arrGrdCol and returns nothing, so the result is seen
    ''' only through that shared array. Column order in the array follows the order of the blocks in
    ''' each case, index 0 first.
    ''' </summary>
    Public Sub LoadGridNamesTables(ByVal sWhat As String)
        Dim x As Integer

        ' An exception in any case is caught and dropped, so the caller gets no signal and
        ' arrGrdCol may hold only the columns added before the failure.
        Try
            ' Keys are matched as exact strings; a key that no Case below matches leaves arrGrdCol
            ' as the previous call left it.
            Select Case sWhat

                Case "cmd713" ' VAR codes

                Case "cmd714" ' vat id & percentages
                    ' Clearing to Nothing first makes the next ReDim Preserve start from an empty
                    ' array, so no element keeps values from a layout an earlier call built; every
                    ' case below begins this way.
                    arrGrdCol = Nothing
                    x = 0

                    ' ReDim Preserve grows the array to x + 1 elements and keeps those already
                    ' filled, so x is always the index of the column being set; here the array has
                    ' one element.
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Vatcat"
                    arrGrdCol(x).ColumnDatafield = "Vatcat"
                    arrGrdCol(x).ColumnWidth = 50
                    arrGrdCol(x).ColumnAlignment = 32

                    ' Advance before growing; after this block x is 1 and the layout has two
                    ' columns.
                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Vattext"
                    arrGrdCol(x).ColumnDatafield = "Vattext"
                    arrGrdCol(x).ColumnWidth = 200
                    arrGrdCol(x).ColumnAlignment = 16

                Case "cmd715" ' swiss vat id & percentages
                    arrGrdCol = Nothing
                    x = 0

                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "VAT_ID"
                    arrGrdCol(x).ColumnDatafield = "VAT_ID"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 16

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "VATIDCalculatedFix"
                    arrGrdCol(x).ColumnDatafield = "VATIDCalculatedFix"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 16

                Case "cmd716" ' account groups
                    arrGrdCol = Nothing
                    x = 0

                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Nr"
                    arrGrdCol(x).ColumnDatafield = "Nr"
                    ' Every layout that includes Nr gives it width 0, while all other columns get
                    ' a positive width.
                    arrGrdCol(x).ColumnWidth = 0
                    arrGrdCol(x).ColumnAlignment = 64

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Description"
                    arrGrdCol(x).ColumnDatafield = "Description"
                    arrGrdCol(x).ColumnWidth = 350
                    arrGrdCol(x).ColumnAlignment = 16

                Case "cmd717" ' financial accounts groupings
                    arrGrdCol = Nothing
                    x = 0

                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "GroupCode"
                    arrGrdCol(x).ColumnDatafield = "GroupCode"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 64

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "GroupText"
                    arrGrdCol(x).ColumnDatafield = "GroupText"
                    arrGrdCol(x).ColumnWidth = 350
                    arrGrdCol(x).ColumnAlignment = 16

                Case "cmd718" 'currencies
                    arrGrdCol = Nothing
                    x = 0

                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Nr"
                    arrGrdCol(x).ColumnDatafield = "Nr"
                    arrGrdCol(x).ColumnWidth = 0
                    arrGrdCol(x).ColumnAlignment = 64

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "CurExchCode"
                    arrGrdCol(x).ColumnDatafield = "CurExchCode"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 16

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "CurExchDate"
                    arrGrdCol(x).ColumnDatafield = "CurExchDate"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 16

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "CurExchGrp"
                    arrGrdCol(x).ColumnDatafield = "CurExchGrp"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 16

                    ' Fifth and last currency column: x ends at 4, so the layout holds five
                    ' entries, indices 0 to 4.
                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "CurExchRate"
                    arrGrdCol(x).ColumnDatafield = "CurExchRate"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 16

                Case "cmd719" 'recurring worksheets
                    arrGrdCol = Nothing
                    x = 0

                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Nr"
                    arrGrdCol(x).ColumnDatafield = "Nr"
                    arrGrdCol(x).ColumnWidth = 0
                    arrGrdCol(x).ColumnAlignment = 64

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "RecDebit"
                    arrGrdCol(x).ColumnDatafield = "RecDebit"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 16

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "RecCredit"
                    arrGrdCol(x).ColumnDatafield = "RecCredit"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 16

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "RecText"
                    arrGrdCol(x).ColumnDatafield = "RecText"
                    arrGrdCol(x).ColumnWidth = 350
                    arrGrdCol(x).ColumnAlignment = 16

                Case "cmd720" 'bookings
                    arrGrdCol = Nothing
                    x = 0

                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Nr"
                    arrGrdCol(x).ColumnDatafield = "Nr"
                    arrGrdCol(x).ColumnWidth = 0
                    arrGrdCol(x).ColumnAlignment = 64

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "BkgDebit"
                    arrGrdCol(x).ColumnDatafield = "BkgDebit"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 16

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "BkgCredit"
                    arrGrdCol(x).ColumnDatafield = "BkgCredit"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 16

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "BkgText"
                    arrGrdCol(x).ColumnDatafield = "BkgText"
                    arrGrdCol(x).ColumnWidth = 350
                    arrGrdCol(x).ColumnAlignment = 16

                ' Same first four columns as "cmd719" except that RecText is 300 wide instead of
                ' 350, plus a fifth Include column, so the two layouts are kept separately.
                Case "RecurGrid"
                    arrGrdCol = Nothing
                    x = 0

                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Nr"
                    arrGrdCol(x).ColumnDatafield = "Nr"
                    arrGrdCol(x).ColumnWidth = 0
                    arrGrdCol(x).ColumnAlignment = 64

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "RecDebit"
                    arrGrdCol(x).ColumnDatafield = "RecDebit"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 16

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "RecCredit"
                    arrGrdCol(x).ColumnDatafield = "RecCredit"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 16

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "RecText"
                    arrGrdCol(x).ColumnDatafield = "RecText"
                    arrGrdCol(x).ColumnWidth = 300
                    arrGrdCol(x).ColumnAlignment = 16

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Include"
                    arrGrdCol(x).ColumnDatafield = "Include"
                    arrGrdCol(x).ColumnWidth = 80
                    arrGrdCol(x).ColumnAlignment = 16

                Case "cmd741" 'ATC codes
                    arrGrdCol = Nothing
                    x = 0

                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "ATC"
                    arrGrdCol(x).ColumnDatafield = "ATC"
                    arrGrdCol(x).ColumnWidth = 80
                    arrGrdCol(x).ColumnAlignment = 32

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    ' From here ColumnName and ColumnDatafield differ, e.g. the name "Nature of
                    ' Income Payments" with the field "ATCNature", so code reading the array
                    ' cannot use one in place of the other.
                    arrGrdCol(x).ColumnName = "Nature of Income Payments"
                    arrGrdCol(x).ColumnDatafield = "ATCNature"
                    arrGrdCol(x).ColumnWidth = 250
                    arrGrdCol(x).ColumnAlignment = 16

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Tax Rate"
                    arrGrdCol(x).ColumnDatafield = "ATCTaxRate"
                    arrGrdCol(x).ColumnWidth = 80
                    arrGrdCol(x).ColumnAlignment = 64

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Account"
                    arrGrdCol(x).ColumnDatafield = "ATCAccount"
                    arrGrdCol(x).ColumnWidth = 100
                    arrGrdCol(x).ColumnAlignment = 32

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Type Code"
                    arrGrdCol(x).ColumnDatafield = "TaxTypeCode"
                    arrGrdCol(x).ColumnWidth = 80
                    arrGrdCol(x).ColumnAlignment = 32

                ' Reuses the "Type Code" and "ATC" entries of "cmd741" with the same widths and
                ' alignment codes, in reverse order, around a TypeOfTax column.
                Case "cmd742" 'Tax Type Code
                    arrGrdCol = Nothing
                    x = 0

                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Type Code"
                    arrGrdCol(x).ColumnDatafield = "TaxTypeCode"
                    arrGrdCol(x).ColumnWidth = 80
                    arrGrdCol(x).ColumnAlignment = 32

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "Type Of Tax"
                    arrGrdCol(x).ColumnDatafield = "TypeOfTax"
                    arrGrdCol(x).ColumnWidth = 250
                    arrGrdCol(x).ColumnAlignment = 16

                    x += 1
                    ReDim Preserve arrGrdCol(x)
                    arrGrdCol(x).ColumnName = "ATC"
                    arrGrdCol(x).ColumnDatafield = "ATC"
                    arrGrdCol(x).ColumnWidth = 80
                    arrGrdCol(x).ColumnAlignment = 32

            End Select

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Orders entries by the value of their leading number by padding each one, sorting the padded
    ''' strings and then removing the padding.
    ''' </summary>
    Public Sub NumeroAlphaSort(ByRef ListToSort As List(Of String))
        Try

            ' Matches only a run of digits at the very start; an entry without one yields an empty
            ' match, so it gets 10 spaces, while a numbered entry gets at most 9 before its first
            ' digit, and so it sorts ahead of every numbered entry.
            Dim r As New System.Text.RegularExpressions.Regex("^\d+")
            Dim digits As String
            For c = 0 To ListToSort.Count - 1
                digits = r.Match(ListToSort(c)).ToString()
                ' Left-pads so each leading number ends at the same column: "7abc" gets 9 spaces
                ' and "12x" gets 8, so at index 8 a space meets "1" and "7abc" sorts first. A
                ' number of more than 10 digits makes the count negative, the String constructor
                ' throws, and the list is left with the earlier entries still padded.
                ListToSort(c) = New String(" "c, 10 - digits.Length) & ListToSort(c)
            Next

            ' Entries with equal leading numbers are then ordered by the text after the digits.
            ListToSort.Sort()
            For c = 0 To ListToSort.Count - 1
                ' Removes the padding again; TrimStart also strips any whitespace an entry already
                ' had at its start.
                ListToSort(c) = ListToSort(c).TrimStart()
            Next

        Catch ex As Exception

        End Try
    End Sub

End Module
