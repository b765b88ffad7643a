' Builds an in-memory description of a table named PlanScheduleH by filling the shared
' PlanScheduleH structure. The description holds 118 columns, each with a name and a type code,
' plus a length for text columns; two single-column indexes; and a list of the Boolean column
' names. MakePlanScheduleH first sizes every array with ReDim and then writes each slot by fixed
' position, so the array bounds, the field positions and the BitDefault list must be kept in step
' by hand. The only choice made at runtime is the length of NotesText, which depends on
' g_nDatabaseType. Nothing here touches a database: the filled structure is left for other code to
' read.
Option Strict Off
Option Explicit On

Imports melraNo.innGlobal
Imports melraNo
Imports vallaTro

Partial Public Class ctService

#Region "Constants"

    ''' <summary>
    ''' Type code given to every fixed-length text column below. Each field that uses it also sets
    ''' Len, which ranges here from 2 characters (Color, AMPM) to 500 (NotesText when
    ''' g_nDatabaseType is 1).
    ''' </summary>
    Const adWChar As Integer = &H82
    ''' <summary>
    ''' Type code for the flag columns. Every field given this code also has its name recorded in
    ''' BitDefault, which is how the 18 BitDefault slots line up with the 18 Boolean columns.
    ''' </summary>
    Const adBoolean As Integer = &HB 'True/False
    ''' <summary>
    ''' Type code for the long text columns (OrderText, ISNotes, Memo, Memo2 and Memo3), which set
    ''' only Name and Type and take no Len value.
    ''' </summary>
    Const adLongVarWChar As Integer = &HCB 'Memo field vb 203
#End Region

#Region "Private Procedures"
    '-----------------------------------------------------------------------------------------
    '   Procedure   :   MakePlanScheduleH
    '-----------------------------------------------------------------------------------------
    '   Date        :   February 2006
    '-----------------------------------------------------------------------------------------
    Private Sub MakePlanScheduleH()

        ' ReDim without Preserve replaces the whole array, so each call starts from an empty
        ' description. The bound is the highest index, so 117 gives 118 slots (0 to 117), and a
        ' new column needs this bound raised or its assignment will go out of range.
        ReDim PlanScheduleH.Fields(117)
        ' Two indexes, slots 0 and 1. Each holds its own Fields array, which is sized on the next
        ' two lines after this ReDim, because resizing Indexes replaces the elements that own
        ' those arrays.
        ReDim PlanScheduleH.Indexes(1)
        ' Each index covers exactly one column, so each Fields array gets the single slot 0.
        ReDim PlanScheduleH.Indexes(0).Fields(0)
        ReDim PlanScheduleH.Indexes(1).Fields(0)
        ' One slot per Boolean column: 18 columns give indexes 0 to 17, filled in the order the
        ' flags appear in Fields, from Check1 at Fields(63) to PlanLunch at Fields(117).
        ReDim PlanScheduleH.BitDefault(17)

        With PlanScheduleH
            .Name = "PlanScheduleH"

            ' Position 0 is the auto-increment column that the PrimaryKey index below names. Slots
            ' are filled strictly by position, so inserting a column in the middle means
            ' renumbering every later slot and raising the Fields bound.
            .Fields(0).Name = "Nr"
            .Fields(0).Type = 3
            .Fields(0).AuotoInc = True

            .Fields(1).Name = "TechnicalPerson"
            .Fields(1).Type = adWChar
            .Fields(1).Len = 10

            ' PlanDate is the column that the PlanDateKey index at the end refers to by name;
            ' PlanTimeFrom and PlanTimeTo share its type code 7.
            .Fields(2).Name = "PlanDate"
            .Fields(2).Type = 7

            .Fields(3).Name = "PlanTimeFrom"
            .Fields(3).Type = 7

            .Fields(4).Name = "PlanTimeTo"
            .Fields(4).Type = 7

            .Fields(5).Name = "Duration"
            .Fields(5).Type = 5

            ' The notes column is the only one whose size depends on a setting: when
            ' g_nDatabaseType is 1 it holds 500 characters, and for any other value 250. Name and
            ' type are the same in both branches.
            If g_nDatabaseType = 1 Then
                .Fields(6).Name = "NotesText"
                .Fields(6).Type = adWChar
                .Fields(6).Len = 500
            Else
                .Fields(6).Name = "NotesText"
                .Fields(6).Type = adWChar
                .Fields(6).Len = 250
            End If

            .Fields(7).Name = "ObjectNr"
            .Fields(7).Type = 3

            .Fields(8).Name = "PhoneNr"
            .Fields(8).Type = adWChar
            .Fields(8).Len = 250

            .Fields(9).Name = "OrderText"
            .Fields(9).Type = adLongVarWChar

            ' Five PerformanceType/ISDuration pairs fill positions 10 to 19, each a text column of
            ' length 10 followed by its duration column with code 5.
            .Fields(10).Name = "PerformanceType1"
            .Fields(10).Type = adWChar
            .Fields(10).Len = 10

            .Fields(11).Name = "ISDuration1"
            .Fields(11).Type = 5

            .Fields(12).Name = "PerformanceType2"
            .Fields(12).Type = adWChar
            .Fields(12).Len = 10

            .Fields(13).Name = "ISDuration2"
            .Fields(13).Type = 5

            .Fields(14).Name = "PerformanceType3"
            .Fields(14).Type = adWChar
            .Fields(14).Len = 10

            .Fields(15).Name = "ISDuration3"
            .Fields(15).Type = 5

            .Fields(16).Name = "PerformanceType4"
            .Fields(16).Type = adWChar
            .Fields(16).Len = 10

            .Fields(17).Name = "ISDuration4"
            .Fields(17).Type = 5

            .Fields(18).Name = "PerformanceType5"
            .Fields(18).Type = adWChar
            .Fields(18).Len = 10

            .Fields(19).Name = "ISDuration5"
            .Fields(19).Type = 5

            ' ISTimeFrom and ISTimeTo are stored as 50-character text, unlike PlanTimeFrom and
            ' PlanTimeTo, which use code 7.
            .Fields(20).Name = "ISTimeFrom"
            .Fields(20).Type = adWChar
            .Fields(20).Len = 50

            .Fields(21).Name = "ISTimeTo"
            .Fields(21).Type = adWChar
            .Fields(21).Len = 50

            .Fields(22).Name = "TotalISDuration"
            .Fields(22).Type = 5

            .Fields(23).Name = "ISNotes"
            .Fields(23).Type = adLongVarWChar

            .Fields(24).Name = "SerialNumber"
            .Fields(24).Type = adWChar
            .Fields(24).Len = 250

            .Fields(25).Name = "AddressNr"
            .Fields(25).Type = 3

            .Fields(26).Name = "PhoneIns"
            .Fields(26).Type = adWChar
            .Fields(26).Len = 250

            .Fields(27).Name = "OrderNr"
            .Fields(27).Type = 3

            .Fields(28).Name = "RecurNr"
            .Fields(28).Type = 3

            .Fields(29).Name = "RecurLink"
            .Fields(29).Type = 3

            .Fields(30).Name = "Color"
            .Fields(30).Type = adWChar
            .Fields(30).Len = 2

            .Fields(31).Name = "Activity1"
            .Fields(31).Type = adWChar
            .Fields(31).Len = 20

            .Fields(32).Name = "Activity2"
            .Fields(32).Type = adWChar
            .Fields(32).Len = 20

            .Fields(33).Name = "Activity3"
            .Fields(33).Type = adWChar
            .Fields(33).Len = 20

            .Fields(34).Name = "Activity4"
            .Fields(34).Type = adWChar
            .Fields(34).Len = 20

            .Fields(35).Name = "TableA"
            .Fields(35).Type = adWChar
            .Fields(35).Len = 20

            .Fields(36).Name = "TableB"
            .Fields(36).Type = adWChar
            .Fields(36).Len = 20

            .Fields(37).Name = "TableC"
            .Fields(37).Type = adWChar
            .Fields(37).Len = 20

            .Fields(38).Name = "TableD"
            .Fields(38).Type = adWChar
            .Fields(38).Len = 20

            .Fields(39).Name = "TableE"
            .Fields(39).Type = adWChar
            .Fields(39).Len = 20

            .Fields(40).Name = "TableF"
            .Fields(40).Type = adWChar
            .Fields(40).Len = 20

            .Fields(41).Name = "Date2"
            .Fields(41).Type = 7

            .Fields(42).Name = "Date3"
            .Fields(42).Type = 7

            .Fields(43).Name = "Date4"
            .Fields(43).Type = 7

            .Fields(44).Name = "Document1"
            .Fields(44).Type = adWChar
            .Fields(44).Len = 250

            .Fields(45).Name = "Document2"
            .Fields(45).Type = adWChar
            .Fields(45).Len = 250

            .Fields(46).Name = "Document3"
            .Fields(46).Type = adWChar
            .Fields(46).Len = 250

            .Fields(47).Name = "Memo"
            .Fields(47).Type = adLongVarWChar

            .Fields(48).Name = "PlanNr"
            .Fields(48).Type = 3

            .Fields(49).Name = "Booked"
            .Fields(49).Type = 3

            .Fields(50).Name = "DateEntered"
            .Fields(50).Type = 7

            .Fields(51).Name = "Comment5"
            .Fields(51).Type = adWChar
            .Fields(51).Len = 30

            .Fields(52).Name = "Comment6"
            .Fields(52).Type = adWChar
            .Fields(52).Len = 30

            .Fields(53).Name = "Comment7"
            .Fields(53).Type = adWChar
            .Fields(53).Len = 30

            .Fields(54).Name = "Comment8"
            .Fields(54).Type = adWChar
            .Fields(54).Len = 30

            .Fields(55).Name = "Combo1"
            .Fields(55).Type = adWChar
            .Fields(55).Len = 20

            .Fields(56).Name = "Combo2"
            .Fields(56).Type = adWChar
            .Fields(56).Len = 20

            .Fields(57).Name = "Combo3"
            .Fields(57).Type = adWChar
            .Fields(57).Len = 20

            .Fields(58).Name = "Combo4"
            .Fields(58).Type = adWChar
            .Fields(58).Len = 20

            .Fields(59).Name = "Combo5"
            .Fields(59).Type = adWChar
            .Fields(59).Len = 50

            .Fields(60).Name = "Combo6"
            .Fields(60).Type = adWChar
            .Fields(60).Len = 50

            .Fields(61).Name = "Combo7"
            .Fields(61).Type = adWChar
            .Fields(61).Len = 50

            .Fields(62).Name = "Combo8"
            .Fields(62).Type = adWChar
            .Fields(62).Len = 50

            ' Check1 to Check8 take BitDefault slots 0 to 7. The slot number is the running count
            ' of Boolean columns so far, not the Fields position; for example, Fields(63) maps to
            ' BitDefault(0).
            .Fields(63).Name = "Check1"
            .Fields(63).Type = adBoolean
            .BitDefault(0) = "Check1"

            .Fields(64).Name = "Check2"
            .Fields(64).Type = adBoolean
            .BitDefault(1) = "Check2"

            .Fields(65).Name = "Check3"
            .Fields(65).Type = adBoolean
            .BitDefault(2) = "Check3"

            .Fields(66).Name = "Check4"
            .Fields(66).Type = adBoolean
            .BitDefault(3) = "Check4"

            .Fields(67).Name = "Check5"
            .Fields(67).Type = adBoolean
            .BitDefault(4) = "Check5"

            .Fields(68).Name = "Check6"
            .Fields(68).Type = adBoolean
            .BitDefault(5) = "Check6"

            .Fields(69).Name = "Check7"
            .Fields(69).Type = adBoolean
            .BitDefault(6) = "Check7"

            .Fields(70).Name = "Check8"
            .Fields(70).Type = adBoolean
            .BitDefault(7) = "Check8"

            .Fields(71).Name = "CommentG"
            .Fields(71).Type = adWChar
            .Fields(71).Len = 20

            .Fields(72).Name = "CommentH"
            .Fields(72).Type = adWChar
            .Fields(72).Len = 20

            .Fields(73).Name = "SubjectPlan"
            .Fields(73).Type = adWChar
            .Fields(73).Len = 100

            .Fields(74).Name = "Status"
            .Fields(74).Type = adWChar
            .Fields(74).Len = 5

            .Fields(75).Name = "ComTable1"
            .Fields(75).Type = adWChar
            .Fields(75).Len = 15

            .Fields(76).Name = "ComTable2"
            .Fields(76).Type = adWChar
            .Fields(76).Len = 15

            .Fields(77).Name = "ComTable3"
            .Fields(77).Type = adWChar
            .Fields(77).Len = 15

            .Fields(78).Name = "ComTable4"
            .Fields(78).Type = adWChar
            .Fields(78).Len = 15

            .Fields(79).Name = "ComTable5"
            .Fields(79).Type = adWChar
            .Fields(79).Len = 15

            .Fields(80).Name = "ComTable6"
            .Fields(80).Type = adWChar
            .Fields(80).Len = 15

            .Fields(81).Name = "ComTable7"
            .Fields(81).Type = adWChar
            .Fields(81).Len = 15

            .Fields(82).Name = "ComTable8"
            .Fields(82).Type = adWChar
            .Fields(82).Len = 15

            .Fields(83).Name = "Contacts"
            .Fields(83).Type = 3

            ' SynchOutlook continues the Boolean count at BitDefault(8). Any new Boolean column
            ' takes the next free BitDefault slot, and the BitDefault ReDim bound must be raised
            ' with it.
            .Fields(84).Name = "SynchOutlook"
            .Fields(84).Type = adBoolean
            .BitDefault(8) = "SynchOutlook"

            .Fields(85).Name = "OutlookID"
            .Fields(85).Type = adWChar
            .Fields(85).Len = 150

            ' DateUpdated (code 7) and UpdatedDate (50-character text) are two separate columns at
            ' positions 86 and 87.
            .Fields(86).Name = "DateUpdated"
            .Fields(86).Type = 7

            .Fields(87).Name = "UpdatedDate"
            .Fields(87).Type = adWChar
            .Fields(87).Len = 50

            .Fields(88).Name = "PlanLink"
            .Fields(88).Type = 3

            .Fields(89).Name = "AllDayEvent"
            .Fields(89).Type = adBoolean
            .BitDefault(9) = "AllDayEvent"

            .Fields(90).Name = "NOTSurePlan"
            .Fields(90).Type = adBoolean
            .BitDefault(10) = "NOTSurePlan"

            .Fields(91).Name = "StartTime"
            .Fields(91).Type = adWChar
            .Fields(91).Len = 10

            .Fields(92).Name = "EndTime"
            .Fields(92).Type = adWChar
            .Fields(92).Len = 10

            .Fields(93).Name = "PlanOutlook"
            .Fields(93).Type = 3

            .Fields(94).Name = "ActivityReport"
            .Fields(94).Type = adBoolean
            .BitDefault(11) = "ActivityReport"

            .Fields(95).Name = "Planning"
            .Fields(95).Type = adBoolean
            .BitDefault(12) = "Planning"

            .Fields(96).Name = "Ticketing"
            .Fields(96).Type = adBoolean
            .BitDefault(13) = "Ticketing"

            .Fields(97).Name = "TechOutLook"
            .Fields(97).Type = adBoolean
            .BitDefault(14) = "TechOutLook"

            .Fields(98).Name = "UserLink"
            .Fields(98).Type = 3

            .Fields(99).Name = "HoursPerWeek"
            .Fields(99).Type = 5

            .Fields(100).Name = "UserGrp"
            .Fields(100).Type = 3

            .Fields(101).Name = "AMPM"
            .Fields(101).Type = adWChar
            .Fields(101).Len = 2

            .Fields(102).Name = "TicketNo"
            .Fields(102).Type = 3

            .Fields(103).Name = "PlacePlan"
            .Fields(103).Type = adWChar
            .Fields(103).Len = 100

            .Fields(104).Name = "PlanDismiss"
            .Fields(104).Type = adBoolean
            .BitDefault(15) = "PlanDismiss"

            .Fields(105).Name = "PlanSnooze"
            .Fields(105).Type = 7

            .Fields(106).Name = "Comment1"
            .Fields(106).Type = adWChar
            .Fields(106).Len = 30

            .Fields(107).Name = "Comment2"
            .Fields(107).Type = adWChar
            .Fields(107).Len = 30

            .Fields(108).Name = "Comment3"
            .Fields(108).Type = adWChar
            .Fields(108).Len = 30

            .Fields(109).Name = "Comment4"
            .Fields(109).Type = adWChar
            .Fields(109).Len = 30

            .Fields(110).Name = "LinkNr"
            .Fields(110).Type = 3

            .Fields(111).Name = "LinkRec"
            .Fields(111).Type = 3

            .Fields(112).Name = "TransferRS"
            .Fields(112).Type = 3

            .Fields(113).Name = "Memo2"
            .Fields(113).Type = adLongVarWChar

            .Fields(114).Name = "Memo3"
            .Fields(114).Type = adLongVarWChar

            'CRM - Mobilesales modification 19.08.14
            .Fields(115).Name = "LinkFlag"
            ' LinkFlag is a 150-character text column; it and the two flags after it take the last
            ' three Fields positions, 115 to 117.
            .Fields(115).Type = adWChar
            .Fields(115).Len = 150

            .Fields(116).Name = "PlanBreak"
            .Fields(116).Type = adBoolean
            ' PlanBreak and PlanLunch take the last two BitDefault slots, 16 and 17, which is why
            ' BitDefault was sized with upper bound 17.
            .BitDefault(16) = "PlanBreak"

            .Fields(117).Name = "PlanLunch"
            .Fields(117).Type = adBoolean
            .BitDefault(17) = "PlanLunch"
            ' end CRM

            .Indexes(0).Name = "PrimaryKey"
            ' Index columns are given by name rather than by position, so this string is what ties
            ' the index to Fields(0); renaming that column means changing it here as well.
            .Indexes(0).Fields(0).Name = "Nr"
            .Indexes(0).PrimaryKey = True

            .Indexes(1).Name = "PlanDateKey"
            ' The second index is not primary and covers only PlanDate, the column stored at
            ' Fields(2), so renaming PlanDate needs the same change here.
            .Indexes(1).Fields(0).Name = "PlanDate"
            .Indexes(1).PrimaryKey = False

            ' SetDefault is written only after all columns, indexes and BitDefault entries are
            ' filled, and is left False for this table.
            .SetDefault = False

        End With

    End Sub
#End Region

End Class
