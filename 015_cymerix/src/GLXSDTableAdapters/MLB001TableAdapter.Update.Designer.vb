Namespace GLXSDTableAdapters
    
    Partial Public Class MLB001TableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
        Public Overloads Overridable Function Update( _
                    ByVal CpyAdvAccount As String,  _
                    ByVal CpyBCNr As Global.System.Nullable(Of Integer),  _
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
                    ByVal CpyTNNr As Global.System.Nullable(Of Integer),  _
                    ByVal CpyTolAmount As Global.System.Nullable(Of Double),  _
                    ByVal CpyTolDays As Global.System.Nullable(Of Short),  _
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
                    ByVal Cpyvatrefund As Global.System.Nullable(Of Double),  _
                    ByVal Cpycurr As String,  _
                    ByVal Cpyround As Global.System.Nullable(Of Short),  _
                    ByVal Date_Entered As Global.System.Nullable(Of Date),  _
                    ByVal Entered_By As String,  _
                    ByVal Date_Updated As Global.System.Nullable(Of Date),  _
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
                    ByVal TaxTreatyYes As String,  _
                    ByVal Original_CpyAdvAccount As String,  _
                    ByVal Original_CpyBCNr As Global.System.Nullable(Of Integer),  _
                    ByVal Original_CpyBESR As Boolean,  _
                    ByVal Original_Cpycomm10 As String,  _
                    ByVal Original_Cpycomm5 As String,  _
                    ByVal Original_Cpycomm6 As String,  _
                    ByVal Original_Cpycomm7 As String,  _
                    ByVal Original_Cpycomm8 As String,  _
                    ByVal Original_Cpycomm9 As String,  _
                    ByVal Original_CpyDiscAccount As String,  _
                    ByVal Original_CpyDTAid As String,  _
                    ByVal Original_CpyEnableDTA As Boolean,  _
                    ByVal Original_CpyEnableESR As Boolean,  _
                    ByVal Original_CpyESRAccount As String,  _
                    ByVal Original_CpyESRP As Boolean,  _
                    ByVal Original_CpyTNNr As Global.System.Nullable(Of Integer),  _
                    ByVal Original_CpyTolAmount As Global.System.Nullable(Of Double),  _
                    ByVal Original_CpyTolDays As Global.System.Nullable(Of Short),  _
                    ByVal Original_CpyVATOnPayment As Boolean,  _
                    ByVal Original_CpyVESRNr As String,  _
                    ByVal Original_Cpynum As Integer,  _
                    ByVal Original_Cpyshon As String,  _
                    ByVal Original_Cpyname As String,  _
                    ByVal Original_Cpyaddr1 As String,  _
                    ByVal Original_Cpyaddr2 As String,  _
                    ByVal Original_Cpyaddr3 As String,  _
                    ByVal Original_Cpyaddr4 As String,  _
                    ByVal Original_Cpycount As String,  _
                    ByVal Original_Cpyzipc As String,  _
                    ByVal Original_Cpyplace As String,  _
                    ByVal Original_Cpyphone As String,  _
                    ByVal Original_Cpyfax As String,  _
                    ByVal Original_Cpytelex As String,  _
                    ByVal Original_Cpycellu As String,  _
                    ByVal Original_Cpypager As String,  _
                    ByVal Original_Cpypaswr As String,  _
                    ByVal Original_Cpymdb As String,  _
                    ByVal Original_Cpycomm1 As String,  _
                    ByVal Original_Cpycomm2 As String,  _
                    ByVal Original_Cpycomm3 As String,  _
                    ByVal Original_Cpycomm4 As String,  _
                    ByVal Original_Cpyvatrefund As Global.System.Nullable(Of Double),  _
                    ByVal Original_Cpycurr As String,  _
                    ByVal Original_Cpyround As Global.System.Nullable(Of Short),  _
                    ByVal Original_Date_Entered As Global.System.Nullable(Of Date),  _
                    ByVal Original_Entered_By As String,  _
                    ByVal Original_Date_Updated As Global.System.Nullable(Of Date),  _
                    ByVal Original_Updated_By As String,  _
                    ByVal Original_Cpyvesr5digit As Boolean,  _
                    ByVal Original_Cpybirreg As String,  _
                    ByVal Original_CpyUseExchMLF010 As Boolean,  _
                    ByVal Original_CpyTrusteeExprtDone As Boolean,  _
                    ByVal Original_CpyBankBC As String,  _
                    ByVal Original_CpyDBPassword As String,  _
                    ByVal Original_Cpyvatnum As String,  _
                    ByVal Original_CpyEmail As String,  _
                    ByVal Original_HDMF As String,  _
                    ByVal Original_PHIC As String,  _
                    ByVal Original_SSS As String,  _
                    ByVal Original_TIN As String,  _
                    ByVal Original_AmendedReturn As Boolean,  _
                    ByVal Original_TaxWithHeld As Boolean,  _
                    ByVal Original_WithHoldingAgent As Boolean,  _
                    ByVal Original_TaxTreaty As Boolean,  _
                    ByVal Original_LineBusiness As String,  _
                    ByVal Original_RDOCode As String,  _
                    ByVal Original_TaxTreatyYes As String) As Integer
            If (CpyAdvAccount Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(0).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(0).Value = CType(CpyAdvAccount,String)
            End If
            If (CpyBCNr.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(1).Value = CType(CpyBCNr.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(1).Value = Global.System.DBNull.Value
            End If
            Me.Adapter.UpdateCommand.Parameters(2).Value = CType(CpyBESR,Boolean)
            If (Cpycomm10 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(3).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(3).Value = CType(Cpycomm10,String)
            End If
            If (Cpycomm5 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(4).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(4).Value = CType(Cpycomm5,String)
            End If
            If (Cpycomm6 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(5).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(5).Value = CType(Cpycomm6,String)
            End If
            If (Cpycomm7 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(6).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(6).Value = CType(Cpycomm7,String)
            End If
            If (Cpycomm8 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(7).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(7).Value = CType(Cpycomm8,String)
            End If
            If (Cpycomm9 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(8).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(8).Value = CType(Cpycomm9,String)
            End If
            If (CpyDiscAccount Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(9).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(9).Value = CType(CpyDiscAccount,String)
            End If
            If (CpyDTAid Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(10).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(10).Value = CType(CpyDTAid,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(11).Value = CType(CpyEnableDTA,Boolean)
            Me.Adapter.UpdateCommand.Parameters(12).Value = CType(CpyEnableESR,Boolean)
            If (CpyESRAccount Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(13).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(13).Value = CType(CpyESRAccount,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(14).Value = CType(CpyESRP,Boolean)
            If (CpyTNNr.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(15).Value = CType(CpyTNNr.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(15).Value = Global.System.DBNull.Value
            End If
            If (CpyTolAmount.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(16).Value = CType(CpyTolAmount.Value,Double)
            Else
                Me.Adapter.UpdateCommand.Parameters(16).Value = Global.System.DBNull.Value
            End If
            If (CpyTolDays.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(17).Value = CType(CpyTolDays.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(17).Value = Global.System.DBNull.Value
            End If
            Me.Adapter.UpdateCommand.Parameters(18).Value = CType(CpyVATOnPayment,Boolean)
            If (CpyVESRNr Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(19).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(19).Value = CType(CpyVESRNr,String)
            End If
            If (Cpyshon Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(20).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(20).Value = CType(Cpyshon,String)
            End If
            If (Cpyname Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(21).Value = CType(Cpyname,String)
            End If
            If (Cpyaddr1 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(22).Value = CType(Cpyaddr1,String)
            End If
            If (Cpyaddr2 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(23).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(23).Value = CType(Cpyaddr2,String)
            End If
            If (Cpyaddr3 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(24).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(24).Value = CType(Cpyaddr3,String)
            End If
            If (Cpyaddr4 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(25).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(25).Value = CType(Cpyaddr4,String)
            End If
            If (Cpycount Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(26).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(26).Value = CType(Cpycount,String)
            End If
            If (Cpyzipc Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(27).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(27).Value = CType(Cpyzipc,String)
            End If
            If (Cpyplace Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(28).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(28).Value = CType(Cpyplace,String)
            End If
            If (Cpyphone Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(29).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(29).Value = CType(Cpyphone,String)
            End If
            If (Cpyfax Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(30).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(30).Value = CType(Cpyfax,String)
            End If
            If (Cpytelex Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(31).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(31).Value = CType(Cpytelex,String)
            End If
            If (Cpycellu Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(32).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(32).Value = CType(Cpycellu,String)
            End If
            If (Cpypager Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(33).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(33).Value = CType(Cpypager,String)
            End If
            If (Cpypaswr Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(34).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(34).Value = CType(Cpypaswr,String)
            End If
            If (Cpymdb Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(35).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(35).Value = CType(Cpymdb,String)
            End If
            If (Cpycomm1 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(36).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(36).Value = CType(Cpycomm1,String)
            End If
            If (Cpycomm2 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(37).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(37).Value = CType(Cpycomm2,String)
            End If
            If (Cpycomm3 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(38).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(38).Value = CType(Cpycomm3,String)
            End If
            If (Cpycomm4 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(39).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(39).Value = CType(Cpycomm4,String)
            End If
            If (Cpyvatrefund.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(40).Value = CType(Cpyvatrefund.Value,Double)
            Else
                Me.Adapter.UpdateCommand.Parameters(40).Value = Global.System.DBNull.Value
            End If
            If (Cpycurr Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(41).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(41).Value = CType(Cpycurr,String)
            End If
            If (Cpyround.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(42).Value = CType(Cpyround.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(42).Value = Global.System.DBNull.Value
            End If
            If (Date_Entered.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(43).Value = CType(Date_Entered.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(43).Value = Global.System.DBNull.Value
            End If
            If (Entered_By Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(44).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(44).Value = CType(Entered_By,String)
            End If
            If (Date_Updated.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(45).Value = CType(Date_Updated.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(45).Value = Global.System.DBNull.Value
            End If
            If (Updated_By Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(46).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(46).Value = CType(Updated_By,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(47).Value = CType(Cpyvesr5digit,Boolean)
            If (Cpybirreg Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(48).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(48).Value = CType(Cpybirreg,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(49).Value = CType(CpyUseExchMLF010,Boolean)
            Me.Adapter.UpdateCommand.Parameters(50).Value = CType(CpyTrusteeExprtDone,Boolean)
            If (CpyBankBC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(51).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(51).Value = CType(CpyBankBC,String)
            End If
            If (CpyDBPassword Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(52).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(52).Value = CType(CpyDBPassword,String)
            End If
            If (Cpyvatnum Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(53).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(53).Value = CType(Cpyvatnum,String)
            End If
            If (CpyEmail Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(54).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(54).Value = CType(CpyEmail,String)
            End If
            If (HDMF Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(55).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(55).Value = CType(HDMF,String)
            End If
            If (PHIC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(56).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(56).Value = CType(PHIC,String)
            End If
            If (SSS Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(57).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(57).Value = CType(SSS,String)
            End If
            If (TIN Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(58).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(58).Value = CType(TIN,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(59).Value = CType(AmendedReturn,Boolean)
            Me.Adapter.UpdateCommand.Parameters(60).Value = CType(TaxWithHeld,Boolean)
            Me.Adapter.UpdateCommand.Parameters(61).Value = CType(WithHoldingAgent,Boolean)
            Me.Adapter.UpdateCommand.Parameters(62).Value = CType(TaxTreaty,Boolean)
            If (LineBusiness Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(63).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(63).Value = CType(LineBusiness,String)
            End If
            If (RDOCode Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(64).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(64).Value = CType(RDOCode,String)
            End If
            If (TaxTreatyYes Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(65).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(65).Value = CType(TaxTreatyYes,String)
            End If
            If (Original_CpyAdvAccount Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(66).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(67).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(66).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(67).Value = CType(Original_CpyAdvAccount,String)
            End If
            If (Original_CpyBCNr.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(68).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(69).Value = CType(Original_CpyBCNr.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(68).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(69).Value = Global.System.DBNull.Value
            End If
            Me.Adapter.UpdateCommand.Parameters(70).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(71).Value = CType(Original_CpyBESR,Boolean)
            If (Original_Cpycomm10 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(72).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(73).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(72).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(73).Value = CType(Original_Cpycomm10,String)
            End If
            If (Original_Cpycomm5 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(74).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(75).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(74).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(75).Value = CType(Original_Cpycomm5,String)
            End If
            If (Original_Cpycomm6 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(76).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(77).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(76).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(77).Value = CType(Original_Cpycomm6,String)
            End If
            If (Original_Cpycomm7 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(78).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(79).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(78).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(79).Value = CType(Original_Cpycomm7,String)
            End If
            If (Original_Cpycomm8 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(80).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(81).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(80).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(81).Value = CType(Original_Cpycomm8,String)
            End If
            If (Original_Cpycomm9 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(82).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(83).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(82).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(83).Value = CType(Original_Cpycomm9,String)
            End If
            If (Original_CpyDiscAccount Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(84).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(85).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(84).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(85).Value = CType(Original_CpyDiscAccount,String)
            End If
            If (Original_CpyDTAid Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(86).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(87).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(86).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(87).Value = CType(Original_CpyDTAid,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(88).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(89).Value = CType(Original_CpyEnableDTA,Boolean)
            Me.Adapter.UpdateCommand.Parameters(90).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(91).Value = CType(Original_CpyEnableESR,Boolean)
            If (Original_CpyESRAccount Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(92).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(93).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(92).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(93).Value = CType(Original_CpyESRAccount,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(94).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(95).Value = CType(Original_CpyESRP,Boolean)
            If (Original_CpyTNNr.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(96).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(97).Value = CType(Original_CpyTNNr.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(96).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(97).Value = Global.System.DBNull.Value
            End If
            If (Original_CpyTolAmount.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(98).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(99).Value = CType(Original_CpyTolAmount.Value,Double)
            Else
                Me.Adapter.UpdateCommand.Parameters(98).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(99).Value = Global.System.DBNull.Value
            End If
            If (Original_CpyTolDays.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(100).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(101).Value = CType(Original_CpyTolDays.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(100).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(101).Value = Global.System.DBNull.Value
            End If
            Me.Adapter.UpdateCommand.Parameters(102).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(103).Value = CType(Original_CpyVATOnPayment,Boolean)
            If (Original_CpyVESRNr Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(104).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(105).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(104).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(105).Value = CType(Original_CpyVESRNr,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(106).Value = CType(Original_Cpynum,Integer)
            If (Original_Cpyshon Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(107).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(108).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(107).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(108).Value = CType(Original_Cpyshon,String)
            End If
            If (Original_Cpyname Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(109).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(110).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(109).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(110).Value = CType(Original_Cpyname,String)
            End If
            If (Original_Cpyaddr1 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(111).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(112).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(111).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(112).Value = CType(Original_Cpyaddr1,String)
            End If
            If (Original_Cpyaddr2 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(113).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(114).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(113).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(114).Value = CType(Original_Cpyaddr2,String)
            End If
            If (Original_Cpyaddr3 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(115).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(116).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(115).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(116).Value = CType(Original_Cpyaddr3,String)
            End If
            If (Original_Cpyaddr4 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(117).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(118).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(117).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(118).Value = CType(Original_Cpyaddr4,String)
            End If
            If (Original_Cpycount Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(119).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(120).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(119).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(120).Value = CType(Original_Cpycount,String)
            End If
            If (Original_Cpyzipc Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(121).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(122).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(121).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(122).Value = CType(Original_Cpyzipc,String)
            End If
            If (Original_Cpyplace Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(123).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(124).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(123).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(124).Value = CType(Original_Cpyplace,String)
            End If
            If (Original_Cpyphone Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(125).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(126).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(125).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(126).Value = CType(Original_Cpyphone,String)
            End If
            If (Original_Cpyfax Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(127).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(128).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(127).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(128).Value = CType(Original_Cpyfax,String)
            End If
            If (Original_Cpytelex Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(129).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(130).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(129).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(130).Value = CType(Original_Cpytelex,String)
            End If
            If (Original_Cpycellu Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(131).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(132).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(131).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(132).Value = CType(Original_Cpycellu,String)
            End If
            If (Original_Cpypager Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(133).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(134).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(133).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(134).Value = CType(Original_Cpypager,String)
            End If
            If (Original_Cpypaswr Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(135).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(136).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(135).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(136).Value = CType(Original_Cpypaswr,String)
            End If
            If (Original_Cpymdb Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(137).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(138).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(137).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(138).Value = CType(Original_Cpymdb,String)
            End If
            If (Original_Cpycomm1 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(139).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(140).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(139).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(140).Value = CType(Original_Cpycomm1,String)
            End If
            If (Original_Cpycomm2 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(141).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(142).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(141).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(142).Value = CType(Original_Cpycomm2,String)
            End If
            If (Original_Cpycomm3 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(143).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(144).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(143).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(144).Value = CType(Original_Cpycomm3,String)
            End If
            If (Original_Cpycomm4 Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(145).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(146).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(145).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(146).Value = CType(Original_Cpycomm4,String)
            End If
            If (Original_Cpyvatrefund.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(147).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(148).Value = CType(Original_Cpyvatrefund.Value,Double)
            Else
                Me.Adapter.UpdateCommand.Parameters(147).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(148).Value = Global.System.DBNull.Value
            End If
            If (Original_Cpycurr Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(149).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(150).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(149).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(150).Value = CType(Original_Cpycurr,String)
            End If
            If (Original_Cpyround.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(151).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(152).Value = CType(Original_Cpyround.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(151).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(152).Value = Global.System.DBNull.Value
            End If
            If (Original_Date_Entered.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(153).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(154).Value = CType(Original_Date_Entered.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(153).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(154).Value = Global.System.DBNull.Value
            End If
            If (Original_Entered_By Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(155).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(156).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(155).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(156).Value = CType(Original_Entered_By,String)
            End If
            If (Original_Date_Updated.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(157).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(158).Value = CType(Original_Date_Updated.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(157).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(158).Value = Global.System.DBNull.Value
            End If
            If (Original_Updated_By Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(159).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(160).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(159).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(160).Value = CType(Original_Updated_By,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(161).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(162).Value = CType(Original_Cpyvesr5digit,Boolean)
            If (Original_Cpybirreg Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(163).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(164).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(163).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(164).Value = CType(Original_Cpybirreg,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(165).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(166).Value = CType(Original_CpyUseExchMLF010,Boolean)
            Me.Adapter.UpdateCommand.Parameters(167).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(168).Value = CType(Original_CpyTrusteeExprtDone,Boolean)
            If (Original_CpyBankBC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(169).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(170).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(169).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(170).Value = CType(Original_CpyBankBC,String)
            End If
            If (Original_CpyDBPassword Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(171).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(172).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(171).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(172).Value = CType(Original_CpyDBPassword,String)
            End If
            If (Original_Cpyvatnum Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(173).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(174).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(173).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(174).Value = CType(Original_Cpyvatnum,String)
            End If
            If (Original_CpyEmail Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(175).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(176).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(175).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(176).Value = CType(Original_CpyEmail,String)
            End If
            If (Original_HDMF Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(177).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(178).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(177).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(178).Value = CType(Original_HDMF,String)
            End If
            If (Original_PHIC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(179).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(180).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(179).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(180).Value = CType(Original_PHIC,String)
            End If
            If (Original_SSS Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(181).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(182).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(181).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(182).Value = CType(Original_SSS,String)
            End If
            If (Original_TIN Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(183).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(184).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(183).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(184).Value = CType(Original_TIN,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(185).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(186).Value = CType(Original_AmendedReturn,Boolean)
            Me.Adapter.UpdateCommand.Parameters(187).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(188).Value = CType(Original_TaxWithHeld,Boolean)
            Me.Adapter.UpdateCommand.Parameters(189).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(190).Value = CType(Original_WithHoldingAgent,Boolean)
            Me.Adapter.UpdateCommand.Parameters(191).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(192).Value = CType(Original_TaxTreaty,Boolean)
            If (Original_LineBusiness Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(193).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(194).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(193).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(194).Value = CType(Original_LineBusiness,String)
            End If
            If (Original_RDOCode Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(195).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(196).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(195).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(196).Value = CType(Original_RDOCode,String)
            End If
            If (Original_TaxTreatyYes Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(197).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(198).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(197).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(198).Value = CType(Original_TaxTreatyYes,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.UpdateCommand.Connection.State
            If ((Me.Adapter.UpdateCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.UpdateCommand.Connection.Open
            End If
            Try 
                Dim returnValue As Integer = Me.Adapter.UpdateCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.UpdateCommand.Connection.Close
                End If
            End Try
        End Function
        
    End Class
    
End Namespace
