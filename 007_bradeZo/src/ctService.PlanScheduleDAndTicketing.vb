' Builds in-memory descriptions of four tables (PlanScheduleD, OpenItem_Ticketing, SupportCR and
' ServiceVLSL) by filling each description's Fields, Indexes and BitDefault arrays with column
' names, numeric type codes, text lengths and flags. Each Make routine works only on its own
' class-level definition and follows the same order: size the arrays with ReDim, assign every
' field slot by position, name the index and its key column, then set SetDefault to False. The
' routines describe tables without opening any connection. ReDim without Preserve creates fresh
' arrays, so calling a routine again rebuilds its definition from scratch instead of adding to an
' old one.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports quanonex.clsMessages
Imports melraNo.innGlobal
Imports quanoNex.clsFunctions
Imports quanoNex.clsDateFormat


Imports calsaVel


Partial Public Class ctService
	
	'     Make PlanScheduleD Table:
	'     ------------------
    Private Sub MakePlanScheduleD()
        ' Upper bound 117 gives 118 slots, positions 0 through 117, and PlanLunch fills the last
        ' one. Writing Fields(118) without raising this bound throws IndexOutOfRangeException at
        ' run time, while raising it without filling the new slot leaves an unnamed field in the
        ' definition.
        ReDim PlanScheduleD.Fields(117)
        ReDim PlanScheduleD.Indexes(0)
        ' This must come after the ReDim of Indexes, because redimensioning Indexes replaces its
        ' elements and would drop any Fields array set on Indexes(0) before it.
        ReDim PlanScheduleD.Indexes(0).Fields(0)
        ' BitDefault lists the name of each Boolean column in this table: 18 slots, 0 to 17,
        ' filled by Check1 to Check8 and then ten more flags down to PlanLunch. Adding a Boolean
        ' column means raising this bound and writing its name into the next free slot.
        ReDim PlanScheduleD.BitDefault(17)

        'Name of the table
        PlanScheduleD.Name = "PlanScheduleD"

        'After changing the number of fields -> change first parameter of PlanScheduleD.Fields

        PlanScheduleD.Fields(0).Name = "Nr"
        ' Nr is the auto-incrementing column and the only column of the PrimaryKey index built at
        ' the end of this routine.
        PlanScheduleD.Fields(0).Type = 3
        PlanScheduleD.Fields(0).AuotoInc = True

        PlanScheduleD.Fields(1).Name = "TechnicalPerson"
        PlanScheduleD.Fields(1).Type = adWChar '130
        PlanScheduleD.Fields(1).Len = 10

        ' Type code 7 is used here only by PlanDate, PlanTimeFrom, PlanTimeTo, Date2 to Date4,
        ' DateEntered, DateUpdated and PlanSnooze. Other time-like columns such as ISTimeFrom,
        ' ISTimeTo, StartTime, EndTime and UpdatedDate are fixed-length text, so code reading them
        ' gets strings rather than dates.
        PlanScheduleD.Fields(2).Name = "PlanDate"
        PlanScheduleD.Fields(2).Type = 7

        PlanScheduleD.Fields(3).Name = "PlanTimeFrom"
        PlanScheduleD.Fields(3).Type = 7

        PlanScheduleD.Fields(4).Name = "PlanTimeTo"
        PlanScheduleD.Fields(4).Type = 7

        ' Type code 5 is shared by Duration, ISDuration1 to ISDuration5, TotalISDuration and
        ' HoursPerWeek, so all duration-style values in this table use the same column type.
        PlanScheduleD.Fields(5).Name = "Duration"
        PlanScheduleD.Fields(5).Type = 5

        ' The NotesText length depends on g_nDatabaseType when this routine runs. A value of 1
        ' gives a 500-character column, and any other value, such as 0 or 2, gives 250. Both
        ' branches use the same name and type, so only Len differs, and the global must already
        ' hold its final value before the routine is called.
        If g_nDatabaseType = 1 Then
            PlanScheduleD.Fields(6).Name = "NotesText"
            PlanScheduleD.Fields(6).Type = adWChar '130
            PlanScheduleD.Fields(6).Len = 500
        Else
            PlanScheduleD.Fields(6).Name = "NotesText"
            PlanScheduleD.Fields(6).Type = adWChar '130
            PlanScheduleD.Fields(6).Len = 250
        End If

        PlanScheduleD.Fields(7).Name = "ObjectNr"
        PlanScheduleD.Fields(7).Type = 3

        PlanScheduleD.Fields(8).Name = "PhoneNr"
        PlanScheduleD.Fields(8).Type = adWChar '130
        PlanScheduleD.Fields(8).Len = 250

        ' Long-text columns (OrderText, ISNotes, Memo, Memo2, Memo3) leave Len unset, unlike every
        ' adWChar column here, which gets an explicit length.
        PlanScheduleD.Fields(9).Name = "OrderText"
        PlanScheduleD.Fields(9).Type = adLongVarWChar '203

        ' Slots 10 to 19 alternate between a 10-character PerformanceType and its ISDuration. For
        ' example, slot 14 is PerformanceType3 and slot 15 is ISDuration3, so inserting a column
        ' in this run shifts every later position.
        PlanScheduleD.Fields(10).Name = "PerformanceType1"
        PlanScheduleD.Fields(10).Type = adWChar '130
        PlanScheduleD.Fields(10).Len = 10

        PlanScheduleD.Fields(11).Name = "ISDuration1"
        PlanScheduleD.Fields(11).Type = 5

        PlanScheduleD.Fields(12).Name = "PerformanceType2"
        PlanScheduleD.Fields(12).Type = adWChar '130
        PlanScheduleD.Fields(12).Len = 10

        PlanScheduleD.Fields(13).Name = "ISDuration2"
        PlanScheduleD.Fields(13).Type = 5

        PlanScheduleD.Fields(14).Name = "PerformanceType3"
        PlanScheduleD.Fields(14).Type = adWChar '130
        PlanScheduleD.Fields(14).Len = 10

        PlanScheduleD.Fields(15).Name = "ISDuration3"
        PlanScheduleD.Fields(15).Type = 5

        PlanScheduleD.Fields(16).Name = "PerformanceType4"
        PlanScheduleD.Fields(16).Type = adWChar '130
        PlanScheduleD.Fields(16).Len = 10

        PlanScheduleD.Fields(17).Name = "ISDuration4"
        PlanScheduleD.Fields(17).Type = 5

        PlanScheduleD.Fields(18).Name = "PerformanceType5"
        PlanScheduleD.Fields(18).Type = adWChar '130
        PlanScheduleD.Fields(18).Len = 10

        PlanScheduleD.Fields(19).Name = "ISDuration5"
        PlanScheduleD.Fields(19).Type = 5

        ' ISTimeFrom and ISTimeTo are 50-character text, not type code 7, so any time comparison
        ' on them needs a conversion first.
        PlanScheduleD.Fields(20).Name = "ISTimeFrom"
        PlanScheduleD.Fields(20).Type = adWChar '130
        PlanScheduleD.Fields(20).Len = 50

        PlanScheduleD.Fields(21).Name = "ISTimeTo"
        PlanScheduleD.Fields(21).Type = adWChar '130
        PlanScheduleD.Fields(21).Len = 50

        PlanScheduleD.Fields(22).Name = "TotalISDuration"
        PlanScheduleD.Fields(22).Type = 5

        PlanScheduleD.Fields(23).Name = "ISNotes"
        PlanScheduleD.Fields(23).Type = adLongVarWChar '203

        PlanScheduleD.Fields(24).Name = "SerialNumber"
        PlanScheduleD.Fields(24).Type = adWChar '130
        PlanScheduleD.Fields(24).Len = 250

        PlanScheduleD.Fields(25).Name = "AddressNr"
        PlanScheduleD.Fields(25).Type = 3

        PlanScheduleD.Fields(26).Name = "PhoneIns"
        PlanScheduleD.Fields(26).Type = adWChar '130
        PlanScheduleD.Fields(26).Len = 250

        PlanScheduleD.Fields(27).Name = "OrderNr"
        PlanScheduleD.Fields(27).Type = 3

        PlanScheduleD.Fields(28).Name = "RecurNr"
        PlanScheduleD.Fields(28).Type = 3

        PlanScheduleD.Fields(29).Name = "RecurLink"
        PlanScheduleD.Fields(29).Type = 3

        ' Color allows only 2 characters, so longer values will not fit the column.
        PlanScheduleD.Fields(30).Name = "Color"
        PlanScheduleD.Fields(30).Type = adWChar '130
        PlanScheduleD.Fields(30).Len = 2

        ' Activity1 to Activity4 and TableA to TableF all use the same 20-character text
        ' definition.
        PlanScheduleD.Fields(31).Name = "Activity1"
        PlanScheduleD.Fields(31).Type = adWChar '130
        PlanScheduleD.Fields(31).Len = 20

        PlanScheduleD.Fields(32).Name = "Activity2"
        PlanScheduleD.Fields(32).Type = adWChar '130
        PlanScheduleD.Fields(32).Len = 20

        PlanScheduleD.Fields(33).Name = "Activity3"
        PlanScheduleD.Fields(33).Type = adWChar '130
        PlanScheduleD.Fields(33).Len = 20

        PlanScheduleD.Fields(34).Name = "Activity4"
        PlanScheduleD.Fields(34).Type = adWChar '130
        PlanScheduleD.Fields(34).Len = 20

        PlanScheduleD.Fields(35).Name = "TableA"
        PlanScheduleD.Fields(35).Type = adWChar '130
        PlanScheduleD.Fields(35).Len = 20

        PlanScheduleD.Fields(36).Name = "TableB"
        PlanScheduleD.Fields(36).Type = adWChar '130
        PlanScheduleD.Fields(36).Len = 20

        PlanScheduleD.Fields(37).Name = "TableC"
        PlanScheduleD.Fields(37).Type = adWChar '130
        PlanScheduleD.Fields(37).Len = 20

        PlanScheduleD.Fields(38).Name = "TableD"
        PlanScheduleD.Fields(38).Type = adWChar '130
        PlanScheduleD.Fields(38).Len = 20

        PlanScheduleD.Fields(39).Name = "TableE"
        PlanScheduleD.Fields(39).Type = adWChar '130
        PlanScheduleD.Fields(39).Len = 20

        PlanScheduleD.Fields(40).Name = "TableF"
        PlanScheduleD.Fields(40).Type = adWChar '130
        PlanScheduleD.Fields(40).Len = 20

        PlanScheduleD.Fields(41).Name = "Date2"
        PlanScheduleD.Fields(41).Type = 7

        PlanScheduleD.Fields(42).Name = "Date3"
        PlanScheduleD.Fields(42).Type = 7

        PlanScheduleD.Fields(43).Name = "Date4"
        PlanScheduleD.Fields(43).Type = 7

        PlanScheduleD.Fields(44).Name = "Document1"
        PlanScheduleD.Fields(44).Type = adWChar '130
        PlanScheduleD.Fields(44).Len = 250

        PlanScheduleD.Fields(45).Name = "Document2"
        PlanScheduleD.Fields(45).Type = adWChar '130
        PlanScheduleD.Fields(45).Len = 250

        PlanScheduleD.Fields(46).Name = "Document3"
        PlanScheduleD.Fields(46).Type = adWChar '130
        PlanScheduleD.Fields(46).Len = 250

        PlanScheduleD.Fields(47).Name = "Memo"
        PlanScheduleD.Fields(47).Type = adLongVarWChar '203

        ' PlanNr, Booked and the other type code 3 columns such as ObjectNr, AddressNr, OrderNr,
        ' RecurNr and RecurLink carry no Len, like every other non-text column in this routine.
        PlanScheduleD.Fields(48).Name = "PlanNr"
        PlanScheduleD.Fields(48).Type = 3

        PlanScheduleD.Fields(49).Name = "Booked"
        PlanScheduleD.Fields(49).Type = 3

        PlanScheduleD.Fields(50).Name = "DateEntered"
        PlanScheduleD.Fields(50).Type = 7

        ' Comment5 to Comment8 are 20 characters, while Comment1 to Comment4 sit much later at
        ' slots 106 to 109 with 30 characters, so the numbered comment columns neither share
        ' positions nor lengths.
        PlanScheduleD.Fields(51).Name = "Comment5"
        PlanScheduleD.Fields(51).Type = adWChar '130
        PlanScheduleD.Fields(51).Len = 20

        PlanScheduleD.Fields(52).Name = "Comment6"
        PlanScheduleD.Fields(52).Type = adWChar '130
        PlanScheduleD.Fields(52).Len = 20

        PlanScheduleD.Fields(53).Name = "Comment7"
        PlanScheduleD.Fields(53).Type = adWChar '130
        PlanScheduleD.Fields(53).Len = 20

        PlanScheduleD.Fields(54).Name = "Comment8"
        PlanScheduleD.Fields(54).Type = adWChar '130
        PlanScheduleD.Fields(54).Len = 20

        ' Combo1 to Combo4 are 20 characters and Combo5 to Combo8 are 50, so the second group
        ' holds longer values.
        PlanScheduleD.Fields(55).Name = "Combo1"
        PlanScheduleD.Fields(55).Type = adWChar '130
        PlanScheduleD.Fields(55).Len = 20

        PlanScheduleD.Fields(56).Name = "Combo2"
        PlanScheduleD.Fields(56).Type = adWChar '130
        PlanScheduleD.Fields(56).Len = 20

        PlanScheduleD.Fields(57).Name = "Combo3"
        PlanScheduleD.Fields(57).Type = adWChar '130
        PlanScheduleD.Fields(57).Len = 20

        PlanScheduleD.Fields(58).Name = "Combo4"
        PlanScheduleD.Fields(58).Type = adWChar '130
        PlanScheduleD.Fields(58).Len = 20

        PlanScheduleD.Fields(59).Name = "Combo5"
        PlanScheduleD.Fields(59).Type = adWChar '130
        PlanScheduleD.Fields(59).Len = 50

        PlanScheduleD.Fields(60).Name = "Combo6"
        PlanScheduleD.Fields(60).Type = adWChar '130
        PlanScheduleD.Fields(60).Len = 50

        PlanScheduleD.Fields(61).Name = "Combo7"
        PlanScheduleD.Fields(61).Type = adWChar '130
        PlanScheduleD.Fields(61).Len = 50

        PlanScheduleD.Fields(62).Name = "Combo8"
        PlanScheduleD.Fields(62).Type = adWChar '130
        PlanScheduleD.Fields(62).Len = 50

        ' A BitDefault index counts Boolean columns, not field positions. Check1 is field 63 but
        ' BitDefault entry 0, and each later Boolean takes the next BitDefault index right after
        ' its Type is set.
        PlanScheduleD.Fields(63).Name = "Check1"
        PlanScheduleD.Fields(63).Type = adBoolean '11
        PlanScheduleD.BitDefault(0) = "Check1"

        PlanScheduleD.Fields(64).Name = "Check2"
        PlanScheduleD.Fields(64).Type = adBoolean '11
        PlanScheduleD.BitDefault(1) = "Check2"

        PlanScheduleD.Fields(65).Name = "Check3"
        PlanScheduleD.Fields(65).Type = adBoolean '11
        PlanScheduleD.BitDefault(2) = "Check3"

        PlanScheduleD.Fields(66).Name = "Check4"
        PlanScheduleD.Fields(66).Type = adBoolean '11
        PlanScheduleD.BitDefault(3) = "Check4"

        PlanScheduleD.Fields(67).Name = "Check5"
        PlanScheduleD.Fields(67).Type = adBoolean '11
        PlanScheduleD.BitDefault(4) = "Check5"

        PlanScheduleD.Fields(68).Name = "Check6"
        PlanScheduleD.Fields(68).Type = adBoolean '11
        PlanScheduleD.BitDefault(5) = "Check6"

        PlanScheduleD.Fields(69).Name = "Check7"
        PlanScheduleD.Fields(69).Type = adBoolean '11
        PlanScheduleD.BitDefault(6) = "Check7"

        PlanScheduleD.Fields(70).Name = "Check8"
        PlanScheduleD.Fields(70).Type = adBoolean '11
        PlanScheduleD.BitDefault(7) = "Check8"

        PlanScheduleD.Fields(71).Name = "CommentG"
        PlanScheduleD.Fields(71).Type = adWChar '130
        PlanScheduleD.Fields(71).Len = 20

        PlanScheduleD.Fields(72).Name = "CommentH"
        PlanScheduleD.Fields(72).Type = adWChar '130
        PlanScheduleD.Fields(72).Len = 20

        ' SubjectPlan allows 100 characters and Status only 5, so Status holds short codes rather
        ' than free text.
        PlanScheduleD.Fields(73).Name = "SubjectPlan"
        PlanScheduleD.Fields(73).Type = adWChar '130
        PlanScheduleD.Fields(73).Len = 100

        PlanScheduleD.Fields(74).Name = "Status"
        PlanScheduleD.Fields(74).Type = adWChar '130
        PlanScheduleD.Fields(74).Len = 5

        ' ComTable1 to ComTable8 all use the same 15-character text definition.
        PlanScheduleD.Fields(75).Name = "ComTable1"
        PlanScheduleD.Fields(75).Type = adWChar '130
        PlanScheduleD.Fields(75).Len = 15

        PlanScheduleD.Fields(76).Name = "ComTable2"
        PlanScheduleD.Fields(76).Type = adWChar '130
        PlanScheduleD.Fields(76).Len = 15

        PlanScheduleD.Fields(77).Name = "ComTable3"
        PlanScheduleD.Fields(77).Type = adWChar '130
        PlanScheduleD.Fields(77).Len = 15

        PlanScheduleD.Fields(78).Name = "ComTable4"
        PlanScheduleD.Fields(78).Type = adWChar '130
        PlanScheduleD.Fields(78).Len = 15

        PlanScheduleD.Fields(79).Name = "ComTable5"
        PlanScheduleD.Fields(79).Type = adWChar '130
        PlanScheduleD.Fields(79).Len = 15

        PlanScheduleD.Fields(80).Name = "ComTable6"
        PlanScheduleD.Fields(80).Type = adWChar '130
        PlanScheduleD.Fields(80).Len = 15

        PlanScheduleD.Fields(81).Name = "ComTable7"
        PlanScheduleD.Fields(81).Type = adWChar '130
        PlanScheduleD.Fields(81).Len = 15

        PlanScheduleD.Fields(82).Name = "ComTable8"
        PlanScheduleD.Fields(82).Type = adWChar '130
        PlanScheduleD.Fields(82).Len = 15

        PlanScheduleD.Fields(83).Name = "Contacts"
        PlanScheduleD.Fields(83).Type = 3

        PlanScheduleD.Fields(84).Name = "SynchOutlook"
        PlanScheduleD.Fields(84).Type = adBoolean '11
        ' SynchOutlook takes BitDefault slot 8, directly after the eight Check columns that used
        ' slots 0 to 7.
        PlanScheduleD.BitDefault(8) = "SynchOutlook"

        PlanScheduleD.Fields(85).Name = "OutlookID"
        PlanScheduleD.Fields(85).Type = adWChar '130
        PlanScheduleD.Fields(85).Len = 150

        PlanScheduleD.Fields(86).Name = "DateUpdated"
        PlanScheduleD.Fields(86).Type = 7

        ' UpdatedDate is 50-character text, unlike DateUpdated at slot 86, which uses type code 7,
        ' so the two names are different kinds of column.
        PlanScheduleD.Fields(87).Name = "UpdatedDate"
        PlanScheduleD.Fields(87).Type = adWChar '130
        PlanScheduleD.Fields(87).Len = 50

        PlanScheduleD.Fields(88).Name = "PlanLink"
        PlanScheduleD.Fields(88).Type = 3

        PlanScheduleD.Fields(89).Name = "AllDayEvent"
        PlanScheduleD.Fields(89).Type = adBoolean '11
        PlanScheduleD.BitDefault(9) = "AllDayEvent"

        PlanScheduleD.Fields(90).Name = "NOTSurePlan"
        PlanScheduleD.Fields(90).Type = adBoolean '11
        PlanScheduleD.BitDefault(10) = "NOTSurePlan"

        ' StartTime and EndTime are 10-character text, separate from the type code 7 columns
        ' PlanTimeFrom and PlanTimeTo.
        PlanScheduleD.Fields(91).Name = "StartTime"
        PlanScheduleD.Fields(91).Type = adWChar '130
        PlanScheduleD.Fields(91).Len = 10

        PlanScheduleD.Fields(92).Name = "EndTime"
        PlanScheduleD.Fields(92).Type = adWChar '130
        PlanScheduleD.Fields(92).Len = 10

        PlanScheduleD.Fields(93).Name = "PlanOutlook"
        PlanScheduleD.Fields(93).Type = 3

        PlanScheduleD.Fields(94).Name = "ActivityReport"
        PlanScheduleD.Fields(94).Type = adBoolean '11
        PlanScheduleD.BitDefault(11) = "ActivityReport"

        PlanScheduleD.Fields(95).Name = "Planning"
        PlanScheduleD.Fields(95).Type = adBoolean '11
        PlanScheduleD.BitDefault(12) = "Planning"

        PlanScheduleD.Fields(96).Name = "Ticketing"
        PlanScheduleD.Fields(96).Type = adBoolean '11
        PlanScheduleD.BitDefault(13) = "Ticketing"

        PlanScheduleD.Fields(97).Name = "TechOutLook"
        PlanScheduleD.Fields(97).Type = adBoolean '11
        PlanScheduleD.BitDefault(14) = "TechOutLook"

        PlanScheduleD.Fields(98).Name = "UserLink"
        PlanScheduleD.Fields(98).Type = 3

        PlanScheduleD.Fields(99).Name = "HoursPerWeek"
        PlanScheduleD.Fields(99).Type = 5

        PlanScheduleD.Fields(100).Name = "UserGrp"
        PlanScheduleD.Fields(100).Type = 3

        ' AMPM allows exactly two characters.
        PlanScheduleD.Fields(101).Name = "AMPM"
        PlanScheduleD.Fields(101).Type = adWChar '130
        PlanScheduleD.Fields(101).Len = 2

        PlanScheduleD.Fields(102).Name = "TicketNo"
        PlanScheduleD.Fields(102).Type = 3

        PlanScheduleD.Fields(103).Name = "PlacePlan"
        PlanScheduleD.Fields(103).Type = adWChar '130
        PlanScheduleD.Fields(103).Len = 100

        PlanScheduleD.Fields(104).Name = "PlanDismiss"
        PlanScheduleD.Fields(104).Type = adBoolean '11
        PlanScheduleD.BitDefault(15) = "PlanDismiss"

        PlanScheduleD.Fields(105).Name = "PlanSnooze"
        PlanScheduleD.Fields(105).Type = 7
        'Comment1
        PlanScheduleD.Fields(106).Name = "Comment1"
        PlanScheduleD.Fields(106).Type = adWChar '130
        PlanScheduleD.Fields(106).Len = 30
        'Comment2
        PlanScheduleD.Fields(107).Name = "Comment2"
        PlanScheduleD.Fields(107).Type = adWChar '130
        PlanScheduleD.Fields(107).Len = 30
        'Comment3
        PlanScheduleD.Fields(108).Name = "Comment3"
        PlanScheduleD.Fields(108).Type = adWChar '130
        PlanScheduleD.Fields(108).Len = 30
        'Comment4
        PlanScheduleD.Fields(109).Name = "Comment4"
        PlanScheduleD.Fields(109).Type = adWChar '130
        PlanScheduleD.Fields(109).Len = 30
        'LinkNr
        PlanScheduleD.Fields(110).Name = "LinkNr"
        PlanScheduleD.Fields(110).Type = 3
        'LinkRec
        PlanScheduleD.Fields(111).Name = "LinkRec"
        PlanScheduleD.Fields(111).Type = 3
        'ToBeTransferred
        PlanScheduleD.Fields(112).Name = "TransferRS"
        PlanScheduleD.Fields(112).Type = 3
        'Memo2
        PlanScheduleD.Fields(113).Name = "Memo2"
        PlanScheduleD.Fields(113).Type = adLongVarWChar '203
        'Memo3
        PlanScheduleD.Fields(114).Name = "Memo3"
        PlanScheduleD.Fields(114).Type = adLongVarWChar '203
        'LinkHeaderNr
        PlanScheduleD.Fields(115).Name = "LinkHeaderNr"
        PlanScheduleD.Fields(115).Type = 3
        ' PlanBreak and PlanLunch take BitDefault slots 16 and 17, which fill the BitDefault bound
        ' of 17 set at the top. A further Boolean column would need that bound raised to 18.
        PlanScheduleD.Fields(116).Name = "PlanBreak"
        PlanScheduleD.Fields(116).Type = adBoolean '11
        PlanScheduleD.BitDefault(16) = "PlanBreak"

        PlanScheduleD.Fields(117).Name = "PlanLunch"
        PlanScheduleD.Fields(117).Type = adBoolean '11
        PlanScheduleD.BitDefault(17) = "PlanLunch"

        ' The index is built last and refers to its column by the name Nr, so renaming field 0
        ' without changing this line would point the key at a column that no longer exists.
        PlanScheduleD.Indexes(0).Name = "PrimaryKey"
        PlanScheduleD.Indexes(0).Fields(0).Name = "Nr"
        PlanScheduleD.Indexes(0).PrimaryKey = True

        ' SetDefault is set to False as the last step, and every routine in this class ends the
        ' same way.
        PlanScheduleD.SetDefault = False
    End Sub
	
	''' <summary>
	''' Fills the OpenItem_Ticketing definition with 37 fields (positions 0 to 36), one index on Nr
	''' and three BitDefault entries, in the same order as the other Make routines.
	''' </summary>
	Private Sub MakeOpenItem_Ticketing()
		'_Ticketing purpose is to migrate at the OpenItem Table without altering the existing structure
		'This will be the final table that will be used for all the ticketing related records
		
		ReDim OpenItem_Ticketing.Fields(36)
		
		' As in the other routines, the single index entry must exist before its Fields array is
		' dimensioned on the next ReDim.
		ReDim OpenItem_Ticketing.Indexes(0)
		
		ReDim OpenItem_Ticketing.Indexes(0).Fields(0)
		
		' Three slots, 0 to 2, filled in field order by SCase, EmailSent and Linked.
		ReDim OpenItem_Ticketing.BitDefault(2)
		
		'Name of the table
		OpenItem_Ticketing.Name = "OpenItem_Ticketing"
		
		' Nr is auto-incrementing and is the key column named in the index at the end of this
		' routine.
		OpenItem_Ticketing.Fields(0).Name = "Nr"
		OpenItem_Ticketing.Fields(0).Type = 3
		OpenItem_Ticketing.Fields(0).AuotoInc = True
		
		OpenItem_Ticketing.Fields(1).Name = "MeetingType"
		OpenItem_Ticketing.Fields(1).Type = 3
		
		OpenItem_Ticketing.Fields(2).Name = "RefNr"
		OpenItem_Ticketing.Fields(2).Type = 3
		
		OpenItem_Ticketing.Fields(3).Name = "Category"
		OpenItem_Ticketing.Fields(3).Type = 3
		
		' Show and Priority are single-character text, so each holds one code character.
		OpenItem_Ticketing.Fields(4).Name = "Show"
		OpenItem_Ticketing.Fields(4).Type = adWChar
		OpenItem_Ticketing.Fields(4).Len = 1
		
		OpenItem_Ticketing.Fields(5).Name = "EntryDate"
		OpenItem_Ticketing.Fields(5).Type = 7
		
		OpenItem_Ticketing.Fields(6).Name = "DueDate"
		OpenItem_Ticketing.Fields(6).Type = 7
		
		OpenItem_Ticketing.Fields(7).Name = "DateDone"
		OpenItem_Ticketing.Fields(7).Type = 7
		
		OpenItem_Ticketing.Fields(8).Name = "Title"
		OpenItem_Ticketing.Fields(8).Type = adWChar
		OpenItem_Ticketing.Fields(8).Len = 150
		
		' Comments and CommentsWeb are long-text columns with no Len, while Title is capped at 150
		' characters.
		OpenItem_Ticketing.Fields(9).Name = "Comments"
		OpenItem_Ticketing.Fields(9).Type = adLongVarWChar
		
		OpenItem_Ticketing.Fields(10).Name = "Responsible"
		OpenItem_Ticketing.Fields(10).Type = 3
		
		OpenItem_Ticketing.Fields(11).Name = "Priority"
		OpenItem_Ticketing.Fields(11).Type = adWChar
		OpenItem_Ticketing.Fields(11).Len = 1
		
		OpenItem_Ticketing.Fields(12).Name = "OriginalDDate"
		OpenItem_Ticketing.Fields(12).Type = 7
		
		OpenItem_Ticketing.Fields(13).Name = "OpenItem"
		OpenItem_Ticketing.Fields(13).Type = 3
		
		' DateEntered and DateEdited use type code 7, while EnteredBy and EditedBy use type code
		' 3, not text as in SupportCR.
		OpenItem_Ticketing.Fields(14).Name = "DateEntered"
		OpenItem_Ticketing.Fields(14).Type = 7
		
		OpenItem_Ticketing.Fields(15).Name = "DateEdited"
		OpenItem_Ticketing.Fields(15).Type = 7
		
		OpenItem_Ticketing.Fields(16).Name = "EnteredBy"
		OpenItem_Ticketing.Fields(16).Type = 3
		
		OpenItem_Ticketing.Fields(17).Name = "EditedBy"
		OpenItem_Ticketing.Fields(17).Type = 3
		
		OpenItem_Ticketing.Fields(18).Name = "Code"
		OpenItem_Ticketing.Fields(18).Type = adWChar
		OpenItem_Ticketing.Fields(18).Len = 50
		
		OpenItem_Ticketing.Fields(19).Name = "Documents"
		OpenItem_Ticketing.Fields(19).Type = adBoolean
		
		OpenItem_Ticketing.Fields(20).Name = "Initials"
		OpenItem_Ticketing.Fields(20).Type = adWChar
		OpenItem_Ticketing.Fields(20).Len = 100
		
		OpenItem_Ticketing.Fields(21).Name = "Phase"
		OpenItem_Ticketing.Fields(21).Type = 3
		
		OpenItem_Ticketing.Fields(22).Name = "CommentsWeb"
		OpenItem_Ticketing.Fields(22).Type = adLongVarWChar
		
		OpenItem_Ticketing.Fields(23).Name = "LinkAddressNr"
		OpenItem_Ticketing.Fields(23).Type = 3
		
		OpenItem_Ticketing.Fields(24).Name = "LinkOrderNr"
		OpenItem_Ticketing.Fields(24).Type = 3
		
		OpenItem_Ticketing.Fields(25).Name = "OIRecuNo"
		OpenItem_Ticketing.Fields(25).Type = 3
		
		' SCase takes BitDefault slot 0, and EmailSent and Linked follow in slots 1 and 2.
		OpenItem_Ticketing.Fields(26).Name = "SCase"
		OpenItem_Ticketing.Fields(26).Type = adBoolean
		OpenItem_Ticketing.BitDefault(0) = "SCase"
		
		OpenItem_Ticketing.Fields(27).Name = "MeetingDNr"
		OpenItem_Ticketing.Fields(27).Type = 3
		
		OpenItem_Ticketing.Fields(28).Name = "CRNumber"
		OpenItem_Ticketing.Fields(28).Type = 3
		
		OpenItem_Ticketing.Fields(29).Name = "EmailSent"
		OpenItem_Ticketing.Fields(29).Type = adBoolean
		OpenItem_Ticketing.BitDefault(1) = "EmailSent"
		
		OpenItem_Ticketing.Fields(30).Name = "TPNumber"
		OpenItem_Ticketing.Fields(30).Type = 3
		
		OpenItem_Ticketing.Fields(31).Name = "Requestor"
		OpenItem_Ticketing.Fields(31).Type = 3
		
		
            ' Status here uses type code 3, while PlanScheduleD defines its Status as 5-character
            ' text, so the same name has different types in the two tables.
            OpenItem_Ticketing.Fields(32).Name = "Status"
		OpenItem_Ticketing.Fields(32).Type = 3
		
		
            ' Version is 30-character text and Modules uses type code 3, the same definitions as
            ' CRVersion and CRModules in SupportCR.
            OpenItem_Ticketing.Fields(33).Name = "Version"
            OpenItem_Ticketing.Fields(33).Type = adWChar
            OpenItem_Ticketing.Fields(33).Len = 30
		
            OpenItem_Ticketing.Fields(34).Name = "Modules"
            OpenItem_Ticketing.Fields(34).Type = 3
		
            ' Linked fills the last BitDefault slot (2), and LinkOI fills the last field slot
            ' (36). Either kind of addition needs its matching ReDim bound raised.
            OpenItem_Ticketing.Fields(35).Name = "Linked"
            OpenItem_Ticketing.Fields(35).Type = adBoolean
            OpenItem_Ticketing.BitDefault(2) = "Linked"
		
            OpenItem_Ticketing.Fields(36).Name = "LinkOI"
            OpenItem_Ticketing.Fields(36).Type = 3
		
            ' Like PlanScheduleD, the index is named PrimaryKey and lists Nr as its only column.
            OpenItem_Ticketing.Indexes(0).Name = "PrimaryKey"
            OpenItem_Ticketing.Indexes(0).Fields(0).Name = "Nr"
		
            ' SetDefault is cleared as the final step, matching the other routines.
            OpenItem_Ticketing.SetDefault = False
		
	End Sub

    ''' <summary>
    ''' Writes 130, 203 and 11 as literals, which are the values the other routines reach through
    ''' adWChar, adLongVarWChar and adBoolean, as their inline comments show.
    ''' </summary>
    Private Sub MakeSupportCR()
        ' Eleven fields (0 to 10), one index and a single BitDefault slot, because CRSupport is
        ' the only Boolean column.
        ReDim SupportCR.Fields(10)
        ReDim SupportCR.Indexes(0)
        ReDim SupportCR.Indexes(0).Fields(0)
        ReDim SupportCR.BitDefault(0)

        'Name of the table
        SupportCR.Name = "SupportCR"

        ' CRNr is the auto-incrementing column and the key named in the index below.
        SupportCR.Fields(0).Name = "CRNr"
        SupportCR.Fields(0).Type = 3
        SupportCR.Fields(0).AuotoInc = True

        SupportCR.Fields(1).Name = "CRTitle"
        SupportCR.Fields(1).Type = 130
        SupportCR.Fields(1).Len = 50

        SupportCR.Fields(2).Name = "CRCustomer"
        SupportCR.Fields(2).Type = 130
        SupportCR.Fields(2).Len = 50

        SupportCR.Fields(3).Name = "CRModules"
        SupportCR.Fields(3).Type = 3

        SupportCR.Fields(4).Name = "CRVersion"
        SupportCR.Fields(4).Type = 130
        SupportCR.Fields(4).Len = 30

        ' CRRemarks is long text with no Len, while CRTitle and CRCustomer are capped at 50
        ' characters.
        SupportCR.Fields(5).Name = "CRRemarks"
        SupportCR.Fields(5).Type = 203

        SupportCR.Fields(6).Name = "DateEntered"
        SupportCR.Fields(6).Type = 7

        SupportCR.Fields(7).Name = "CRPriority"
        SupportCR.Fields(7).Type = 3

        ' WishingSchedule shares type code 7 with DateEntered.
        SupportCR.Fields(8).Name = "WishingSchedule"
        SupportCR.Fields(8).Type = 7

        SupportCR.Fields(9).Name = "CRSupport"
        SupportCR.Fields(9).Type = 11
        ' CRSupport fills BitDefault(0), the only slot the ReDim above allows.
        SupportCR.BitDefault(0) = "CRSupport"

        ' EnteredBy here is 100-character text, unlike OpenItem_Ticketing's EnteredBy, which uses
        ' type code 3.
        SupportCR.Fields(10).Name = "EnteredBy"
        SupportCR.Fields(10).Type = 130
        SupportCR.Fields(10).Len = 100

        ' The index names CRNr by string, so it must match field 0 exactly.
        SupportCR.Indexes(0).Name = "PrimaryKey"
        SupportCR.Indexes(0).Fields(0).Name = "CRNr"

        SupportCR.SetDefault = False
    End Sub
	
	''' <summary>
	''' Describes ServiceVLSL as ten text columns with no auto-increment field. It never dimensions
	''' BitDefault, because no column in this table is Boolean.
	''' </summary>
	Private Sub MakeServiceVLSL()
		
        ReDim ServiceVLSL.Fields(9)
        ReDim ServiceVLSL.Indexes(0)
        ReDim ServiceVLSL.Indexes(0).Fields(0)

        'Name of the table
        ServiceVLSL.Name = "ServiceVLSL"


        ' EmpName allows 100 characters. The other nine columns are all 10-character text, so
        ' balances such as "12.5" are stored as strings, and callers must convert them before
        ' doing arithmetic.
        ServiceVLSL.Fields(0).Name = "EmpName"
        ServiceVLSL.Fields(0).Type = 130
        ServiceVLSL.Fields(0).Len = 100

        ServiceVLSL.Fields(1).Name = "PrevYearBal"
        ServiceVLSL.Fields(1).Type = 130
        ServiceVLSL.Fields(1).Len = 10

        ServiceVLSL.Fields(2).Name = "VacationLeave"
        ServiceVLSL.Fields(2).Type = 130
        ServiceVLSL.Fields(2).Len = 10

        ServiceVLSL.Fields(3).Name = "SickLeave"
        ServiceVLSL.Fields(3).Type = 130
        ServiceVLSL.Fields(3).Len = 10

        ServiceVLSL.Fields(4).Name = "UsedVL"
        ServiceVLSL.Fields(4).Type = 130
        ServiceVLSL.Fields(4).Len = 10

        ServiceVLSL.Fields(5).Name = "UsedSL"
        ServiceVLSL.Fields(5).Type = 130
        ServiceVLSL.Fields(5).Len = 10

        ServiceVLSL.Fields(6).Name = "BalanceVL"
        ServiceVLSL.Fields(6).Type = 130
        ServiceVLSL.Fields(6).Len = 10

        ServiceVLSL.Fields(7).Name = "BalanceSL"
        ServiceVLSL.Fields(7).Type = 130
        ServiceVLSL.Fields(7).Len = 10

        ServiceVLSL.Fields(8).Name = "TBalanceLVSV"
        ServiceVLSL.Fields(8).Type = 130
        ServiceVLSL.Fields(8).Len = 10

        ServiceVLSL.Fields(9).Name = "OverUnderTime"
        ServiceVLSL.Fields(9).Type = 130
        ServiceVLSL.Fields(9).Len = 10

        ' SetDefault is set to False as the closing step, as in the other three routines.
        ServiceVLSL.SetDefault = False
    End Sub
	
End Class
