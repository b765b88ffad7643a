' Fills the class's shared tempComp structure with one table definition per method: the table
' name, each column's name, type code and, for character columns, its length, the names of boolean
' columns kept in BitDefault, the indexes with their key columns, and a SetDefault flag. Each Make
' method first sizes the Fields and Indexes arrays with ReDim, which replaces whatever an earlier
' call left in them, then fills every slot by position. BitDefault is resized with ReDim Preserve
' instead, so it is not cleared the same way. All four methods write into the same tempComp, so
' its contents have to be used before the next Make method runs.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Public Class ctOrder
	
	Private Sub MakeMLG004()
		
		Try 
			
			' ReDim takes the upper bound, so 20 gives 21 column slots (0 to 20), one for each
			' column assigned below; assigning past the bound would raise an exception and end the
			' fill early.
			ReDim tempComp.Fields(20)
			
			ReDim tempComp.Indexes(0)
			' This must follow the ReDim of Indexes, because resizing Indexes replaces its
			' elements and would drop a key-column array sized earlier; upper bound 0 means a
			' one-column key.
			ReDim tempComp.Indexes(0).Fields(0)
			
			tempComp.Name = "MLG004"
			tempComp.Fields(0).Name = "Date Entered" 
			tempComp.Fields(0).Type = 7 
			tempComp.Fields(1).Name = "Date Updated" 
			tempComp.Fields(1).Type = 7 
			tempComp.Fields(2).Name = "Entered By" 
			tempComp.Fields(2).Type = adWChar 
			' Len is set only on adWChar columns; columns given a type code alone carry no length.
			tempComp.Fields(2).Len = 10 
			tempComp.Fields(3).Name = "Updated By" 
			tempComp.Fields(3).Type = adWChar 
			tempComp.Fields(3).Len = 10 
			tempComp.Fields(4).Name = "Vatcat" 
			tempComp.Fields(4).Type = adWChar 
			tempComp.Fields(4).Len = 4 
			tempComp.Fields(5).Name = "Vatdate2" 
			tempComp.Fields(5).Type = 7 	
			tempComp.Fields(6).Name = "Vatdeduct" 
			tempComp.Fields(6).Type = adBoolean 
			' BitDefault grows one slot at a time with Preserve so the names already stored stay
			' in place: after the three boolean columns it holds Vatdeduct, Vatinclu and Vatinvest
			' at 0, 1 and 2.
			ReDim Preserve tempComp.BitDefault(0)
			tempComp.BitDefault(0) = "Vatdeduct"
			tempComp.Fields(7).Name = "Vatdeductp" 
			tempComp.Fields(7).Type = 5 	
			tempComp.Fields(8).Name = "Vatinclu" 
			tempComp.Fields(8).Type = adBoolean 
			ReDim Preserve tempComp.BitDefault(1)
			tempComp.BitDefault(1) = "Vatinclu"
			tempComp.Fields(9).Name = "Vatinvest" 
			tempComp.Fields(9).Type = adBoolean 
			ReDim Preserve tempComp.BitDefault(2)
			tempComp.BitDefault(2) = "Vatinvest"
			tempComp.Fields(10).Name = "VATKZ" 
			tempComp.Fields(10).Type = adWChar 
			tempComp.Fields(10).Len = 3 
			tempComp.Fields(11).Name = "Vatnumvat" 
			tempComp.Fields(11).Type = adWChar 
			tempComp.Fields(11).Len = 10 
			tempComp.Fields(12).Name = "Vatpercent" 
			tempComp.Fields(12).Type = 5 
			tempComp.Fields(13).Name = "Vatpercent2" 
			tempComp.Fields(13).Type = 5 
			tempComp.Fields(14).Name = "Vattext" 
			tempComp.Fields(14).Type = adWChar 
			tempComp.Fields(14).Len = 30 
			tempComp.Fields(15).Name = "Vattext2" 
			tempComp.Fields(15).Type = adWChar 
			tempComp.Fields(15).Len = 30 
			tempComp.Fields(16).Name = "Vattext2B" 
			tempComp.Fields(16).Type = adWChar 
			tempComp.Fields(16).Len = 30 
			tempComp.Fields(17).Name = "Vattext3" 
			tempComp.Fields(17).Type = adWChar 
			tempComp.Fields(17).Len = 30 
			tempComp.Fields(18).Name = "Vattext3B" 
			tempComp.Fields(18).Type = adWChar 
			tempComp.Fields(18).Len = 30 
			tempComp.Fields(19).Name = "VattextB" 
			tempComp.Fields(19).Type = adWChar 
			tempComp.Fields(19).Len = 30 
			tempComp.Fields(20).Name = "Vattype" 
			tempComp.Fields(20).Type = adWChar 
			tempComp.Fields(20).Len = 1 
			
			' The key column is named by text, so it must match the column name set above exactly,
			' here field 4.
			tempComp.Indexes(0).Name = "VatcatKey" 
			tempComp.Indexes(0).Fields(0).Name = "Vatcat" 
			tempComp.Indexes(0).PrimaryKey = True 
			
			' SetDefault is True in this table and in MLI022, the two that list boolean columns in
			' BitDefault.
			tempComp.SetDefault = True 
			
		Catch excep As System.Exception
			
		End Try
		
	End Sub
	
	Private Sub MakeMLI021()
		
		Try 
			
			ReDim tempComp.Fields(17)
			
			' Two indexes: slot 0 gets one key column and slot 1 gets two, matching the upper
			' bounds 0 and 1 sized below.
			ReDim tempComp.Indexes(1)
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(1)
			
			tempComp.Name = "MLI021"
			tempComp.Fields(0).Name = "ArtNum" 
			tempComp.Fields(0).Type = adWChar 
			tempComp.Fields(0).Len = 30 
			tempComp.Fields(1).Name = "ArtText" 
			tempComp.Fields(1).Type = adWChar 
			tempComp.Fields(1).Len = 100 
			tempComp.Fields(2).Name = "ArtText2" 
			tempComp.Fields(2).Type = adLongVarWChar 
			tempComp.Fields(3).Name = "CusNr" 
			tempComp.Fields(3).Type = 3 
			tempComp.Fields(4).Name = "Date Entered" 
			tempComp.Fields(4).Type = 7 
			tempComp.Fields(5).Name = "Date Updated" 
			tempComp.Fields(5).Type = 7 
			tempComp.Fields(6).Name = "DoneQty" 
			tempComp.Fields(6).Type = 5 
			tempComp.Fields(7).Name = "Entered By" 
			tempComp.Fields(7).Type = adWChar 
			tempComp.Fields(7).Len = 10 
			tempComp.Fields(8).Name = "Nr" 
			tempComp.Fields(8).Type = 3 	
			' Only the Nr column is flagged for automatic numbering, and it is also the sole
			' column of the primary key below.
			tempComp.Fields(8).AuotoInc = True 
			tempComp.Fields(9).Name = "OrderDate" 
			tempComp.Fields(9).Type = 7 
			tempComp.Fields(10).Name = "OrderDelDate" 
			tempComp.Fields(10).Type = 7 
			tempComp.Fields(11).Name = "OrderKey" 
			tempComp.Fields(11).Type = 3 
			tempComp.Fields(12).Name = "OrderNr" 
			tempComp.Fields(12).Type = 3 
			tempComp.Fields(13).Name = "OrderQty" 
			tempComp.Fields(13).Type = 5 
			tempComp.Fields(14).Name = "Remarks" 
			tempComp.Fields(14).Type = adLongVarWChar 
			tempComp.Fields(15).Name = "SetNr" 
			tempComp.Fields(15).Type = 3 
			tempComp.Fields(16).Name = "Status" 
			tempComp.Fields(16).Type = 3 
			tempComp.Fields(17).Name = "Updated by" 
			tempComp.Fields(17).Type = adWChar 
			tempComp.Fields(17).Len = 10 
			
			tempComp.Indexes(0).Name = "PrimaryKey" 
			tempComp.Indexes(0).Fields(0).Name = "Nr" 
			tempComp.Indexes(0).PrimaryKey = True 
			' A second index without the PrimaryKey flag; its columns are listed in order, OrderNr
			' first and OrderKey second.
			tempComp.Indexes(1).Name = "OrderNrKey" 
			tempComp.Indexes(1).Fields(0).Name = "OrderNr" 
			tempComp.Indexes(1).Fields(1).Name = "OrderKey" 
			
			' No BitDefault entries are set in this method, and SetDefault is False.
			tempComp.SetDefault = False 
			
		Catch excep As System.Exception
			
		End Try
		
		
	End Sub
	
	Private Sub MakeMLI022()
		
		Try 
			
			ReDim tempComp.Fields(13)
			
			' Three indexes, sized below as one, two and one key columns.
			ReDim tempComp.Indexes(2)
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(1)
			ReDim tempComp.Indexes(2).Fields(0)
			
			tempComp.Name = "MLI022"
			tempComp.Fields(0).Name = "ArtNum" 
			tempComp.Fields(0).Type = adWChar 
			tempComp.Fields(0).Len = 30 
			tempComp.Fields(1).Name = "ArtQty" 
			tempComp.Fields(1).Type = 5 
			tempComp.Fields(2).Name = "ArtText" 
			tempComp.Fields(2).Type = adWChar 
			tempComp.Fields(2).Len = 100 
			tempComp.Fields(3).Name = "ArtText2" 
			tempComp.Fields(3).Type = adLongVarWChar 
			tempComp.Fields(4).Name = "Date Updated" 
			tempComp.Fields(4).Type = 7 
			tempComp.Fields(5).Name = "DispoLink" 
			tempComp.Fields(5).Type = 3 
			tempComp.Fields(6).Name = "DoneQty" 
			tempComp.Fields(6).Type = 5 
			tempComp.Fields(7).Name = "Entered By" 
			tempComp.Fields(7).Type = adWChar 
			tempComp.Fields(7).Len = 10 
			tempComp.Fields(8).Name = "Level" 
			tempComp.Fields(8).Type = 3 	
			tempComp.Fields(9).Name = "Link" 
			tempComp.Fields(9).Type = 3 
			tempComp.Fields(10).Name = "Nr" 
			tempComp.Fields(10).Type = 3 
			tempComp.Fields(10).AuotoInc = True 
			tempComp.Fields(11).Name = "OnHandQty" 
			tempComp.Fields(11).Type = 5 
			tempComp.Fields(12).Name = "Subset" 
			tempComp.Fields(12).Type = adBoolean 
			' Upper bound 0 leaves BitDefault with exactly one slot, holding the single boolean
			' column of this table.
			ReDim Preserve tempComp.BitDefault(0)
			tempComp.BitDefault(0) = "Subset"
			tempComp.Fields(13).Name = "Updated by" 
			tempComp.Fields(13).Type = adWChar 
			tempComp.Fields(13).Len = 10 
			
			tempComp.Indexes(0).Name = "PrimaryKey" 
			tempComp.Indexes(0).Fields(0).Name = "Nr" 
			tempComp.Indexes(0).PrimaryKey = True 
			' Both LinkArtNumKey and LinkKey start with Link; the first adds ArtNum as a second
			' key column.
			tempComp.Indexes(1).Name = "LinkArtNumKey" 
			tempComp.Indexes(1).Fields(0).Name = "Link" 
			tempComp.Indexes(1).Fields(1).Name = "ArtNum" 
			tempComp.Indexes(2).Name = "LinkKey" 
			tempComp.Indexes(2).Fields(0).Name = "Link" 
			
			' SetDefault is True here, alongside the Subset entry in BitDefault.
			tempComp.SetDefault = True 
			
		Catch excep As System.Exception
			
		End Try
		
	End Sub
	
	Private Sub MakeMLO001()
		
		Try 
			
			' Upper bound 9 gives ten column slots, 0 to 9.
			ReDim tempComp.Fields(9)
			
			ReDim tempComp.Indexes(0)
			' The only index has two key columns, so its Fields array is sized with upper bound 1.
			ReDim tempComp.Indexes(0).Fields(1)
			
			tempComp.Name = "MLO001"
			tempComp.Fields(0).Name = "Custnum" 
			tempComp.Fields(0).Type = 3 
			tempComp.Fields(1).Name = "Discount" 
			tempComp.Fields(1).Type = 5 
			tempComp.Fields(2).Name = "Itemnum" 
			tempComp.Fields(2).Type = adWChar 
			tempComp.Fields(2).Len = 30 
			tempComp.Fields(3).Name = "Price" 
			tempComp.Fields(3).Type = 5 
			tempComp.Fields(4).Name = "PriceFC1" 
			tempComp.Fields(4).Type = 5 
			tempComp.Fields(5).Name = "PriceFC2" 
			tempComp.Fields(5).Type = 5 
			tempComp.Fields(6).Name = "PriceFC3" 
			tempComp.Fields(6).Type = 5 
			tempComp.Fields(7).Name = "FC1" 
			tempComp.Fields(7).Type = adWChar 
			tempComp.Fields(7).Len = 3 
			tempComp.Fields(8).Name = "FC2" 
			tempComp.Fields(8).Type = adWChar 
			tempComp.Fields(8).Len = 3 
			tempComp.Fields(9).Name = "FC3" 
			tempComp.Fields(9).Type = adWChar 
			tempComp.Fields(9).Len = 3 
			
			' The primary key is compound: Custnum then Itemnum, columns 0 and 2.
			tempComp.Indexes(0).Name = "PrimaryKey" 
			tempComp.Indexes(0).Fields(0).Name = "Custnum" 
			tempComp.Indexes(0).Fields(1).Name = "Itemnum" 
			tempComp.Indexes(0).PrimaryKey = True 
			
			' No boolean columns here, so BitDefault is not touched, and SetDefault is False.
			tempComp.SetDefault = False 
			
		Catch excep As System.Exception
			
		End Try
		
	End Sub
End Class
