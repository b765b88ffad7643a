' Each private Make routine rewrites the shared tempComp descriptor so that it describes one
' table: the table name, each column's name, type, width and auto-increment flag, then the named
' indexes and which index is the primary key. The routines take no arguments and return nothing;
' their only effect is on tempComp. Fields and Indexes are re-dimensioned without Preserve, so
' each call replaces the previous description, and tempComp only ever holds the table from the
' most recent call. Boolean columns are also listed by name in tempComp.BitDefault. SetDefault is
' True in exactly the routines that write BitDefault entries; the other routines leave BitDefault
' untouched.
Option Strict Off
Option Explicit On

Imports melraNo
Imports melraNo.innGlobal

Partial Public Class ctOrder
	
	
	''' <summary>
	''' Describes MLO003SET as nineteen columns with a three-part primary key whose last part is the
	''' auto-increment Ordsetnr.
	''' </summary>
	Private Sub MakeMLO003SET()
		Try
			' ReDim takes upper bounds, not counts: Fields(18) yields 19 columns numbered 0 to 18,
			' and Indexes(0).Fields(2) yields the three key columns assigned near the end.
			ReDim tempComp.Fields(18)
			ReDim tempComp.Indexes(0)
			ReDim tempComp.Indexes(0).Fields(2)
			
			tempComp.Name = "MLO003SET"
			'** Index 0
			tempComp.Fields(0).Name = "Date Entered"
			' Date and numeric columns get Len 0; only character columns carry a width, such as 10
			' for Entered By or 100 for Ordsetarttext.
			tempComp.Fields(0).Type = adDate
			tempComp.Fields(0).Len = 0
			tempComp.Fields(1).Name = "Date Updated"
			tempComp.Fields(1).Type = adDate
			tempComp.Fields(1).Len = 0
			tempComp.Fields(2).Name = "Entered By"
			tempComp.Fields(2).Type = adWChar
			tempComp.Fields(2).Len = 10
			tempComp.Fields(3).Name = "Formula"
			tempComp.Fields(3).Type = adWChar
			tempComp.Fields(3).Len = 50
			tempComp.Fields(4).Name = "Ordsetartnum"
			tempComp.Fields(4).Type = adWChar
			tempComp.Fields(4).Len = 30
			tempComp.Fields(5).Name = "Ordsetarttext"
			tempComp.Fields(5).Type = adWChar
			tempComp.Fields(5).Len = 100
			tempComp.Fields(6).Name = "Ordsetdisc"
			tempComp.Fields(6).Type = adDouble
			tempComp.Fields(6).Len = 0
			tempComp.Fields(7).Name = "Ordsetdisc2"
			tempComp.Fields(7).Type = adDouble
			tempComp.Fields(7).Len = 0
			tempComp.Fields(8).Name = "Ordsetkey"
			tempComp.Fields(8).Type = adInteger
			tempComp.Fields(8).Len = 0
			tempComp.Fields(9).Name = "Ordsetnr"
			tempComp.Fields(9).Type = adInteger
			tempComp.Fields(9).Len = 0
			' Ordsetnr is the only column flagged AuotoInc here, and it is the last of the three
			' primary key columns.
			tempComp.Fields(9).AuotoInc = True
			tempComp.Fields(10).Name = "Ordsetnum"
			tempComp.Fields(10).Type = adInteger
			tempComp.Fields(10).Len = 0
			tempComp.Fields(11).Name = "Ordsetpurprice"
			tempComp.Fields(11).Type = adDouble
			tempComp.Fields(11).Len = 0
			tempComp.Fields(12).Name = "Ordsetqty"
			tempComp.Fields(12).Type = adDouble
			tempComp.Fields(12).Len = 0
			tempComp.Fields(13).Name = "OrdsetTotal"
			tempComp.Fields(13).Type = adDouble
			tempComp.Fields(13).Len = 0
			tempComp.Fields(14).Name = "Ordsetunit"
			tempComp.Fields(14).Type = adWChar
			tempComp.Fields(14).Len = 20
			tempComp.Fields(15).Name = "Ordsetunitprice"
			tempComp.Fields(15).Type = adDouble
			tempComp.Fields(15).Len = 0
			tempComp.Fields(16).Name = "Serialnr"
			tempComp.Fields(16).Type = adWChar
			tempComp.Fields(16).Len = 30
			tempComp.Fields(17).Name = "Updated By"
			tempComp.Fields(17).Type = adWChar
			tempComp.Fields(17).Len = 10
			' Ordsetarttextex comes after Updated By rather than in name order, and it is the long
			' text type, so its Len is 0.
			tempComp.Fields(18).Name = "Ordsetarttextex"
			tempComp.Fields(18).Type = adLongVarWChar
			tempComp.Fields(18).Len = 0
			
			tempComp.Indexes(0).Name = "PrimaryKey"
			' Key columns are listed as Ordsetnum, Ordsetkey, Ordsetnr, which differs from their
			' order in Fields; each one repeats a column Name exactly as spelled above.
			tempComp.Indexes(0).Fields(0).Name = "Ordsetnum"
			tempComp.Indexes(0).Fields(1).Name = "Ordsetkey"
			tempComp.Indexes(0).Fields(2).Name = "Ordsetnr"
			tempComp.Indexes(0).PrimaryKey = True
			
			' This table has no boolean columns, so no BitDefault entries are written and
			' SetDefault is False.
			tempComp.SetDefault = False
		Catch ex As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Describes ObjectInfo as thirteen columns, keyed only on the auto-increment Nr.
	''' </summary>
	Private Sub MakeObjectInfo()
		Try
			' Fields(12) yields 13 columns; Indexes(0).Fields(0) yields a one-column primary key.
			ReDim tempComp.Fields(12)
			ReDim tempComp.Indexes(0)
			ReDim tempComp.Indexes(0).Fields(0)
			
			tempComp.Name = "ObjectInfo"
			'** Index 0
			tempComp.Fields(0).Name = "Auftrag eingegangen"
			tempComp.Fields(0).Type = adDate
			tempComp.Fields(0).Len = 0
			tempComp.Fields(1).Name = "CampingPlace"
			tempComp.Fields(1).Type = adInteger
			tempComp.Fields(1).Len = 0
			tempComp.Fields(2).Name = "CusNum"
			tempComp.Fields(2).Type = adInteger
			tempComp.Fields(2).Len = 0
			tempComp.Fields(3).Name = "Longlife Variante"
			tempComp.Fields(3).Type = adWChar
			tempComp.Fields(3).Len = 50
			tempComp.Fields(4).Name = "Montage avisiert"
			tempComp.Fields(4).Type = adDate
			tempComp.Fields(4).Len = 0
			tempComp.Fields(5).Name = "Name"
			tempComp.Fields(5).Type = adWChar
			tempComp.Fields(5).Len = 50
			tempComp.Fields(6).Name = "Nr"
			tempComp.Fields(6).Type = adInteger
			tempComp.Fields(6).Len = 0
			' Nr is both the auto-increment column and the entire primary key.
			tempComp.Fields(6).AuotoInc = True
			tempComp.Fields(7).Name = "ObjectType"
			tempComp.Fields(7).Type = adInteger
			tempComp.Fields(7).Len = 0
			tempComp.Fields(8).Name = "Offerte gesandt"
			tempComp.Fields(8).Type = adDate
			tempComp.Fields(8).Len = 0
			tempComp.Fields(9).Name = "Rechnung bezahlt"
			tempComp.Fields(9).Type = adDate
			tempComp.Fields(9).Len = 0
			tempComp.Fields(10).Name = "Rechnung geschickt"
			tempComp.Fields(10).Type = adDate
			tempComp.Fields(10).Len = 0
			tempComp.Fields(11).Name = "Textfield1"
			tempComp.Fields(11).Type = adWChar
			tempComp.Fields(11).Len = 50
			tempComp.Fields(12).Name = "Textfield2"
			tempComp.Fields(12).Type = adWChar
			tempComp.Fields(12).Len = 50
			
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Nr"
			' Only this one index exists, and it carries the PrimaryKey flag.
			tempComp.Indexes(0).PrimaryKey = True
			
			tempComp.SetDefault = False
		Catch ex As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Describes Order Sizes as an Order and Line pair followed by six double columns, S1 through
	''' S6.
	''' </summary>
	Private Sub MakeOrderSizes()
		Try
			' Fields(7) yields 8 columns: Line, Order and S1 to S6.
			ReDim tempComp.Fields(7)
			ReDim tempComp.Indexes(0)
			ReDim tempComp.Indexes(0).Fields(1)
			
			tempComp.Name = "Order Sizes"
			'** Index 0
			tempComp.Fields(0).Name = "Line"
			tempComp.Fields(0).Type = adInteger
			tempComp.Fields(0).Len = 0
			tempComp.Fields(1).Name = "Order"
			tempComp.Fields(1).Type = adInteger
			tempComp.Fields(1).Len = 0
			tempComp.Fields(2).Name = "S1"
			tempComp.Fields(2).Type = adDouble
			tempComp.Fields(2).Len = 0
			tempComp.Fields(3).Name = "S2"
			tempComp.Fields(3).Type = adDouble
			tempComp.Fields(3).Len = 0
			tempComp.Fields(4).Name = "S3"
			tempComp.Fields(4).Type = adDouble
			tempComp.Fields(4).Len = 0
			tempComp.Fields(5).Name = "S4"
			tempComp.Fields(5).Type = adDouble
			tempComp.Fields(5).Len = 0
			tempComp.Fields(6).Name = "S5"
			tempComp.Fields(6).Type = adDouble
			tempComp.Fields(6).Len = 0
			tempComp.Fields(7).Name = "S6"
			tempComp.Fields(7).Type = adDouble
			tempComp.Fields(7).Len = 0
			
			tempComp.Indexes(0).Name = "PrimaryKey"
			' The key lists Order before Line, although Line comes first in Fields; no column in
			' this table is flagged AuotoInc.
			tempComp.Indexes(0).Fields(0).Name = "Order"
			tempComp.Indexes(0).Fields(1).Name = "Line"
			tempComp.Indexes(0).PrimaryKey = True
			
			tempComp.SetDefault = False
		Catch ex As Exception
			
		End Try
	End Sub
	
	
	''' <summary>
	''' Describes OrderBacklog as three columns with two indexes: a primary key on Priority Key and
	''' a second index on Ordernum.
	''' </summary>
	Private Sub MakeOrderBacklog()
		Try
			ReDim tempComp.Fields(2)
			' Indexes(1) yields two indexes, and each one is given a single column below.
			ReDim tempComp.Indexes(1)
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(0)
			
			tempComp.Name = "OrderBacklog"
			'** Index 0
			tempComp.Fields(0).Name = "Ordernum"
			tempComp.Fields(0).Type = adInteger
			tempComp.Fields(0).Len = 0
			tempComp.Fields(1).Name = "Priority Key"
			tempComp.Fields(1).Type = adInteger
			tempComp.Fields(1).Len = 0
			tempComp.Fields(2).Name = "WW"
			tempComp.Fields(2).Type = adWChar
			tempComp.Fields(2).Len = 4
			
			tempComp.Indexes(0).Name = "PrimaryKey"
			' The primary key column name includes its space, matching Fields(1) exactly.
			tempComp.Indexes(0).Fields(0).Name = "Priority Key"
			tempComp.Indexes(0).PrimaryKey = True
			
			' OrderKey does not set PrimaryKey, so within this descriptor only index 0 carries
			' that flag.
			tempComp.Indexes(1).Name = "OrderKey"
			tempComp.Indexes(1).Fields(0).Name = "Ordernum"
			
			tempComp.SetDefault = False
		Catch ex As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Describes ReplaceVAT as an auto-increment Nr and two four-character VAT code columns.
	''' </summary>
	Private Sub MakeReplaceVAT()
		Try
			ReDim tempComp.Fields(2)
			ReDim tempComp.Indexes(1)
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(0)
			
			tempComp.Name = "ReplaceVAT"
			'** Index 0
			tempComp.Fields(0).Name = "Nr"
			tempComp.Fields(0).Type = adInteger
			tempComp.Fields(0).Len = 0
			tempComp.Fields(0).AuotoInc = True
			tempComp.Fields(1).Name = "VATCode1"
			tempComp.Fields(1).Type = adWChar
			tempComp.Fields(1).Len = 4
			tempComp.Fields(2).Name = "VATCode2"
			tempComp.Fields(2).Type = adWChar
			tempComp.Fields(2).Len = 4
			
			' In this table index 0 is CodeKey on VATCode1, and the primary key sits at position
			' 1, so the PrimaryKey flag rather than the index position marks it.
			tempComp.Indexes(0).Name = "CodeKey"
			tempComp.Indexes(0).Fields(0).Name = "VATCode1"
			
			tempComp.Indexes(1).Name = "PrimaryKey"
			tempComp.Indexes(1).Fields(0).Name = "Nr"
			tempComp.Indexes(1).PrimaryKey = True
			
			' No boolean columns, so SetDefault is False.
			tempComp.SetDefault = False
		Catch ex As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Describes Report Names as seventeen columns, three of them boolean, with three indexes.
	''' </summary>
	Private Sub MakeReportNames()
		Try
			ReDim tempComp.Fields(16)
			' Indexes(2) yields three indexes; index 1 gets three columns, and indexes 0 and 2 get
			' one each.
			ReDim tempComp.Indexes(2)
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(2)
			ReDim tempComp.Indexes(2).Fields(0)
			
			tempComp.Name = "Report Names"
			tempComp.Fields(0).Name = "bUsePrinter2"
			tempComp.Fields(0).Type = adBoolean
			' ReDim Preserve(0) leaves exactly one element whatever BitDefault held before, and
			' each later boolean column grows the list by one while keeping the earlier names.
			' After this routine BitDefault holds bUsePrinter2, Default and UseSelectedPrinter at
			' positions 0 to 2.
			ReDim Preserve tempComp.BitDefault(0)
			tempComp.BitDefault(0) = "bUsePrinter2"
			' Boolean columns are given Len 2 rather than the 0 used for other fixed-size types.
			tempComp.Fields(0).Len = 2
			tempComp.Fields(1).Name = "Copies"
			tempComp.Fields(1).Type = adSmallInt
			tempComp.Fields(1).Len = 0
			tempComp.Fields(2).Name = "Date Entered"
			tempComp.Fields(2).Type = adDate
			tempComp.Fields(2).Len = 0
			tempComp.Fields(3).Name = "Date Updated"
			tempComp.Fields(3).Type = adDate
			tempComp.Fields(3).Len = 0
			tempComp.Fields(4).Name = "Default"
			tempComp.Fields(4).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(1)
			tempComp.BitDefault(1) = "Default"
			tempComp.Fields(4).Len = 2
			tempComp.Fields(5).Name = "Entered By"
			tempComp.Fields(5).Type = adWChar
			tempComp.Fields(5).Len = 10
			tempComp.Fields(6).Name = "Filename"
			tempComp.Fields(6).Type = adWChar
			tempComp.Fields(6).Len = 150
			tempComp.Fields(7).Name = "Key"
			tempComp.Fields(7).Type = adInteger
			tempComp.Fields(7).Len = 0
			' Key is the auto-increment column and the last of the three primary key columns,
			' which are Module, Report and Key.
			tempComp.Fields(7).AuotoInc = True
			tempComp.Fields(8).Name = "Kopien"
			tempComp.Fields(8).Type = adSmallInt
			tempComp.Fields(8).Len = 0
			tempComp.Fields(9).Name = "Module"
			tempComp.Fields(9).Type = adSmallInt
			tempComp.Fields(9).Len = 0
			tempComp.Fields(10).Name = "Name"
			tempComp.Fields(10).Type = adWChar
			tempComp.Fields(10).Len = 30
			tempComp.Fields(11).Name = "Originale"
			tempComp.Fields(11).Type = adSmallInt
			tempComp.Fields(11).Len = 0
			tempComp.Fields(12).Name = "Path"
			tempComp.Fields(12).Type = adWChar
			' Path is the widest character column in this file at 250, tied with Graphics in
			' SerialNumber.
			tempComp.Fields(12).Len = 250
			tempComp.Fields(13).Name = "Remarks"
			tempComp.Fields(13).Type = adWChar
			tempComp.Fields(13).Len = 50
			tempComp.Fields(14).Name = "Report"
			tempComp.Fields(14).Type = adSmallInt
			tempComp.Fields(14).Len = 0
			tempComp.Fields(15).Name = "Updated By"
			tempComp.Fields(15).Type = adWChar
			tempComp.Fields(15).Len = 10
			tempComp.Fields(16).Name = "UseSelectedPrinter"
			tempComp.Fields(16).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(2)
			tempComp.BitDefault(2) = "UseSelectedPrinter"
			tempComp.Fields(16).Len = 2
			
			tempComp.Indexes(0).Name = "NameKey"
			tempComp.Indexes(0).Fields(0).Name = "Name"
			
			tempComp.Indexes(1).Name = "PrimaryKey"
			tempComp.Indexes(1).Fields(0).Name = "Module"
			tempComp.Indexes(1).Fields(1).Name = "Report"
			tempComp.Indexes(1).Fields(2).Name = "Key"
			tempComp.Indexes(1).PrimaryKey = True
			
			' FilenameKey and NameKey are secondary indexes with no PrimaryKey flag.
			tempComp.Indexes(2).Name = "FilenameKey"
			tempComp.Indexes(2).Fields(0).Name = "Filename"
			
			' SetDefault is True here, as in every routine in this file that writes BitDefault
			' entries.
			tempComp.SetDefault = True
		Catch ex As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Describes Reports as four 50-wide label columns, Module, an auto-increment Nr and Variable.
	''' </summary>
	Private Sub MakeReports()
		Try
			ReDim tempComp.Fields(6)
			' Indexes(1) yields the primary key on Nr and a second index on Variable.
			ReDim tempComp.Indexes(1)
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(0)
			
			tempComp.Name = "Reports"
			'** Index 0
			tempComp.Fields(0).Name = "Label 0"
			tempComp.Fields(0).Type = adWChar
			tempComp.Fields(0).Len = 50
			tempComp.Fields(1).Name = "Label 1"
			tempComp.Fields(1).Type = adWChar
			tempComp.Fields(1).Len = 50
			tempComp.Fields(2).Name = "Label 2"
			tempComp.Fields(2).Type = adWChar
			tempComp.Fields(2).Len = 50
			tempComp.Fields(3).Name = "Label 3"
			tempComp.Fields(3).Type = adWChar
			tempComp.Fields(3).Len = 50
			tempComp.Fields(4).Name = "Module"
			tempComp.Fields(4).Type = adInteger
			tempComp.Fields(4).Len = 0
			tempComp.Fields(5).Name = "Nr"
			tempComp.Fields(5).Type = adInteger
			tempComp.Fields(5).Len = 0
			' Nr is flagged AuotoInc and is the whole primary key.
			tempComp.Fields(5).AuotoInc = True
			tempComp.Fields(6).Name = "Variable"
			tempComp.Fields(6).Type = adWChar
			tempComp.Fields(6).Len = 50
			
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Nr"
			tempComp.Indexes(0).PrimaryKey = True
			
			tempComp.Indexes(1).Name = "VariableKey"
			tempComp.Indexes(1).Fields(0).Name = "Variable"
			
			tempComp.SetDefault = False
		Catch ex As Exception
			
		End Try
	End Sub
	
	
	''' <summary>
	''' Describes Salesmen as Budget, Name and a SmallInt Nr that serves as the primary key.
	''' </summary>
	Private Sub MakeSalesmen()
		Try
			ReDim tempComp.Fields(2)
			ReDim tempComp.Indexes(0)
			ReDim tempComp.Indexes(0).Fields(0)
			
			tempComp.Name = "Salesmen"
			'** Index 0
			tempComp.Fields(0).Name = "Budget"
			tempComp.Fields(0).Type = adDouble
			tempComp.Fields(0).Len = 0
			tempComp.Fields(1).Name = "Name"
			tempComp.Fields(1).Type = adWChar
			tempComp.Fields(1).Len = 30
			' Nr is a SmallInt and is not flagged AuotoInc, unlike the Nr columns of ObjectInfo,
			' ReplaceVAT, Reports and Shipment Codes.
			tempComp.Fields(2).Name = "Nr"
			tempComp.Fields(2).Type = adSmallInt
			tempComp.Fields(2).Len = 0
			
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Nr"
			tempComp.Indexes(0).PrimaryKey = True
			
			tempComp.SetDefault = False
		Catch ex As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Describes Branches as a SmallInt Nr key and a 30-wide Name.
	''' </summary>
	Private Sub MakeBranches()
		Try
			' Fields(1) yields two columns; Nr is listed before Name here.
			ReDim tempComp.Fields(1)
			ReDim tempComp.Indexes(0)
			ReDim tempComp.Indexes(0).Fields(0)
			
			tempComp.Name = "Branches"
			'** Index 0
			tempComp.Fields(0).Name = "Nr"
			tempComp.Fields(0).Type = adSmallInt
			tempComp.Fields(0).Len = 0
			tempComp.Fields(1).Name = "Name"
			tempComp.Fields(1).Type = adWChar
			tempComp.Fields(1).Len = 30
			
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Nr"
			tempComp.Indexes(0).PrimaryKey = True
			
			tempComp.SetDefault = False
		Catch ex As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Describes SerialNumber as twenty-six columns, five of them boolean, with Serialnr alone as
	''' the primary key and two three-column secondary indexes.
	''' </summary>
	Private Sub MakeSerialNumber()
		Try
			' Fields(25) yields 26 columns. Indexes(2) yields three indexes: index 0 gets one
			' column, and indexes 1 and 2 get three each.
			ReDim tempComp.Fields(25)
			ReDim tempComp.Indexes(2)
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(2)
			ReDim tempComp.Indexes(2).Fields(2)
			
			tempComp.Name = "SerialNumber"
			'** Index 0
			tempComp.Fields(0).Name = "Check 1"
			tempComp.Fields(0).Type = adBoolean
			' Each of the five Check columns adds one BitDefault entry, so BitDefault ends with
			' five names at positions 0 to 4.
			ReDim Preserve tempComp.BitDefault(0)
			tempComp.BitDefault(0) = "Check 1"
			tempComp.Fields(0).Len = 2
			tempComp.Fields(1).Name = "Check 2"
			tempComp.Fields(1).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(1)
			tempComp.BitDefault(1) = "Check 2"
			tempComp.Fields(1).Len = 2
			tempComp.Fields(2).Name = "Check 3"
			tempComp.Fields(2).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(2)
			tempComp.BitDefault(2) = "Check 3"
			tempComp.Fields(2).Len = 2
			tempComp.Fields(3).Name = "Check 4"
			tempComp.Fields(3).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(3)
			tempComp.BitDefault(3) = "Check 4"
			tempComp.Fields(3).Len = 2
			tempComp.Fields(4).Name = "Check 5"
			tempComp.Fields(4).Type = adBoolean
			ReDim Preserve tempComp.BitDefault(4)
			tempComp.BitDefault(4) = "Check 5"
			tempComp.Fields(4).Len = 2
			tempComp.Fields(5).Name = "Custnr"
			tempComp.Fields(5).Type = adInteger
			tempComp.Fields(5).Len = 0
			tempComp.Fields(6).Name = "Date End"
			tempComp.Fields(6).Type = adDate
			tempComp.Fields(6).Len = 0
			tempComp.Fields(7).Name = "Date Start"
			tempComp.Fields(7).Type = adDate
			tempComp.Fields(7).Len = 0
			tempComp.Fields(8).Name = "Documentation"
			tempComp.Fields(8).Type = adWChar
			tempComp.Fields(8).Len = 50
			tempComp.Fields(9).Name = "EngineType"
			tempComp.Fields(9).Type = adWChar
			tempComp.Fields(9).Len = 5
			tempComp.Fields(10).Name = "Graphics"
			tempComp.Fields(10).Type = adWChar
			tempComp.Fields(10).Len = 250
			tempComp.Fields(11).Name = "ItemDesc"
			tempComp.Fields(11).Type = adWChar
			tempComp.Fields(11).Len = 100
			tempComp.Fields(12).Name = "ItemDescEx"
			' ItemDescEx and Remark are the two long text columns in this table, both with Len 0.
			tempComp.Fields(12).Type = adLongVarWChar
			tempComp.Fields(12).Len = 0
			tempComp.Fields(13).Name = "Itemnr"
			tempComp.Fields(13).Type = adWChar
			tempComp.Fields(13).Len = 30
			tempComp.Fields(14).Name = "MaxLaufzeit"
			tempComp.Fields(14).Type = adDouble
			tempComp.Fields(14).Len = 0
			tempComp.Fields(15).Name = "Ordernr"
			tempComp.Fields(15).Type = adInteger
			tempComp.Fields(15).Len = 0
			tempComp.Fields(16).Name = "RemainingRuntime"
			tempComp.Fields(16).Type = adDouble
			tempComp.Fields(16).Len = 0
			tempComp.Fields(17).Name = "Remark"
			tempComp.Fields(17).Type = adLongVarWChar
			tempComp.Fields(17).Len = 0
			tempComp.Fields(18).Name = "ReplaceDate"
			tempComp.Fields(18).Type = adDate
			tempComp.Fields(18).Len = 0
			tempComp.Fields(19).Name = "Serialnr"
			tempComp.Fields(19).Type = adWChar
			tempComp.Fields(19).Len = 30
			tempComp.Fields(20).Name = "TotalRuntime"
			tempComp.Fields(20).Type = adDouble
			tempComp.Fields(20).Len = 0
			' The five Zusatcfeld columns keep their names exactly as written; each is 30 wide.
			tempComp.Fields(21).Name = "Zusatcfeld 1"
			tempComp.Fields(21).Type = adWChar
			tempComp.Fields(21).Len = 30
			tempComp.Fields(22).Name = "Zusatcfeld 2"
			tempComp.Fields(22).Type = adWChar
			tempComp.Fields(22).Len = 30
			tempComp.Fields(23).Name = "Zusatcfeld 3"
			tempComp.Fields(23).Type = adWChar
			tempComp.Fields(23).Len = 30
			tempComp.Fields(24).Name = "Zusatcfeld 4"
			tempComp.Fields(24).Type = adWChar
			tempComp.Fields(24).Len = 30
			tempComp.Fields(25).Name = "Zusatcfeld 5"
			tempComp.Fields(25).Type = adWChar
			tempComp.Fields(25).Len = 30
			
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Serialnr"
			tempComp.Indexes(0).PrimaryKey = True
			
			' CustnumKey and ItemnumKey cover the same three columns, with Custnr and Itemnr
			' swapped in the leading positions, and both end with Serialnr.
			tempComp.Indexes(1).Name = "CustnumKey"
			tempComp.Indexes(1).Fields(0).Name = "Custnr"
			tempComp.Indexes(1).Fields(1).Name = "Itemnr"
			tempComp.Indexes(1).Fields(2).Name = "Serialnr"
			
			tempComp.Indexes(2).Name = "ItemnumKey"
			tempComp.Indexes(2).Fields(0).Name = "Itemnr"
			tempComp.Indexes(2).Fields(1).Name = "Custnr"
			tempComp.Indexes(2).Fields(2).Name = "Serialnr"
			
			' SetDefault is True because this routine filled BitDefault with the five Check names.
			tempComp.SetDefault = True
		Catch ex As Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' Describes Shipment Codes as a six-character Code, three descriptions, an auto-increment Nr
	''' and the boolean ShowInRed, with five single-column indexes.
	''' </summary>
	Private Sub MakeShipmentCodes()
		Try
			ReDim tempComp.Fields(5)
			' Indexes(4) yields five indexes, and each is re-dimensioned to a single column on the
			' following lines.
			ReDim tempComp.Indexes(4)
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(0)
			ReDim tempComp.Indexes(2).Fields(0)
			ReDim tempComp.Indexes(3).Fields(0)
			ReDim tempComp.Indexes(4).Fields(0)
			
			tempComp.Name = "Shipment Codes"
			'** Index 0
			tempComp.Fields(0).Name = "Code"
			tempComp.Fields(0).Type = adWChar
			tempComp.Fields(0).Len = 6
			tempComp.Fields(1).Name = "Description"
			tempComp.Fields(1).Type = adWChar
			tempComp.Fields(1).Len = 50
			tempComp.Fields(2).Name = "Description2"
			tempComp.Fields(2).Type = adWChar
			tempComp.Fields(2).Len = 50
			tempComp.Fields(3).Name = "Description3"
			tempComp.Fields(3).Type = adWChar
			tempComp.Fields(3).Len = 50
			tempComp.Fields(4).Name = "Nr"
			tempComp.Fields(4).Type = adInteger
			tempComp.Fields(4).Len = 0
			' Nr is flagged AuotoInc and becomes the primary key below.
			tempComp.Fields(4).AuotoInc = True
			tempComp.Fields(5).Name = "ShowInRed"
			tempComp.Fields(5).Type = adBoolean
			' ShowInRed is the only boolean, so ReDim Preserve(0) leaves BitDefault with exactly
			' one element, which is then overwritten with that name.
			ReDim Preserve tempComp.BitDefault(0)
			tempComp.BitDefault(0) = "ShowInRed"
			tempComp.Fields(5).Len = 2
			
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Nr"
			tempComp.Indexes(0).PrimaryKey = True
			
			tempComp.Indexes(1).Name = "CodeKey"
			tempComp.Indexes(1).Fields(0).Name = "Code"
			
			' Description, Description2 and Description3 each get their own one-column index,
			' ShipmentKey through ShipmentKey3.
			tempComp.Indexes(2).Name = "ShipmentKey"
			tempComp.Indexes(2).Fields(0).Name = "Description"
			
			tempComp.Indexes(3).Name = "ShipmentKey2"
			tempComp.Indexes(3).Fields(0).Name = "Description2"
			
			tempComp.Indexes(4).Name = "ShipmentKey3"
			tempComp.Indexes(4).Fields(0).Name = "Description3"
			
			' SetDefault is True, matching the single BitDefault entry written above.
			tempComp.SetDefault = True
		Catch ex As Exception
			
		End Try
	End Sub
End Class
