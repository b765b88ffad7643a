Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLB001DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyDBPasswordColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyDBPassword
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyvatnumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyvatnum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyEmail
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HDMFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHDMF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PHICColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPHIC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SSSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSSS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TINColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTIN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AmendedReturnColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmendedReturn
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TaxWithHeldColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxWithHeld
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property WithHoldingAgentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWithHoldingAgent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TaxTreatyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxTreaty
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LineBusinessColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLineBusiness
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RDOCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRDOCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TaxTreatyYesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxTreatyYes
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLB001Row
            Get
                Return CType(Me.Rows(index),MLB001Row)
            End Get
        End Property
        
        Public Event MLB001RowChanging As MLB001RowChangeEventHandler
        
        Public Event MLB001RowChanged As MLB001RowChangeEventHandler
        
        Public Event MLB001RowDeleting As MLB001RowChangeEventHandler
        
        Public Event MLB001RowDeleted As MLB001RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLB001Row(ByVal row As MLB001Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLB001Row( _
                    ByVal CpyAdvAccount As String,  _
                    ByVal CpyBCNr As Integer,  _
                    ByVal CpyBESR As Boolean,  _
                    ByVal Cpycomm10 As String,  _
                    ByVal Cpycomm5 As String,  _
                    ByVal Cpycomm6 As String,  _
                    ByVal Cpycomm7 As String,  _
                    ByVal Cpycomm8 As String,  _
                    ByVal Cpycomm9 As String,  _
                    ByVal CpyDiscAccount As String,  _
                    ByVal CpyDTAid As String,  _
                    ByVal CpyEnableDTA As Boolean,  _
                    ByVal CpyEnableESR As Boolean,  _
                    ByVal CpyESRAccount As String,  _
                    ByVal CpyESRP As Boolean,  _
                    ByVal CpyTNNr As Integer,  _
                    ByVal CpyTolAmount As Double,  _
                    ByVal CpyTolDays As Short,  _
                    ByVal CpyVATOnPayment As Boolean,  _
                    ByVal CpyVESRNr As String,  _
                    ByVal Cpyshon As String,  _
                    ByVal Cpyname As String,  _
                    ByVal Cpyaddr1 As String,  _
                    ByVal Cpyaddr2 As String,  _
                    ByVal Cpyaddr3 As String,  _
                    ByVal Cpyaddr4 As String,  _
                    ByVal Cpycount As String,  _
                    ByVal Cpyzipc As String,  _
                    ByVal Cpyplace As String,  _
                    ByVal Cpyphone As String,  _
                    ByVal Cpyfax As String,  _
                    ByVal Cpytelex As String,  _
                    ByVal Cpycellu As String,  _
                    ByVal Cpypager As String,  _
                    ByVal Cpypaswr As String,  _
                    ByVal Cpymdb As String,  _
                    ByVal Cpycomm1 As String,  _
                    ByVal Cpycomm2 As String,  _
                    ByVal Cpycomm3 As String,  _
                    ByVal Cpycomm4 As String,  _
                    ByVal Cpyvatrefund As Double,  _
                    ByVal Cpycurr As String,  _
                    ByVal Cpyround As Short,  _
                    ByVal Date_Entered As Date,  _
                    ByVal Entered_By As String,  _
                    ByVal Date_Updated As Date,  _
                    ByVal Updated_By As String,  _
                    ByVal Cpyvesr5digit As Boolean,  _
                    ByVal Cpybirreg As String,  _
                    ByVal CpyUseExchMLF010 As Boolean,  _
                    ByVal CpyTrusteeExprtDone As Boolean,  _
                    ByVal CpyBankBC As String,  _
                    ByVal CpyDBPassword As String,  _
                    ByVal Cpyvatnum As String,  _
                    ByVal CpyEmail As String,  _
                    ByVal HDMF As String,  _
                    ByVal PHIC As String,  _
                    ByVal SSS As String,  _
                    ByVal TIN As String,  _
                    ByVal AmendedReturn As Boolean,  _
                    ByVal TaxWithHeld As Boolean,  _
                    ByVal WithHoldingAgent As Boolean,  _
                    ByVal TaxTreaty As Boolean,  _
                    ByVal LineBusiness As String,  _
                    ByVal RDOCode As String,  _
                    ByVal TaxTreatyYes As String) As MLB001Row
            Dim rowMLB001Row As MLB001Row = CType(Me.NewRow,MLB001Row)
            Dim columnValuesArray() As Object = New Object() {CpyAdvAccount, CpyBCNr, CpyBESR, Cpycomm10, Cpycomm5, Cpycomm6, Cpycomm7, Cpycomm8, Cpycomm9, CpyDiscAccount, CpyDTAid, CpyEnableDTA, CpyEnableESR, CpyESRAccount, CpyESRP, CpyTNNr, CpyTolAmount, CpyTolDays, CpyVATOnPayment, CpyVESRNr, Nothing, Cpyshon, Cpyname, Cpyaddr1, Cpyaddr2, Cpyaddr3, Cpyaddr4, Cpycount, Cpyzipc, Cpyplace, Cpyphone, Cpyfax, Cpytelex, Cpycellu, Cpypager, Cpypaswr, Cpymdb, Cpycomm1, Cpycomm2, Cpycomm3, Cpycomm4, Cpyvatrefund, Cpycurr, Cpyround, Date_Entered, Entered_By, Date_Updated, Updated_By, Cpyvesr5digit, Cpybirreg, CpyUseExchMLF010, CpyTrusteeExprtDone, CpyBankBC, CpyDBPassword, Cpyvatnum, CpyEmail, HDMF, PHIC, SSS, TIN, AmendedReturn, TaxWithHeld, WithHoldingAgent, TaxTreaty, LineBusiness, RDOCode, TaxTreatyYes}
            rowMLB001Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLB001Row)
            Return rowMLB001Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByCpynum(ByVal Cpynum As Integer) As MLB001Row
            Return CType(Me.Rows.Find(New Object() {Cpynum}),MLB001Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLB001DataTable = CType(MyBase.Clone,MLB001DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLB001DataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnCpyAdvAccount = MyBase.Columns("CpyAdvAccount")
            Me.columnCpyBCNr = MyBase.Columns("CpyBCNr")
            Me.columnCpyBESR = MyBase.Columns("CpyBESR")
            Me.columnCpycomm10 = MyBase.Columns("Cpycomm10")
            Me.columnCpycomm5 = MyBase.Columns("Cpycomm5")
            Me.columnCpycomm6 = MyBase.Columns("Cpycomm6")
            Me.columnCpycomm7 = MyBase.Columns("Cpycomm7")
            Me.columnCpycomm8 = MyBase.Columns("Cpycomm8")
            Me.columnCpycomm9 = MyBase.Columns("Cpycomm9")
            Me.columnCpyDiscAccount = MyBase.Columns("CpyDiscAccount")
            Me.columnCpyDTAid = MyBase.Columns("CpyDTAid")
            Me.columnCpyEnableDTA = MyBase.Columns("CpyEnableDTA")
            Me.columnCpyEnableESR = MyBase.Columns("CpyEnableESR")
            Me.columnCpyESRAccount = MyBase.Columns("CpyESRAccount")
            Me.columnCpyESRP = MyBase.Columns("CpyESRP")
            Me.columnCpyTNNr = MyBase.Columns("CpyTNNr")
            Me.columnCpyTolAmount = MyBase.Columns("CpyTolAmount")
            Me.columnCpyTolDays = MyBase.Columns("CpyTolDays")
            Me.columnCpyVATOnPayment = MyBase.Columns("CpyVATOnPayment")
            Me.columnCpyVESRNr = MyBase.Columns("CpyVESRNr")
            Me.columnCpynum = MyBase.Columns("Cpynum")
            Me.columnCpyshon = MyBase.Columns("Cpyshon")
            Me.columnCpyname = MyBase.Columns("Cpyname")
            Me.columnCpyaddr1 = MyBase.Columns("Cpyaddr1")
            Me.columnCpyaddr2 = MyBase.Columns("Cpyaddr2")
            Me.columnCpyaddr3 = MyBase.Columns("Cpyaddr3")
            Me.columnCpyaddr4 = MyBase.Columns("Cpyaddr4")
            Me.columnCpycount = MyBase.Columns("Cpycount")
            Me.columnCpyzipc = MyBase.Columns("Cpyzipc")
            Me.columnCpyplace = MyBase.Columns("Cpyplace")
            Me.columnCpyphone = MyBase.Columns("Cpyphone")
            Me.columnCpyfax = MyBase.Columns("Cpyfax")
            Me.columnCpytelex = MyBase.Columns("Cpytelex")
            Me.columnCpycellu = MyBase.Columns("Cpycellu")
            Me.columnCpypager = MyBase.Columns("Cpypager")
            Me.columnCpypaswr = MyBase.Columns("Cpypaswr")
            Me.columnCpymdb = MyBase.Columns("Cpymdb")
            Me.columnCpycomm1 = MyBase.Columns("Cpycomm1")
            Me.columnCpycomm2 = MyBase.Columns("Cpycomm2")
            Me.columnCpycomm3 = MyBase.Columns("Cpycomm3")
            Me.columnCpycomm4 = MyBase.Columns("Cpycomm4")
            Me.columnCpyvatrefund = MyBase.Columns("Cpyvatrefund")
            Me.columnCpycurr = MyBase.Columns("Cpycurr")
            Me.columnCpyround = MyBase.Columns("Cpyround")
            Me.columnDate_Entered = MyBase.Columns("Date Entered")
            Me.columnEntered_By = MyBase.Columns("Entered By")
            Me.columnDate_Updated = MyBase.Columns("Date Updated")
            Me.columnUpdated_By = MyBase.Columns("Updated By")
            Me.columnCpyvesr5digit = MyBase.Columns("Cpyvesr5digit")
            Me.columnCpybirreg = MyBase.Columns("Cpybirreg")
            Me.columnCpyUseExchMLF010 = MyBase.Columns("CpyUseExchMLF010")
            Me.columnCpyTrusteeExprtDone = MyBase.Columns("CpyTrusteeExprtDone")
            Me.columnCpyBankBC = MyBase.Columns("CpyBankBC")
            Me.columnCpyDBPassword = MyBase.Columns("CpyDBPassword")
            Me.columnCpyvatnum = MyBase.Columns("Cpyvatnum")
            Me.columnCpyEmail = MyBase.Columns("CpyEmail")
            Me.columnHDMF = MyBase.Columns("HDMF")
            Me.columnPHIC = MyBase.Columns("PHIC")
            Me.columnSSS = MyBase.Columns("SSS")
            Me.columnTIN = MyBase.Columns("TIN")
            Me.columnAmendedReturn = MyBase.Columns("AmendedReturn")
            Me.columnTaxWithHeld = MyBase.Columns("TaxWithHeld")
            Me.columnWithHoldingAgent = MyBase.Columns("WithHoldingAgent")
            Me.columnTaxTreaty = MyBase.Columns("TaxTreaty")
            Me.columnLineBusiness = MyBase.Columns("LineBusiness")
            Me.columnRDOCode = MyBase.Columns("RDOCode")
            Me.columnTaxTreatyYes = MyBase.Columns("TaxTreatyYes")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnCpyAdvAccount = New Global.System.Data.DataColumn("CpyAdvAccount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyAdvAccount)
            Me.columnCpyBCNr = New Global.System.Data.DataColumn("CpyBCNr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyBCNr)
            Me.columnCpyBESR = New Global.System.Data.DataColumn("CpyBESR", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyBESR)
            Me.columnCpycomm10 = New Global.System.Data.DataColumn("Cpycomm10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpycomm10)
            Me.columnCpycomm5 = New Global.System.Data.DataColumn("Cpycomm5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpycomm5)
            Me.columnCpycomm6 = New Global.System.Data.DataColumn("Cpycomm6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpycomm6)
            Me.columnCpycomm7 = New Global.System.Data.DataColumn("Cpycomm7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpycomm7)
            Me.columnCpycomm8 = New Global.System.Data.DataColumn("Cpycomm8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpycomm8)
            Me.columnCpycomm9 = New Global.System.Data.DataColumn("Cpycomm9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpycomm9)
            Me.columnCpyDiscAccount = New Global.System.Data.DataColumn("CpyDiscAccount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyDiscAccount)
            Me.columnCpyDTAid = New Global.System.Data.DataColumn("CpyDTAid", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyDTAid)
            Me.columnCpyEnableDTA = New Global.System.Data.DataColumn("CpyEnableDTA", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyEnableDTA)
            Me.columnCpyEnableESR = New Global.System.Data.DataColumn("CpyEnableESR", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyEnableESR)
            Me.columnCpyESRAccount = New Global.System.Data.DataColumn("CpyESRAccount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyESRAccount)
            Me.columnCpyESRP = New Global.System.Data.DataColumn("CpyESRP", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyESRP)
            Me.columnCpyTNNr = New Global.System.Data.DataColumn("CpyTNNr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyTNNr)
            Me.columnCpyTolAmount = New Global.System.Data.DataColumn("CpyTolAmount", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyTolAmount)
            Me.columnCpyTolDays = New Global.System.Data.DataColumn("CpyTolDays", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyTolDays)
            Me.columnCpyVATOnPayment = New Global.System.Data.DataColumn("CpyVATOnPayment", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyVATOnPayment)
            Me.columnCpyVESRNr = New Global.System.Data.DataColumn("CpyVESRNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyVESRNr)
            Me.columnCpynum = New Global.System.Data.DataColumn("Cpynum", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpynum)
            Me.columnCpyshon = New Global.System.Data.DataColumn("Cpyshon", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyshon)
            Me.columnCpyname = New Global.System.Data.DataColumn("Cpyname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyname)
            Me.columnCpyaddr1 = New Global.System.Data.DataColumn("Cpyaddr1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyaddr1)
            Me.columnCpyaddr2 = New Global.System.Data.DataColumn("Cpyaddr2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyaddr2)
            Me.columnCpyaddr3 = New Global.System.Data.DataColumn("Cpyaddr3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyaddr3)
            Me.columnCpyaddr4 = New Global.System.Data.DataColumn("Cpyaddr4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyaddr4)
            Me.columnCpycount = New Global.System.Data.DataColumn("Cpycount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpycount)
            Me.columnCpyzipc = New Global.System.Data.DataColumn("Cpyzipc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyzipc)
            Me.columnCpyplace = New Global.System.Data.DataColumn("Cpyplace", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyplace)
            Me.columnCpyphone = New Global.System.Data.DataColumn("Cpyphone", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyphone)
            Me.columnCpyfax = New Global.System.Data.DataColumn("Cpyfax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyfax)
            Me.columnCpytelex = New Global.System.Data.DataColumn("Cpytelex", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpytelex)
            Me.columnCpycellu = New Global.System.Data.DataColumn("Cpycellu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpycellu)
            Me.columnCpypager = New Global.System.Data.DataColumn("Cpypager", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpypager)
            Me.columnCpypaswr = New Global.System.Data.DataColumn("Cpypaswr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpypaswr)
            Me.columnCpymdb = New Global.System.Data.DataColumn("Cpymdb", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpymdb)
            Me.columnCpycomm1 = New Global.System.Data.DataColumn("Cpycomm1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpycomm1)
            Me.columnCpycomm2 = New Global.System.Data.DataColumn("Cpycomm2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpycomm2)
            Me.columnCpycomm3 = New Global.System.Data.DataColumn("Cpycomm3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpycomm3)
            Me.columnCpycomm4 = New Global.System.Data.DataColumn("Cpycomm4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpycomm4)
            Me.columnCpyvatrefund = New Global.System.Data.DataColumn("Cpyvatrefund", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyvatrefund)
            Me.columnCpycurr = New Global.System.Data.DataColumn("Cpycurr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpycurr)
            Me.columnCpyround = New Global.System.Data.DataColumn("Cpyround", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyround)
            Me.columnDate_Entered = New Global.System.Data.DataColumn("Date Entered", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Entered)
            Me.columnEntered_By = New Global.System.Data.DataColumn("Entered By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntered_By)
            Me.columnDate_Updated = New Global.System.Data.DataColumn("Date Updated", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Updated)
            Me.columnUpdated_By = New Global.System.Data.DataColumn("Updated By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpdated_By)
            Me.columnCpyvesr5digit = New Global.System.Data.DataColumn("Cpyvesr5digit", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyvesr5digit)
            Me.columnCpybirreg = New Global.System.Data.DataColumn("Cpybirreg", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpybirreg)
            Me.columnCpyUseExchMLF010 = New Global.System.Data.DataColumn("CpyUseExchMLF010", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyUseExchMLF010)
            Me.columnCpyTrusteeExprtDone = New Global.System.Data.DataColumn("CpyTrusteeExprtDone", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyTrusteeExprtDone)
            Me.columnCpyBankBC = New Global.System.Data.DataColumn("CpyBankBC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyBankBC)
            Me.columnCpyDBPassword = New Global.System.Data.DataColumn("CpyDBPassword", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyDBPassword)
            Me.columnCpyvatnum = New Global.System.Data.DataColumn("Cpyvatnum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyvatnum)
            Me.columnCpyEmail = New Global.System.Data.DataColumn("CpyEmail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpyEmail)
            Me.columnHDMF = New Global.System.Data.DataColumn("HDMF", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHDMF)
            Me.columnPHIC = New Global.System.Data.DataColumn("PHIC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPHIC)
            Me.columnSSS = New Global.System.Data.DataColumn("SSS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSSS)
            Me.columnTIN = New Global.System.Data.DataColumn("TIN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTIN)
            Me.columnAmendedReturn = New Global.System.Data.DataColumn("AmendedReturn", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmendedReturn)
            Me.columnTaxWithHeld = New Global.System.Data.DataColumn("TaxWithHeld", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxWithHeld)
            Me.columnWithHoldingAgent = New Global.System.Data.DataColumn("WithHoldingAgent", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWithHoldingAgent)
            Me.columnTaxTreaty = New Global.System.Data.DataColumn("TaxTreaty", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxTreaty)
            Me.columnLineBusiness = New Global.System.Data.DataColumn("LineBusiness", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineBusiness)
            Me.columnRDOCode = New Global.System.Data.DataColumn("RDOCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRDOCode)
            Me.columnTaxTreatyYes = New Global.System.Data.DataColumn("TaxTreatyYes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaxTreatyYes)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnCpynum}, true))
            Me.columnCpyAdvAccount.MaxLength = 10
            Me.columnCpycomm10.MaxLength = 30
            Me.columnCpycomm5.MaxLength = 30
            Me.columnCpycomm6.MaxLength = 30
            Me.columnCpycomm7.MaxLength = 30
            Me.columnCpycomm8.MaxLength = 30
            Me.columnCpycomm9.MaxLength = 30
            Me.columnCpyDiscAccount.MaxLength = 10
            Me.columnCpyDTAid.MaxLength = 5
            Me.columnCpyESRAccount.MaxLength = 10
            Me.columnCpyVESRNr.MaxLength = 11
            Me.columnCpynum.AutoIncrement = true
            Me.columnCpynum.AllowDBNull = false
            Me.columnCpynum.Unique = true
            Me.columnCpyshon.MaxLength = 10
            Me.columnCpyname.MaxLength = 30
            Me.columnCpyaddr1.MaxLength = 30
            Me.columnCpyaddr2.MaxLength = 30
            Me.columnCpyaddr3.MaxLength = 30
            Me.columnCpyaddr4.MaxLength = 30
            Me.columnCpycount.MaxLength = 3
            Me.columnCpyzipc.MaxLength = 6
            Me.columnCpyplace.MaxLength = 25
            Me.columnCpyphone.MaxLength = 20
            Me.columnCpyfax.MaxLength = 20
            Me.columnCpytelex.MaxLength = 20
            Me.columnCpycellu.MaxLength = 20
            Me.columnCpypager.MaxLength = 20
            Me.columnCpypaswr.MaxLength = 10
            Me.columnCpymdb.MaxLength = 250
            Me.columnCpycomm1.MaxLength = 30
            Me.columnCpycomm2.MaxLength = 30
            Me.columnCpycomm3.MaxLength = 30
            Me.columnCpycomm4.MaxLength = 30
            Me.columnCpycurr.MaxLength = 3
            Me.columnEntered_By.MaxLength = 10
            Me.columnUpdated_By.MaxLength = 10
            Me.columnCpybirreg.MaxLength = 10
            Me.columnCpyBankBC.MaxLength = 20
            Me.columnCpyDBPassword.MaxLength = 20
            Me.columnCpyvatnum.MaxLength = 30
            Me.columnCpyEmail.MaxLength = 100
            Me.columnHDMF.MaxLength = 50
            Me.columnPHIC.MaxLength = 50
            Me.columnSSS.MaxLength = 50
            Me.columnTIN.MaxLength = 50
            Me.columnLineBusiness.MaxLength = 50
            Me.columnRDOCode.MaxLength = 10
            Me.columnTaxTreatyYes.MaxLength = 50
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewMLB001Row() As MLB001Row
            Return CType(Me.NewRow,MLB001Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MLB001Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MLB001Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent MLB001RowChanged(Me, New MLB001RowChangeEvent(CType(e.Row,MLB001Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent MLB001RowChanging(Me, New MLB001RowChangeEvent(CType(e.Row,MLB001Row), e.Action))
        End Sub
        
    End Class
    
End Class
