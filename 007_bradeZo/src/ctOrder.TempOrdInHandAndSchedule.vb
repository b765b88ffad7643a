' Defines the column layouts of three temporary tables in the class's shared tempTB structure,
' each table named by the caller's sTable. Each method resets tempTB's Fields and Indexes arrays
' with ReDim. It then fills in field names, ADO data types and, for wide-character columns,
' lengths, so a call fully replaces the field layout an earlier call left there. Because all three
' write to the same tempTB, a layout must be read after the method that builds it and before
' another of them runs. The two schedule layouts also end with an auto-increment Nr column and a
' non-primary index on it, and the second one lists its boolean columns in BitDefault.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class ctOrder
	
	''' <summary>
	''' Holds the same value as ADO's DataTypeEnum.adWChar. Fields of this type are wide-character
	''' strings and are the only ones given an explicit Len.
	''' </summary>
	Private Const adWChar As Integer = 130
	''' <summary>
	''' Holds the same value as ADO's DataTypeEnum.adBoolean and is used for the yes/no columns in
	''' all three layouts.
	''' </summary>
	Private Const adBoolean As Integer = 11
	
	''' <summary>
	''' Builds the 54-column order-in-hand layout, which mixes columns prefixed Orh and Ord with
	''' customer, currency, salesman and statistic-period columns.
	''' </summary>
	Private Sub CreateTempOrdInHand(ByVal sTable As String)
		
		' With errors resumed, a failing assignment is skipped and the rest still runs, so the
		' caller never sees an error; a failure shows only as a field left at its default.
		On Error Resume Next
		
		' ReDim without Preserve discards the previous field list. The upper bound 53 gives
		' indices 0 to 53, so adding a column means raising this bound and assigning index 54.
		ReDim tempTB.Fields(53)
		' One index slot with one field slot is sized here as in the other layouts, but no index
		' name or field is assigned to it in this layout.
		ReDim tempTB.Indexes(0)
		ReDim tempTB.Indexes(0).Fields(0)
		tempTB.Name = sTable
		tempTB.Fields(0).Name = "OrderNum"
		tempTB.Fields(0).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(1).Name = "ArtNum"
		' Only adWChar columns get a Len; integer, double, date and boolean columns leave Len at
		' its default.
		tempTB.Fields(1).Type = adWChar
		tempTB.Fields(1).Len = 30
		tempTB.Fields(2).Name = "FCTotal"
		tempTB.Fields(2).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(3).Name = "Orhvatcat"
		tempTB.Fields(3).Type = adWChar
		tempTB.Fields(3).Len = 4
		tempTB.Fields(4).Name = "Orhvatinclu"
		tempTB.Fields(4).Type = adBoolean
		tempTB.Fields(5).Name = "Orhvatp"
		tempTB.Fields(5).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(6).Name = "Orhvatp1"
		tempTB.Fields(6).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(7).Name = "Orhvatp2"
		tempTB.Fields(7).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(8).Name = "Orhvatamount0"
		tempTB.Fields(8).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(9).Name = "Orhvatamount1"
		tempTB.Fields(9).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(10).Name = "Orhvatamount2"
		tempTB.Fields(10).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(11).Name = "Orhdepo"
		tempTB.Fields(11).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(12).Name = "Orhnumcrn"
		tempTB.Fields(12).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(13).Name = "FCCode"
		tempTB.Fields(13).Type = adWChar
		tempTB.Fields(13).Len = 3
		tempTB.Fields(14).Name = "CCTotal"
		tempTB.Fields(14).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(15).Name = "CusName"
		tempTB.Fields(15).Type = adWChar
		tempTB.Fields(15).Len = 50
		tempTB.Fields(16).Name = "StatMonth"
		tempTB.Fields(16).Type = adWChar
		tempTB.Fields(16).Len = 40
		tempTB.Fields(17).Name = "StatYear"
		tempTB.Fields(17).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(18).Name = "StatMonthNum"
		tempTB.Fields(18).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(19).Name = "CusNum"
		tempTB.Fields(19).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(20).Name = "ConNr"
		tempTB.Fields(20).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(21).Name = "OrdDate"
		tempTB.Fields(21).Type = ADODB.DataTypeEnum.adDate
		tempTB.Fields(22).Name = "OrdDisc"
		tempTB.Fields(22).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(23).Name = "OrdDisc1"
		tempTB.Fields(23).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(24).Name = "OrdDisc2"
		tempTB.Fields(24).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(25).Name = "OrdPPrice"
		tempTB.Fields(25).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(26).Name = "Ordunit"
		tempTB.Fields(26).Type = adWChar
		tempTB.Fields(26).Len = 20
		tempTB.Fields(27).Name = "Orhpartialinv"
		tempTB.Fields(27).Type = adBoolean
		tempTB.Fields(28).Name = "Orhdateor"
		tempTB.Fields(28).Type = ADODB.DataTypeEnum.adDate
		tempTB.Fields(29).Name = "Orhdatedoc"
		tempTB.Fields(29).Type = ADODB.DataTypeEnum.adDate
		tempTB.Fields(30).Name = "Orhdateqtndoc"
		tempTB.Fields(30).Type = ADODB.DataTypeEnum.adDate
		tempTB.Fields(31).Name = "Orhdatecondoc"
		tempTB.Fields(31).Type = ADODB.DataTypeEnum.adDate
		tempTB.Fields(32).Name = "Ordkey"
		tempTB.Fields(32).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(33).Name = "Ordexchrate"
		tempTB.Fields(33).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(34).Name = "Orhsales"
		tempTB.Fields(34).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(35).Name = "Orhmail"
		tempTB.Fields(35).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(36).Name = "Orhpurchasenum"
		tempTB.Fields(36).Type = adWChar
		tempTB.Fields(36).Len = 25
		tempTB.Fields(37).Name = "Orhvatamount"
		tempTB.Fields(37).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(38).Name = "Orhnuminv"
		tempTB.Fields(38).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(39).Name = "Type"
		tempTB.Fields(39).Type = adWChar
		tempTB.Fields(39).Len = 50
		tempTB.Fields(40).Name = "Vouchernr"
		tempTB.Fields(40).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(41).Name = "OrdQty"
		tempTB.Fields(41).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(42).Name = "Ordvatp"
		tempTB.Fields(42).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(43).Name = "Ordvatinclu"
		tempTB.Fields(43).Type = adBoolean
		tempTB.Fields(44).Name = "Ordunitprice1"
		tempTB.Fields(44).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(45).Name = "Ordunitprice"
		tempTB.Fields(45).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(46).Name = "OrdSPrice"
		tempTB.Fields(46).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(47).Name = "Salesman"
		tempTB.Fields(47).Type = adWChar
		tempTB.Fields(47).Len = 30
		tempTB.Fields(48).Name = "Orhstatus"
		tempTB.Fields(48).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(49).Name = "Ordaccount"
		tempTB.Fields(49).Type = adWChar
		tempTB.Fields(49).Len = 10
		tempTB.Fields(50).Name = "Ordarttext"
		tempTB.Fields(50).Type = adWChar
		tempTB.Fields(50).Len = 100
		tempTB.Fields(51).Name = "Ordvatamount"
		tempTB.Fields(51).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(52).Name = "Ordtotal"
		tempTB.Fields(52).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(53).Name = "Orhacctn3"
		tempTB.Fields(53).Type = adWChar
		tempTB.Fields(53).Len = 10
	End Sub
	
	''' <summary>
	''' Builds the 15-column order-schedule layout. It holds supplier, order, article and customer
	''' numbers, three dates, position, status, rank and reserved integers, inward and outward
	''' quantities, and a trailing Nr counter.
	''' </summary>
	Private Sub CreateTempOrderSchedule(ByVal sTable As String)
		
		On Error Resume Next
		
		' The upper bound 14 yields 15 columns (0 to 14). BitDefault is not resized here, so it
		' keeps whatever an earlier call stored in it.
		ReDim tempTB.Fields(14)
		ReDim tempTB.Indexes(0)
		ReDim tempTB.Indexes(0).Fields(0)
		tempTB.Name = sTable
		tempTB.Fields(0).Name = "Supnum"
		tempTB.Fields(0).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(1).Name = "Ordnum"
		tempTB.Fields(1).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(2).Name = "Schedule"
		tempTB.Fields(2).Type = ADODB.DataTypeEnum.adDate
		' Unlike every other column name in these layouts, this one contains a space.
		tempTB.Fields(3).Name = "Schedule Should"
		tempTB.Fields(3).Type = ADODB.DataTypeEnum.adDate
		tempTB.Fields(4).Name = "OrdDQDateEntered"
		tempTB.Fields(4).Type = ADODB.DataTypeEnum.adDate
		tempTB.Fields(5).Name = "Artnum"
		tempTB.Fields(5).Type = adWChar
		tempTB.Fields(5).Len = 30
		tempTB.Fields(6).Name = "Position"
		tempTB.Fields(6).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(7).Name = "Status"
		tempTB.Fields(7).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(8).Name = "Rank"
		tempTB.Fields(8).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(9).Name = "Reserved"
		tempTB.Fields(9).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(10).Name = "QtyInward"
		tempTB.Fields(10).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(11).Name = "QtyOutward"
		tempTB.Fields(11).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(12).Name = "Cusnum"
		tempTB.Fields(12).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(13).Name = "Subsupnum"
		tempTB.Fields(13).Type = ADODB.DataTypeEnum.adInteger
		
		' Nr is flagged through AuotoInc for automatic numbering. The index below refers to it by
		' name, so renaming this column requires renaming both index entries too.
		tempTB.Fields(14).Name = "Nr"
		tempTB.Fields(14).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(14).AuotoInc = True
		tempTB.Indexes(0).Name = "Nr"
		tempTB.Indexes(0).Fields(0).Name = "Nr"
		' The index on Nr is marked as not a primary key. SetDefault is set to False here, as in
		' CreateTempOrderSchedule1.
		tempTB.Indexes(0).PrimaryKey = False
		tempTB.SetDefault = False
	End Sub
	
	''' <summary>
	''' Builds the 27-column schedule layout. Several columns come in suffixed sets beside an
	''' unsuffixed one, such as Schedule1, Schedule2 and Schedule, or Qtyback1, Qtyback2 and
	''' Qtyback; the same holds for QtyDelivered, OrderDate and the FC and CC amounts.
	''' </summary>
	Private Sub CreateTempOrderSchedule1(ByVal sTable As String)
		
		On Error Resume Next
		
		ReDim tempTB.Fields(26)
		' BitDefault gets two slots, indices 0 and 1, one for each boolean column named below.
		' Adding another boolean entry means raising this bound.
		ReDim tempTB.BitDefault(1)
		ReDim tempTB.Indexes(0)
		ReDim tempTB.Indexes(0).Fields(0)
		tempTB.Name = sTable
		tempTB.Fields(0).Name = "Supnum"
		tempTB.Fields(0).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(1).Name = "Ordnum"
		tempTB.Fields(1).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(2).Name = "Ordunit"
		tempTB.Fields(2).Type = adWChar
		tempTB.Fields(2).Len = 30
		tempTB.Fields(3).Name = "Splitschedule"
		tempTB.Fields(3).Type = adBoolean
		' Each boolean field's name is recorded in BitDefault right after its definition, which
		' keeps the two lists in step: Splitschedule goes to slot 0 and DelTextFlag to slot 1.
		tempTB.BitDefault(0) = "Splitschedule"
		tempTB.Fields(4).Name = "Schedule1"
		tempTB.Fields(4).Type = ADODB.DataTypeEnum.adDate
		tempTB.Fields(5).Name = "Schedule2"
		tempTB.Fields(5).Type = ADODB.DataTypeEnum.adDate
		tempTB.Fields(6).Name = "Schedule"
		tempTB.Fields(6).Type = ADODB.DataTypeEnum.adDate
		tempTB.Fields(7).Name = "Artnum"
		tempTB.Fields(7).Type = adWChar
		tempTB.Fields(7).Len = 30
		tempTB.Fields(8).Name = "Position"
		tempTB.Fields(8).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(9).Name = "Qtyback1"
		tempTB.Fields(9).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(10).Name = "Qtyback2"
		tempTB.Fields(10).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(11).Name = "Qtyback"
		tempTB.Fields(11).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(12).Name = "QtyDelivered1"
		tempTB.Fields(12).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(13).Name = "QtyDelivered2"
		tempTB.Fields(13).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(14).Name = "QtyDelivered"
		tempTB.Fields(14).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(15).Name = "FCCode"
		tempTB.Fields(15).Type = adWChar
		tempTB.Fields(15).Len = 3
		tempTB.Fields(16).Name = "DelTextFlag"
		tempTB.Fields(16).Type = adBoolean
		tempTB.BitDefault(1) = "DelTextFlag"
		tempTB.Fields(17).Name = "OrderDate1"
		tempTB.Fields(17).Type = ADODB.DataTypeEnum.adDate
		tempTB.Fields(18).Name = "OrderDate2"
		tempTB.Fields(18).Type = ADODB.DataTypeEnum.adDate
		tempTB.Fields(19).Name = "OrderDate"
		tempTB.Fields(19).Type = ADODB.DataTypeEnum.adDate
		tempTB.Fields(20).Name = "FCAmount1"
		tempTB.Fields(20).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(21).Name = "FCAmount"
		tempTB.Fields(21).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(22).Name = "CCAmount1"
		tempTB.Fields(22).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(23).Name = "CCAmount"
		tempTB.Fields(23).Type = ADODB.DataTypeEnum.adDouble
		tempTB.Fields(24).Name = "Subsupnum"
		tempTB.Fields(24).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(25).Name = "WW"
		tempTB.Fields(25).Type = adWChar
		tempTB.Fields(25).Len = 4
		
		' Nr again sits last, at index 26 of 27 columns, with the same auto-increment flag and the
		' same non-primary index named "Nr" as in CreateTempOrderSchedule.
		tempTB.Fields(26).Name = "Nr"
		tempTB.Fields(26).Type = ADODB.DataTypeEnum.adInteger
		tempTB.Fields(26).AuotoInc = True
		tempTB.Indexes(0).Name = "Nr"
		tempTB.Indexes(0).Fields(0).Name = "Nr"
		tempTB.Indexes(0).PrimaryKey = False
		tempTB.SetDefault = False
	End Sub
End Class
