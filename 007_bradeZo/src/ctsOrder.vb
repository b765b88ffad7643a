' Holds the collaborators that the order checks need and hands out check names by position. The
' constructor takes the database type and a business-layer function object. Write-only setters
' accept the data-function helpers, the format globals, the version strings, the application sign
' and the index and column schema tables. Callers can set these but cannot read them back.
' GetStructureName turns a zero-based index into a check name, and a caller can step through the
' indices 0 to 202 to walk the checks in a fixed order.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports quanoNex
Imports calsaVel
Imports vallaTro
Partial Public Class ctsOrder

	''' <summary>
	''' Assigned only by the constructor, so it stays Nothing unless the caller passes an instance
	''' there.
	''' </summary>
	Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
	
	
	Private OLEDBConn1 As System.Data.OleDb.OleDbConnection
	Private g_DatafunctionsDB As quanoNex.DataFunctionsDB = Nothing
	Private globalvars As ixleNia.innFormats = Nothing
	Private g_DataFunctions As quanoNex.DataFunctions = Nothing
	Private g_Messages As Messages = Nothing
	Private arrField() As melraNo.innGlobal.utField
	Private arrWhere() As melraNo.innGlobal.utField
	''' <summary>
	''' Database type code taken from the constructor; the shown code stores it without checking its
	''' range.
	''' </summary>
	Private g_nDatabaseType As Short
	''' <summary>
	''' Index schema table, supplied through dtIndex1; stays Nothing until that setter runs.
	''' </summary>
	Private dtIndex As DataTable
	''' <summary>
	''' Column schema table, supplied through dtColumn1; stays Nothing until that setter runs.
	''' </summary>
	Private dtColumn As DataTable
	
	''' <summary>
	''' The current version, the previous version and the application sign are filled only through
	''' the CurVersion, OldVersion and APP_SIGN setters.
	''' </summary>
	Private CurVer1 As String
	Private OldVer1 As String
	Private APP_SIGN1 As String
	
	''' <summary>
	''' Write-only, so the caller keeps ownership of the object and this class can only read it
	''' through the field; g_sCompanyCurrency depends on this being set first.
	''' </summary>
	Public WriteOnly Property GlobalVariables() As ixleNia.innFormats
		Set(ByVal Value As ixleNia.innFormats)
			globalvars = Value
		End Set
	End Property
	
	Public WriteOnly Property DataFunctionsDB() As quanoNex.DataFunctionsDB
		Set(ByVal Value As quanoNex.DataFunctionsDB)
			g_DatafunctionsDB = Value
		End Set
	End Property
	
	Public WriteOnly Property DataFunctions() As quanoNex.DataFunctions
		Set(ByVal Value As quanoNex.DataFunctions)
			g_DataFunctions = Value
		End Set
	End Property
	
	Public WriteOnly Property APP_SIGN() As String
		Set(ByVal Value As String)
			APP_SIGN1 = Value
		End Set
	End Property
	
	Public WriteOnly Property OldVersion() As String
		Set(ByVal value As String)
			OldVer1 = value
		End Set
	End Property
	
	Public WriteOnly Property CurVersion() As String
		Set(ByVal value As String)
			CurVer1 = value
		End Set
	End Property
	
	''' <summary>
	''' Stores both arguments without validation; neither the database type nor the business-layer
	''' object is checked for a sensible value.
	''' </summary>
	Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL)
		Me.g_nDatabaseType = nDatabaseType
		Me.BLLDF = blldf1
	End Sub

	''' <summary>
	''' Doubles each single quote so the text can sit inside a quoted SQL literal, e.g. it's becomes
	''' it''s; text without quotes comes back unchanged.
	''' </summary>
	Private Function CheckForQuote(ByVal sWhatString As String) As String

		Return Replace(sWhatString, "'", "''")

	End Function
	''' <summary>
	''' Write-only setter for the index schema table; it keeps the reference, not a copy of the
	''' rows.
	''' </summary>
	Public WriteOnly Property dtIndex1() As DataTable
		Set(ByVal value As DataTable)
			dtIndex = value
		End Set
	End Property
	''' <summary>
	''' Write-only setter for the column schema table; it keeps the reference, not a copy of the
	''' rows.
	''' </summary>
	Public WriteOnly Property dtColumn1() As DataTable
		Set(ByVal value As DataTable)
			dtColumn = value
		End Set
	End Property
	''' <summary>
	''' Declared without a type, so the value arrives as Object, which Option Strict Off allows. It
	''' writes through to the globals object instead of a field here. If GlobalVariables was never
	''' set, the write fails with a NullReferenceException; if the object is not an
	''' ixleNia.innDatabase, the CType fails with an InvalidCastException.
	''' </summary>
	Public WriteOnly Property g_sCompanyCurrency()
		Set(ByVal value)
			CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency = CStr(value)
		End Set
	End Property

''' <summary>
''' Maps an index to a check name by table lookup rather than arithmetic, because the numbering
''' shifts in several places. Any index outside 0 to 202, including negatives, matches no case and
''' returns an empty string, and callers can treat that as the end of the list.
''' </summary>
Public Function GetStructureName(ByVal nIndex As Short) As String
        Dim sTemp As String = ""
		Try
            ' Each case assigns a literal string, so the Select itself cannot throw, and the Catch
            ' only guarantees that sTemp is returned as it stood.
            Select Case nIndex
                ' For indices 0 to 134 the name is Check plus index plus one, e.g. 5 gives Check6
                ' and 134 gives Check135.
                Case 0 : sTemp = "Check1"
                Case 1 : sTemp = "Check2"
                Case 2 : sTemp = "Check3"
                Case 3 : sTemp = "Check4"
                Case 4 : sTemp = "Check5"
                Case 5 : sTemp = "Check6"
                Case 6 : sTemp = "Check7"
                Case 7 : sTemp = "Check8"
                Case 8 : sTemp = "Check9"
                Case 9 : sTemp = "Check10"
                Case 10 : sTemp = "Check11"
                Case 11 : sTemp = "Check12"
                Case 12 : sTemp = "Check13"
                Case 13 : sTemp = "Check14"
                Case 14 : sTemp = "Check15"
                Case 15 : sTemp = "Check16"
                Case 16 : sTemp = "Check17"
                Case 17 : sTemp = "Check18"
                Case 18 : sTemp = "Check19"
                Case 19 : sTemp = "Check20"
                Case 20 : sTemp = "Check21"
                Case 21 : sTemp = "Check22"
                Case 22 : sTemp = "Check23"
                Case 23 : sTemp = "Check24"
                Case 24 : sTemp = "Check25"
                Case 25 : sTemp = "Check26"
                Case 26 : sTemp = "Check27"
                Case 27 : sTemp = "Check28"
                Case 28 : sTemp = "Check29"
                Case 29 : sTemp = "Check30"
                Case 30 : sTemp = "Check31"
                Case 31 : sTemp = "Check32"
                Case 32 : sTemp = "Check33"
                Case 33 : sTemp = "Check34"
                Case 34 : sTemp = "Check35"
                Case 35 : sTemp = "Check36"
                Case 36 : sTemp = "Check37"
                Case 37 : sTemp = "Check38"
                Case 38 : sTemp = "Check39"
                Case 39 : sTemp = "Check40"
                Case 40 : sTemp = "Check41"
                Case 41 : sTemp = "Check42"
                Case 42 : sTemp = "Check43"
                Case 43 : sTemp = "Check44"
                Case 44 : sTemp = "Check45"
                Case 45 : sTemp = "Check46"
                Case 46 : sTemp = "Check47"
                Case 47 : sTemp = "Check48"
                Case 48 : sTemp = "Check49"
                Case 49 : sTemp = "Check50"
                Case 50 : sTemp = "Check51"
                Case 51 : sTemp = "Check52"
                Case 52 : sTemp = "Check53"
                Case 53 : sTemp = "Check54"
                Case 54 : sTemp = "Check55"
                Case 55 : sTemp = "Check56"
                Case 56 : sTemp = "Check57"
                Case 57 : sTemp = "Check58"
                Case 58 : sTemp = "Check59"
                Case 59 : sTemp = "Check60"
                Case 60 : sTemp = "Check61"
                Case 61 : sTemp = "Check62"
                Case 62 : sTemp = "Check63"
                Case 63 : sTemp = "Check64"
                Case 64 : sTemp = "Check65"
                Case 65 : sTemp = "Check66"
                Case 66 : sTemp = "Check67"
                Case 67 : sTemp = "Check68"
                Case 68 : sTemp = "Check69"
                Case 69 : sTemp = "Check70"
                Case 70 : sTemp = "Check71"
                Case 71 : sTemp = "Check72"
                Case 72 : sTemp = "Check73"
                Case 73 : sTemp = "Check74"
                Case 74 : sTemp = "Check75"
                Case 75 : sTemp = "Check76"
                Case 76 : sTemp = "Check77"
                Case 77 : sTemp = "Check78"
                Case 78 : sTemp = "Check79"
                Case 79 : sTemp = "Check80"
                Case 80 : sTemp = "Check81"
                Case 81 : sTemp = "Check82"
                Case 82 : sTemp = "Check83"
                Case 83 : sTemp = "Check84"
                Case 84 : sTemp = "Check85"
                Case 85 : sTemp = "Check86"
                Case 86 : sTemp = "Check87"
                Case 87 : sTemp = "Check88"
                Case 88 : sTemp = "Check89"
                Case 89 : sTemp = "Check90"
                Case 90 : sTemp = "Check91"
                Case 91 : sTemp = "Check92"
                Case 92 : sTemp = "Check93"
                Case 93 : sTemp = "Check94"
                Case 94 : sTemp = "Check95"
                Case 95 : sTemp = "Check96"
                Case 96 : sTemp = "Check97"
                Case 97 : sTemp = "Check98"
                Case 98 : sTemp = "Check99"
                Case 99 : sTemp = "Check100"
                Case 100 : sTemp = "Check101"
                Case 101 : sTemp = "Check102"
                Case 102 : sTemp = "Check103"
                Case 103 : sTemp = "Check104"
                Case 104 : sTemp = "Check105"
                Case 105 : sTemp = "Check106"
                Case 106 : sTemp = "Check107"
                Case 107 : sTemp = "Check108"
                Case 108 : sTemp = "Check109"
                Case 109 : sTemp = "Check110"
                Case 110 : sTemp = "Check111"
                Case 111 : sTemp = "Check112"
                Case 112 : sTemp = "Check113"
                Case 113 : sTemp = "Check114"
                Case 114 : sTemp = "Check115"
                Case 115 : sTemp = "Check116"
                Case 116 : sTemp = "Check117"
                Case 117 : sTemp = "Check118"
                Case 118 : sTemp = "Check119"
                Case 119 : sTemp = "Check120"
                Case 120 : sTemp = "Check121"
                Case 121 : sTemp = "Check122"
                Case 122 : sTemp = "Check123"
                Case 123 : sTemp = "Check124"
                Case 124 : sTemp = "Check125"
                Case 125 : sTemp = "Check126"
                Case 126 : sTemp = "Check127"
                Case 127 : sTemp = "Check128"
                Case 128 : sTemp = "Check129"
                Case 129 : sTemp = "Check130"
                Case 130 : sTemp = "Check131"
                Case 131 : sTemp = "Check132"
                Case 132 : sTemp = "Check133"
                Case 133 : sTemp = "Check134"
                Case 134 : sTemp = "Check135"
                ' Indices 135 to 137 break the numbered pattern and return named checks. As a
                ' result, Check136 and Check137 do not appear here; they are moved to indices 181
                ' and 182.
                Case 135 : sTemp = "CheckeGroupcatIDMDB"
                Case 136 : sTemp = "CheckMLI001Version"
                Case 137 : sTemp = "CheckMLI003Version"
                ' For indices 138 to 180 the name number equals the index, e.g. 150 gives
                ' Check150, so the off-by-one offset of the first block no longer applies.
                Case 138 : sTemp = "Check138"
                Case 139 : sTemp = "Check139"
                Case 140 : sTemp = "Check140"
                Case 141 : sTemp = "Check141"
                Case 142 : sTemp = "Check142"
                Case 143 : sTemp = "Check143"
                Case 144 : sTemp = "Check144"
                Case 145 : sTemp = "Check145"
                Case 146 : sTemp = "Check146"
                Case 147 : sTemp = "Check147"
                Case 148 : sTemp = "Check148"
                Case 149 : sTemp = "Check149"
                Case 150 : sTemp = "Check150"
                Case 151 : sTemp = "Check151"
                Case 152 : sTemp = "Check152"
                Case 153 : sTemp = "Check153"
                Case 154 : sTemp = "Check154"
                Case 155 : sTemp = "Check155"
                Case 156 : sTemp = "Check156"
                Case 157 : sTemp = "Check157"
                Case 158 : sTemp = "Check158"
                Case 159 : sTemp = "Check159"
                Case 160 : sTemp = "Check160"
                Case 161 : sTemp = "Check161"
                Case 162 : sTemp = "Check162"
                Case 163 : sTemp = "Check163"
                Case 164 : sTemp = "Check164"
                Case 165 : sTemp = "Check165"
                Case 166 : sTemp = "Check166"
                Case 167 : sTemp = "Check167"
                Case 168 : sTemp = "Check168"
                Case 169 : sTemp = "Check169"
                Case 170 : sTemp = "Check170"
                Case 171 : sTemp = "Check171"
                Case 172 : sTemp = "Check172"
                Case 173 : sTemp = "Check173"
                Case 174 : sTemp = "Check174"
                Case 175 : sTemp = "Check175"
                Case 176 : sTemp = "Check176"
                Case 177 : sTemp = "Check177"
                Case 178 : sTemp = "Check178"
                Case 179 : sTemp = "Check179"
                Case 180 : sTemp = "Check180"
                ' The displaced names come back here: 181 gives Check136 and 182 gives Check137,
                ' so those two checks come after Check180 in the order.
                Case 181 : sTemp = "Check136"
                Case 182 : sTemp = "Check137"
                ' Index 183 gives Check181, although its neighbours 184 to 186 go back to matching
                ' their own numbers.
                Case 183 : sTemp = "Check181"
                Case 184 : sTemp = "Check184"
                Case 185 : sTemp = "Check185"
                Case 186 : sTemp = "Check186"
                ' Index 187 gives Check182. From 188 onward the name is index minus one, e.g. 190
                ' gives Check189 and 202 gives Check201. No index produces Check183.
                Case 187 : sTemp = "Check182"
                Case 188 : sTemp = "Check187"
                Case 189 : sTemp = "Check188"
                Case 190 : sTemp = "Check189"
                Case 191 : sTemp = "Check190"
                Case 192 : sTemp = "Check191"
                Case 193 : sTemp = "Check192"
                Case 194 : sTemp = "Check193"
                Case 195 : sTemp = "Check194"
                Case 196 : sTemp = "Check195"
                Case 197 : sTemp = "Check196"
                Case 198 : sTemp = "Check197"
                Case 199 : sTemp = "Check198"
                Case 200 : sTemp = "Check199"
                Case 201 : sTemp = "Check200"
                Case 202 : sTemp = "Check201"
            End Select

        Catch ex As Exception

        End Try
        ' Holds the mapped name, or the empty string set at declaration when no case matched.
        Return sTemp

    End Function
End Class
