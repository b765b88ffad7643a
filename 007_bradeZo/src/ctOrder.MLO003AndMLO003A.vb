' Builds in-memory schema descriptions for two order-line tables, MLO003 and MLO003A, by filling
' the shared tempComp object with a table name, typed columns, indexes and a list of Boolean
' column names. The two methods share no locals and communicate only through tempComp. Each call
' overwrites what the previous one left there, so any code reading tempComp has to do so after one
' method returns and before the next one runs. The two layouts share most columns: MLO003A drops
' nine of MLO003's columns, adds OrdBookOK and Ordinvoice, and widens the primary key so it leads
' with Ordinvoice.
Imports melraNo.innGlobal
Imports ixleNia.innGlobal
Imports System.Data.OleDb
Partial Public Class ctOrder
    
	
	''' <summary>
	''' Describes MLO003 as 65 columns (indices 0 to 64) and three indexes; nothing is returned, and
	''' the result lives only in tempComp.
	''' </summary>
	Private Sub MakeMLO003()
		' The whole description is built inside one Try whose Catch discards the exception, so if
		' any step throws, the caller is not told and tempComp keeps every assignment made before
		' the failing line, for example a name and columns but no indexes.
		Try 
			' ReDim without Preserve replaces the column array, so columns left by an earlier
			' call, such as the 58 from MakeMLO003A, are gone rather than mixed in; the upper
			' bound 64 has to match the highest Fields index used below.
			ReDim tempComp.Fields(64)
			' Three indexes, 0 to 2; each index's own column array has to be sized in the next
			' lines before a column name can be written into it.
			ReDim tempComp.Indexes(2)
			' Bound 1 gives two key columns per index, which is enough here because every index in
			' MLO003 pairs Ordnum with exactly one other column.
			ReDim tempComp.Indexes(0).Fields(1)
			ReDim tempComp.Indexes(1).Fields(1)
			ReDim tempComp.Indexes(2).Fields(1)
			tempComp.Name = "MLO003"
			' Columns are listed in alphabetical order of name up to Wickart; the position only
			' picks the array slot, while the index definitions at the end refer to columns by
			' their Name string.
			tempComp.Fields(0).Name = "ArtikelType"
			tempComp.Fields(0).Type = adWChar
			' For adWChar columns Len carries the character width, e.g. 10 here, 3 for the
			' currency codes and 100 for Ordarttext.
			tempComp.Fields(0).Len = 10
			
			
			tempComp.Fields(1).Name = "Date Entered"
			tempComp.Fields(1).Type = adDate
			
			tempComp.Fields(2).Name = "Date Updated"
			tempComp.Fields(2).Type = adDate
			
			tempComp.Fields(3).Name = "Entered By"
			tempComp.Fields(3).Type = adWChar
			tempComp.Fields(3).Len = 10
			
			
			tempComp.Fields(4).Name = "Formula"
			tempComp.Fields(4).Type = adWChar
			tempComp.Fields(4).Len = 50
			
			
			tempComp.Fields(5).Name = "LinkedOP"
			tempComp.Fields(5).Type = adInteger
			
			tempComp.Fields(6).Name = "Ordaccount"
			tempComp.Fields(6).Type = adWChar
			tempComp.Fields(6).Len = 10
			
			
			tempComp.Fields(7).Name = "Ordartmemo"
			tempComp.Fields(7).Type = adLongVarWChar
			' Len is set to 0 for the long-text, currency, date and integer types; only the
			' fixed-width text columns get a positive width in this method.
			tempComp.Fields(7).Len = 0
			
			tempComp.Fields(8).Name = "Ordartmemoprint"
			tempComp.Fields(8).Type = adBoolean
			' BitDefault is never cleared with a plain ReDim, so this first ReDim Preserve to
			' bound 0 is what drops names left by a previous call: a 12-entry list from
			' MakeMLO003A shrinks to one slot, which is then overwritten here.
			ReDim Preserve tempComp.BitDefault(0)
			tempComp.BitDefault(0) = "Ordartmemoprint"
			' Boolean columns get Len 2 here rather than the 0 used for the other non-text types.
			tempComp.Fields(8).Len = 2
			
			
			tempComp.Fields(9).Name = "Ordartnum"
			tempComp.Fields(9).Type = adWChar
			tempComp.Fields(9).Len = 30
			
			
			tempComp.Fields(10).Name = "Ordartnumok"
			tempComp.Fields(10).Type = adBoolean
			' BitDefault grows by one slot per Boolean column with ReDim Preserve, keeping earlier
			' entries, so slot numbers follow the order of Boolean columns in the field list:
			' Ordartnumok is the second Boolean and lands in slot 1.
			ReDim Preserve tempComp.BitDefault(1)
			tempComp.BitDefault(1) = "Ordartnumok"
			tempComp.Fields(10).Len = 2
			
			
			tempComp.Fields(11).Name = "Ordarttext"
			tempComp.Fields(11).Type = adWChar
			tempComp.Fields(11).Len = 100
			
			
			tempComp.Fields(12).Name = "Ordarttext2"
			tempComp.Fields(12).Type = adLongVarWChar
			tempComp.Fields(12).Len = 0
			
			tempComp.Fields(13).Name = "OrdCC1"
			tempComp.Fields(13).Type = adWChar
			tempComp.Fields(13).Len = 10
			
			
			tempComp.Fields(14).Name = "OrdCO1"
			tempComp.Fields(14).Type = adWChar
			tempComp.Fields(14).Len = 10
			
			
			tempComp.Fields(15).Name = "Ordcurrency"
			tempComp.Fields(15).Type = adWChar
			tempComp.Fields(15).Len = 3
			
			
			tempComp.Fields(16).Name = "Ordcurrency1"
			tempComp.Fields(16).Type = adWChar
			tempComp.Fields(16).Len = 3
			
			
			tempComp.Fields(17).Name = "Orddepo"
			tempComp.Fields(17).Type = adCurrency
			tempComp.Fields(17).Len = 0
			
			tempComp.Fields(18).Name = "Orddepocode"
			tempComp.Fields(18).Type = adWChar
			tempComp.Fields(18).Len = 2
			
			
			tempComp.Fields(19).Name = "Orddepototal"
			tempComp.Fields(19).Type = adCurrency
			tempComp.Fields(19).Len = 0
			
			tempComp.Fields(20).Name = "Orddisc"
			tempComp.Fields(20).Type = adCurrency
			tempComp.Fields(20).Len = 0
			
			tempComp.Fields(21).Name = "Orddisc2"
			tempComp.Fields(21).Type = adCurrency
			tempComp.Fields(21).Len = 0
			
			tempComp.Fields(22).Name = "OrdDQDateEntered"
			tempComp.Fields(22).Type = adDate
			tempComp.Fields(22).Len = 0
			
			tempComp.Fields(23).Name = "OrdEndOfGroup"
			tempComp.Fields(23).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(2)
			' Slot numbers are not shared between the two tables; OrdEndOfGroup is slot 2 here but
			' slot 3 in MLO003A, because OrdBookOK comes before it there.
			tempComp.BitDefault(2) = "OrdEndOfGroup"
			tempComp.Fields(23).Len = 2
			
			
			tempComp.Fields(24).Name = "Ordexchrate"
			tempComp.Fields(24).Type = adCurrency
			tempComp.Fields(24).Len = 0
			
			tempComp.Fields(25).Name = "Ordfreetext"
			tempComp.Fields(25).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(3)
			tempComp.BitDefault(3) = "Ordfreetext"
			tempComp.Fields(25).Len = 2
			
			
			tempComp.Fields(26).Name = "Ordgroup"
			tempComp.Fields(26).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(4)
			tempComp.BitDefault(4) = "Ordgroup"
			tempComp.Fields(26).Len = 2
			
			
			tempComp.Fields(27).Name = "OrdKey"
			tempComp.Fields(27).Type = adInteger
			tempComp.Fields(27).Len = 0
			
			tempComp.Fields(28).Name = "Ordloc"
			tempComp.Fields(28).Type = adSmallInt
			tempComp.Fields(28).Len = 0
			
			tempComp.Fields(29).Name = "Ordnum"
			tempComp.Fields(29).Type = adInteger
			tempComp.Fields(29).Len = 0
			
			tempComp.Fields(30).Name = "OrdOldqtyback"
			tempComp.Fields(30).Type = adCurrency
			tempComp.Fields(30).Len = 0
			
			tempComp.Fields(31).Name = "OrdOldqtydel"
			tempComp.Fields(31).Type = adCurrency
			tempComp.Fields(31).Len = 0
			
			tempComp.Fields(32).Name = "Ordoption"
			tempComp.Fields(32).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(5)
			tempComp.BitDefault(5) = "Ordoption"
			tempComp.Fields(32).Len = 2
			
			
			tempComp.Fields(33).Name = "OrdPageBreak"
			tempComp.Fields(33).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(6)
			tempComp.BitDefault(6) = "OrdPageBreak"
			tempComp.Fields(33).Len = 2
			
			
			tempComp.Fields(34).Name = "OrdPos"
			tempComp.Fields(34).Type = adInteger
			tempComp.Fields(34).Len = 0
			
			' OrdPriceFromStocks is one of the columns that exist only in MLO003; the others are
			' LinkedOP, OrdOldqtyback, OrdOldqtydel, the four Product columns and Objekt.
			tempComp.Fields(35).Name = "OrdPriceFromStocks"
			tempComp.Fields(35).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(7)
			tempComp.BitDefault(7) = "OrdPriceFromStocks"
			tempComp.Fields(35).Len = 2
			
			
			tempComp.Fields(36).Name = "Ordpurprice"
			tempComp.Fields(36).Type = adCurrency
			tempComp.Fields(36).Len = 0
			
			tempComp.Fields(37).Name = "Ordqty2book"
			tempComp.Fields(37).Type = adCurrency
			tempComp.Fields(37).Len = 0
			
			tempComp.Fields(38).Name = "Ordqtyback"
			tempComp.Fields(38).Type = adCurrency
			tempComp.Fields(38).Len = 0
			
			tempComp.Fields(39).Name = "Ordqtydel"
			tempComp.Fields(39).Type = adCurrency
			tempComp.Fields(39).Len = 0
			
			tempComp.Fields(40).Name = "Ordqtynewdel"
			tempComp.Fields(40).Type = adCurrency
			tempComp.Fields(40).Len = 0
			
			tempComp.Fields(41).Name = "Ordqtyord"
			tempComp.Fields(41).Type = adCurrency
			tempComp.Fields(41).Len = 0
			
			tempComp.Fields(42).Name = "Ordsplitschedule"
			tempComp.Fields(42).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(8)
			tempComp.BitDefault(8) = "Ordsplitschedule"
			tempComp.Fields(42).Len = 2
			
			
			tempComp.Fields(43).Name = "OrdTotal"
			tempComp.Fields(43).Type = adCurrency
			tempComp.Fields(43).Len = 0
			
			tempComp.Fields(44).Name = "Ordunit"
			tempComp.Fields(44).Type = adWChar
			tempComp.Fields(44).Len = 20
			
			
			tempComp.Fields(45).Name = "Ordunitprice"
			tempComp.Fields(45).Type = adCurrency
			tempComp.Fields(45).Len = 0
			
			tempComp.Fields(46).Name = "Ordunitprice1"
			tempComp.Fields(46).Type = adCurrency
			tempComp.Fields(46).Len = 0
			
			tempComp.Fields(47).Name = "Ordusetext"
			tempComp.Fields(47).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(9)
			tempComp.BitDefault(9) = "Ordusetext"
			tempComp.Fields(47).Len = 2
			
			
			tempComp.Fields(48).Name = "Ordvatamount"
			tempComp.Fields(48).Type = adCurrency
			tempComp.Fields(48).Len = 0
			
			tempComp.Fields(49).Name = "Ordvatcat"
			tempComp.Fields(49).Type = adWChar
			tempComp.Fields(49).Len = 4
			
			
			tempComp.Fields(50).Name = "Ordvatinclu"
			tempComp.Fields(50).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(10)
			tempComp.BitDefault(10) = "Ordvatinclu"
			tempComp.Fields(50).Len = 2
			
			
			tempComp.Fields(51).Name = "Ordvatp"
			tempComp.Fields(51).Type = adCurrency
			tempComp.Fields(51).Len = 0
			
			tempComp.Fields(52).Name = "ProductDone"
			tempComp.Fields(52).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(11)
			tempComp.BitDefault(11) = "ProductDone"
			tempComp.Fields(52).Len = 2
			
			
			tempComp.Fields(53).Name = "ProductItem"
			tempComp.Fields(53).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(12)
			tempComp.BitDefault(12) = "ProductItem"
			tempComp.Fields(53).Len = 2
			
			
			tempComp.Fields(54).Name = "ProductOrder"
			tempComp.Fields(54).Type = adInteger
			tempComp.Fields(54).Len = 0
			
			tempComp.Fields(55).Name = "ProductQtyDone"
			tempComp.Fields(55).Type = adCurrency
			tempComp.Fields(55).Len = 0
			
			tempComp.Fields(56).Name = "Schedule"
			tempComp.Fields(56).Type = adDate
			tempComp.Fields(56).Len = 0
			
			tempComp.Fields(57).Name = "Schedule Should"
			tempComp.Fields(57).Type = adDate
			tempComp.Fields(57).Len = 0
			
			tempComp.Fields(58).Name = "Serialnr"
			tempComp.Fields(58).Type = adWChar
			tempComp.Fields(58).Len = 30
			
			
			tempComp.Fields(59).Name = "Status"
			tempComp.Fields(59).Type = adSmallInt
			tempComp.Fields(59).Len = 0
			
			tempComp.Fields(60).Name = "Updated By"
			tempComp.Fields(60).Type = adWChar
			tempComp.Fields(60).Len = 10
			
			
			tempComp.Fields(61).Name = "Wickart"
			tempComp.Fields(61).Type = adSmallInt
			tempComp.Fields(61).Len = 0
			
			' Type, Objekt and OrdExTurnover follow Wickart, outside the alphabetical run, so
			' columns are appended at the end of the list and the bound in the ReDim at the top
			' has to be raised for each one added.
			tempComp.Fields(62).Name = "Type"
			tempComp.Fields(62).Type = adWChar
			tempComp.Fields(62).Len = 50
			
			
			tempComp.Fields(63).Name = "Objekt"
			tempComp.Fields(63).Type = adSmallInt
			
			tempComp.Fields(64).Name = "OrdExTurnover"
			tempComp.Fields(64).Type = adBoolean
			' OrdExTurnover takes the last BitDefault slot, 13, giving 14 Boolean names in all for
			' MLO003.
			ReDim Preserve tempComp.BitDefault(13)
			tempComp.BitDefault(13) = "OrdExTurnover"
			
			' The primary key is the pair Ordnum plus OrdKey, so that combination identifies a
			' row. Index columns are given by name, and those names must match the Name values set
			' above exactly.
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Ordnum"
			tempComp.Indexes(0).Fields(1).Name = "OrdKey"
			' Only index 0 sets PrimaryKey; the other two leave it at its default.
			tempComp.Indexes(0).PrimaryKey = True
			' Both secondary indexes lead with Ordnum and differ only in their second column,
			' Ordartnum here and OrdPos in the next.
			tempComp.Indexes(1).Name = "OrdnumartKey"
			tempComp.Indexes(1).Fields(0).Name = "Ordnum"
			tempComp.Indexes(1).Fields(1).Name = "Ordartnum"
			
			tempComp.Indexes(2).Name = "OrdnumposKey"
			tempComp.Indexes(2).Fields(0).Name = "Ordnum"
			tempComp.Indexes(2).Fields(1).Name = "OrdPos"
			
			' SetDefault is assigned only after the name, columns, indexes and BitDefault are
			' complete, so if an exception cuts the method short it keeps whatever value tempComp
			' already had.
			tempComp.SetDefault = True
			
			
		Catch excep As Exception
		End Try
	End Sub
	
	''' <summary>
	''' Describes MLO003A as 58 columns (0 to 57) with the same three index names as MLO003; it
	''' relies on the same shared tempComp and likewise discards any exception.
	''' </summary>
	Private Sub MakeMLO003A()
		Try 
			' 58 columns: the MLO003 set minus LinkedOP, OrdOldqtyback, OrdOldqtydel,
			' OrdPriceFromStocks, ProductDone, ProductItem, ProductOrder, ProductQtyDone and
			' Objekt, plus OrdBookOK and Ordinvoice, that is 65 - 9 + 2 = 58.
			ReDim tempComp.Fields(57)
			ReDim tempComp.Indexes(2)
			' The primary key here has three columns, so index 0 is sized with bound 2, while the
			' other two indexes keep two columns each.
			ReDim tempComp.Indexes(0).Fields(2)
			ReDim tempComp.Indexes(1).Fields(1)
			ReDim tempComp.Indexes(2).Fields(1)
			tempComp.Name = "MLO003A"
			tempComp.Fields(0).Name = "ArtikelType"
			tempComp.Fields(0).Type = adWChar
			tempComp.Fields(0).Len = 10
			
			
			tempComp.Fields(1).Name = "Date Entered"
			tempComp.Fields(1).Type = adDate
			tempComp.Fields(1).Len = 0
			
			tempComp.Fields(2).Name = "Date Updated"
			tempComp.Fields(2).Type = adDate
			tempComp.Fields(2).Len = 0
			
			tempComp.Fields(3).Name = "Entered By"
			tempComp.Fields(3).Type = adWChar
			tempComp.Fields(3).Len = 10
			
			
			tempComp.Fields(4).Name = "Formula"
			tempComp.Fields(4).Type = adWChar
			tempComp.Fields(4).Len = 50
			
			
			tempComp.Fields(5).Name = "Ordaccount"
			tempComp.Fields(5).Type = adWChar
			tempComp.Fields(5).Len = 10
			
			
			tempComp.Fields(6).Name = "Ordartmemo"
			tempComp.Fields(6).Type = adLongVarWChar
			tempComp.Fields(6).Len = 0
			
			tempComp.Fields(7).Name = "Ordartmemoprint"
			tempComp.Fields(7).Type = adBoolean
			' Same reset as in MakeMLO003: this ReDim Preserve to bound 0 cuts a 14-entry
			' BitDefault left by MakeMLO003 down to one slot before it is refilled.
			ReDim Preserve tempComp.BitDefault(0)
			tempComp.BitDefault(0) = "Ordartmemoprint"
			tempComp.Fields(7).Len = 2
			
			
			tempComp.Fields(8).Name = "Ordartnum"
			tempComp.Fields(8).Type = adWChar
			tempComp.Fields(8).Len = 30
			
			
			tempComp.Fields(9).Name = "Ordartnumok"
			tempComp.Fields(9).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(1)
			tempComp.BitDefault(1) = "Ordartnumok"
			tempComp.Fields(9).Len = 2
			
			
			tempComp.Fields(10).Name = "Ordarttext"
			tempComp.Fields(10).Type = adWChar
			tempComp.Fields(10).Len = 100
			
			
			tempComp.Fields(11).Name = "Ordarttext2"
			tempComp.Fields(11).Type = adLongVarWChar
			tempComp.Fields(11).Len = 0
			
			' OrdBookOK is a Boolean column found only in MLO003A. As the third Boolean in field
			' order it takes BitDefault slot 2, which pushes every later Boolean one slot further
			' than in MLO003 until OrdPriceFromStocks' absence evens it out again at
			' Ordsplitschedule, slot 8 in both.
			tempComp.Fields(12).Name = "OrdBookOK"
			tempComp.Fields(12).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(2)
			tempComp.BitDefault(2) = "OrdBookOK"
			tempComp.Fields(12).Len = 2
			
			
			tempComp.Fields(13).Name = "OrdCC1"
			tempComp.Fields(13).Type = adWChar
			tempComp.Fields(13).Len = 10
			
			
			tempComp.Fields(14).Name = "OrdCO1"
			tempComp.Fields(14).Type = adWChar
			tempComp.Fields(14).Len = 10
			
			
			tempComp.Fields(15).Name = "Ordcurrency"
			tempComp.Fields(15).Type = adWChar
			tempComp.Fields(15).Len = 3
			
			
			tempComp.Fields(16).Name = "Ordcurrency1"
			tempComp.Fields(16).Type = adWChar
			tempComp.Fields(16).Len = 3
			
			
			tempComp.Fields(17).Name = "Orddepo"
			tempComp.Fields(17).Type = adCurrency
			tempComp.Fields(17).Len = 0
			
			tempComp.Fields(18).Name = "Orddepocode"
			tempComp.Fields(18).Type = adWChar
			tempComp.Fields(18).Len = 2
			
			
			tempComp.Fields(19).Name = "Orddepototal"
			tempComp.Fields(19).Type = adCurrency
			tempComp.Fields(19).Len = 0
			
			tempComp.Fields(20).Name = "Orddisc"
			tempComp.Fields(20).Type = adCurrency
			tempComp.Fields(20).Len = 0
			
			tempComp.Fields(21).Name = "Orddisc2"
			tempComp.Fields(21).Type = adCurrency
			tempComp.Fields(21).Len = 0
			
			tempComp.Fields(22).Name = "OrdDQDateEntered"
			tempComp.Fields(22).Type = adDate
			tempComp.Fields(22).Len = 0
			
			tempComp.Fields(23).Name = "OrdEndOfGroup"
			tempComp.Fields(23).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(3)
			tempComp.BitDefault(3) = "OrdEndOfGroup"
			tempComp.Fields(23).Len = 2
			
			
			tempComp.Fields(24).Name = "Ordexchrate"
			tempComp.Fields(24).Type = adCurrency
			tempComp.Fields(24).Len = 0
			
			tempComp.Fields(25).Name = "Ordfreetext"
			tempComp.Fields(25).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(4)
			tempComp.BitDefault(4) = "Ordfreetext"
			tempComp.Fields(25).Len = 2
			
			
			tempComp.Fields(26).Name = "Ordgroup"
			tempComp.Fields(26).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(5)
			tempComp.BitDefault(5) = "Ordgroup"
			tempComp.Fields(26).Len = 2
			
			
			' Ordinvoice exists only in this table and becomes the leading column of its primary
			' key below.
			tempComp.Fields(27).Name = "Ordinvoice"
			tempComp.Fields(27).Type = adInteger
			tempComp.Fields(27).Len = 0
			
			tempComp.Fields(28).Name = "OrdKey"
			tempComp.Fields(28).Type = adInteger
			tempComp.Fields(28).Len = 0
			
			tempComp.Fields(29).Name = "Ordloc"
			tempComp.Fields(29).Type = adSmallInt
			tempComp.Fields(29).Len = 0
			
			tempComp.Fields(30).Name = "Ordnum"
			tempComp.Fields(30).Type = adInteger
			tempComp.Fields(30).Len = 0
			
			tempComp.Fields(31).Name = "Ordoption"
			tempComp.Fields(31).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(6)
			tempComp.BitDefault(6) = "Ordoption"
			tempComp.Fields(31).Len = 2
			
			
			tempComp.Fields(32).Name = "OrdPageBreak"
			tempComp.Fields(32).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(7)
			tempComp.BitDefault(7) = "OrdPageBreak"
			tempComp.Fields(32).Len = 2
			
			
			tempComp.Fields(33).Name = "OrdPos"
			tempComp.Fields(33).Type = adInteger
			tempComp.Fields(33).Len = 0
			
			tempComp.Fields(34).Name = "Ordpurprice"
			tempComp.Fields(34).Type = adCurrency
			tempComp.Fields(34).Len = 0
			
			tempComp.Fields(35).Name = "Ordqty2book"
			tempComp.Fields(35).Type = adCurrency
			tempComp.Fields(35).Len = 0
			
			tempComp.Fields(36).Name = "Ordqtyback"
			tempComp.Fields(36).Type = adCurrency
			tempComp.Fields(36).Len = 0
			
			tempComp.Fields(37).Name = "Ordqtydel"
			tempComp.Fields(37).Type = adCurrency
			tempComp.Fields(37).Len = 0
			
			tempComp.Fields(38).Name = "Ordqtynewdel"
			tempComp.Fields(38).Type = adCurrency
			tempComp.Fields(38).Len = 0
			
			tempComp.Fields(39).Name = "Ordqtyord"
			tempComp.Fields(39).Type = adCurrency
			tempComp.Fields(39).Len = 0
			
			tempComp.Fields(40).Name = "Ordsplitschedule"
			tempComp.Fields(40).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(8)
			tempComp.BitDefault(8) = "Ordsplitschedule"
			tempComp.Fields(40).Len = 2
			
			
			tempComp.Fields(41).Name = "OrdTotal"
			tempComp.Fields(41).Type = adCurrency
			tempComp.Fields(41).Len = 0
			
			tempComp.Fields(42).Name = "Ordunit"
			tempComp.Fields(42).Type = adWChar
			tempComp.Fields(42).Len = 20
			
			
			tempComp.Fields(43).Name = "Ordunitprice"
			tempComp.Fields(43).Type = adCurrency
			tempComp.Fields(43).Len = 0
			
			tempComp.Fields(44).Name = "Ordunitprice1"
			tempComp.Fields(44).Type = adCurrency
			tempComp.Fields(44).Len = 0
			
			tempComp.Fields(45).Name = "Ordusetext"
			tempComp.Fields(45).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(9)
			tempComp.BitDefault(9) = "Ordusetext"
			tempComp.Fields(45).Len = 2
			
			
			tempComp.Fields(46).Name = "Ordvatamount"
			tempComp.Fields(46).Type = adCurrency
			tempComp.Fields(46).Len = 0
			
			tempComp.Fields(47).Name = "Ordvatcat"
			tempComp.Fields(47).Type = adWChar
			tempComp.Fields(47).Len = 4
			
			
			tempComp.Fields(48).Name = "Ordvatinclu"
			tempComp.Fields(48).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(10)
			tempComp.BitDefault(10) = "Ordvatinclu"
			tempComp.Fields(48).Len = 2
			
			
			tempComp.Fields(49).Name = "Ordvatp"
			tempComp.Fields(49).Type = adCurrency
			tempComp.Fields(49).Len = 0
			
			tempComp.Fields(50).Name = "Schedule"
			tempComp.Fields(50).Type = adDate
			tempComp.Fields(50).Len = 0
			
			tempComp.Fields(51).Name = "Schedule Should"
			tempComp.Fields(51).Type = adDate
			tempComp.Fields(51).Len = 0
			
			tempComp.Fields(52).Name = "Serialnr"
			tempComp.Fields(52).Type = adWChar
			tempComp.Fields(52).Len = 30
			
			
			tempComp.Fields(53).Name = "Status"
			tempComp.Fields(53).Type = adSmallInt
			tempComp.Fields(53).Len = 0
			
			tempComp.Fields(54).Name = "Updated By"
			tempComp.Fields(54).Type = adWChar
			tempComp.Fields(54).Len = 10
			
			
			tempComp.Fields(55).Name = "Wickart"
			tempComp.Fields(55).Type = adSmallInt
			tempComp.Fields(55).Len = 0
			
			tempComp.Fields(56).Name = "Type"
			tempComp.Fields(56).Type = adWChar
			tempComp.Fields(56).Len = 50
			
			
			' OrdExTurnover is the twelfth Boolean column and takes slot 11, the last entry of
			' this table's BitDefault.
			tempComp.Fields(57).Name = "OrdExTurnover"
			tempComp.Fields(57).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(11)
			tempComp.BitDefault(11) = "OrdExTurnover"
			
			' With Ordinvoice first, the same Ordnum and OrdKey pair may appear in several rows as
			' long as their Ordinvoice values differ, which MLO003's two-column key does not
			' allow.
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Ordinvoice"
			tempComp.Indexes(0).Fields(1).Name = "Ordnum"
			tempComp.Indexes(0).Fields(2).Name = "OrdKey"
			tempComp.Indexes(0).PrimaryKey = True
			' The two secondary indexes have the same names and columns as in MLO003.
			tempComp.Indexes(1).Name = "OrdnumartKey"
			tempComp.Indexes(1).Fields(0).Name = "Ordnum"
			tempComp.Indexes(1).Fields(1).Name = "Ordartnum"
			
			tempComp.Indexes(2).Name = "OrdnumposKey"
			tempComp.Indexes(2).Fields(0).Name = "Ordnum"
			tempComp.Indexes(2).Fields(1).Name = "OrdPos"
			
			' As in MakeMLO003, SetDefault is set last and is not reached if an earlier line
			' throws.
			tempComp.SetDefault = True
			
			
		Catch excep As Exception
		End Try
	End Sub
End Class
