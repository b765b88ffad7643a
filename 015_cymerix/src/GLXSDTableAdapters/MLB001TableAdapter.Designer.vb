Option Strict Off
Option Explicit On

Namespace GLXSDTableAdapters
    
    Partial Public Class MLB001TableAdapter
        Inherits Global.System.ComponentModel.Component
        
        Private _adapter As Global.System.Data.Common.DbDataAdapter
        
        Private _connection As Global.System.Data.Common.DbConnection
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private ReadOnly Property Adapter() As Global.System.Data.Common.DbDataAdapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend ReadOnly Property Connection() As Global.System.Data.Common.DbConnection
            Get
                If (Me._connection Is Nothing) Then
                    Me.InitConnection
                End If
                Return Me._connection
            End Get
        End Property
        
        'Insert and Update set their values by position: the columns of MLB001 in table order but the key
        'Cpynum, then for Update each original value, after its IsNull flag (the key has none).
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitAdapter()
            Dim factory As Global.System.Data.Common.DbProviderFactory = Global.System.Data.Common.DbProviderFactories.GetFactory("JetOleDb")
            Dim cols As New Global.System.Collections.Generic.List(Of String), sets As New Global.System.Collections.Generic.List(Of String), wheres As New Global.System.Collections.Generic.List(Of String)
            For Each col As Global.System.Data.DataColumn In New Global.cymerix.GLXSD.MLB001DataTable().Columns
                If col.AutoIncrement Then
                    wheres.Add("([" & col.ColumnName & "] = ?)")
                Else
                    cols.Add("[" & col.ColumnName & "]")
                    sets.Add("[" & col.ColumnName & "] = ?")
                    wheres.Add("((? = 1 AND [" & col.ColumnName & "] IS NULL) OR ([" & col.ColumnName & "] = ?))")
                End If
            Next
            Me._adapter = factory.CreateDataAdapter
            Me._adapter.InsertCommand = factory.CreateCommand
            Me._adapter.InsertCommand.Connection = Me.Connection
            Me._adapter.InsertCommand.CommandText = "INSERT INTO [MLB001] (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", Global.System.Linq.Enumerable.Repeat("?", cols.Count)) & ")"
            Me._adapter.UpdateCommand = factory.CreateCommand
            Me._adapter.UpdateCommand.Connection = Me.Connection
            Me._adapter.UpdateCommand.CommandText = "UPDATE [MLB001] SET " & String.Join(", ", sets) & " WHERE (" & String.Join(" AND ", wheres) & ")"
            For Each cmd As Global.System.Data.Common.DbCommand In New Global.System.Data.Common.DbCommand() {Me._adapter.InsertCommand, Me._adapter.UpdateCommand}
                For i As Integer = 1 To cmd.CommandText.Split("?"c).Length - 1
                    cmd.Parameters.Add(cmd.CreateParameter)
                Next
            Next
        End Sub
        
        'MLB001 is in the main catalog.
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitConnection()
            Me._connection = Global.System.Data.Common.DbProviderFactories.GetFactory("JetOleDb").CreateConnection
            Me._connection.ConnectionString = New Global.fennoNex.DbMainHelperDA().ConnectionString
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overloads Overridable Function Insert(ByVal CpyAdvAccount As String, ByVal CpyBCNr As Global.System.Nullable(Of Integer), ByVal CpyBESR As Boolean, ByVal Cpycomm10 As String, ByVal Cpycomm5 As String, ByVal Cpycomm6 As String, ByVal Cpycomm7 As String, ByVal Cpycomm8 As String, ByVal Cpycomm9 As String, ByVal CpyDiscAccount As String, ByVal CpyDTAid As String, ByVal CpyEnableDTA As Boolean, ByVal CpyEnableESR As Boolean, ByVal CpyESRAccount As String, ByVal CpyESRP As Boolean, ByVal CpyTNNr As Global.System.Nullable(Of Integer), ByVal CpyTolAmount As Global.System.Nullable(Of Double), ByVal CpyTolDays As Global.System.Nullable(Of Short), ByVal CpyVATOnPayment As Boolean, ByVal CpyVESRNr As String, ByVal Cpyshon As String, ByVal Cpyname As String, ByVal Cpyaddr1 As String, ByVal Cpyaddr2 As String, ByVal Cpyaddr3 As String, ByVal Cpyaddr4 As String, ByVal Cpycount As String, ByVal Cpyzipc As String, ByVal Cpyplace As String, ByVal Cpyphone As String, ByVal Cpyfax As String, ByVal Cpytelex As String, ByVal Cpycellu As String, ByVal Cpypager As String, ByVal Cpypaswr As String, ByVal Cpymdb As String, ByVal Cpycomm1 As String, ByVal Cpycomm2 As String, ByVal Cpycomm3 As String, ByVal Cpycomm4 As String, ByVal Cpyvatrefund As Global.System.Nullable(Of Double), ByVal Cpycurr As String, ByVal Cpyround As Global.System.Nullable(Of Short), ByVal Date_Entered As Global.System.Nullable(Of Date), ByVal Entered_By As String, ByVal Date_Updated As Global.System.Nullable(Of Date), ByVal Updated_By As String, ByVal Cpyvesr5digit As Boolean, ByVal Cpybirreg As String, ByVal CpyUseExchMLF010 As Boolean, ByVal CpyTrusteeExprtDone As Boolean, ByVal CpyBankBC As String, ByVal CpyDBPassword As String, ByVal Cpyvatnum As String, ByVal CpyEmail As String, ByVal HDMF As String, ByVal PHIC As String, ByVal SSS As String, ByVal TIN As String, ByVal AmendedReturn As Boolean, ByVal TaxWithHeld As Boolean, ByVal WithHoldingAgent As Boolean, ByVal TaxTreaty As Boolean, ByVal LineBusiness As String, ByVal RDOCode As String, ByVal TaxTreatyYes As String) As Integer
            If (CpyAdvAccount Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(0).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(0).Value = CType(CpyAdvAccount,String)
            End If
            If (CpyBCNr.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(1).Value = CType(CpyBCNr.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(1).Value = Global.System.DBNull.Value
            End If
            Me.Adapter.InsertCommand.Parameters(2).Value = CType(CpyBESR,Boolean)
            If (Cpycomm10 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(Cpycomm10,String)
            End If
            If (Cpycomm5 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(Cpycomm5,String)
            End If
            If (Cpycomm6 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(5).Value = CType(Cpycomm6,String)
            End If
            If (Cpycomm7 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(6).Value = CType(Cpycomm7,String)
            End If
            If (Cpycomm8 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(Cpycomm8,String)
            End If
            If (Cpycomm9 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(8).Value = CType(Cpycomm9,String)
            End If
            If (CpyDiscAccount Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(9).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(9).Value = CType(CpyDiscAccount,String)
            End If
            If (CpyDTAid Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(10).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(10).Value = CType(CpyDTAid,String)
            End If
            Me.Adapter.InsertCommand.Parameters(11).Value = CType(CpyEnableDTA,Boolean)
            Me.Adapter.InsertCommand.Parameters(12).Value = CType(CpyEnableESR,Boolean)
            If (CpyESRAccount Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(13).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(13).Value = CType(CpyESRAccount,String)
            End If
            Me.Adapter.InsertCommand.Parameters(14).Value = CType(CpyESRP,Boolean)
            If (CpyTNNr.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(CpyTNNr.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            End If
            If (CpyTolAmount.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(CpyTolAmount.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            End If
            If (CpyTolDays.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(CpyTolDays.Value,Short)
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            End If
            Me.Adapter.InsertCommand.Parameters(18).Value = CType(CpyVATOnPayment,Boolean)
            If (CpyVESRNr Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(CpyVESRNr,String)
            End If
            If (Cpyshon Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(Cpyshon,String)
            End If
            If (Cpyname Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(Cpyname,String)
            End If
            If (Cpyaddr1 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(Cpyaddr1,String)
            End If
            If (Cpyaddr2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(Cpyaddr2,String)
            End If
            If (Cpyaddr3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(Cpyaddr3,String)
            End If
            If (Cpyaddr4 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(Cpyaddr4,String)
            End If
            If (Cpycount Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(Cpycount,String)
            End If
            If (Cpyzipc Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(Cpyzipc,String)
            End If
            If (Cpyplace Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(28).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(28).Value = CType(Cpyplace,String)
            End If
            If (Cpyphone Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(29).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(29).Value = CType(Cpyphone,String)
            End If
            If (Cpyfax Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(30).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(30).Value = CType(Cpyfax,String)
            End If
            If (Cpytelex Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(31).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(31).Value = CType(Cpytelex,String)
            End If
            If (Cpycellu Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(32).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(32).Value = CType(Cpycellu,String)
            End If
            If (Cpypager Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(33).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(33).Value = CType(Cpypager,String)
            End If
            If (Cpypaswr Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(34).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(34).Value = CType(Cpypaswr,String)
            End If
            If (Cpymdb Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(35).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(35).Value = CType(Cpymdb,String)
            End If
            If (Cpycomm1 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(36).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(36).Value = CType(Cpycomm1,String)
            End If
            If (Cpycomm2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(37).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(37).Value = CType(Cpycomm2,String)
            End If
            If (Cpycomm3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(38).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(38).Value = CType(Cpycomm3,String)
            End If
            If (Cpycomm4 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(39).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(39).Value = CType(Cpycomm4,String)
            End If
            If (Cpyvatrefund.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(40).Value = CType(Cpyvatrefund.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(40).Value = Global.System.DBNull.Value
            End If
            If (Cpycurr Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(41).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(Cpycurr,String)
            End If
            If (Cpyround.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(Cpyround.Value,Short)
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = Global.System.DBNull.Value
            End If
            If (Date_Entered.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(Date_Entered.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = Global.System.DBNull.Value
            End If
            If (Entered_By Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(44).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(Entered_By,String)
            End If
            If (Date_Updated.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(Date_Updated.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = Global.System.DBNull.Value
            End If
            If (Updated_By Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(46).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(Updated_By,String)
            End If
            Me.Adapter.InsertCommand.Parameters(47).Value = CType(Cpyvesr5digit,Boolean)
            If (Cpybirreg Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(48).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(48).Value = CType(Cpybirreg,String)
            End If
            Me.Adapter.InsertCommand.Parameters(49).Value = CType(CpyUseExchMLF010,Boolean)
            Me.Adapter.InsertCommand.Parameters(50).Value = CType(CpyTrusteeExprtDone,Boolean)
            If (CpyBankBC Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(51).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(51).Value = CType(CpyBankBC,String)
            End If
            If (CpyDBPassword Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(52).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(52).Value = CType(CpyDBPassword,String)
            End If
            If (Cpyvatnum Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(53).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(53).Value = CType(Cpyvatnum,String)
            End If
            If (CpyEmail Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(54).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(54).Value = CType(CpyEmail,String)
            End If
            If (HDMF Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(55).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(55).Value = CType(HDMF,String)
            End If
            If (PHIC Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(56).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(56).Value = CType(PHIC,String)
            End If
            If (SSS Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(57).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(57).Value = CType(SSS,String)
            End If
            If (TIN Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(58).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(58).Value = CType(TIN,String)
            End If
            Me.Adapter.InsertCommand.Parameters(59).Value = CType(AmendedReturn,Boolean)
            Me.Adapter.InsertCommand.Parameters(60).Value = CType(TaxWithHeld,Boolean)
            Me.Adapter.InsertCommand.Parameters(61).Value = CType(WithHoldingAgent,Boolean)
            Me.Adapter.InsertCommand.Parameters(62).Value = CType(TaxTreaty,Boolean)
            If (LineBusiness Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(63).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(63).Value = CType(LineBusiness,String)
            End If
            If (RDOCode Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(64).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(64).Value = CType(RDOCode,String)
            End If
            If (TaxTreatyYes Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(65).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(65).Value = CType(TaxTreatyYes,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
            If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.InsertCommand.Connection.Open
            End If
            Try 
                Dim returnValue As Integer = Me.Adapter.InsertCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.InsertCommand.Connection.Close
                End If
            End Try
        End Function
    End Class
    
End Namespace
