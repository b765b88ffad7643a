Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet

    Partial Public Class MLGTemp_tblVAT3FixedRow
        Inherits Global.System.Data.DataRow

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property BkgVATIncl() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgVATInclColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATIncl' in table 'MLGTemp_tblVAT3Fixed' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgVATInclColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property BkgamountDebit() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgamountDebitColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountDebit' in table 'MLGTemp_tblVAT3Fixed' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgamountDebitColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property BkgamountCredit() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgamountCreditColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountCredit' in table 'MLGTemp_tblVAT3Fixed' is DBN" & _
                            "ull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgamountCreditColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property BkgVATBase() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgVATBaseColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATBase' in table 'MLGTemp_tblVAT3Fixed' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgVATBaseColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Bkgvoucher() As Integer
            Get
                Try
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgvoucherColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoucher' in table 'MLGTemp_tblVAT3Fixed' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgvoucherColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Bkgvouchseq() As Integer
            Get
                Try
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgvouchseqColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvouchseq' in table 'MLGTemp_tblVAT3Fixed' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgvouchseqColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property BkgText() As String
            Get
                Try
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgTextColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgText' in table 'MLGTemp_tblVAT3Fixed' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgTextColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Bkgvoudate() As Date
            Get
                Try
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgvoudateColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoudate' in table 'MLGTemp_tblVAT3Fixed' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgvoudateColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Bkgvatpercent() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgvatpercentColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvatpercent' in table 'MLGTemp_tblVAT3Fixed' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgvatpercentColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property BkgOrigin() As Integer
            Get
                Try
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgOriginColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgOrigin' in table 'MLGTemp_tblVAT3Fixed' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgOriginColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Entered_By() As String
            Get
                Try
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.Entered_ByColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'MLGTemp_tblVAT3Fixed' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMLGTemp_tblVAT3Fixed.Entered_ByColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property BkgVatpUsed() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgVatpUsedColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVatpUsed' in table 'MLGTemp_tblVAT3Fixed' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgVatpUsedColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Bkgacctnum() As String
            Get
                Try
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgacctnumColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgacctnum' in table 'MLGTemp_tblVAT3Fixed' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgacctnumColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgentrydateNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgentrydateColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgentrydateNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgentrydateColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgVATCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgVATCodeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgVATCodeNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgVATCodeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgVATInclNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgVATInclColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgVATInclNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgVATInclColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgamountDebitColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgamountDebitNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgamountCreditColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgamountCreditNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgVATBaseNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgVATBaseColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgVATBaseNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgVATBaseColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgvoucherNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgvoucherColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgvoucherNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgvoucherColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgvouchseqNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgvouchseqColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgvouchseqNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgvouchseqColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgTextNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgTextColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgTextNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgTextColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgvoudateNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgvoudateColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgvoudateNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgvoudateColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgvatpercentNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgvatpercentColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgvatpercentNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgvatpercentColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgOriginNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgOriginColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgOriginNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgOriginColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.Entered_ByColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetEntered_ByNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgVatpUsedNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgVatpUsedColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgVatpUsedNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgVatpUsedColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBkgacctnumNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Fixed.BkgacctnumColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBkgacctnumNull()
            Me(Me.tableMLGTemp_tblVAT3Fixed.BkgacctnumColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class MLGMatrix2Row
        Inherits Global.System.Data.DataRow

        Private tableMLGMatrix2 As MLGMatrix2DataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGMatrix2 = CType(Me.Table, MLGMatrix2DataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property CCCode() As String
            Get
                Try
                    Return CType(Me(Me.tableMLGMatrix2.CCCodeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCCode' in table 'MLGMatrix2' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMLGMatrix2.CCCodeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PercentAmount1() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGMatrix2.PercentAmount1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount1' in table 'MLGMatrix2' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGMatrix2.PercentAmount1Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PercentAmount2() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGMatrix2.PercentAmount2Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount2' in table 'MLGMatrix2' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGMatrix2.PercentAmount2Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PercentAmount3() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGMatrix2.PercentAmount3Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount3' in table 'MLGMatrix2' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGMatrix2.PercentAmount3Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PercentAmount4() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGMatrix2.PercentAmount4Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount4' in table 'MLGMatrix2' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGMatrix2.PercentAmount4Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PercentAmount5() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGMatrix2.PercentAmount5Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount5' in table 'MLGMatrix2' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGMatrix2.PercentAmount5Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PercentAmount6() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGMatrix2.PercentAmount6Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount6' in table 'MLGMatrix2' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGMatrix2.PercentAmount6Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PercentAmount7() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGMatrix2.PercentAmount7Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount7' in table 'MLGMatrix2' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGMatrix2.PercentAmount7Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PercentAmount8() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGMatrix2.PercentAmount8Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount8' in table 'MLGMatrix2' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGMatrix2.PercentAmount8Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PercentAmount9() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGMatrix2.PercentAmount9Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount9' in table 'MLGMatrix2' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGMatrix2.PercentAmount9Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PercentAmount10() As Double
            Get
                Try
                    Return CType(Me(Me.tableMLGMatrix2.PercentAmount10Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount10' in table 'MLGMatrix2' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableMLGMatrix2.PercentAmount10Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Property CCDesc() As String
            Get
                Try
                    Return CType(Me(Me.tableMLGMatrix2.CCDescColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCDesc' in table 'MLGMatrix2' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMLGMatrix2.CCDescColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Function IsCCCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix2.CCCodeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Sub SetCCCodeNull()
            Me(Me.tableMLGMatrix2.CCCodeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Function IsPercentAmount1Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix2.PercentAmount1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Sub SetPercentAmount1Null()
            Me(Me.tableMLGMatrix2.PercentAmount1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Function IsPercentAmount2Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix2.PercentAmount2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Sub SetPercentAmount2Null()
            Me(Me.tableMLGMatrix2.PercentAmount2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Function IsPercentAmount3Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix2.PercentAmount3Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Sub SetPercentAmount3Null()
            Me(Me.tableMLGMatrix2.PercentAmount3Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Function IsPercentAmount4Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix2.PercentAmount4Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Sub SetPercentAmount4Null()
            Me(Me.tableMLGMatrix2.PercentAmount4Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Function IsPercentAmount5Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix2.PercentAmount5Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Sub SetPercentAmount5Null()
            Me(Me.tableMLGMatrix2.PercentAmount5Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Function IsPercentAmount6Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix2.PercentAmount6Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Sub SetPercentAmount6Null()
            Me(Me.tableMLGMatrix2.PercentAmount6Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Function IsPercentAmount7Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix2.PercentAmount7Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Sub SetPercentAmount7Null()
            Me(Me.tableMLGMatrix2.PercentAmount7Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Function IsPercentAmount8Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix2.PercentAmount8Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Sub SetPercentAmount8Null()
            Me(Me.tableMLGMatrix2.PercentAmount8Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Function IsPercentAmount9Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix2.PercentAmount9Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Sub SetPercentAmount9Null()
            Me(Me.tableMLGMatrix2.PercentAmount9Column) = Global.System.Convert.DBNull
        End Sub

    End Class

End Class
