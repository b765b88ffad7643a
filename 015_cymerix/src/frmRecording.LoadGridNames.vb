' Builds column layouts for the form's grids by filling the shared field arrGrdCol with one entry
' per column. Each entry holds header text, source data field, width and cell alignment.
' LoadGridNames writes a 24-column layout of Bkg-prefixed booking fields plus audit columns.
' SB_LoadGridNames writes a 16-column layout built around separate debit and credit amounts. Both
' reset arrGrdCol before filling it, so the array holds only the layout of whichever method ran
' last, and any code reading it must do so before the other method runs.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Resources
Imports melraNo

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Fills arrGrdCol with 24 entries, indices 0 to 23. Array position follows the order of the
    ''' blocks below, so a new column goes in as a new block at the wanted spot, with its own index
    ''' increment and ReDim.
    ''' </summary>
    Private Sub LoadGridNames()
        ' Any exception raised inside ends the method quietly through the empty Catch, leaving
        ' arrGrdCol with only the entries written up to that point.
        Try

            ' Clearing first makes the ReDim Preserve below start from an empty array rather than
            ' from a layout left by SB_LoadGridNames or an earlier call.
            arrGrdCol = Nothing

            ' Index of the entry being written. It is raised before each ReDim, so the array
            ' always has arrididx + 1 elements and the last one is the entry being filled.
            Dim arrididx As Integer = 0

            ' ReDim Preserve on a Nothing array just allocates one element. Each later ReDim grows
            ' the array by one and copies the earlier entries across, so the layout is built one
            ' element at a time.
            ReDim Preserve arrGrdCol(arrididx)
            ' ColumnName is the header text and ColumnDatafield the name of the source column
            ' whose values fill it; for most entries here the two differ.
            arrGrdCol(arrididx).ColumnName = "Book-Date"
            arrGrdCol(arrididx).ColumnDatafield = "Bkgentrydate"
            arrGrdCol(arrididx).ColumnWidth = 100
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft


            arrididx = arrididx + 1

            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Debit Acct."
            arrGrdCol(arrididx).ColumnDatafield = "BkgAcctNum"
            arrGrdCol(arrididx).ColumnWidth = 80
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft


            arrididx = arrididx + 1


            ReDim Preserve arrGrdCol(arrididx)
            ' In this layout the credit side is an account column; SB_LoadGridNames instead shows
            ' debit and credit as two amount columns.
            arrGrdCol(arrididx).ColumnName = "Credit Acct."
            arrGrdCol(arrididx).ColumnDatafield = "BkgAcctNumOpp"
            arrGrdCol(arrididx).ColumnWidth = 80
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft


            arrididx = arrididx + 1

            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Voucher"
            arrGrdCol(arrididx).ColumnDatafield = "BkgVoucher"
            arrGrdCol(arrididx).ColumnWidth = 80
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft


            arrididx = arrididx + 1


            ReDim Preserve arrGrdCol(arrididx)
            ' At 50 this is the narrowest column of the layout; the others range from 80 to 250.
            arrGrdCol(arrididx).ColumnName = "Grp."
            arrGrdCol(arrididx).ColumnDatafield = "BkgVouchergr"
            arrGrdCol(arrididx).ColumnWidth = 50
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Vouch. Date"
            arrGrdCol(arrididx).ColumnDatafield = "BkgVouDate"
            arrGrdCol(arrididx).ColumnWidth = 100
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Booking Text"
            arrGrdCol(arrididx).ColumnDatafield = "BkgText"
            arrGrdCol(arrididx).ColumnWidth = 200
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Amount"
            arrGrdCol(arrididx).ColumnDatafield = "BkgAmount"
            arrGrdCol(arrididx).ColumnWidth = 100
            ' Amount-type columns (Amount, Amount incl. VAT, Exch.Rate, FC-Amount, VAT-Amount) are
            ' right-aligned so figures line up by their last digit, while text and code columns
            ' stay left-aligned.
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Amount incl. VAT"
            arrGrdCol(arrididx).ColumnDatafield = "BkgAmountVAT"
            arrGrdCol(arrididx).ColumnWidth = 100
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleRight


            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "FC-Code"
            arrGrdCol(arrididx).ColumnDatafield = "BkgFCCode"
            arrGrdCol(arrididx).ColumnWidth = 80
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Exch.Rate"
            arrGrdCol(arrididx).ColumnDatafield = "BkgExchRate"
            arrGrdCol(arrididx).ColumnWidth = 80
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "FC-Amount"
            arrGrdCol(arrididx).ColumnDatafield = "BkgFCAmount"
            arrGrdCol(arrididx).ColumnWidth = 100
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "VAT-Code"
            arrGrdCol(arrididx).ColumnDatafield = "BkgVATCode"
            arrGrdCol(arrididx).ColumnWidth = 80
            ' The VAT code is the only centred column in this layout.
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter


            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "VAT-Amount"
            ' The header reads VAT-Amount while the value comes from BkgVATBase; header and data
            ' field are set independently, so renaming one leaves the other untouched.
            arrGrdCol(arrididx).ColumnDatafield = "BkgVATBase"
            arrGrdCol(arrididx).ColumnWidth = 100
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Mode"
            ' Mode and the audit columns below use data field names without the Bkg prefix. The
            ' row source therefore has to expose columns under exactly these names, including the
            ' spaces in Date Entered, Entered By, Date Updated and Updated By.
            arrGrdCol(arrididx).ColumnDatafield = "Mode"
            arrGrdCol(arrididx).ColumnWidth = 80
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft


            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Key"
            ' Key here reads BkgVouchseq, whereas the Key column in SB_LoadGridNames reads a field
            ' named Key.
            arrGrdCol(arrididx).ColumnDatafield = "BkgVouchseq"
            arrGrdCol(arrididx).ColumnWidth = 80
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "TNr"
            arrGrdCol(arrididx).ColumnDatafield = "BkgTranNr"
            arrGrdCol(arrididx).ColumnWidth = 80
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Date Entered"
            arrGrdCol(arrididx).ColumnDatafield = "Date Entered"
            arrGrdCol(arrididx).ColumnWidth = 100
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Entered By"
            arrGrdCol(arrididx).ColumnDatafield = "Entered By"
            ' Entered By and Updated By are the widest columns at 250, wider than Booking Text at
            ' 200.
            arrGrdCol(arrididx).ColumnWidth = 250
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Date Updated"
            arrGrdCol(arrididx).ColumnDatafield = "Date Updated"
            arrGrdCol(arrididx).ColumnWidth = 100
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Updated By"
            arrGrdCol(arrididx).ColumnDatafield = "Updated By"
            arrGrdCol(arrididx).ColumnWidth = 250
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Cost Center"
            arrGrdCol(arrididx).ColumnDatafield = "BkgCC"
            arrGrdCol(arrididx).ColumnWidth = 100
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            arrGrdCol(arrididx).ColumnName = "Cost Object"
            arrGrdCol(arrididx).ColumnDatafield = "BkgCO"
            arrGrdCol(arrididx).ColumnWidth = 100
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            arrididx = arrididx + 1
            ReDim Preserve arrGrdCol(arrididx)
            ' Last entry, index 23. With it, the widths of all 24 columns add up to 2570.
            arrGrdCol(arrididx).ColumnName = "Supplier Voucher"
            arrGrdCol(arrididx).ColumnDatafield = "BkgSupVoucherNr"
            arrGrdCol(arrididx).ColumnWidth = 100
            arrGrdCol(arrididx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft


        Catch ex As System.Exception

        End Try

    End Sub
    ''' <summary>
    ''' Fills arrGrdCol with a second layout of 16 entries, indices 0 to 15, replacing whatever
    ''' LoadGridNames left there. Amounts are split into separate debit and credit columns, and VAT
    ''' account, VAT percent, side and foreign-currency VAT columns are added. Exceptions end the
    ''' method through the empty Catch, as in LoadGridNames.
    ''' </summary>
    Private Sub SB_LoadGridNames()

        Try
            ' Starts from an empty array, so the layout holds only the 16 entries written below.
            arrGrdCol = Nothing

            ' Short is ample for 16 entries. Because intArrIndex + 1 yields an Integer, assigning
            ' it back relies on Option Strict Off for the implicit narrowing.
            Dim intArrIndex As Short = 0


            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "Account"
            arrGrdCol(intArrIndex).ColumnDatafield = "Account"
            arrGrdCol(intArrIndex).ColumnWidth = 80
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            ' After this increment intArrIndex is 1, and the ReDim below makes a two-element array
            ' holding entries 0 and 1.
            intArrIndex = intArrIndex + 1


            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "Bookingtext"
            ' Both layouts read BkgText, but here the header is "Bookingtext" at width 150,
            ' against "Booking Text" at 200 in LoadGridNames.
            arrGrdCol(intArrIndex).ColumnDatafield = "BkgText"
            arrGrdCol(intArrIndex).ColumnWidth = 150
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "Debit Amt."
            ' Debit and credit each get their own right-aligned column of width 120, fed from
            ' BkgDebit and BkgCredit rather than from a single amount field.
            arrGrdCol(intArrIndex).ColumnDatafield = "BkgDebit"
            arrGrdCol(intArrIndex).ColumnWidth = 120
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "Credit Amt."
            arrGrdCol(intArrIndex).ColumnDatafield = "BkgCredit"
            arrGrdCol(intArrIndex).ColumnWidth = 120
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "FC-Code"
            arrGrdCol(intArrIndex).ColumnDatafield = "BkgFCCode"
            arrGrdCol(intArrIndex).ColumnWidth = 50
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "Exch. Rate"
            arrGrdCol(intArrIndex).ColumnDatafield = "BkgExchRate"
            arrGrdCol(intArrIndex).ColumnWidth = 100
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "FC-Amount"
            arrGrdCol(intArrIndex).ColumnDatafield = "BkgFCAmount"
            arrGrdCol(intArrIndex).ColumnWidth = 120
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "VAT-Code"
            arrGrdCol(intArrIndex).ColumnDatafield = "BkgVATCode"
            arrGrdCol(intArrIndex).ColumnWidth = 100
            ' The VAT code is centred as in LoadGridNames, but its width here is 100 instead of
            ' 80.
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "VAT-Amount"
            arrGrdCol(intArrIndex).ColumnDatafield = "BkgVATBase"
            arrGrdCol(intArrIndex).ColumnWidth = 80
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "Cost Center"
            arrGrdCol(intArrIndex).ColumnDatafield = "BkgCC"
            arrGrdCol(intArrIndex).ColumnWidth = 100
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "Cost Object"
            arrGrdCol(intArrIndex).ColumnDatafield = "BkgCO"
            arrGrdCol(intArrIndex).ColumnWidth = 100
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "VAT-Account"
            arrGrdCol(intArrIndex).ColumnDatafield = "BkgVATAccount"
            arrGrdCol(intArrIndex).ColumnWidth = 80
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "VAT-Percent"
            ' VAT-Percent is left-aligned, as are Side, FC VAT and Key below. Only the debit,
            ' credit, exchange-rate, FC-amount and VAT-amount columns are right-aligned.
            arrGrdCol(intArrIndex).ColumnDatafield = "BkgVATPercent"
            arrGrdCol(intArrIndex).ColumnWidth = 80
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "Side"
            arrGrdCol(intArrIndex).ColumnDatafield = "Side"
            arrGrdCol(intArrIndex).ColumnWidth = 80
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            ' The header "FC VAT" contains a space while its data field FCVAT does not, so the
            ' header text cannot serve as the field name.
            arrGrdCol(intArrIndex).ColumnName = "FC VAT"
            arrGrdCol(intArrIndex).ColumnDatafield = "FCVAT"
            arrGrdCol(intArrIndex).ColumnWidth = 80
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            intArrIndex = intArrIndex + 1
            ReDim Preserve arrGrdCol(intArrIndex)
            arrGrdCol(intArrIndex).ColumnName = "Key"
            ' Last entry, index 15. With it, the widths of all 16 columns add up to 1520.
            arrGrdCol(intArrIndex).ColumnDatafield = "Key"
            arrGrdCol(intArrIndex).ColumnWidth = 80
            arrGrdCol(intArrIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        Catch ex As System.Exception

        End Try

    End Sub
End Class
