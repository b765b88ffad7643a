' Three routines each describe one table layout by filling the shared tempComp structure. Each
' fills in a table name, ordered field definitions (name, numeric type code, length for text
' fields, auto-increment flag) and named indexes over those fields. Each routine starts with ReDim
' without Preserve, which discards whatever definition the previous call left, so the caller must
' read tempComp after one routine before calling the next. Any exception inside a routine is
' caught and dropped, which can leave tempComp half filled.
Imports System.Data.SqlClient
Imports melraNo.innGlobal
Imports vallaTro.blGlobal
Imports fennoNex.daGlobal

Partial Public Class ctOrder

	'*******************************************************
	'Klasse für das Bearbeiten der Auftragstabellen
	'*******************************************************

#Region "Table Functions"

	Private Sub MakeMLO003Discount()
		Try
			' ReDim takes upper bounds, so Fields(6) gives seven slots for Nr through Ordkeydisc
			' and Indexes(2) gives three indexes. The per-index Fields arrays are resized after
			' Indexes because that ReDim replaces the elements that hold them.
			ReDim tempComp.Fields(6) : ReDim tempComp.Indexes(2)
			ReDim tempComp.Indexes(0).Fields(0) : ReDim tempComp.Indexes(1).Fields(1) : ReDim tempComp.Indexes(2).Fields(1)
			tempComp.Name = "MLO003Discount"
			tempComp.Fields(0).Name = "Nr" : tempComp.Fields(0).Type = 3 : tempComp.Fields(0).AuotoInc = True
			tempComp.Fields(1).Name = "Ordartnum" : tempComp.Fields(1).Type = 130 : tempComp.Fields(1).Len = 30
			tempComp.Fields(2).Name = "Ordkey" : tempComp.Fields(2).Type = 3
			tempComp.Fields(3).Name = "Ordnum" : tempComp.Fields(3).Type = 3
			tempComp.Fields(4).Name = "Ordpercent" : tempComp.Fields(4).Type = 5
			tempComp.Fields(5).Name = "Ordartnumdisc" : tempComp.Fields(5).Type = 130 : tempComp.Fields(5).Len = 30
			tempComp.Fields(6).Name = "Ordkeydisc" : tempComp.Fields(6).Type = 3

			tempComp.Indexes(0).Name = "PrimaryKey"
			' Nr is the auto-incrementing primary key. Both secondary indexes begin with Ordnum,
			' pairing it with either Ordkey or Ordkeydisc.
			tempComp.Indexes(0).Fields(0).Name = "Nr" : tempComp.Indexes(0).PrimaryKey = True
			tempComp.Indexes(1).Name = "OrdnumOrdkeyKey"
			tempComp.Indexes(1).Fields(0).Name = "Ordnum"
			tempComp.Indexes(1).Fields(1).Name = "Ordkey"
			tempComp.Indexes(2).Name = "OrdnumOrdkeydiscKey"
			tempComp.Indexes(2).Fields(0).Name = "Ordnum"
			tempComp.Indexes(2).Fields(1).Name = "Ordkeydisc"
			tempComp.SetDefault = False

		Catch exp As Exception

		End Try
	End Sub

	Private Sub MakeMLONAKAStatus()
		Try
			ReDim tempComp.Fields(7) : ReDim tempComp.Indexes(2) : ReDim tempComp.Indexes(0).Fields(0)
			' The index field arrays are sized to their column lists: upper bound 2 gives the
			' three columns OrderNr, TableName and RecordNr, and upper bound 3 gives four.
			ReDim tempComp.Indexes(1).Fields(2) : ReDim tempComp.Indexes(2).Fields(3)
			tempComp.Name = "MLONAKAStatus"
			tempComp.Fields(0).Name = "Nr" : tempComp.Fields(0).Type = 3 : tempComp.Fields(0).AuotoInc = True
			tempComp.Fields(1).Name = "OrderNr" : tempComp.Fields(1).Type = 3
			tempComp.Fields(2).Name = "TableName" : tempComp.Fields(2).Type = 130 : tempComp.Fields(2).Len = 50
			tempComp.Fields(3).Name = "Type" : tempComp.Fields(3).Type = 130 : tempComp.Fields(3).Len = 5
			tempComp.Fields(4).Name = "RecordNr" : tempComp.Fields(4).Type = 3
			tempComp.Fields(5).Name = "Status" : tempComp.Fields(5).Type = 3
			tempComp.Fields(6).Name = "Date Entered" : tempComp.Fields(6).Type = 7
			tempComp.Fields(7).Name = "Entered By" : tempComp.Fields(7).Type = 130 : tempComp.Fields(7).Len = 50

			tempComp.Indexes(0).Name = "NrKey"
			tempComp.Indexes(0).Fields(0).Name = "Nr" : tempComp.Indexes(0).PrimaryKey = True
			tempComp.Indexes(1).Name = "OrderNrTableNameRecordNrKey"
			tempComp.Indexes(1).Fields(0).Name = "OrderNr"
			tempComp.Indexes(1).Fields(1).Name = "TableName"
			tempComp.Indexes(1).Fields(2).Name = "RecordNr"
			tempComp.Indexes(1).PrimaryKey = False
			' This index holds the same columns as the previous one, with Type inserted before
			' RecordNr.
			tempComp.Indexes(2).Name = "OrderNrTableNameTypeRecordNrKey"
			tempComp.Indexes(2).Fields(0).Name = "OrderNr"
			tempComp.Indexes(2).Fields(1).Name = "TableName"
			tempComp.Indexes(2).Fields(2).Name = "Type"
			tempComp.Indexes(2).Fields(3).Name = "RecordNr"
			tempComp.Indexes(2).PrimaryKey = False
			tempComp.SetDefault = False
		Catch exp As Exception

		End Try
	End Sub

	Private Sub MakeMLOAkontoSettings()
		Try
			' Unlike the other two layouts, this one has no auto-increment column. The primary key
			' is composite: Indexes(0).Fields has upper bound 1, holding OrderNr and InvoiceNr, so
			' each pair can appear only once.
			ReDim tempComp.Fields(11) : ReDim tempComp.Indexes(2) : ReDim tempComp.Indexes(0).Fields(1)
			ReDim tempComp.Indexes(1).Fields(0) : ReDim tempComp.Indexes(2).Fields(0) : ReDim tempComp.BitDefault(0)
			tempComp.Name = "MLOAkontoSettings"
			tempComp.Fields(0).Name = "OrderNr" : tempComp.Fields(0).Type = 3
			tempComp.Fields(1).Name = "InvoiceNr" : tempComp.Fields(1).Type = 3
			' BitDefault refers to fields by name, not position. Its single slot names
			' ShowOrderPos, the only field with type code 11 in this layout.
			tempComp.Fields(2).Name = "ShowOrderPos" : tempComp.Fields(2).Type = 11 : tempComp.BitDefault(0) = "ShowOrderPos"
			tempComp.Fields(3).Name = "Original" : tempComp.Fields(3).Type = 3
			tempComp.Fields(4).Name = "Copies" : tempComp.Fields(4).Type = 3
			tempComp.Fields(5).Name = "AkontoReportKey" : tempComp.Fields(5).Type = 3
			tempComp.Fields(6).Name = "ESRNr" : tempComp.Fields(6).Type = 3
			tempComp.Fields(7).Name = "ESRReportKey" : tempComp.Fields(7).Type = 3
			tempComp.Fields(8).Name = "Date Entered" : tempComp.Fields(8).Type = 7
			tempComp.Fields(9).Name = "Entered By" : tempComp.Fields(9).Type = 130 : tempComp.Fields(9).Len = 50
			tempComp.Fields(10).Name = "Date Updated" : tempComp.Fields(10).Type = 7
			tempComp.Fields(11).Name = "Updated By" : tempComp.Fields(11).Type = 130 : tempComp.Fields(11).Len = 50
			' OrderNr and InvoiceNr also get their own single-column indexes, separate from the
			' composite primary key.
			tempComp.Indexes(0).Name = "OrderNrInvoiceNrKey"
			tempComp.Indexes(0).Fields(0).Name = "OrderNr"
			tempComp.Indexes(0).Fields(1).Name = "InvoiceNr"
			tempComp.Indexes(0).PrimaryKey = True
			tempComp.Indexes(1).Name = "OrderNrKey"
			tempComp.Indexes(1).Fields(0).Name = "OrderNr"
			tempComp.Indexes(1).PrimaryKey = False
			tempComp.Indexes(2).Name = "InvoiceNrKey"
			tempComp.Indexes(2).Fields(0).Name = "InvoiceNr"
			tempComp.Indexes(2).PrimaryKey = False
			' Of the three layouts, only this one sets SetDefault to True, and only this one fills
			' BitDefault.
			tempComp.SetDefault = True
		Catch exp As Exception

		End Try
	End Sub

#End Region

End Class
