' Builds in-memory table definitions. Each private Make method resizes one descriptor held by
' ctService and fills in the table name, each column's name and numeric type code, a length for
' columns of type 130, and, where used, an AuotoInc flag and a one-column primary-key index. Each
' method touches only its own descriptor, so the methods can run in any order. Every array is
' recreated with ReDim and without Preserve, so calling a method again rebuilds its definition
' from scratch instead of appending to it. Only MakePlanSchedule depends on outside state: it
' reads g_nDatabaseType at call time to size one column.
Imports melraNo

Partial Public Class ctService

    Private Sub MakeProjectsInternal()
        ' ReDim with upper bound 12 creates 13 slots, 0 through 12, which matches the highest
        ' index assigned below. Assigning Fields(13) without raising this bound would throw an
        ' index-out-of-range exception.
        ReDim ProjectsInternal.Fields(12)
        ReDim ProjectsInternal.Indexes(0)
        ' The inner Fields array belongs to the index element created by the line above, so this
        ' ReDim must come second. Reversing the two would discard the inner array when Indexes is
        ' recreated.
        ReDim ProjectsInternal.Indexes(0).Fields(0)
        ' The stored table name contains a space and differs from the member name. The descriptor
        ' carries this string, not the member name.
        ProjectsInternal.Name = "Projects Internal"
        ProjectsInternal.Fields(0).Name = "Nr"
        ' Unlike the Nr columns of the other tables here, this one has no AuotoInc flag, and this
        ' method gives no name or key field to the index slot it allocates.
        ProjectsInternal.Fields(0).Type = 3
        ProjectsInternal.Fields(1).Name = "Name"
        ' Type 130 columns are the only ones given a Len in this file. Name holds up to 30, while
        ' each of the ten description columns below takes 40.
        ProjectsInternal.Fields(1).Type = 130
        ProjectsInternal.Fields(1).Len = 30
        ProjectsInternal.Fields(2).Name = "Origin"
        ProjectsInternal.Fields(2).Type = 3
        '--------------------------
        ProjectsInternal.Fields(3).Name = "Description 1"
        ProjectsInternal.Fields(3).Type = 130
        ProjectsInternal.Fields(3).Len = 40
        ProjectsInternal.Fields(4).Name = "Description 2"
        ProjectsInternal.Fields(4).Type = 130
        ProjectsInternal.Fields(4).Len = 40
        '--------------------------
        ProjectsInternal.Fields(5).Name = "Description 3"
        ProjectsInternal.Fields(5).Type = 130
        ProjectsInternal.Fields(5).Len = 40
        ProjectsInternal.Fields(6).Name = "Description 4"
        ProjectsInternal.Fields(6).Type = 130
        ProjectsInternal.Fields(6).Len = 40
        '--------------------------
        ProjectsInternal.Fields(7).Name = "Description 5"
        ProjectsInternal.Fields(7).Type = 130
        ProjectsInternal.Fields(7).Len = 40
        ProjectsInternal.Fields(8).Name = "Description 6"
        ProjectsInternal.Fields(8).Type = 130
        ProjectsInternal.Fields(8).Len = 40
        '--------------------------
        ProjectsInternal.Fields(9).Name = "Description 7"
        ProjectsInternal.Fields(9).Type = 130
        ProjectsInternal.Fields(9).Len = 40
        ProjectsInternal.Fields(10).Name = "Description 8"
        ProjectsInternal.Fields(10).Type = 130
        ProjectsInternal.Fields(10).Len = 40
        '--------------------------
        ProjectsInternal.Fields(11).Name = "Description 9"
        ProjectsInternal.Fields(11).Type = 130
        ProjectsInternal.Fields(11).Len = 40
        ProjectsInternal.Fields(12).Name = "Description 10"
        ProjectsInternal.Fields(12).Type = 130
        ProjectsInternal.Fields(12).Len = 40
        ' Every Make method in this file clears SetDefault as its last step, after all columns are
        ' filled.
        ProjectsInternal.SetDefault = False


    End Sub
    Private Sub MakePlanSchedule()

        ' Upper bound 72 gives 73 columns, 0 through 72. Adding a column means raising this bound
        ' together with the new assignment index.
        ReDim PlanSchedule.Fields(72)

        ReDim PlanSchedule.Indexes(0)
        ReDim PlanSchedule.Indexes(0).Fields(0)
        ' BitDefault gets eight slots, 0 to 7, one for each of the Check1 to Check8 columns. Any
        ' added type 11 column needs this bound raised as well.
        ReDim PlanSchedule.BitDefault(7)
        PlanSchedule.Name = "PlanSchedule"
        PlanSchedule.Fields(0).Name = "Nr"
        PlanSchedule.Fields(0).Type = 3
        ' Nr is the only auto-increment column here, and it is also the sole key column of the
        ' PrimaryKey index set at the end of this method.
        PlanSchedule.Fields(0).AuotoInc = True
        PlanSchedule.Fields(1).Name = "TechnicalPerson"
        PlanSchedule.Fields(1).Type = 130
        PlanSchedule.Fields(1).Len = 10
        PlanSchedule.Fields(2).Name = "PlanDate"
        PlanSchedule.Fields(2).Type = 7
        PlanSchedule.Fields(3).Name = "PlanTimeFrom"
        PlanSchedule.Fields(3).Type = 7
        PlanSchedule.Fields(4).Name = "PlanTimeTo"
        PlanSchedule.Fields(4).Type = 7
        PlanSchedule.Fields(5).Name = "Duration"
        PlanSchedule.Fields(5).Type = 5 'Numeric

        ' The NotesText length is chosen from g_nDatabaseType as it stands when this runs. A value
        ' of 1 gives a length of 500; any other value, such as 0 or 2, gives 250. The name and
        ' type are the same in both branches.
        If g_nDatabaseType = 1 Then
            PlanSchedule.Fields(6).Name = "NotesText"
            PlanSchedule.Fields(6).Type = 130
            PlanSchedule.Fields(6).Len = 500
        Else
            PlanSchedule.Fields(6).Name = "NotesText"
            PlanSchedule.Fields(6).Type = 130
            PlanSchedule.Fields(6).Len = 250
        End If

        PlanSchedule.Fields(7).Name = "ObjectNr"
        PlanSchedule.Fields(7).Type = 3
        PlanSchedule.Fields(8).Name = "PhoneNr"
        PlanSchedule.Fields(8).Type = 130
        PlanSchedule.Fields(8).Len = 250
        PlanSchedule.Fields(9).Name = "OrderText"
        ' The type 203 columns (OrderText, ISNotes and Memo) get no Len, unlike every type 130
        ' column in this table.
        PlanSchedule.Fields(9).Type = 203
        PlanSchedule.Fields(10).Name = "PerformanceType1"
        PlanSchedule.Fields(10).Type = 130
        PlanSchedule.Fields(10).Len = 10
        ' Each PerformanceTypeN text column is followed by an ISDurationN column of type 5. This
        ' gives five pairs in all, at indexes 10 to 19.
        PlanSchedule.Fields(11).Name = "ISDuration1"
        PlanSchedule.Fields(11).Type = 5
        PlanSchedule.Fields(12).Name = "PerformanceType2"

        PlanSchedule.Fields(12).Type = 130
        PlanSchedule.Fields(12).Len = 10
        PlanSchedule.Fields(13).Name = "ISDuration2"
        PlanSchedule.Fields(13).Type = 5
        PlanSchedule.Fields(14).Name = "PerformanceType3"
        PlanSchedule.Fields(14).Type = 130
        PlanSchedule.Fields(14).Len = 10
        PlanSchedule.Fields(15).Name = "ISDuration3"
        PlanSchedule.Fields(15).Type = 5
        PlanSchedule.Fields(16).Name = "PerformanceType4"
        PlanSchedule.Fields(16).Type = 130
        PlanSchedule.Fields(16).Len = 10
        PlanSchedule.Fields(17).Name = "ISDuration4"
        PlanSchedule.Fields(17).Type = 5
        PlanSchedule.Fields(18).Name = "PerformanceType5"
        PlanSchedule.Fields(18).Type = 130
        PlanSchedule.Fields(18).Len = 10
        PlanSchedule.Fields(19).Name = "ISDuration5"
        PlanSchedule.Fields(19).Type = 5
        ' ISTimeFrom and ISTimeTo are type 130 text of length 50. This differs from PlanTimeFrom
        ' and PlanTimeTo, which use type 7.
        PlanSchedule.Fields(20).Name = "ISTimeFrom"
        PlanSchedule.Fields(20).Type = 130
        PlanSchedule.Fields(20).Len = 50
        PlanSchedule.Fields(21).Name = "ISTimeTo"
        PlanSchedule.Fields(21).Type = 130
        PlanSchedule.Fields(21).Len = 50
        PlanSchedule.Fields(22).Name = "TotalISDuration"
        PlanSchedule.Fields(22).Type = 5
        PlanSchedule.Fields(23).Name = "ISNotes"
        PlanSchedule.Fields(23).Type = 203
        PlanSchedule.Fields(24).Name = "SerialNumber"
        PlanSchedule.Fields(24).Type = 130
        PlanSchedule.Fields(24).Len = 250
        PlanSchedule.Fields(25).Name = "AddressNr"
        PlanSchedule.Fields(25).Type = 3
        PlanSchedule.Fields(26).Name = "PhoneIns"
        PlanSchedule.Fields(26).Type = 130
        PlanSchedule.Fields(26).Len = 250
        PlanSchedule.Fields(27).Name = "OrderNr"
        PlanSchedule.Fields(27).Type = 3
        PlanSchedule.Fields(28).Name = "RecurNr"
        PlanSchedule.Fields(28).Type = 3
        PlanSchedule.Fields(29).Name = "RecurLink"
        PlanSchedule.Fields(29).Type = 3
        PlanSchedule.Fields(30).Name = "Color"
        PlanSchedule.Fields(30).Type = 130
        ' Color has length 2, the same as the Color column of PerformanceTypeS.
        PlanSchedule.Fields(30).Len = 2
        '--------------------------
        PlanSchedule.Fields(31).Name = "Activity1"
        PlanSchedule.Fields(31).Type = 130
        PlanSchedule.Fields(31).Len = 20
        PlanSchedule.Fields(32).Name = "Activity2"
        PlanSchedule.Fields(32).Type = 130
        PlanSchedule.Fields(32).Len = 20
        '--------------------------
        PlanSchedule.Fields(33).Name = "Activity3"
        PlanSchedule.Fields(33).Type = 130
        PlanSchedule.Fields(33).Len = 20
        PlanSchedule.Fields(34).Name = "Activity4"
        PlanSchedule.Fields(34).Type = 130
        PlanSchedule.Fields(34).Len = 20
        '--------------------------
        PlanSchedule.Fields(35).Name = "TableA"
        PlanSchedule.Fields(35).Type = 130
        PlanSchedule.Fields(35).Len = 20
        PlanSchedule.Fields(36).Name = "TableB"
        PlanSchedule.Fields(36).Type = 130
        PlanSchedule.Fields(36).Len = 20
        '--------------------------
        PlanSchedule.Fields(37).Name = "TableC"
        PlanSchedule.Fields(37).Type = 130
        PlanSchedule.Fields(37).Len = 20
        PlanSchedule.Fields(38).Name = "TableD"
        PlanSchedule.Fields(38).Type = 130
        PlanSchedule.Fields(38).Len = 20
        '--------------------------
        PlanSchedule.Fields(39).Name = "TableE"
        PlanSchedule.Fields(39).Type = 130
        PlanSchedule.Fields(39).Len = 20
        PlanSchedule.Fields(40).Name = "TableF"
        PlanSchedule.Fields(40).Type = 130
        PlanSchedule.Fields(40).Len = 20
        '--------------------------
        PlanSchedule.Fields(41).Name = "Date2"
        ' Date2 to Date4 use type 7, the same code as PlanDate and DateEntered.
        PlanSchedule.Fields(41).Type = 7
        PlanSchedule.Fields(42).Name = "Date3"
        PlanSchedule.Fields(42).Type = 7
        PlanSchedule.Fields(43).Name = "Date4"
        PlanSchedule.Fields(43).Type = 7
        '--------------------------
        PlanSchedule.Fields(44).Name = "Document1"
        PlanSchedule.Fields(44).Type = 130
        PlanSchedule.Fields(44).Len = 250
        PlanSchedule.Fields(45).Name = "Document2"
        PlanSchedule.Fields(45).Type = 130
        PlanSchedule.Fields(45).Len = 250
        PlanSchedule.Fields(46).Name = "Document3"
        PlanSchedule.Fields(46).Type = 130
        PlanSchedule.Fields(46).Len = 250
        PlanSchedule.Fields(47).Name = "Memo"
        PlanSchedule.Fields(47).Type = 203
        PlanSchedule.Fields(48).Name = "PlanNr"
        PlanSchedule.Fields(48).Type = 3
        PlanSchedule.Fields(49).Name = "Booked"
        PlanSchedule.Fields(49).Type = 3
        PlanSchedule.Fields(50).Name = "DateEntered"
        PlanSchedule.Fields(50).Type = 7
        '--------------------------
        PlanSchedule.Fields(51).Name = "Comment5"
        PlanSchedule.Fields(51).Type = 130
        PlanSchedule.Fields(51).Len = 20
        PlanSchedule.Fields(52).Name = "Comment6"
        PlanSchedule.Fields(52).Type = 130
        PlanSchedule.Fields(52).Len = 20
        '--------------------------
        PlanSchedule.Fields(53).Name = "Comment7"
        PlanSchedule.Fields(53).Type = 130
        PlanSchedule.Fields(53).Len = 20
        PlanSchedule.Fields(54).Name = "Comment8"
        PlanSchedule.Fields(54).Type = 130
        PlanSchedule.Fields(54).Len = 20
        '--------------------------
        PlanSchedule.Fields(55).Name = "Combo1"
        PlanSchedule.Fields(55).Type = 130
        PlanSchedule.Fields(55).Len = 20
        PlanSchedule.Fields(56).Name = "Combo2"
        PlanSchedule.Fields(56).Type = 130
        PlanSchedule.Fields(56).Len = 20
        '--------------------------
        PlanSchedule.Fields(57).Name = "Combo3"
        PlanSchedule.Fields(57).Type = 130
        PlanSchedule.Fields(57).Len = 20
        PlanSchedule.Fields(58).Name = "Combo4"
        PlanSchedule.Fields(58).Type = 130
        PlanSchedule.Fields(58).Len = 20
        '--------------------------
        PlanSchedule.Fields(59).Name = "Combo5"
        PlanSchedule.Fields(59).Type = 130
        PlanSchedule.Fields(59).Len = 20
        PlanSchedule.Fields(60).Name = "Combo6"
        PlanSchedule.Fields(60).Type = 130
        PlanSchedule.Fields(60).Len = 20
        '--------------------------
        PlanSchedule.Fields(61).Name = "Combo7"
        PlanSchedule.Fields(61).Type = 130
        PlanSchedule.Fields(61).Len = 20
        PlanSchedule.Fields(62).Name = "Combo8"
        PlanSchedule.Fields(62).Type = 130
        PlanSchedule.Fields(62).Len = 20
        '--------------------------
        PlanSchedule.Fields(63).Name = "Check1"
        PlanSchedule.Fields(63).Type = 11
        ' BitDefault(i) holds the name of the column at Fields(63 + i). For example, slot 3 holds
        ' Check4, the name set at Fields(66). Keep the two in step if the columns are reordered.
        PlanSchedule.BitDefault(0) = "Check1"

        PlanSchedule.Fields(64).Name = "Check2"
        PlanSchedule.Fields(64).Type = 11
        PlanSchedule.BitDefault(1) = "Check2"

        PlanSchedule.Fields(65).Name = "Check3"
        PlanSchedule.Fields(65).Type = 11
        PlanSchedule.BitDefault(2) = "Check3"

        PlanSchedule.Fields(66).Name = "Check4"
        PlanSchedule.Fields(66).Type = 11
        PlanSchedule.BitDefault(3) = "Check4"

        PlanSchedule.Fields(67).Name = "Check5"
        PlanSchedule.Fields(67).Type = 11
        PlanSchedule.BitDefault(4) = "Check5"

        PlanSchedule.Fields(68).Name = "Check6"
        PlanSchedule.Fields(68).Type = 11
        PlanSchedule.BitDefault(5) = "Check6"

        PlanSchedule.Fields(69).Name = "Check7"
        PlanSchedule.Fields(69).Type = 11
        PlanSchedule.BitDefault(6) = "Check7"

        PlanSchedule.Fields(70).Name = "Check8"
        PlanSchedule.Fields(70).Type = 11
        PlanSchedule.BitDefault(7) = "Check8"

        ' CommentG and CommentH come after the Check columns, so they sit at indexes 71 and 72
        ' rather than next to Comment5 to Comment8 at 51 to 54.
        PlanSchedule.Fields(71).Name = "CommentG"
        PlanSchedule.Fields(71).Type = 130
        PlanSchedule.Fields(71).Len = 20

        PlanSchedule.Fields(72).Name = "CommentH"
        PlanSchedule.Fields(72).Type = 130
        PlanSchedule.Fields(72).Len = 20

        ' The index names its key column by string, so this must match Fields(0).Name exactly.
        ' Renaming Nr in only one of the two places would leave the key naming no column.
        PlanSchedule.Indexes(0).Name = "PrimaryKey"
        PlanSchedule.Indexes(0).Fields(0).Name = "Nr"
        PlanSchedule.Indexes(0).PrimaryKey = True
        PlanSchedule.SetDefault = False

    End Sub
    Private Sub MakePerformanceTypeS()
        ' Upper bound 8 gives nine columns, 0 through 8.
        ReDim PerformanceTypeS.Fields(8)
        ReDim PerformanceTypeS.Indexes(0)
        ReDim PerformanceTypeS.Indexes(0).Fields(0)
        ' As with ProjectsInternal, the stored table name contains a space and differs from the
        ' member name.
        PerformanceTypeS.Name = "Performance TypeS"
        PerformanceTypeS.Fields(0).Name = "Nr"
        PerformanceTypeS.Fields(0).Type = 3
        ' Nr is auto-increment and is the single key column named by the PrimaryKey index below.
        PerformanceTypeS.Fields(0).AuotoInc = True
        PerformanceTypeS.Fields(1).Name = "Code"
        PerformanceTypeS.Fields(1).Type = 130
        PerformanceTypeS.Fields(1).Len = 10
        PerformanceTypeS.Fields(2).Name = "Description"
        PerformanceTypeS.Fields(2).Type = 130
        PerformanceTypeS.Fields(2).Len = 50
        PerformanceTypeS.Fields(3).Name = "Color"
        PerformanceTypeS.Fields(3).Type = 130
        PerformanceTypeS.Fields(3).Len = 2
        PerformanceTypeS.Fields(4).Name = "Income"
        PerformanceTypeS.Fields(4).Type = 130
        PerformanceTypeS.Fields(4).Len = 10
        PerformanceTypeS.Fields(5).Name = "VatCode"
        PerformanceTypeS.Fields(5).Type = 130
        PerformanceTypeS.Fields(5).Len = 4
        PerformanceTypeS.Fields(6).Name = "Unit"
        PerformanceTypeS.Fields(6).Type = 130
        PerformanceTypeS.Fields(6).Len = 10
        PerformanceTypeS.Fields(7).Name = "AmountPerUnit"
        PerformanceTypeS.Fields(7).Type = 5
        PerformanceTypeS.Fields(8).Name = "Expense"
        PerformanceTypeS.Fields(8).Type = 130
        ' Expense is type 130 text of length 1, the shortest column in this file.
        PerformanceTypeS.Fields(8).Len = 1
        PerformanceTypeS.Indexes(0).Name = "PrimaryKey"
        PerformanceTypeS.Indexes(0).Fields(0).Name = "Nr"
        PerformanceTypeS.Indexes(0).PrimaryKey = True
        PerformanceTypeS.SetDefault = False

    End Sub
    Private Sub MakeTechnicalPersonS()

        ' Upper bound 4 gives five columns. Nr is the auto-increment primary key, the same layout
        ' as PerformanceTypeS.
        ReDim TechnicalPersonS.Fields(4)
        ReDim TechnicalPersonS.Indexes(0)
        ReDim TechnicalPersonS.Indexes(0).Fields(0)
        TechnicalPersonS.Name = "TechnicalPersonS"
        TechnicalPersonS.Fields(0).Name = "Nr"
        TechnicalPersonS.Fields(0).Type = 3
        TechnicalPersonS.Fields(0).AuotoInc = True
        TechnicalPersonS.Fields(1).Name = "Code"
        TechnicalPersonS.Fields(1).Type = 130
        TechnicalPersonS.Fields(1).Len = 10
        TechnicalPersonS.Fields(2).Name = "Name"
        TechnicalPersonS.Fields(2).Type = 130
        TechnicalPersonS.Fields(2).Len = 50
        TechnicalPersonS.Fields(3).Name = "SortCode"
        ' SortCode and AddressNr use type 3, the same code as the Nr key, rather than text.
        TechnicalPersonS.Fields(3).Type = 3
        TechnicalPersonS.Fields(4).Name = "AddressNr"
        TechnicalPersonS.Fields(4).Type = 3
        TechnicalPersonS.Indexes(0).Name = "PrimaryKey"
        TechnicalPersonS.Indexes(0).Fields(0).Name = "Nr"
        TechnicalPersonS.Indexes(0).PrimaryKey = True
        TechnicalPersonS.SetDefault = False

    End Sub
    Private Sub MakeServicePerfGroup()
        Dim err As Exception
        ' Any exception raised while filling the descriptor is caught and dropped. A failure
        ' therefore leaves ServicePerfGroup partly filled and passes no error to the caller. The
        ' same holds for MakeServiceHoliday and MakeServiceMember.
        Try
            ReDim ServicePerfGroup.Fields(2)
            ReDim ServicePerfGroup.Indexes(0)
            ReDim ServicePerfGroup.Indexes(0).Fields(0)
            ServicePerfGroup.Name = "ServicePerfGroup"
            ' The key column here is named PerfGroupNr rather than Nr. Its name must match the
            ' index field name set below.
            ServicePerfGroup.Fields(0).Name = "PerfGroupNr"
            ServicePerfGroup.Fields(0).Type = 3
            ServicePerfGroup.Fields(0).AuotoInc = True
            ServicePerfGroup.Fields(1).Name = "PerfGroupCode"
            ServicePerfGroup.Fields(1).Type = 130
            ServicePerfGroup.Fields(1).Len = 10
            ServicePerfGroup.Fields(2).Name = "PerfGroupDesc"
            ServicePerfGroup.Fields(2).Type = 130
            ServicePerfGroup.Fields(2).Len = 100
            ' The index name PerfGroupNrKey differs from the name PrimaryKey used by the tables
            ' above, while PrimaryKey is still set to True.
            ServicePerfGroup.Indexes(0).Name = "PerfGroupNrKey"
            ServicePerfGroup.Indexes(0).Fields(0).Name = "PerfGroupNr"
            ServicePerfGroup.Indexes(0).PrimaryKey = True
            ' SetDefault is cleared inside the Try, so it is set only if every step above
            ' succeeded.
            ServicePerfGroup.SetDefault = False

        Catch err

        End Try

    End Sub
    Private Sub MakeServiceHoliday()
        Dim err As Exception
        Try
            ' Upper bound 5 gives six columns, 0 through 5, with HolNr as the auto-increment key.
            ReDim ServiceHoliday.Fields(5)
            ReDim ServiceHoliday.Indexes(0)
            ReDim ServiceHoliday.Indexes(0).Fields(0)
            ServiceHoliday.Name = "ServiceHoliday"
            ServiceHoliday.Fields(0).Name = "HolNr"
            ServiceHoliday.Fields(0).Type = 3
            ServiceHoliday.Fields(0).AuotoInc = True
            ServiceHoliday.Fields(1).Name = "HolCode"
            ServiceHoliday.Fields(1).Type = 130
            ServiceHoliday.Fields(1).Len = 10
            ServiceHoliday.Fields(2).Name = "HolDescription"
            ServiceHoliday.Fields(2).Type = 130
            ServiceHoliday.Fields(2).Len = 100
            ' HolYear is type 3 and HolDate is type 7. Nothing in this method ties the year to the
            ' date.
            ServiceHoliday.Fields(3).Name = "HolYear"
            ServiceHoliday.Fields(3).Type = 3
            ServiceHoliday.Fields(4).Name = "HolDate"
            ServiceHoliday.Fields(4).Type = 7
            ServiceHoliday.Fields(5).Name = "HolPerfCode"
            ServiceHoliday.Fields(5).Type = 130
            ServiceHoliday.Fields(5).Len = 10

            ' The index field name must match HolNr in Fields(0) exactly for the key to name a
            ' column.
            ServiceHoliday.Indexes(0).Name = "HolNrKey"
            ServiceHoliday.Indexes(0).Fields(0).Name = "HolNr"
            ServiceHoliday.Indexes(0).PrimaryKey = True
            ' As in MakeServicePerfGroup, this runs only when no exception came before it.
            ServiceHoliday.SetDefault = False

        Catch err

        End Try

    End Sub
    Private Sub MakeServiceMember()
        Dim err As Exception
        Try
            ' Upper bound 2 gives three columns, none flagged AuotoInc. The index slot is
            ' allocated, but this method sets no index name or PrimaryKey flag on it.
            ReDim ServiceMember.Fields(2)
            ReDim ServiceMember.Indexes(0)
            ReDim ServiceMember.Indexes(0).Fields(0)
            ' The stored table name ServiceMemberCat differs from the member name ServiceMember.
            ServiceMember.Name = "ServiceMemberCat"
            ' Emp_Code and Emp_Link_Code are both type 130 of length 10, while Type uses code 3.
            ServiceMember.Fields(0).Name = "Emp_Code"
            ServiceMember.Fields(0).Type = 130
            ServiceMember.Fields(0).Len = 10
            ServiceMember.Fields(1).Name = "Emp_Link_Code"
            ServiceMember.Fields(1).Type = 130
            ServiceMember.Fields(1).Len = 10
            ServiceMember.Fields(2).Name = "Type"
            ServiceMember.Fields(2).Type = 3
            ' SetDefault is cleared inside the Try, so an exception in any earlier step leaves it
            ' unchanged and unreported.
            ServiceMember.SetDefault = False

        Catch err

        End Try

    End Sub
End Class
