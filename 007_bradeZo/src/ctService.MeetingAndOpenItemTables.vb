' Builds in-memory table definitions for meetings, open items, activities, documents, lookup
' lists, employees and service planning and reporting. Each private Make method fills one
' class-level structure with a table name, an array of typed columns and a single index on Nr.
' Every method follows the same order: ReDim the Fields and Indexes arrays, ReDim the index's own
' Fields array, set the table Name, fill each column slot, name the index PrimaryKey on Nr, then
' set SetDefault to False. The methods share no state with each other. Each touches only its own
' structure, and MakeServiceReporting also reads the global g_nDatabaseType. Because these ReDims
' have no Preserve, each call replaces the definition the structure held before.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports melraNo.innGlobal
Imports fenmeTia.General
Imports fennoNex.DataBase
Imports fennoNex.SQLBuilder
Imports quanoNex.AuditTrailOI
Imports quanoNex.AuditTrailMainMeeting

Partial Public Class ctService
	
	''' <summary>
	''' Fills the Meeting structure with sixteen columns and one key index. MeetingType,
	''' MeetingLeader, OILink, EnteredBy and EditedBy carry the same type code 3 as the key Nr.
	''' MeetingDate, DateEntered, DateEdited and MinutesDate share code 7, and TimeM alone uses 5.
	''' </summary>
	Private Sub MakeMeeting()
		
		
		' VB array bounds are upper indexes, so Fields(15) yields slots 0 through 15. The bound
		' must match the last slot assigned below. If a column is added without raising it, the
		' new assignment throws IndexOutOfRangeException; a bound set too high leaves an empty
		' trailing slot.
		ReDim Meeting.Fields(15)
		ReDim Meeting.Indexes(0)
		' The index's column list lives inside the element Indexes(0), so it can only be sized
		' after the line above has created that element. Swapping the two ReDims would either fail
		' or size an element that the outer ReDim then throws away.
		ReDim Meeting.Indexes(0).Fields(0)
		
		Meeting.Name = "Meeting"
		Meeting.Fields(0).Name = "Nr"
		Meeting.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		Meeting.Fields(0).AuotoInc = True
		
		Meeting.Fields(1).Name = "MeetingType"
		Meeting.Fields(1).Type = 3
		
		Meeting.Fields(2).Name = "Title"
		Meeting.Fields(2).Type = adWChar 'Text
		Meeting.Fields(2).Len = 150
		
		Meeting.Fields(3).Name = "MeetingText"
		' Within this method, only the long-text column gets no Len; the adWChar columns Title,
		' Code and Initials each carry an explicit length.
		Meeting.Fields(3).Type = adLongVarWChar 
		
		Meeting.Fields(4).Name = "MeetingLeader"
		Meeting.Fields(4).Type = 3
		
		Meeting.Fields(5).Name = "MeetingDate"
		Meeting.Fields(5).Type = 7
		
		Meeting.Fields(6).Name = "OILink"
		Meeting.Fields(6).Type = 3
		
		Meeting.Fields(7).Name = "TimeM"
		Meeting.Fields(7).Type = 5
		
		Meeting.Fields(8).Name = "DateEntered"
		Meeting.Fields(8).Type = 7
		
		Meeting.Fields(9).Name = "DateEdited"
		Meeting.Fields(9).Type = 7
		
		Meeting.Fields(10).Name = "EnteredBy"
		Meeting.Fields(10).Type = 3
		
		Meeting.Fields(11).Name = "EditedBy"
		Meeting.Fields(11).Type = 3
		
		Meeting.Fields(12).Name = "Code"
		Meeting.Fields(12).Type = adWChar 'Text
		Meeting.Fields(12).Len = 50
		
		Meeting.Fields(13).Name = "Documents"
		Meeting.Fields(13).Type = adBoolean
		
		Meeting.Fields(14).Name = "Initials"
		Meeting.Fields(14).Type = adWChar 'Text
		Meeting.Fields(14).Len = 100
		
		Meeting.Fields(15).Name = "MinutesDate"
		Meeting.Fields(15).Type = 7
		
		
		'Primärschlüssel definieren
		Meeting.Indexes(0).Name = "PrimaryKey"
		' The index refers to its column by string, so this must match Fields(0).Name exactly;
		' renaming the column without changing this line would point the key at a name that no
		' longer exists.
		Meeting.Indexes(0).Fields(0).Name = "Nr"
		
		' Every Make method in this class ends by setting SetDefault to False, so none of these
		' definitions turns it on.
		Meeting.SetDefault = False
	End Sub
	
	''' <summary>
	''' Six columns in slots 0 to 5. Type and TypeNr share code 3 with Nr, and Document,
	''' DocumentPath and Comments are fixed-length text of 100, 250 and 250 characters.
	''' </summary>
	Private Sub MakeDocuments()
		ReDim Documents.Fields(5)
		ReDim Documents.Indexes(0)
		ReDim Documents.Indexes(0).Fields(0)
		
		Documents.Name = "Documents"
		Documents.Fields(0).Name = "Nr"
		Documents.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		Documents.Fields(0).AuotoInc = True
		
		Documents.Fields(1).Name = "Type"
		Documents.Fields(1).Type = 3
		
		Documents.Fields(2).Name = "TypeNr"
		Documents.Fields(2).Type = 3
		
		Documents.Fields(3).Name = "Document"
		Documents.Fields(3).Type = adWChar 'Text
		Documents.Fields(3).Len = 100
		
		Documents.Fields(4).Name = "DocumentPath"
		Documents.Fields(4).Type = adWChar 'Text
		Documents.Fields(4).Len = 250
		
		Documents.Fields(5).Name = "Comments"
		Documents.Fields(5).Type = adWChar 'Text
		Documents.Fields(5).Len = 250
		
		'Primärschlüssel definieren
		Documents.Indexes(0).Name = "PrimaryKey"
		Documents.Indexes(0).Fields(0).Name = "Nr"
		
		
		
		Documents.SetDefault = False
	End Sub
	
	''' <summary>
	''' Sixteen columns built around IS/Target pairs. Slots 2 to 9 hold four numeric pairs of code 5
	''' (Duration, Manhours, Value, Budget), and slots 10 to 13 hold two date pairs of code 7
	''' (StartDate, EndDate). ResultNr and OINr use code 3, and ProgressMemo is long text.
	''' </summary>
	Private Sub MakeActivities()
	
		ReDim Activities.Fields(15)
		ReDim Activities.Indexes(0)
		ReDim Activities.Indexes(0).Fields(0)
		
		Activities.Name = "Activities"
		Activities.Fields(0).Name = "Nr"
		Activities.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		Activities.Fields(0).AuotoInc = True
		
		Activities.Fields(1).Name = "ResultNr"
		Activities.Fields(1).Type = 3
		
		Activities.Fields(2).Name = "DurationIS"
		Activities.Fields(2).Type = 5
		
		Activities.Fields(3).Name = "DurationTarget"
		Activities.Fields(3).Type = 5
		
		Activities.Fields(4).Name = "ManhoursIS"
		Activities.Fields(4).Type = 5
		
		Activities.Fields(5).Name = "ManhoursTarget"
		Activities.Fields(5).Type = 5
		
		Activities.Fields(6).Name = "ValueIS"
		Activities.Fields(6).Type = 5
		
		Activities.Fields(7).Name = "ValueTarget"
		Activities.Fields(7).Type = 5
		
		Activities.Fields(8).Name = "BudgetIS"
		Activities.Fields(8).Type = 5
		
		Activities.Fields(9).Name = "BudgetTarget"
		Activities.Fields(9).Type = 5
		
		Activities.Fields(10).Name = "StartDateIS"
		Activities.Fields(10).Type = 7
		
		Activities.Fields(11).Name = "StartDateTarget"
		Activities.Fields(11).Type = 7
		
		Activities.Fields(12).Name = "EndDateIS"
		Activities.Fields(12).Type = 7
		
		Activities.Fields(13).Name = "EndDateTarget"
		Activities.Fields(13).Type = 7
		
		Activities.Fields(14).Name = "ProgressMemo"
		Activities.Fields(14).Type = adLongVarWChar
		
		Activities.Fields(15).Name = "OINr"
		Activities.Fields(15).Type = 3
				
		'Primärschlüssel definieren
		Activities.Indexes(0).Name = "PrimaryKey"
		Activities.Indexes(0).Fields(0).Name = "Nr"
		
		Activities.SetDefault = False		
	End Sub
	
	''' <summary>
	''' Twenty-two columns in slots 0 to 21; the ReDim bound 21 has to be raised together with any
	''' column appended after Phase.
	''' </summary>
	Private Sub MakeOpenItem()
		
		
		ReDim OpenItem.Fields(21)
		ReDim OpenItem.Indexes(0)
		ReDim OpenItem.Indexes(0).Fields(0)
		
		' The table name keeps the space in "Open Item", so it differs from the member name
		' OpenItem; the same holds for "Meeting Type" and "Employees" further down.
		OpenItem.Name = "Open Item"
		OpenItem.Fields(0).Name = "Nr"
		OpenItem.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		OpenItem.Fields(0).AuotoInc = True
		
		OpenItem.Fields(1).Name = "MeetingType"
		OpenItem.Fields(1).Type = 3
		
		OpenItem.Fields(2).Name = "RefNr"
		OpenItem.Fields(2).Type = 3
		
		OpenItem.Fields(3).Name = "Category"
		OpenItem.Fields(3).Type = 3
		
		' Show and Priority are text columns with Len 1, so each holds exactly one character
		' rather than a number.
		OpenItem.Fields(4).Name = "Show"
		OpenItem.Fields(4).Type = adWChar 'Text
		OpenItem.Fields(4).Len = 1
		
		OpenItem.Fields(5).Name = "EntryDate"
		OpenItem.Fields(5).Type = 7
		
		OpenItem.Fields(6).Name = "DueDate"
		OpenItem.Fields(6).Type = 7
		
		OpenItem.Fields(7).Name = "DateDone"
		OpenItem.Fields(7).Type = 7
		
		OpenItem.Fields(8).Name = "Title"
		OpenItem.Fields(8).Type = adWChar 'Text
		OpenItem.Fields(8).Len = 150
		
		OpenItem.Fields(9).Name = "Comments"
		OpenItem.Fields(9).Type = adLongVarWChar
		
		OpenItem.Fields(10).Name = "Responsible"
		OpenItem.Fields(10).Type = 3
		
		OpenItem.Fields(11).Name = "Priority"
		OpenItem.Fields(11).Type = adWChar 'Text
		OpenItem.Fields(11).Len = 1
		
		OpenItem.Fields(12).Name = "OriginalDDate"
		OpenItem.Fields(12).Type = 7
		
		OpenItem.Fields(13).Name = "OpenItem"
		OpenItem.Fields(13).Type = 3
		
		OpenItem.Fields(14).Name = "DateEntered"
		OpenItem.Fields(14).Type = 7
		
		OpenItem.Fields(15).Name = "DateEdited"
		OpenItem.Fields(15).Type = 7
		
		OpenItem.Fields(16).Name = "EnteredBy"
		OpenItem.Fields(16).Type = 3
		
		OpenItem.Fields(17).Name = "EditedBy"
		OpenItem.Fields(17).Type = 3
		
		OpenItem.Fields(18).Name = "Code"
		OpenItem.Fields(18).Type = adWChar 'Text
		OpenItem.Fields(18).Len = 50
		
		OpenItem.Fields(19).Name = "Documents"
		OpenItem.Fields(19).Type = adBoolean
		
		OpenItem.Fields(20).Name = "Initials"
		OpenItem.Fields(20).Type = adWChar 'Text
		OpenItem.Fields(20).Len = 100
		
		' Phase, like Category in slot 3, uses code 3, the same code as the Nr keys of the Phase
		' and Category definitions built by MakePhase and MakeCategory.
		OpenItem.Fields(21).Name = "Phase"
		OpenItem.Fields(21).Type = 3
		
		'Primärschlüssel definieren
		OpenItem.Indexes(0).Name = "PrimaryKey"
		OpenItem.Indexes(0).Fields(0).Name = "Nr"
		
		
		OpenItem.SetDefault = False
		
	End Sub
		
	''' <summary>
	''' Four columns: the auto-increment Nr and three 100-character description columns.
	''' MakeCategory and MakeMeetingType build the same layout under other names, so a change made
	''' here does not carry over to them.
	''' </summary>
	Private Sub MakePhase()
		
		
		ReDim Phase.Fields(3)
		ReDim Phase.Indexes(0)
		ReDim Phase.Indexes(0).Fields(0)
		
		Phase.Name = "Phase"
		Phase.Fields(0).Name = "Nr"
		Phase.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		Phase.Fields(0).AuotoInc = True
		
		Phase.Fields(1).Name = "Description"
		Phase.Fields(1).Type = adWChar 'Text
		Phase.Fields(1).Len = 100
		
		Phase.Fields(2).Name = "Description1"
		Phase.Fields(2).Type = adWChar 'Text
		Phase.Fields(2).Len = 100
		
		Phase.Fields(3).Name = "Description2"
		Phase.Fields(3).Type = adWChar 'Text
		Phase.Fields(3).Len = 100
		
		
		'Primärschlüssel definieren
		Phase.Indexes(0).Name = "PrimaryKey"
		Phase.Indexes(0).Fields(0).Name = "Nr"
		
		
		Phase.SetDefault = False
	End Sub
	
	''' <summary>
	''' Same four-column layout as MakePhase, written into the Category structure under the table
	''' name Category.
	''' </summary>
	Private Sub MakeCategory()
		ReDim Category.Fields(3)
		ReDim Category.Indexes(0)
		ReDim Category.Indexes(0).Fields(0)
		
		Category.Name = "Category"
		Category.Fields(0).Name = "Nr"
		Category.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		Category.Fields(0).AuotoInc = True
		
		Category.Fields(1).Name = "Description"
		Category.Fields(1).Type = adWChar 'Text
		Category.Fields(1).Len = 100
		
		Category.Fields(2).Name = "Description1"
		Category.Fields(2).Type = adWChar 'Text
		Category.Fields(2).Len = 100
		
		Category.Fields(3).Name = "Description2"
		Category.Fields(3).Type = adWChar 'Text
		Category.Fields(3).Len = 100
		
		
		'Primärschlüssel definieren
		Category.Indexes(0).Name = "PrimaryKey"
		Category.Indexes(0).Fields(0).Name = "Nr"
		
		Category.SetDefault = False
		
	End Sub
	
	''' <summary>
	''' Same four-column layout as MakePhase; only the structure and the spaced table name "Meeting
	''' Type" differ.
	''' </summary>
	Private Sub MakeMeetingType()
		
		
		ReDim MeetingType.Fields(3)
		ReDim MeetingType.Indexes(0)
		ReDim MeetingType.Indexes(0).Fields(0)
		
		MeetingType.Name = "Meeting Type"
		MeetingType.Fields(0).Name = "Nr"
		MeetingType.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		MeetingType.Fields(0).AuotoInc = True
		
		MeetingType.Fields(1).Name = "Description"
		MeetingType.Fields(1).Type = adWChar 'Text
		MeetingType.Fields(1).Len = 100
		
		MeetingType.Fields(2).Name = "Description1"
		MeetingType.Fields(2).Type = adWChar 'Text
		MeetingType.Fields(2).Len = 100
		
		MeetingType.Fields(3).Name = "Description2"
		MeetingType.Fields(3).Type = adWChar 'Text
		MeetingType.Fields(3).Len = 100
		
		
		'Primärschlüssel definieren
		MeetingType.Indexes(0).Name = "PrimaryKey"
		MeetingType.Indexes(0).Fields(0).Name = "Nr"
		
		
		MeetingType.SetDefault = False
		
	End Sub
	
	''' <summary>
	''' Thirteen columns: Nr, eleven fixed-length text columns, and a long Comments column. The text
	''' lengths run from 10 for Initials up to 100 for Title and the two address lines. Initials
	''' here allows 10 characters, while the Initials columns of Meeting and OpenItem allow 100.
	''' </summary>
	Private Sub MakeEmployee()
		
		
		ReDim Employee.Fields(12)
		ReDim Employee.Indexes(0)
		ReDim Employee.Indexes(0).Fields(0)
		
		Employee.Name = "Employees"
		Employee.Fields(0).Name = "Nr"
		Employee.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		Employee.Fields(0).AuotoInc = True
		
		Employee.Fields(1).Name = "Initials"
		Employee.Fields(1).Type = adWChar 'Text
		Employee.Fields(1).Len = 10
		
		Employee.Fields(2).Name = "LastName"
		Employee.Fields(2).Type = adWChar 'Text
		Employee.Fields(2).Len = 50
		
		Employee.Fields(3).Name = "FirstName"
		Employee.Fields(3).Type = adWChar 'Text
		Employee.Fields(3).Len = 50
		
		Employee.Fields(4).Name = "Title"
		Employee.Fields(4).Type = adWChar 'Text
		Employee.Fields(4).Len = 100
		
		
		Employee.Fields(5).Name = "Address1"
		Employee.Fields(5).Type = adWChar 'Text
		Employee.Fields(5).Len = 100
		
		Employee.Fields(6).Name = "Address2"
		Employee.Fields(6).Type = adWChar 'Text
		Employee.Fields(6).Len = 100
		
		Employee.Fields(7).Name = "ZipCode"
		Employee.Fields(7).Type = adWChar 'Text
		Employee.Fields(7).Len = 30
		
		Employee.Fields(8).Name = "Place"
		Employee.Fields(8).Type = adWChar 'Text
		Employee.Fields(8).Len = 50
		
		Employee.Fields(9).Name = "Phone"
		Employee.Fields(9).Type = adWChar 'Text
		Employee.Fields(9).Len = 30
		
		Employee.Fields(10).Name = "Cell"
		Employee.Fields(10).Type = adWChar 'Text
		Employee.Fields(10).Len = 30
		
		Employee.Fields(11).Name = "Email"
		Employee.Fields(11).Type = adWChar 'Text
		Employee.Fields(11).Len = 50
		
		Employee.Fields(12).Name = "Comments"
		Employee.Fields(12).Type = adLongVarWChar 'Text
		
		
		'Primärschlüssel definieren
		Employee.Indexes(0).Name = "PrimaryKey"
		Employee.Indexes(0).Fields(0).Name = "Nr"
		
		Employee.SetDefault = False
	End Sub
	
	
	''' <summary>
	''' Nine columns in slots 0 to 8. System and Kind use code 3, and the six text columns are all
	''' 250 characters. MakeMainOI and MakeMainMeeting fill an identical layout, so any of the three
	''' that should stay alike must be edited together.
	''' </summary>
	Private Sub MakeMainResult()
		
		
		ReDim MainResult.Fields(8)
		ReDim MainResult.Indexes(0)
		ReDim MainResult.Indexes(0).Fields(0)
		
		MainResult.Name = "MainResult"
		MainResult.Fields(0).Name = "Nr"
		MainResult.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		MainResult.Fields(0).AuotoInc = True
		
		MainResult.Fields(1).Name = "Code"
		MainResult.Fields(1).Type = adWChar 'Text
		MainResult.Fields(1).Len = 250
		
		MainResult.Fields(2).Name = "Description"
		MainResult.Fields(2).Type = adWChar 'Text
		MainResult.Fields(2).Len = 250
		
		MainResult.Fields(3).Name = "System"
		MainResult.Fields(3).Type = 3
		
		MainResult.Fields(4).Name = "Kind"
		MainResult.Fields(4).Type = 3
		
		' GROUP is a reserved SQL keyword, so any SQL statement naming this column has to quote or
		' bracket it; the same applies to the Group columns of MainOI and MainMeeting.
		MainResult.Fields(5).Name = "Group"
		MainResult.Fields(5).Type = adWChar 'Text
		MainResult.Fields(5).Len = 250
		
		MainResult.Fields(6).Name = "SubGroup"
		MainResult.Fields(6).Type = adWChar 'Text
		MainResult.Fields(6).Len = 250
		
		MainResult.Fields(7).Name = "Element"
		MainResult.Fields(7).Type = adWChar 'Text
		MainResult.Fields(7).Len = 250
		
		MainResult.Fields(8).Name = "Comments"
		MainResult.Fields(8).Type = adWChar 'Text
		MainResult.Fields(8).Len = 250
		
		
		'Primärschlüssel definieren
		MainResult.Indexes(0).Name = "PrimaryKey"
		MainResult.Indexes(0).Fields(0).Name = "Nr"
		
		MainResult.SetDefault = False
		
	End Sub
	
	
	''' <summary>
	''' Same nine-column layout as MakeMainResult, written into MainOI under the table name MainOI.
	''' </summary>
	Private Sub MakeMainOI()
		
		
		ReDim MainOI.Fields(8)
		ReDim MainOI.Indexes(0)
		ReDim MainOI.Indexes(0).Fields(0)
		
		MainOI.Name = "MainOI"
		MainOI.Fields(0).Name = "Nr"
		MainOI.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		MainOI.Fields(0).AuotoInc = True
		
		MainOI.Fields(1).Name = "Code"
		MainOI.Fields(1).Type = adWChar 'Text
		MainOI.Fields(1).Len = 250
		
		MainOI.Fields(2).Name = "Description"
		MainOI.Fields(2).Type = adWChar 'Text
		MainOI.Fields(2).Len = 250
		
		MainOI.Fields(3).Name = "System"
		MainOI.Fields(3).Type = 3
		
		MainOI.Fields(4).Name = "Kind"
		MainOI.Fields(4).Type = 3
		
		MainOI.Fields(5).Name = "Group"
		MainOI.Fields(5).Type = adWChar 'Text
		MainOI.Fields(5).Len = 250
		
		MainOI.Fields(6).Name = "SubGroup"
		MainOI.Fields(6).Type = adWChar 'Text
		MainOI.Fields(6).Len = 250
		
		MainOI.Fields(7).Name = "Element"
		MainOI.Fields(7).Type = adWChar 'Text
		MainOI.Fields(7).Len = 250
		
		MainOI.Fields(8).Name = "Comments"
		MainOI.Fields(8).Type = adWChar 'Text
		MainOI.Fields(8).Len = 250
		
		
		'Primärschlüssel definieren
		MainOI.Indexes(0).Name = "PrimaryKey"
		MainOI.Indexes(0).Fields(0).Name = "Nr"
		
		
		MainOI.SetDefault = False
		
	End Sub
	
	''' <summary>
	''' Same nine-column layout as MakeMainResult, written into MainMeeting under the table name
	''' MainMeeting.
	''' </summary>
	Private Sub MakeMainMeeting()
		
		
		ReDim MainMeeting.Fields(8)
		ReDim MainMeeting.Indexes(0)
		ReDim MainMeeting.Indexes(0).Fields(0)
		
		MainMeeting.Name = "MainMeeting"
		MainMeeting.Fields(0).Name = "Nr"
		MainMeeting.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		MainMeeting.Fields(0).AuotoInc = True
		
		
		MainMeeting.Fields(1).Name = "Code"
		MainMeeting.Fields(1).Type = adWChar 'Text
		MainMeeting.Fields(1).Len = 250
		
		MainMeeting.Fields(2).Name = "Description"
		MainMeeting.Fields(2).Type = adWChar 'Text
		MainMeeting.Fields(2).Len = 250
		
		MainMeeting.Fields(3).Name = "System"
		MainMeeting.Fields(3).Type = 3
		
		MainMeeting.Fields(4).Name = "Kind"
		MainMeeting.Fields(4).Type = 3
		
		MainMeeting.Fields(5).Name = "Group"
		MainMeeting.Fields(5).Type = adWChar 'Text
		MainMeeting.Fields(5).Len = 250
		
		MainMeeting.Fields(6).Name = "SubGroup"
		MainMeeting.Fields(6).Type = adWChar 'Text
		MainMeeting.Fields(6).Len = 250
		
		MainMeeting.Fields(7).Name = "Element"
		MainMeeting.Fields(7).Type = adWChar 'Text
		MainMeeting.Fields(7).Len = 250
		
		MainMeeting.Fields(8).Name = "Comments"
		MainMeeting.Fields(8).Type = adWChar 'Text
		MainMeeting.Fields(8).Len = 250
		
		'Primärschlüssel definieren
		MainMeeting.Indexes(0).Name = "PrimaryKey"
		MainMeeting.Indexes(0).Fields(0).Name = "Nr"
		
		MainMeeting.SetDefault = False
		
	End Sub
	
	''' <summary>
	''' Three columns that pair a 250-character Documents text with a PlanNr of code 3, keyed by an
	''' auto-increment Nr.
	''' </summary>
	Private Sub MakeServiceDocu()
		ReDim ServiceDocu.Fields(2)
		ReDim ServiceDocu.Indexes(0)
		ReDim ServiceDocu.Indexes(0).Fields(0)
		
		ServiceDocu.Name = "ServiceDocu"
		ServiceDocu.Fields(0).Name = "Nr"
		ServiceDocu.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		ServiceDocu.Fields(0).AuotoInc = True
		
		ServiceDocu.Fields(1).Name = "Documents"
		ServiceDocu.Fields(1).Type = adWChar 'Text
		ServiceDocu.Fields(1).Len = 250
		
		ServiceDocu.Fields(2).Name = "PlanNr"
		ServiceDocu.Fields(2).Type = 3
		
		'Primärschlüssel definieren
		ServiceDocu.Indexes(0).Name = "PrimaryKey"
		ServiceDocu.Indexes(0).Fields(0).Name = "Nr"
		' From here to the end of the class, each definition also sets PrimaryKey = True on its
		' index; the Make methods above leave that flag at its default and only name the index
		' PrimaryKey.
		ServiceDocu.Indexes(0).PrimaryKey = True
		
		ServiceDocu.SetDefault = False
	End Sub

	
	''' <summary>
	''' Thirty-three columns in slots 0 to 32, the widest definition in this class. It holds a time
	''' window (TimeFrom, TimeTo, Duration), option and value columns for daily, monthly and yearly
	''' patterns, seven weekday columns PatternDayMon to PatternDaySun, and range columns from
	''' RangeStart to RangeEndBy.
	''' </summary>
	Private Sub MakeServiceRecurrence()
		
		ReDim ServiceRecurrence.Fields(32)
		ReDim ServiceRecurrence.Indexes(0)
		ReDim ServiceRecurrence.Indexes(0).Fields(0)
		
		ServiceRecurrence.Name = "ServiceRecurrence"
		ServiceRecurrence.Fields(0).Name = "Nr"
		ServiceRecurrence.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		ServiceRecurrence.Fields(0).AuotoInc = True
		
		ServiceRecurrence.Fields(1).Name = "DateEntered"
		ServiceRecurrence.Fields(1).Type = 7
		
		ServiceRecurrence.Fields(2).Name = "TimeFrom"
		ServiceRecurrence.Fields(2).Type = 7
		
		ServiceRecurrence.Fields(3).Name = "TimeTo"
		ServiceRecurrence.Fields(3).Type = 7
		
		ServiceRecurrence.Fields(4).Name = "Duration"
		ServiceRecurrence.Fields(4).Type = 5
		
		ServiceRecurrence.Fields(5).Name = "PatternOpt"
		ServiceRecurrence.Fields(5).Type = 3
		
		ServiceRecurrence.Fields(6).Name = "PatternOptDaily"
		ServiceRecurrence.Fields(6).Type = 3
		
		ServiceRecurrence.Fields(7).Name = "PatternEveryDaily"
		ServiceRecurrence.Fields(7).Type = 5
		
		ServiceRecurrence.Fields(8).Name = "PatternEvery"
		ServiceRecurrence.Fields(8).Type = 5
		
		ServiceRecurrence.Fields(9).Name = "PatternDayMon"
		ServiceRecurrence.Fields(9).Type = 3
		
		ServiceRecurrence.Fields(10).Name = "PatternDayTue"
		ServiceRecurrence.Fields(10).Type = 3
		
		ServiceRecurrence.Fields(11).Name = "PatternDayWed"
		ServiceRecurrence.Fields(11).Type = 3
		
		ServiceRecurrence.Fields(12).Name = "PatternDayThu"
		ServiceRecurrence.Fields(12).Type = 3
		
		ServiceRecurrence.Fields(13).Name = "PatternDayFri"
		ServiceRecurrence.Fields(13).Type = 3
		
		ServiceRecurrence.Fields(14).Name = "PatternDaySat"
		ServiceRecurrence.Fields(14).Type = 3
		
		ServiceRecurrence.Fields(15).Name = "PatternDaySun"
		ServiceRecurrence.Fields(15).Type = 3
		
		ServiceRecurrence.Fields(16).Name = "PatternOptMonthly"
		ServiceRecurrence.Fields(16).Type = 3
		
		ServiceRecurrence.Fields(17).Name = "PatternEveryMonthly"
		ServiceRecurrence.Fields(17).Type = 5
		
		ServiceRecurrence.Fields(18).Name = "PatternDayMonthly"
		ServiceRecurrence.Fields(18).Type = 5
		
		' The CBO columns are all 250-character text, whereas the other Pattern columns are
		' numeric with code 3 or 5.
		ServiceRecurrence.Fields(19).Name = "PatternCBOMonthly"
		ServiceRecurrence.Fields(19).Type = adWChar 'Text
		ServiceRecurrence.Fields(19).Len = 250
		
		ServiceRecurrence.Fields(20).Name = "PatternCBODayMonthly"
		ServiceRecurrence.Fields(20).Type = adWChar 'Text
		ServiceRecurrence.Fields(20).Len = 250
		
		ServiceRecurrence.Fields(21).Name = "PatternEveryMonth"
		ServiceRecurrence.Fields(21).Type = 5
		
		ServiceRecurrence.Fields(22).Name = "PatternOptYearly"
		ServiceRecurrence.Fields(22).Type = 3
		
		ServiceRecurrence.Fields(23).Name = "PatternCBOMonthYearly"
		ServiceRecurrence.Fields(23).Type = adWChar 'Text
		ServiceRecurrence.Fields(23).Len = 250
		
		ServiceRecurrence.Fields(24).Name = "PatternDateYearly"
		ServiceRecurrence.Fields(24).Type = 5
		
		ServiceRecurrence.Fields(25).Name = "PatternCBOYearly"
		ServiceRecurrence.Fields(25).Type = adWChar 'Text
		ServiceRecurrence.Fields(25).Len = 250
		
		ServiceRecurrence.Fields(26).Name = "PatternCBODayYearly"
		ServiceRecurrence.Fields(26).Type = adWChar 'Text
		ServiceRecurrence.Fields(26).Len = 250
		
		ServiceRecurrence.Fields(27).Name = "PatternCBOMonYearly"
		ServiceRecurrence.Fields(27).Type = adWChar 'Text
		ServiceRecurrence.Fields(27).Len = 250
		
		ServiceRecurrence.Fields(28).Name = "RangeStart"
		ServiceRecurrence.Fields(28).Type = 7
		
		ServiceRecurrence.Fields(29).Name = "RangeOpt"
		ServiceRecurrence.Fields(29).Type = 3
		
		' RangeEndAfter is numeric with code 5 while RangeEndBy is a date with code 7, so the two
		' end values live in separate columns of different types.
		ServiceRecurrence.Fields(30).Name = "RangeEndAfter"
		ServiceRecurrence.Fields(30).Type = 5
		ServiceRecurrence.Fields(31).Name = "RangeEndBy"
		ServiceRecurrence.Fields(31).Type = 7
		' TechnicalPerson is 10-character text, the same length as Employee Initials and
		' ServiceReporting TechnicalPerson, whereas LinkTechPerson stores TechPerson as a code 3
		' number.
		ServiceRecurrence.Fields(32).Name = "TechnicalPerson"
		ServiceRecurrence.Fields(32).Type = adWChar 'Text
		ServiceRecurrence.Fields(32).Len = 10
		
		'Primärschlüssel definieren
		ServiceRecurrence.Indexes(0).Name = "PrimaryKey"
		ServiceRecurrence.Indexes(0).Fields(0).Name = "Nr"
		ServiceRecurrence.Indexes(0).PrimaryKey = True
		
		ServiceRecurrence.SetDefault = False
	End Sub
	
	''' <summary>
	''' Three columns pairing PlanNr with TechPerson, both code 3, under an auto-increment Nr. The
	''' only index is on Nr, so nothing in this definition stops the same PlanNr and TechPerson pair
	''' from appearing twice.
	''' </summary>
	Private Sub MakeLinkTechPerson()
		
		
		ReDim LinkTechPerson.Fields(2)
		ReDim LinkTechPerson.Indexes(0)
		ReDim LinkTechPerson.Indexes(0).Fields(0)
		
		LinkTechPerson.Name = "LinkTechPerson"
		LinkTechPerson.Fields(0).Name = "Nr"
		LinkTechPerson.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		LinkTechPerson.Fields(0).AuotoInc = True
		
		LinkTechPerson.Fields(1).Name = "PlanNr"
		LinkTechPerson.Fields(1).Type = 3
		
		LinkTechPerson.Fields(2).Name = "TechPerson"
		LinkTechPerson.Fields(2).Type = 3
		
		'Primärschlüssel definieren
		LinkTechPerson.Indexes(0).Name = "PrimaryKey"
		LinkTechPerson.Indexes(0).Fields(0).Name = "Nr"
		LinkTechPerson.Indexes(0).PrimaryKey = True
		
		LinkTechPerson.SetDefault = False
	End Sub
	
	''' <summary>
	''' Twenty-one columns in slots 0 to 20, plus a one-slot BitDefault list. Three text columns
	''' take their length from g_nDatabaseType as read when this method runs. Any value other than 1
	''' at that moment selects the 250-character branch.
	''' </summary>
	Private Sub MakeServiceReporting()
		
		
		ReDim ServiceReporting.Fields(20)
		ReDim ServiceReporting.Indexes(0)
		ReDim ServiceReporting.Indexes(0).Fields(0)
		' BitDefault gets one slot because only ReadyToInvoice is listed; adding a second boolean
		' column to this list requires raising this bound first.
		ReDim ServiceReporting.BitDefault(0)
		
		ServiceReporting.Name = "ServiceReporting"
		ServiceReporting.Fields(0).Name = "Nr"
		ServiceReporting.Fields(0).Type = 3 'wird automatisch mit höchste Zahl + 1 gefüllt
		ServiceReporting.Fields(0).AuotoInc = True
		
		ServiceReporting.Fields(1).Name = "TechnicalPerson"
		ServiceReporting.Fields(1).Type = adWChar 'Text
		ServiceReporting.Fields(1).Len = 10
		
		ServiceReporting.Fields(2).Name = "DateReport"
		ServiceReporting.Fields(2).Type = 7
		
		ServiceReporting.Fields(3).Name = "TimeStart"
		ServiceReporting.Fields(3).Type = 7
		
		ServiceReporting.Fields(4).Name = "TimeEnd"
		ServiceReporting.Fields(4).Type = 7
		
		ServiceReporting.Fields(5).Name = "Duration"
		ServiceReporting.Fields(5).Type = 5
		
		' Both branches set the same Name and Type and differ only in Len. With g_nDatabaseType =
		' 1, Remarks gets 500; with any other value, for example 0 or 2, it gets 250.
		If g_nDatabaseType = 1 Then
			ServiceReporting.Fields(6).Name = "Remarks"
			ServiceReporting.Fields(6).Type = adLongVarWChar 
			ServiceReporting.Fields(6).Len = 500
		Else
			ServiceReporting.Fields(6).Name = "Remarks"
			ServiceReporting.Fields(6).Type = adLongVarWChar 
			ServiceReporting.Fields(6).Len = 250
		End If
		
		' Same rule for ItemNo: 500 characters when g_nDatabaseType is 1 and 250 otherwise. When
		' editing, keep the Name and Type lines identical in both branches.
		If g_nDatabaseType = 1 Then
			ServiceReporting.Fields(7).Name = "ItemNo"
			ServiceReporting.Fields(7).Type = adWChar 'Text
			ServiceReporting.Fields(7).Len = 500
		Else
			ServiceReporting.Fields(7).Name = "ItemNo"
			ServiceReporting.Fields(7).Type = adWChar 'Text
			ServiceReporting.Fields(7).Len = 250
		End If
		
		ServiceReporting.Fields(8).Name = "OrderNo"
		ServiceReporting.Fields(8).Type = 3
		
		ServiceReporting.Fields(9).Name = "ChartOfAccounts"
		ServiceReporting.Fields(9).Type = 3
		
		ServiceReporting.Fields(10).Name = "CC"
		ServiceReporting.Fields(10).Type = 3
		
		ServiceReporting.Fields(11).Name = "CO"
		ServiceReporting.Fields(11).Type = 3
		
		ServiceReporting.Fields(12).Name = "InternalProjects"
		ServiceReporting.Fields(12).Type = 3
		
		' PerformanceExpense follows the same 500-or-250 split as Remarks and ItemNo.
		If g_nDatabaseType = 1 Then
			ServiceReporting.Fields(13).Name = "PerformanceExpense"
			ServiceReporting.Fields(13).Type = adWChar 'Text
			ServiceReporting.Fields(13).Len = 500
		Else
			ServiceReporting.Fields(13).Name = "PerformanceExpense"
			ServiceReporting.Fields(13).Type = adWChar 'Text
			ServiceReporting.Fields(13).Len = 250
		End If
		
		ServiceReporting.Fields(14).Name = "ReadyToInvoice"
		ServiceReporting.Fields(14).Type = adBoolean
		' The entry names the column by string, so it must equal Fields(14).Name exactly; renaming
		' the column alone would leave BitDefault naming a column that does not exist.
		ServiceReporting.BitDefault(0) = "ReadyToInvoice"
		
		
		ServiceReporting.Fields(15).Name = "Amount"
		ServiceReporting.Fields(15).Type = 5
		
		ServiceReporting.Fields(16).Name = "InvoiceNr"
		ServiceReporting.Fields(16).Type = 3
		
		ServiceReporting.Fields(17).Name = "InvoiceDate"
		ServiceReporting.Fields(17).Type = 7
		
		' OrderNum is a separate column from OrderNo in slot 8, and both use code 3.
		ServiceReporting.Fields(18).Name = "OrderNum"
		ServiceReporting.Fields(18).Type = 3
		
		ServiceReporting.Fields(19).Name = "Customer"
		ServiceReporting.Fields(19).Type = 3
		
		' PlanNr uses code 3, as do the PlanNr columns of ServiceDocu and LinkTechPerson.
		ServiceReporting.Fields(20).Name = "PlanNr"
		ServiceReporting.Fields(20).Type = 3
		
		
		'Primärschlüssel definieren
		ServiceReporting.Indexes(0).Name = "PrimaryKey"
		ServiceReporting.Indexes(0).Fields(0).Name = "Nr"
		ServiceReporting.Indexes(0).PrimaryKey = True
		
		ServiceReporting.SetDefault = False
		
	End Sub
	
End Class
