' Holds the debit and credit totals and counts that live in m_uvSBook, and builds the column list
' for a ledger grid. Setting a debit or credit total also writes it, formatted, to its label,
' clears sAcctNum1 and sAcctNum2, and zeroes the matching FC amount. The two count properties only
' read and write m_uvSBook. LoadGridNamesLedger rebuilds arrGrdCol from nothing into fifteen
' entries, indexes 0 to 14, each with a header, a data field, a width and an alignment code. Any
' exception during the build is swallowed, so the array may be left part-filled.
Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    Public Property SetDebit() As Double
        Get
            Return m_uvSBook.Debit
        End Get
        Set(ByVal Value As Double)
            m_uvSBook.Debit = Value
            ' The "Standard" format shows thousands separators and two decimals, so 1234.5 appears
            ' as "1,234.50" under an English culture.
            SB_Label10.Text = Format$(m_uvSBook.Debit, "Standard")
            ' Any new debit total drops the held account numbers and the foreign-currency debit. A
            ' caller that needs them must set them again after this setter runs.
            sAcctNum1 = ""
            sAcctNum2 = ""
            m_uvSBook.DebitFC = 0
        End Set
    End Property
    Public Property SetCredit() As Double
        Get
            Return m_uvSBook.Credit
        End Get
        Set(ByVal Value As Double)
            ' This mirrors SetDebit on the credit side: label SB_Label11, the same two account
            ' numbers cleared, and CreditFC reset.
            m_uvSBook.Credit = Value
            SB_Label11.Text = Format$(m_uvSBook.Credit, "Standard")
            sAcctNum1 = ""
            sAcctNum2 = ""
            m_uvSBook.CreditFC = 0
        End Set
    End Property
    ''' <summary>
    ''' Unlike the totals, the count setters update no label and reset nothing.
    ''' </summary>
    Public Property SetDebitN() As Integer
        Get
            Return m_uvSBook.DebitN
        End Get
        Set(ByVal Value As Integer)
            m_uvSBook.DebitN = Value
        End Set
    End Property
    Public Property SetCreditN() As Integer
        Get
            Return m_uvSBook.CreditN
        End Get
        Set(ByVal Value As Integer)
            m_uvSBook.CreditN = Value
        End Set
    End Property
    Private Sub LoadGridNamesLedger()
        Try
            Dim cn As String

            Dim w As Integer
            w = 0
            ' Clearing the array first makes the ReDim Preserve below start from one empty
            ' element, so a second call never appends to an earlier list.
            arrGrdCol = Nothing
            ReDim Preserve arrGrdCol(w)
            cn = "Acct. Opp."
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "BkgAcctNumOpp"
            arrGrdCol(w).ColumnWidth = 90
            arrGrdCol(w).ColumnAlignment = 16
            ' Each block raises w by one, then ReDim Preserve grows the array by one and keeps
            ' earlier entries. The order of the blocks is therefore the column order.
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            cn = "CC/CO"
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "BkgCC"
            arrGrdCol(w).ColumnWidth = 60
            arrGrdCol(w).ColumnAlignment = 16
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            cn = "Entry Date"
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "Bkgentrydate"
            arrGrdCol(w).ColumnWidth = 90
            arrGrdCol(w).ColumnAlignment = 16
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            cn = "Voucher"
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "BkgVoucher"
            arrGrdCol(w).ColumnWidth = 60
            arrGrdCol(w).ColumnAlignment = 16
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            cn = "Grp."
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "BkgVouchergr"
            arrGrdCol(w).ColumnWidth = 50
            arrGrdCol(w).ColumnAlignment = 16
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            cn = "V. Date"
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "BkgVouDate"
            arrGrdCol(w).ColumnWidth = 80
            arrGrdCol(w).ColumnAlignment = 16
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            cn = "Text"
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "BkgText"
            arrGrdCol(w).ColumnWidth = 150
            arrGrdCol(w).ColumnAlignment = 16
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            cn = "Debit"
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "BkgamountDebit"
            arrGrdCol(w).ColumnWidth = 80
            ' Amount columns such as Debit, Credit, Balance, Exch.Rate and FC-Amount use code 64.
            ' All other columns use 16.
            arrGrdCol(w).ColumnAlignment = 64
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            cn = "Credit"
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "BkgamountCredit"
            arrGrdCol(w).ColumnWidth = 80
            arrGrdCol(w).ColumnAlignment = 64
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            cn = "Balance"
            arrGrdCol(w).ColumnName = cn
            ' This data field is named "Balance", without the Bkg prefix that the other fields
            ' carry.
            arrGrdCol(w).ColumnDatafield = "Balance"
            arrGrdCol(w).ColumnWidth = 80
            arrGrdCol(w).ColumnAlignment = 64
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            cn = "FC-Code"
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "BkgFCCode"
            arrGrdCol(w).ColumnWidth = 80
            arrGrdCol(w).ColumnAlignment = 16
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            cn = "Exch.Rate"
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "BkgExchRate"
            arrGrdCol(w).ColumnWidth = 80
            arrGrdCol(w).ColumnAlignment = 64
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            cn = "FC-Amount"
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "BkgFCAmount"
            arrGrdCol(w).ColumnWidth = 80
            arrGrdCol(w).ColumnAlignment = 64
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            cn = "Key"
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "BkgVouchseq"
            arrGrdCol(w).ColumnWidth = 80
            arrGrdCol(w).ColumnAlignment = 16
            w = w + 1
            ReDim Preserve arrGrdCol(w)
            ' This is the last entry. Here w is 14, so UBound(arrGrdCol) is 14 and the grid gets
            ' 15 columns.
            cn = "TNr"
            arrGrdCol(w).ColumnName = cn
            arrGrdCol(w).ColumnDatafield = "BkgTranNr"
            arrGrdCol(w).ColumnWidth = 80
            arrGrdCol(w).ColumnAlignment = 16
        Catch ex As Exception
            ' skip
        End Try
    End Sub

End Class
