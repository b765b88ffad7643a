' Six private routines each fill the shared tempComp member with one fixed record layout: a name,
' a list of named typed fields, and two single-field indexes. Each routine resizes tempComp's
' Fields and Indexes arrays from scratch before writing into them, so only the layout of the last
' routine called remains. Text fields use adWChar with Len 50, while integer and date fields use
' Len 0. In every layout, Nr carries AuotoInc and the PrimaryKey index, and ObjectNr is the single
' field of the ObjectKey index. Any exception ends a routine silently, which can leave tempComp
' only partly filled.
Option Strict Off
Option Explicit On

Partial Public Class ctOrder
	
	''' <summary>
	''' Writes the 50-field "Wohnwa IstZust" layout into tempComp, replacing whatever layout was
	''' there. Fields are set slot by slot in alphabetical order of name. An exception during
	''' filling is caught and discarded, so the caller gets no error and may see a layout that is
	''' only partly set.
	''' </summary>
	Private Sub MakeWohnwaIstZust()
		
		Try
			
			' ReDim without Preserve builds a new array, so fields left over from an earlier
			' routine are dropped; the upper bound 49 gives 50 slots, 0 through 49, and must match
			' the highest index assigned below.
			ReDim tempComp.Fields(49)
			' Upper bound 1 gives exactly two index entries: slot 0 for the primary key and slot 1
			' for the ObjectNr index.
			ReDim tempComp.Indexes(1)
			' The inner Fields arrays must be sized after the outer Indexes ReDim, because that
			' ReDim creates fresh index entries without field arrays; reversing the order would
			' lose these one-slot arrays.
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(0)
			
			' The component name contains a space, so any code that builds a name from it must
			' keep it exactly as written.
			tempComp.Name = "Wohnwa IstZust"
			
			' String fields are declared as adWChar with Len 50, which caps the stored text at 50
			' characters; numeric and date fields below keep Len 0 because their size comes from
			' the type.
			tempComp.Fields(0).Name = "Andere Lucke"
			tempComp.Fields(0).Type = adWChar
			tempComp.Fields(0).Len = 50
			tempComp.Fields(1).Name = "Antenne"
			tempComp.Fields(1).Type = adWChar
			tempComp.Fields(1).Len = 50
			tempComp.Fields(2).Name = "Antenne Br"
			' adInteger is ADO's 4-byte signed integer, so values such as the Br and Da
			' measurements are limited to that range.
			tempComp.Fields(2).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(2).Len = 0
			tempComp.Fields(3).Name = "Antenne Da"
			tempComp.Fields(3).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(3).Len = 0
			tempComp.Fields(4).Name = "Antennen Typ"
			tempComp.Fields(4).Type = adWChar
			tempComp.Fields(4).Len = 50
			tempComp.Fields(5).Name = "Anzahl Lucken normal"
			tempComp.Fields(5).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(5).Len = 0
			tempComp.Fields(6).Name = "Anzahl Luefter Pilz"
			tempComp.Fields(6).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(6).Len = 0
			tempComp.Fields(7).Name = "Aufbaulaenge"
			tempComp.Fields(7).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(7).Len = 0
			tempComp.Fields(8).Name = "Ausmess Datum"
			' adDate stores a date and time value, and like the integer types it uses Len 0.
			tempComp.Fields(8).Type = ADODB.DataTypeEnum.adDate
			tempComp.Fields(8).Len = 0
			tempComp.Fields(9).Name = "Besonderes"
			tempComp.Fields(9).Type = adWChar
			tempComp.Fields(9).Len = 50
			tempComp.Fields(10).Name = "Bezeichnung"
			tempComp.Fields(10).Type = adWChar
			tempComp.Fields(10).Len = 50
			tempComp.Fields(11).Name = "Breite"
			tempComp.Fields(11).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(11).Len = 0
			tempComp.Fields(12).Name = "Dachabrollung"
			tempComp.Fields(12).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(12).Len = 0
			tempComp.Fields(13).Name = "Form"
			tempComp.Fields(13).Type = adWChar
			tempComp.Fields(13).Len = 50
			tempComp.Fields(14).Name = "Hecki Lucke"
			tempComp.Fields(14).Type = adWChar
			tempComp.Fields(14).Len = 50
			tempComp.Fields(15).Name = "Kamin"
			tempComp.Fields(15).Type = adWChar
			tempComp.Fields(15).Len = 50
			tempComp.Fields(16).Name = "Kamin Br"
			tempComp.Fields(16).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(16).Len = 0
			tempComp.Fields(17).Name = "Kamin Da"
			tempComp.Fields(17).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(17).Len = 0
			tempComp.Fields(18).Name = "Kamin Typ"
			tempComp.Fields(18).Type = adWChar
			tempComp.Fields(18).Len = 50
			' The Lucke block repeats the same four integer fields, Br, Da, Dim Br and Dim Da, for
			' each number from 1 to 5, taking slots 19 through 38.
			tempComp.Fields(19).Name = "Lucke 1 Br"
			tempComp.Fields(19).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(19).Len = 0
			tempComp.Fields(20).Name = "Lucke 1 Da"
			tempComp.Fields(20).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(20).Len = 0
			tempComp.Fields(21).Name = "Lucke 1 Dim Br"
			tempComp.Fields(21).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(21).Len = 0
			tempComp.Fields(22).Name = "Lucke 1 Dim Da"
			tempComp.Fields(22).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(22).Len = 0
			tempComp.Fields(23).Name = "Lucke 2 Br"
			tempComp.Fields(23).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(23).Len = 0
			tempComp.Fields(24).Name = "Lucke 2 Da"
			tempComp.Fields(24).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(24).Len = 0
			tempComp.Fields(25).Name = "Lucke 2 Dim Br"
			tempComp.Fields(25).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(25).Len = 0
			tempComp.Fields(26).Name = "Lucke 2 Dim Da"
			tempComp.Fields(26).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(26).Len = 0
			tempComp.Fields(27).Name = "Lucke 3 Br"
			tempComp.Fields(27).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(27).Len = 0
			tempComp.Fields(28).Name = "Lucke 3 Da"
			tempComp.Fields(28).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(28).Len = 0
			tempComp.Fields(29).Name = "Lucke 3 Dim Br"
			tempComp.Fields(29).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(29).Len = 0
			tempComp.Fields(30).Name = "Lucke 3 Dim Da"
			tempComp.Fields(30).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(30).Len = 0
			tempComp.Fields(31).Name = "Lucke 4 Br"
			tempComp.Fields(31).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(31).Len = 0
			tempComp.Fields(32).Name = "Lucke 4 Da"
			tempComp.Fields(32).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(32).Len = 0
			tempComp.Fields(33).Name = "Lucke 4 Dim Br"
			tempComp.Fields(33).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(33).Len = 0
			tempComp.Fields(34).Name = "Lucke 4 Dim Da"
			tempComp.Fields(34).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(34).Len = 0
			tempComp.Fields(35).Name = "Lucke 5 Br"
			tempComp.Fields(35).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(35).Len = 0
			tempComp.Fields(36).Name = "Lucke 5 Da"
			tempComp.Fields(36).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(36).Len = 0
			tempComp.Fields(37).Name = "Lucke 5 Dim Br"
			tempComp.Fields(37).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(37).Len = 0
			tempComp.Fields(38).Name = "Lucke 5 Dim Da"
			tempComp.Fields(38).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(38).Len = 0
			tempComp.Fields(39).Name = "Luxus Lucke"
			tempComp.Fields(39).Type = adWChar
			tempComp.Fields(39).Len = 50
			tempComp.Fields(40).Name = "Marke"
			tempComp.Fields(40).Type = adWChar
			tempComp.Fields(40).Len = 50
			' Nr sits at slot 41 here but at other positions in the other layouts, so code must
			' look it up by name rather than by position.
			tempComp.Fields(41).Name = "Nr"
			tempComp.Fields(41).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(41).Len = 0
			' AuotoInc is set only on Nr, the field that the PrimaryKey index names below.
			tempComp.Fields(41).AuotoInc = True
			' ObjectNr is a plain integer with no flag, and it is the single field of the
			' ObjectKey index.
			tempComp.Fields(42).Name = "ObjectNr"
			tempComp.Fields(42).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(42).Len = 0
			tempComp.Fields(43).Name = "Positionslampen"
			tempComp.Fields(43).Type = adWChar
			tempComp.Fields(43).Len = 50
			tempComp.Fields(44).Name = "Randprofilschrauben"
			tempComp.Fields(44).Type = adWChar
			tempComp.Fields(44).Len = 50
			tempComp.Fields(45).Name = "Schiebe Lucke"
			tempComp.Fields(45).Type = adWChar
			tempComp.Fields(45).Len = 50
			tempComp.Fields(46).Name = "Textfield1"
			tempComp.Fields(46).Type = adWChar
			tempComp.Fields(46).Len = 50
			tempComp.Fields(47).Name = "Textfield2"
			tempComp.Fields(47).Type = adWChar
			tempComp.Fields(47).Len = 50
			tempComp.Fields(48).Name = "Typ"
			tempComp.Fields(48).Type = adWChar
			tempComp.Fields(48).Len = 50
			' Slot 49 is the last one the ReDim allowed; adding a field means raising that bound
			' first, or the assignment throws and the Catch quietly stops the routine here.
			tempComp.Fields(49).Name = "Zelt First"
			tempComp.Fields(49).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(49).Len = 0
			
			' Index fields refer to table fields by name string, so "Nr" and "ObjectNr" must match
			' the field names above exactly, including case and spacing.
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Nr"
			' Only index 0 is marked PrimaryKey; index 1 is left with its default flag value.
			tempComp.Indexes(0).PrimaryKey = True
			tempComp.Indexes(1).Name = "ObjectKey"
			tempComp.Indexes(1).Fields(0).Name = "ObjectNr"
			
			' SetDefault is set to False as the last step, after fields and indexes are complete.
			tempComp.SetDefault = False
			
		Catch excep As Exception
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Writes the 21-field "Wohnwa IstZust2" layout into tempComp. Each of its field names also
	''' appears in the IstZust layout with the same type and length. It uses the same index pair and
	''' the same silent exception handling.
	''' </summary>
	Private Sub MakeWohnwaIstZust2()
		
		Try
			
			' Upper bound 20 gives 21 slots, 0 through 20; earlier contents of tempComp.Fields are
			' discarded.
			ReDim tempComp.Fields(20)
			ReDim tempComp.Indexes(1)
			' As in the other routines, the per-index field arrays are sized only after the
			' Indexes array has been rebuilt.
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(0)
			
			tempComp.Name = "Wohnwa IstZust2"
			
			tempComp.Fields(0).Name = "Antenne Br"
			tempComp.Fields(0).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(0).Len = 0
			tempComp.Fields(1).Name = "Antenne Da"
			tempComp.Fields(1).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(1).Len = 0
			tempComp.Fields(2).Name = "Aufbaulaenge"
			tempComp.Fields(2).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(2).Len = 0
			tempComp.Fields(3).Name = "Ausmess Datum"
			tempComp.Fields(3).Type = ADODB.DataTypeEnum.adDate
			tempComp.Fields(3).Len = 0
			tempComp.Fields(4).Name = "Besonderes"
			tempComp.Fields(4).Type = adWChar
			tempComp.Fields(4).Len = 50
			tempComp.Fields(5).Name = "Bezeichnung"
			tempComp.Fields(5).Type = adWChar
			tempComp.Fields(5).Len = 50
			tempComp.Fields(6).Name = "Breite"
			tempComp.Fields(6).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(6).Len = 0
			tempComp.Fields(7).Name = "Dachabrollung"
			tempComp.Fields(7).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(7).Len = 0
			tempComp.Fields(8).Name = "Form"
			tempComp.Fields(8).Type = adWChar
			tempComp.Fields(8).Len = 50
			tempComp.Fields(9).Name = "Kamin Br"
			tempComp.Fields(9).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(9).Len = 0
			tempComp.Fields(10).Name = "Kamin Da"
			tempComp.Fields(10).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(10).Len = 0
			tempComp.Fields(11).Name = "Kamin Typ"
			tempComp.Fields(11).Type = adWChar
			tempComp.Fields(11).Len = 50
			tempComp.Fields(12).Name = "Lucke 1 Br"
			tempComp.Fields(12).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(12).Len = 0
			tempComp.Fields(13).Name = "Lucke 1 Da"
			tempComp.Fields(13).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(13).Len = 0
			' Of the Lucke 1 dimension fields, this layout declares only "Lucke 1 Dim Da", between
			' "Lucke 1 Da" and "Marke".
			tempComp.Fields(14).Name = "Lucke 1 Dim Da"
			tempComp.Fields(14).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(14).Len = 0
			tempComp.Fields(15).Name = "Marke"
			tempComp.Fields(15).Type = adWChar
			tempComp.Fields(15).Len = 50
			' Nr is at slot 16 here, compared with slot 41 in the IstZust layout; the index below
			' still finds it by name.
			tempComp.Fields(16).Name = "Nr"
			tempComp.Fields(16).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(16).Len = 0
			tempComp.Fields(16).AuotoInc = True
			tempComp.Fields(17).Name = "ObjectNr"
			tempComp.Fields(17).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(17).Len = 0
			tempComp.Fields(18).Name = "Textfield1"
			tempComp.Fields(18).Type = adWChar
			tempComp.Fields(18).Len = 50
			tempComp.Fields(19).Name = "Textfield2"
			tempComp.Fields(19).Type = adWChar
			tempComp.Fields(19).Len = 50
			' Typ fills the last slot, 20, which matches the ReDim bound.
			tempComp.Fields(20).Name = "Typ"
			tempComp.Fields(20).Type = adWChar
			tempComp.Fields(20).Len = 50
			
			' The index block is identical to the other five routines: PrimaryKey on Nr, ObjectKey
			' on ObjectNr.
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Nr"
			tempComp.Indexes(0).PrimaryKey = True
			tempComp.Indexes(1).Name = "ObjectKey"
			tempComp.Indexes(1).Fields(0).Name = "ObjectNr"
			
			tempComp.SetDefault = False
			
		Catch excep As Exception
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Writes the 24-field "Wohnwa IstZust3" layout into tempComp. It shares many names with
	''' IstZust, but it declares the four Lucke text fields from that layout as integers here. It
	''' uses the same two indexes, the same final SetDefault step and the same silent exception
	''' handling.
	''' </summary>
	Private Sub MakeWohnwaIstZust3()
		
		Try
			
			' Upper bound 23 gives 24 slots.
			ReDim tempComp.Fields(23)
			ReDim tempComp.Indexes(1)
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(0)
			
			tempComp.Name = "Wohnwa IstZust3"
			
			' Here "Andere Lucke" is adInteger with Len 0, whereas the IstZust layout declares the
			' same name as adWChar with Len 50; code that reads this field must check which layout
			' is in tempComp.
			tempComp.Fields(0).Name = "Andere Lucke"
			tempComp.Fields(0).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(0).Len = 0
			tempComp.Fields(1).Name = "Antenne"
			tempComp.Fields(1).Type = adWChar
			tempComp.Fields(1).Len = 50
			tempComp.Fields(2).Name = "Antennen Typ"
			tempComp.Fields(2).Type = adWChar
			tempComp.Fields(2).Len = 50
			tempComp.Fields(3).Name = "Anzahl Lucken normal"
			tempComp.Fields(3).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(3).Len = 0
			tempComp.Fields(4).Name = "Anzahl Luefter Pilz"
			tempComp.Fields(4).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(4).Len = 0
			tempComp.Fields(5).Name = "Aufbaulaenge"
			tempComp.Fields(5).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(5).Len = 0
			tempComp.Fields(6).Name = "Ausmess Datum"
			tempComp.Fields(6).Type = ADODB.DataTypeEnum.adDate
			tempComp.Fields(6).Len = 0
			tempComp.Fields(7).Name = "Besonderes"
			tempComp.Fields(7).Type = adWChar
			tempComp.Fields(7).Len = 50
			tempComp.Fields(8).Name = "Bezeichnung"
			tempComp.Fields(8).Type = adWChar
			tempComp.Fields(8).Len = 50
			tempComp.Fields(9).Name = "Breite"
			tempComp.Fields(9).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(9).Len = 0
			tempComp.Fields(10).Name = "Dachabrollung"
			tempComp.Fields(10).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(10).Len = 0
			tempComp.Fields(11).Name = "Form"
			tempComp.Fields(11).Type = adWChar
			tempComp.Fields(11).Len = 50
			' "Hecki Lucke" is also an integer in this layout, like Andere, Luxus and Schiebe
			' Lucke, in contrast to their 50-character text type in IstZust.
			tempComp.Fields(12).Name = "Hecki Lucke"
			tempComp.Fields(12).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(12).Len = 0
			tempComp.Fields(13).Name = "Kamin"
			tempComp.Fields(13).Type = adWChar
			tempComp.Fields(13).Len = 50
			tempComp.Fields(14).Name = "Luxus Lucke"
			tempComp.Fields(14).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(14).Len = 0
			tempComp.Fields(15).Name = "Marke"
			tempComp.Fields(15).Type = adWChar
			tempComp.Fields(15).Len = 50
			' Nr is at slot 16, the same position as in IstZust2, but only because both layouts
			' have 16 names sorting before it.
			tempComp.Fields(16).Name = "Nr"
			tempComp.Fields(16).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(16).Len = 0
			tempComp.Fields(16).AuotoInc = True
			tempComp.Fields(17).Name = "ObjectNr"
			tempComp.Fields(17).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(17).Len = 0
			tempComp.Fields(18).Name = "Positionslampen"
			tempComp.Fields(18).Type = adWChar
			tempComp.Fields(18).Len = 50
			tempComp.Fields(19).Name = "Randprofilschrauben"
			tempComp.Fields(19).Type = adWChar
			tempComp.Fields(19).Len = 50
			' "Schiebe Lucke" is the fourth Lucke field typed adInteger in this layout.
			tempComp.Fields(20).Name = "Schiebe Lucke"
			tempComp.Fields(20).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(20).Len = 0
			tempComp.Fields(21).Name = "Textfield1"
			tempComp.Fields(21).Type = adWChar
			tempComp.Fields(21).Len = 50
			tempComp.Fields(22).Name = "Textfield2"
			tempComp.Fields(22).Type = adWChar
			tempComp.Fields(22).Len = 50
			' Typ fills slot 23, the last one the ReDim allowed.
			tempComp.Fields(23).Name = "Typ"
			tempComp.Fields(23).Type = adWChar
			tempComp.Fields(23).Len = 50
			
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Nr"
			tempComp.Indexes(0).PrimaryKey = True
			tempComp.Indexes(1).Name = "ObjectKey"
			tempComp.Indexes(1).Fields(0).Name = "ObjectNr"
			
			' SetDefault is cleared here after the indexes, in the same order as in the other
			' routines.
			tempComp.SetDefault = False
			
		Catch excep As Exception
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Writes the 22-field "Wohnwagen Schutzdach" layout into tempComp. It has the widest field set
	''' of the three Schutzdach routines, with three date fields and the VUFolien measurements. The
	''' index pair, the final SetDefault step and the silent exception handling are the same as in
	''' the IstZust routines.
	''' </summary>
	Private Sub MakeWohnwagenSchutzdach()
		
		Try
			
			' Upper bound 21 gives 22 slots, 0 through 21.
			ReDim tempComp.Fields(21)
			ReDim tempComp.Indexes(1)
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(0)
			
			tempComp.Name = "Wohnwagen Schutzdach"
			
			tempComp.Fields(0).Name = "Abstutzung hi"
			tempComp.Fields(0).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(0).Len = 0
			tempComp.Fields(1).Name = "Abstutzung vo"
			tempComp.Fields(1).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(1).Len = 0
			tempComp.Fields(2).Name = "Ausfuehrung"
			tempComp.Fields(2).Type = adWChar
			tempComp.Fields(2).Len = 50
			' "Bearbeitungs Datum" is a date field; this layout adds two more date fields below.
			tempComp.Fields(3).Name = "Bearbeitungs Datum"
			tempComp.Fields(3).Type = ADODB.DataTypeEnum.adDate
			tempComp.Fields(3).Len = 0
			tempComp.Fields(4).Name = "Breiten Zuschlag"
			tempComp.Fields(4).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(4).Len = 0
			tempComp.Fields(5).Name = "Feld hi"
			tempComp.Fields(5).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(5).Len = 0
			tempComp.Fields(6).Name = "Feld vo"
			tempComp.Fields(6).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(6).Len = 0
			' "Folie Bestellt" and "Folie eingegangen" are dates found only in this Schutzdach
			' layout, not in Schutzdach2 or Schutzdach3.
			tempComp.Fields(7).Name = "Folie Bestellt"
			tempComp.Fields(7).Type = ADODB.DataTypeEnum.adDate
			tempComp.Fields(7).Len = 0
			tempComp.Fields(8).Name = "Folie eingegangen"
			tempComp.Fields(8).Type = ADODB.DataTypeEnum.adDate
			tempComp.Fields(8).Len = 0
			tempComp.Fields(9).Name = "Folien Breite"
			tempComp.Fields(9).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(9).Len = 0
			tempComp.Fields(10).Name = "Folien Farbe"
			tempComp.Fields(10).Type = adWChar
			tempComp.Fields(10).Len = 50
			tempComp.Fields(11).Name = "Folien Laenge"
			tempComp.Fields(11).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(11).Len = 0
			tempComp.Fields(12).Name = "Folien Qualitaet"
			tempComp.Fields(12).Type = adWChar
			tempComp.Fields(12).Len = 50
			tempComp.Fields(13).Name = "Montage Bericht"
			tempComp.Fields(13).Type = adWChar
			tempComp.Fields(13).Len = 50
			' Nr sits at slot 14 in this layout and is again the only field given AuotoInc.
			tempComp.Fields(14).Name = "Nr"
			tempComp.Fields(14).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(14).Len = 0
			tempComp.Fields(14).AuotoInc = True
			tempComp.Fields(15).Name = "ObjectNr"
			tempComp.Fields(15).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(15).Len = 0
			tempComp.Fields(16).Name = "Textfield1"
			tempComp.Fields(16).Type = adWChar
			tempComp.Fields(16).Len = 50
			tempComp.Fields(17).Name = "Textfield2"
			tempComp.Fields(17).Type = adWChar
			tempComp.Fields(17).Len = 50
			' The two VUFolien integer fields also appear only in this Schutzdach layout.
			tempComp.Fields(18).Name = "VUFolien Breite"
			tempComp.Fields(18).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(18).Len = 0
			tempComp.Fields(19).Name = "VUFolien Laenge"
			tempComp.Fields(19).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(19).Len = 0
			tempComp.Fields(20).Name = "Zuschlag hinten"
			tempComp.Fields(20).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(20).Len = 0
			' "Zuschlag vorne" fills the last slot, 21, which matches the ReDim bound.
			tempComp.Fields(21).Name = "Zuschlag vorne"
			tempComp.Fields(21).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(21).Len = 0
			
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Nr"
			tempComp.Indexes(0).PrimaryKey = True
			tempComp.Indexes(1).Name = "ObjectKey"
			tempComp.Indexes(1).Fields(0).Name = "ObjectNr"
			
			' SetDefault is set to False only after both indexes are filled.
			tempComp.SetDefault = False
			
		Catch excep As Exception
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Writes the 18-field "Wohnwagen Schutzdach2" layout into tempComp. It matches the Schutzdach
	''' layout with the two Folie date fields and the two VUFolien fields removed: 22 minus 4 gives
	''' 18. Every remaining name keeps the type and length it has in the Schutzdach routine.
	''' </summary>
	Private Sub MakeWohnwagenSchutzdach2()
		
		Try
			
			' Upper bound 17 gives 18 slots; any field left over from an earlier layout is
			' dropped.
			ReDim tempComp.Fields(17)
			ReDim tempComp.Indexes(1)
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(0)
			
			tempComp.Name = "Wohnwagen Schutzdach2"
			
			tempComp.Fields(0).Name = "Abstutzung hi"
			tempComp.Fields(0).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(0).Len = 0
			tempComp.Fields(1).Name = "Abstutzung vo"
			tempComp.Fields(1).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(1).Len = 0
			tempComp.Fields(2).Name = "Ausfuehrung"
			tempComp.Fields(2).Type = adWChar
			tempComp.Fields(2).Len = 50
			tempComp.Fields(3).Name = "Bearbeitungs Datum"
			tempComp.Fields(3).Type = ADODB.DataTypeEnum.adDate
			tempComp.Fields(3).Len = 0
			tempComp.Fields(4).Name = "Breiten Zuschlag"
			tempComp.Fields(4).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(4).Len = 0
			tempComp.Fields(5).Name = "Feld hi"
			tempComp.Fields(5).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(5).Len = 0
			tempComp.Fields(6).Name = "Feld vo"
			tempComp.Fields(6).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(6).Len = 0
			' With the Folie date fields gone, "Folien Breite" moves up to slot 7, compared with
			' slot 9 in Schutzdach.
			tempComp.Fields(7).Name = "Folien Breite"
			tempComp.Fields(7).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(7).Len = 0
			tempComp.Fields(8).Name = "Folien Farbe"
			tempComp.Fields(8).Type = adWChar
			tempComp.Fields(8).Len = 50
			tempComp.Fields(9).Name = "Folien Laenge"
			tempComp.Fields(9).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(9).Len = 0
			tempComp.Fields(10).Name = "Folien Qualitaet"
			tempComp.Fields(10).Type = adWChar
			tempComp.Fields(10).Len = 50
			tempComp.Fields(11).Name = "Montage Bericht"
			tempComp.Fields(11).Type = adWChar
			tempComp.Fields(11).Len = 50
			' Nr is at slot 12 in this layout.
			tempComp.Fields(12).Name = "Nr"
			tempComp.Fields(12).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(12).Len = 0
			tempComp.Fields(12).AuotoInc = True
			tempComp.Fields(13).Name = "ObjectNr"
			tempComp.Fields(13).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(13).Len = 0
			tempComp.Fields(14).Name = "Textfield1"
			tempComp.Fields(14).Type = adWChar
			tempComp.Fields(14).Len = 50
			tempComp.Fields(15).Name = "Textfield2"
			tempComp.Fields(15).Type = adWChar
			tempComp.Fields(15).Len = 50
			tempComp.Fields(16).Name = "Zuschlag hinten"
			tempComp.Fields(16).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(16).Len = 0
			' "Zuschlag vorne" is at slot 17, the last one allowed by the ReDim.
			tempComp.Fields(17).Name = "Zuschlag vorne"
			tempComp.Fields(17).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(17).Len = 0
			
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Nr"
			tempComp.Indexes(0).PrimaryKey = True
			tempComp.Indexes(1).Name = "ObjectKey"
			tempComp.Indexes(1).Fields(0).Name = "ObjectNr"
			
			' SetDefault is cleared last, after both indexes, as in the other routines.
			tempComp.SetDefault = False
			
		Catch excep As Exception
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Writes the 20-field "Wohnwagen Schutzdach3" layout into tempComp. Compared with Schutzdach2,
	''' it drops Ausfuehrung and "Breiten Zuschlag" and adds four integer Abschlag fields, two for
	''' Randprofil and two for Vlies. The index setup and the silent exception handling are
	''' unchanged.
	''' </summary>
	Private Sub MakeWohnwagenSchutzdach3()
		
		Try
			
			' Upper bound 19 gives 20 slots: 18 minus 2 dropped names plus 4 added ones.
			ReDim tempComp.Fields(19)
			ReDim tempComp.Indexes(1)
			ReDim tempComp.Indexes(0).Fields(0)
			ReDim tempComp.Indexes(1).Fields(0)
			
			tempComp.Name = "Wohnwagen Schutzdach3"
			
			tempComp.Fields(0).Name = "Abstutzung hi"
			tempComp.Fields(0).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(0).Len = 0
			tempComp.Fields(1).Name = "Abstutzung vo"
			tempComp.Fields(1).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(1).Len = 0
			' "Bearbeitungs Datum" moves to slot 2 because Ausfuehrung is absent from this layout.
			tempComp.Fields(2).Name = "Bearbeitungs Datum"
			tempComp.Fields(2).Type = ADODB.DataTypeEnum.adDate
			tempComp.Fields(2).Len = 0
			tempComp.Fields(3).Name = "Feld hi"
			tempComp.Fields(3).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(3).Len = 0
			tempComp.Fields(4).Name = "Feld vo"
			tempComp.Fields(4).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(4).Len = 0
			tempComp.Fields(5).Name = "Folien Breite"
			tempComp.Fields(5).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(5).Len = 0
			tempComp.Fields(6).Name = "Folien Farbe"
			tempComp.Fields(6).Type = adWChar
			tempComp.Fields(6).Len = 50
			tempComp.Fields(7).Name = "Folien Laenge"
			tempComp.Fields(7).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(7).Len = 0
			tempComp.Fields(8).Name = "Folien Qualitaet"
			tempComp.Fields(8).Type = adWChar
			tempComp.Fields(8).Len = 50
			tempComp.Fields(9).Name = "Montage Bericht"
			tempComp.Fields(9).Type = adWChar
			tempComp.Fields(9).Len = 50
			' Nr is at slot 10, the lowest position it takes in any of the six layouts.
			tempComp.Fields(10).Name = "Nr"
			tempComp.Fields(10).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(10).Len = 0
			tempComp.Fields(10).AuotoInc = True
			tempComp.Fields(11).Name = "ObjectNr"
			tempComp.Fields(11).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(11).Len = 0
			' The Randprofil Abschlag pair, hinten then vorne, exists only in this layout; both
			' are integers with Len 0.
			tempComp.Fields(12).Name = "Randprofil Abschlag hinten"
			tempComp.Fields(12).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(12).Len = 0
			tempComp.Fields(13).Name = "Randprofil Abschlag vorne"
			tempComp.Fields(13).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(13).Len = 0
			tempComp.Fields(14).Name = "Textfield1"
			tempComp.Fields(14).Type = adWChar
			tempComp.Fields(14).Len = 50
			tempComp.Fields(15).Name = "Textfield2"
			tempComp.Fields(15).Type = adWChar
			tempComp.Fields(15).Len = 50
			' The Vlies Abschlag pair also exists only here, placed alphabetically after
			' Textfield2.
			tempComp.Fields(16).Name = "Vlies Abschlag hinten"
			tempComp.Fields(16).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(16).Len = 0
			tempComp.Fields(17).Name = "Vlies Abschlag vorne"
			tempComp.Fields(17).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(17).Len = 0
			tempComp.Fields(18).Name = "Zuschlag hinten"
			tempComp.Fields(18).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(18).Len = 0
			' "Zuschlag vorne" fills slot 19, which matches the ReDim bound.
			tempComp.Fields(19).Name = "Zuschlag vorne"
			tempComp.Fields(19).Type = ADODB.DataTypeEnum.adInteger
			tempComp.Fields(19).Len = 0
			
			' This is the same two-index setup that all six routines write, so the index code
			' depends on "Nr" and "ObjectNr" being present in every layout.
			tempComp.Indexes(0).Name = "PrimaryKey"
			tempComp.Indexes(0).Fields(0).Name = "Nr"
			tempComp.Indexes(0).PrimaryKey = True
			tempComp.Indexes(1).Name = "ObjectKey"
			tempComp.Indexes(1).Fields(0).Name = "ObjectNr"
			
			' SetDefault is set to False as the final step, after which tempComp holds the
			' complete Schutzdach3 layout.
			tempComp.SetDefault = False
			
		Catch excep As Exception
			
		End Try
		
	End Sub
End Class
