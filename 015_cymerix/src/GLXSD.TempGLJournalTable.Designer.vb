Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class TempGLJournalDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnBkgvouchergr As Global.System.Data.DataColumn
        
        Private columnBkgvoucher As Global.System.Data.DataColumn
        
        Private columnBkgvouchseq As Global.System.Data.DataColumn
        
        Private columnBkgentrydate As Global.System.Data.DataColumn
        
        Private columnBkgvoudate As Global.System.Data.DataColumn
        
        Private columnBkgacctnum As Global.System.Data.DataColumn
        
        Private columnBkgacctnumOpp As Global.System.Data.DataColumn
        
        Private columnBkgtext As Global.System.Data.DataColumn
        
        Private columnBkgamountDebit As Global.System.Data.DataColumn
        
        Private columnBkgamountCredit As Global.System.Data.DataColumn
        
        Private columnBkgvouseqvat As Global.System.Data.DataColumn
        
        Private columnBkgTranNr As Global.System.Data.DataColumn
        
        Private columnBkgFCCode As Global.System.Data.DataColumn
        
        Private columnBkgFCAmount As Global.System.Data.DataColumn
        
        Private columnBkgExchRate As Global.System.Data.DataColumn
        
        Private columnBkgVATBase As Global.System.Data.DataColumn
        
        Private columnBkgVATCode As Global.System.Data.DataColumn
        
        Private columnBkgVATPercent As Global.System.Data.DataColumn
        
        Private columnBkgVATIncl As Global.System.Data.DataColumn
        
        Private columnBkgVATFixed As Global.System.Data.DataColumn
        
        Private columnBkgOrigin As Global.System.Data.DataColumn
        
        Private columnBkgVATPaid As Global.System.Data.DataColumn
        
        Private columnBkgVATPaidDate As Global.System.Data.DataColumn
        
        Private columnBkgCC As Global.System.Data.DataColumn
        
        Private columnBkgCO As Global.System.Data.DataColumn
        
        Private columnBkgvoucher1 As Global.System.Data.DataColumn
        
        Private columnBkgtext1 As Global.System.Data.DataColumn
        
        Private columnDate_Entered As Global.System.Data.DataColumn
        
        Private columnEntered_By As Global.System.Data.DataColumn
        
        Private columnDate_Updated As Global.System.Data.DataColumn
        
        Private columnUpdated_By As Global.System.Data.DataColumn
        
        Private columnBkgVatpUsed As Global.System.Data.DataColumn
        
        Private columnICCode As Global.System.Data.DataColumn
        
        Private columnTFlag As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "TempGLJournal"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgvouchergrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvouchergr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgvoucherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvoucher
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgvouchseqColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvouchseq
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgentrydateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgentrydate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgvoudateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvoudate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgacctnumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgacctnum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgacctnumOppColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgacctnumOpp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgtextColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgtext
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgamountDebitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgamountDebit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgamountCreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgamountCredit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgvouseqvatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvouseqvat
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgTranNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgTranNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgFCCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgFCCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgFCAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgFCAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgExchRateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgExchRate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgVATBaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATBase
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgVATCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgVATPercentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATPercent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgVATInclColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATIncl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgVATFixedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATFixed
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgOriginColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgOrigin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgVATPaidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATPaid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgVATPaidDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATPaidDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgCCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgCC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgCOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgCO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Bkgvoucher1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvoucher1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Bkgtext1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgtext1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Date_EnteredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDate_Entered
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Entered_ByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntered_By
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Date_UpdatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDate_Updated
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Updated_ByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUpdated_By
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgVatpUsedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVatpUsed
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ICCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnICCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTFlag
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As TempGLJournalRow
            Get
                Return CType(Me.Rows(index),TempGLJournalRow)
            End Get
        End Property
        
        Public Event TempGLJournalRowChanging As TempGLJournalRowChangeEventHandler
        
        Public Event TempGLJournalRowChanged As TempGLJournalRowChangeEventHandler
        
        Public Event TempGLJournalRowDeleting As TempGLJournalRowChangeEventHandler
        
        Public Event TempGLJournalRowDeleted As TempGLJournalRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddTempGLJournalRow(ByVal row As TempGLJournalRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddTempGLJournalRow( _
                    ByVal Bkgvouchergr As String,  _
                    ByVal Bkgvoucher As Integer,  _
                    ByVal Bkgvouchseq As Integer,  _
                    ByVal Bkgentrydate As Date,  _
                    ByVal Bkgvoudate As Date,  _
                    ByVal Bkgacctnum As String,  _
                    ByVal BkgacctnumOpp As String,  _
                    ByVal Bkgtext As String,  _
                    ByVal BkgamountDebit As Double,  _
                    ByVal BkgamountCredit As Double,  _
                    ByVal Bkgvouseqvat As Integer,  _
                    ByVal BkgTranNr As Integer,  _
                    ByVal BkgFCCode As String,  _
                    ByVal BkgFCAmount As Double,  _
                    ByVal BkgExchRate As Double,  _
                    ByVal BkgVATBase As Double,  _
                    ByVal BkgVATCode As String,  _
                    ByVal BkgVATPercent As Double,  _
                    ByVal BkgVATIncl As Boolean,  _
                    ByVal BkgVATFixed As Boolean,  _
                    ByVal BkgOrigin As Integer,  _
                    ByVal BkgVATPaid As Boolean,  _
                    ByVal BkgVATPaidDate As Date,  _
                    ByVal BkgCC As String,  _
                    ByVal BkgCO As String,  _
                    ByVal Bkgvoucher1 As String,  _
                    ByVal Bkgtext1 As String,  _
                    ByVal Date_Entered As Date,  _
                    ByVal Entered_By As String,  _
                    ByVal Date_Updated As Date,  _
                    ByVal Updated_By As String,  _
                    ByVal BkgVatpUsed As Double,  _
                    ByVal ICCode As String,  _
                    ByVal TFlag As Integer) As TempGLJournalRow
            Dim rowTempGLJournalRow As TempGLJournalRow = CType(Me.NewRow,TempGLJournalRow)
            Dim columnValuesArray() As Object = New Object() {Bkgvouchergr, Bkgvoucher, Bkgvouchseq, Bkgentrydate, Bkgvoudate, Bkgacctnum, BkgacctnumOpp, Bkgtext, BkgamountDebit, BkgamountCredit, Bkgvouseqvat, BkgTranNr, BkgFCCode, BkgFCAmount, BkgExchRate, BkgVATBase, BkgVATCode, BkgVATPercent, BkgVATIncl, BkgVATFixed, BkgOrigin, BkgVATPaid, BkgVATPaidDate, BkgCC, BkgCO, Bkgvoucher1, Bkgtext1, Date_Entered, Entered_By, Date_Updated, Updated_By, BkgVatpUsed, ICCode, TFlag}
            rowTempGLJournalRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowTempGLJournalRow)
            Return rowTempGLJournalRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TempGLJournalDataTable = CType(MyBase.Clone,TempGLJournalDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TempGLJournalDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnBkgvouchergr = MyBase.Columns("Bkgvouchergr")
            Me.columnBkgvoucher = MyBase.Columns("Bkgvoucher")
            Me.columnBkgvouchseq = MyBase.Columns("Bkgvouchseq")
            Me.columnBkgentrydate = MyBase.Columns("Bkgentrydate")
            Me.columnBkgvoudate = MyBase.Columns("Bkgvoudate")
            Me.columnBkgacctnum = MyBase.Columns("Bkgacctnum")
            Me.columnBkgacctnumOpp = MyBase.Columns("BkgacctnumOpp")
            Me.columnBkgtext = MyBase.Columns("Bkgtext")
            Me.columnBkgamountDebit = MyBase.Columns("BkgamountDebit")
            Me.columnBkgamountCredit = MyBase.Columns("BkgamountCredit")
            Me.columnBkgvouseqvat = MyBase.Columns("Bkgvouseqvat")
            Me.columnBkgTranNr = MyBase.Columns("BkgTranNr")
            Me.columnBkgFCCode = MyBase.Columns("BkgFCCode")
            Me.columnBkgFCAmount = MyBase.Columns("BkgFCAmount")
            Me.columnBkgExchRate = MyBase.Columns("BkgExchRate")
            Me.columnBkgVATBase = MyBase.Columns("BkgVATBase")
            Me.columnBkgVATCode = MyBase.Columns("BkgVATCode")
            Me.columnBkgVATPercent = MyBase.Columns("BkgVATPercent")
            Me.columnBkgVATIncl = MyBase.Columns("BkgVATIncl")
            Me.columnBkgVATFixed = MyBase.Columns("BkgVATFixed")
            Me.columnBkgOrigin = MyBase.Columns("BkgOrigin")
            Me.columnBkgVATPaid = MyBase.Columns("BkgVATPaid")
            Me.columnBkgVATPaidDate = MyBase.Columns("BkgVATPaidDate")
            Me.columnBkgCC = MyBase.Columns("BkgCC")
            Me.columnBkgCO = MyBase.Columns("BkgCO")
            Me.columnBkgvoucher1 = MyBase.Columns("Bkgvoucher1")
            Me.columnBkgtext1 = MyBase.Columns("Bkgtext1")
            Me.columnDate_Entered = MyBase.Columns("Date Entered")
            Me.columnEntered_By = MyBase.Columns("Entered By")
            Me.columnDate_Updated = MyBase.Columns("Date Updated")
            Me.columnUpdated_By = MyBase.Columns("Updated By")
            Me.columnBkgVatpUsed = MyBase.Columns("BkgVatpUsed")
            Me.columnICCode = MyBase.Columns("ICCode")
            Me.columnTFlag = MyBase.Columns("TFlag")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnBkgvouchergr = New Global.System.Data.DataColumn("Bkgvouchergr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvouchergr)
            Me.columnBkgvoucher = New Global.System.Data.DataColumn("Bkgvoucher", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvoucher)
            Me.columnBkgvouchseq = New Global.System.Data.DataColumn("Bkgvouchseq", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvouchseq)
            Me.columnBkgentrydate = New Global.System.Data.DataColumn("Bkgentrydate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgentrydate)
            Me.columnBkgvoudate = New Global.System.Data.DataColumn("Bkgvoudate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvoudate)
            Me.columnBkgacctnum = New Global.System.Data.DataColumn("Bkgacctnum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgacctnum)
            Me.columnBkgacctnumOpp = New Global.System.Data.DataColumn("BkgacctnumOpp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgacctnumOpp)
            Me.columnBkgtext = New Global.System.Data.DataColumn("Bkgtext", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgtext)
            Me.columnBkgamountDebit = New Global.System.Data.DataColumn("BkgamountDebit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgamountDebit)
            Me.columnBkgamountCredit = New Global.System.Data.DataColumn("BkgamountCredit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgamountCredit)
            Me.columnBkgvouseqvat = New Global.System.Data.DataColumn("Bkgvouseqvat", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvouseqvat)
            Me.columnBkgTranNr = New Global.System.Data.DataColumn("BkgTranNr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgTranNr)
            Me.columnBkgFCCode = New Global.System.Data.DataColumn("BkgFCCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgFCCode)
            Me.columnBkgFCAmount = New Global.System.Data.DataColumn("BkgFCAmount", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgFCAmount)
            Me.columnBkgExchRate = New Global.System.Data.DataColumn("BkgExchRate", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgExchRate)
            Me.columnBkgVATBase = New Global.System.Data.DataColumn("BkgVATBase", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATBase)
            Me.columnBkgVATCode = New Global.System.Data.DataColumn("BkgVATCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATCode)
            Me.columnBkgVATPercent = New Global.System.Data.DataColumn("BkgVATPercent", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATPercent)
            Me.columnBkgVATIncl = New Global.System.Data.DataColumn("BkgVATIncl", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATIncl)
            Me.columnBkgVATFixed = New Global.System.Data.DataColumn("BkgVATFixed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATFixed)
            Me.columnBkgOrigin = New Global.System.Data.DataColumn("BkgOrigin", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgOrigin)
            Me.columnBkgVATPaid = New Global.System.Data.DataColumn("BkgVATPaid", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATPaid)
            Me.columnBkgVATPaidDate = New Global.System.Data.DataColumn("BkgVATPaidDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATPaidDate)
            Me.columnBkgCC = New Global.System.Data.DataColumn("BkgCC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgCC)
            Me.columnBkgCO = New Global.System.Data.DataColumn("BkgCO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgCO)
            Me.columnBkgvoucher1 = New Global.System.Data.DataColumn("Bkgvoucher1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvoucher1)
            Me.columnBkgtext1 = New Global.System.Data.DataColumn("Bkgtext1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgtext1)
            Me.columnDate_Entered = New Global.System.Data.DataColumn("Date Entered", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Entered)
            Me.columnEntered_By = New Global.System.Data.DataColumn("Entered By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntered_By)
            Me.columnDate_Updated = New Global.System.Data.DataColumn("Date Updated", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Updated)
            Me.columnUpdated_By = New Global.System.Data.DataColumn("Updated By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpdated_By)
            Me.columnBkgVatpUsed = New Global.System.Data.DataColumn("BkgVatpUsed", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVatpUsed)
            Me.columnICCode = New Global.System.Data.DataColumn("ICCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnICCode)
            Me.columnTFlag = New Global.System.Data.DataColumn("TFlag", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTFlag)
            Me.columnBkgvouchergr.MaxLength = 255
            Me.columnBkgacctnum.MaxLength = 255
            Me.columnBkgacctnumOpp.MaxLength = 255
            Me.columnBkgtext.MaxLength = 255
            Me.columnBkgFCCode.MaxLength = 255
            Me.columnBkgVATCode.MaxLength = 255
            Me.columnBkgCC.MaxLength = 255
            Me.columnBkgCO.MaxLength = 255
            Me.columnBkgvoucher1.MaxLength = 255
            Me.columnBkgtext1.MaxLength = 255
            Me.columnEntered_By.MaxLength = 255
            Me.columnUpdated_By.MaxLength = 255
            Me.columnICCode.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewTempGLJournalRow() As TempGLJournalRow
            Return CType(Me.NewRow,TempGLJournalRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TempGLJournalRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TempGLJournalRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent TempGLJournalRowChanged(Me, New TempGLJournalRowChangeEvent(CType(e.Row,TempGLJournalRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent TempGLJournalRowChanging(Me, New TempGLJournalRowChangeEvent(CType(e.Row,TempGLJournalRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent TempGLJournalRowDeleted(Me, New TempGLJournalRowChangeEvent(CType(e.Row,TempGLJournalRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent TempGLJournalRowDeleting(Me, New TempGLJournalRowChangeEvent(CType(e.Row,TempGLJournalRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveTempGLJournalRow(ByVal row As TempGLJournalRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
