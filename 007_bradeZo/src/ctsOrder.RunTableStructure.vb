' Upgrades stored table structures step by step, where each step is a Boolean function named
' CheckN on this class. RunTableStructure takes one step name and compares the program version
' CurVer1 with the stored version OldVer1 to decide whether that step is due. If it is, the method
' calls the function that matches the name and turns any exception it throws into False.
' RunTableStructureAlways calls a fixed set of three steps in order, with no version test, and
' reports nothing back. Only RunTableStructure reads the two versions, which it expects as dotted
' strings.
Partial Public Class ctsOrder

	''' <summary>
	''' Runs the named upgrade step only when the stored version is below the program's, compared
	''' part by part from the left. Returns True for obsolete, unlisted and skipped names, since nothing then
	''' overwrites the starting value.
	''' </summary>
	Public Function RunTableStructure(ByVal sName As String) As Boolean
		Dim bResult As Boolean
		Dim iNewNumber As Integer
		Dim aryVersion1() As String
		Dim aryVersion2() As String
		Dim iOldNumber As Integer
		Dim sVersion As String = String.Empty
		Dim sVersionN As String = String.Empty
		Dim sDescr As String = String.Empty

		Try

			' True is the answer for every path that calls no step: a version that is not due, a
			' name with no case, an obsolete case, or a skipped Check45.
			bResult = True

			' The inner Try keeps version parsing apart, so a malformed version string never
			' reaches the outer handler and never makes the method return False.
			Try
				aryVersion1 = Split(CurVer1, ".")
				aryVersion2 = Split(OldVer1, ".")

				' Both numbers start from the third part, and the loop below overwrites them with
				' the second part and then the first wherever those differ. Index 0 is visited
				' last, so the leftmost differing part is the one left standing. Val reads each
				' part as a number, so "2.1.9" against "2.1.10" compares 9 with 10 rather than
				' comparing text.
				iOldNumber = Val(aryVersion2(2).ToString)
				iNewNumber = Val(aryVersion1(2).ToString)
				For i As Integer = 1 To 0 Step -1
					If Val(aryVersion2(i)) <> Val(aryVersion1(i)) Then iOldNumber = Val(aryVersion2(i)) : iNewNumber = Val(aryVersion1(i))
				Next
			Catch ex As Exception
				' A version with fewer than three parts makes the indexing throw before iNewNumber
				' is assigned. Both numbers then end at 0, the test below is false, no step runs
				' and the result stays True.
				iOldNumber = 0
			End Try

			' The first part that differs, from the left, decides. Old "2.1.40" against new
			' "2.1.45" runs the step, and so does old "2.9.10" against new "3.0.5". Equal versions
			' run nothing.
			If iOldNumber < iNewNumber Then

				
				' Each name maps to the function of the same name. The order of the cases has no
				' effect, because each string appears only once.
				Select Case sName
						
						
					' The step functions are called without parentheses, and VB still invokes
					' them. An exception from any of them is caught by the outer handler, which
					' returns False.
					Case "Check1" : bResult = Check1
					Case "Check2" : bResult = Check2
					Case "Check3" : bResult = Check3
					Case "Check4" : bResult = Check4
					Case "Check5" : bResult = Check5
					Case "Check6" : bResult = Check6
					Case "Check7" : bResult = Check7
					Case "Check8" : bResult = Check8
					Case "Check9" : bResult = Check9
					Case "Check10" : bResult = Check10
					Case "Check11" : bResult = Check11
					Case "Check12" : bResult = Check12
					Case "Check13" : bResult = Check13
					Case "Check14" : bResult = Check14
					Case "Check15" : bResult = Check15
					' Obsolete names keep a case, so they match and do nothing, leaving bResult at
					' True.
					Case "Check16" : '' obsolete
					Case "Check17" : bResult = Check17
					Case "Check18" : bResult = Check18
					Case "Check19" : bResult = Check19
					Case "Check20" : bResult = Check20
					Case "Check21" : bResult = Check21
					Case "Check22" : bResult = Check22
					Case "Check23" : bResult = Check23
					Case "Check24" : bResult = Check24
					Case "Check25" : bResult = Check25
					Case "Check26" : bResult = Check26
					Case "Check27" : bResult = Check27
					Case "Check28" : bResult = Check28
					' Check29 does nothing here, but RunTableStructureAlways still calls it on
					' every run.
					Case "Check29" : '' obsolete
					Case "Check30" : bResult = Check30
					Case "Check31" : bResult = Check31
					Case "Check32" : bResult = Check32
					Case "Check33" : bResult = Check33
					Case "Check34" : bResult = Check34
					Case "Check35" : bResult = Check35
					Case "Check36" : bResult = Check36
					Case "Check37" : bResult = Check37
					Case "Check38" : bResult = Check38
					Case "Check39" : bResult = Check39
					Case "Check40" : bResult = Check40
					Case "Check41" : bResult = Check41
					Case "Check42" : bResult = Check42
					Case "Check43" : bResult = Check43
					Case "Check44" : bResult = Check44
					' This adds a gate on top of the version test, based on the first four
					' characters of CurVer1. Val reads them only as far as they form a number.
					' "2.1.40" gives "2.1.", which reads as 2.1 and runs the step. "3.0.5" gives
					' "3.0.", which reads as 3, so the step is skipped and the method returns
					' True.
					Case "Check45" : If Val(Left(CurVer1, 4)) < 3 Then bResult = Check45
					Case "Check46" : bResult = Check46
					Case "Check47" : '' obsolete
					Case "Check48" : bResult = Check48
					Case "Check49" : bResult = Check49
					Case "Check50" : bResult = Check50
					Case "Check51" : bResult = Check51
					Case "Check52" : bResult = Check52
					' RunTableStructureAlways also calls Check53 unconditionally. If a caller uses
					' both methods while the version is due, this step runs twice.
					Case "Check53" : bResult = Check53
					Case "Check54" : bResult = Check54
					Case "Check55" : bResult = Check55
					Case "Check56" : bResult = Check56
					Case "Check57" : bResult = Check57
					Case "Check58" : bResult = Check58
					Case "Check59" : bResult = Check59
					Case "Check60" : '' obsolete
					Case "Check61" : bResult = Check61
					Case "Check62" : bResult = Check62
					Case "Check63" : bResult = Check63
					Case "Check64" : bResult = Check64
					Case "Check65" : bResult = Check65
					Case "Check66" : bResult = Check66
					Case "Check67" : bResult = Check67
					Case "Check68" : bResult = Check68
					Case "Check69" : bResult = Check69
					Case "Check70" : bResult = Check70
					Case "Check71" : bResult = Check71
					Case "Check72" : bResult = Check72
					Case "Check73" : bResult = Check73
					Case "Check76" : bResult = Check76
					Case "Check74" : bResult = Check74
					Case "Check75" : bResult = Check75
					Case "Check77" : bResult = Check77
					Case "Check78" : bResult = Check78
					Case "Check79" : bResult = Check79
					Case "Check80" : '' obsolete
					Case "Check81" : bResult = Check81
					Case "Check82" : bResult = Check82
					Case "Check83" : bResult = Check83
					Case "Check84" : bResult = Check84
					Case "Check85" : bResult = Check85
					Case "Check86" : bResult = Check86
					Case "Check87" : bResult = Check87
					Case "Check88" : bResult = Check88
					Case "Check89" : bResult = Check89
					Case "Check90" : bResult = Check90
					Case "Check91" : bResult = Check91
					Case "Check92" : bResult = Check92
					Case "Check93" : bResult = Check93
					' Check94 does nothing here, but RunTableStructureAlways still calls it on
					' every run.
					Case "Check94" : '' obsolete
					Case "Check95" : '' obsolete
					Case "Check96" : '' obsolete
					Case "Check97" : '' obsolete
					Case "Check98" : bResult = Check98
					Case "Check99" : bResult = Check99
					Case "Check100" : bResult = Check100
					Case "Check101" : '' obsolete
					Case "Check102" : '' obsolete
					Case "Check103" : bResult = Check103
					Case "Check104" : bResult = Check104
					Case "Check105" : bResult = Check105
					Case "Check106" : bResult = Check106
					Case "Check107" : bResult = Check107
					Case "Check108" : bResult = Check108
					Case "Check109" : bResult = Check109
					Case "Check110" : bResult = Check110
					Case "Check111" : bResult = Check111
					Case "Check112" : bResult = Check112
					Case "Check113" : bResult = Check113
					Case "Check114" : bResult = Check114
					Case "Check115" : bResult = Check115
					Case "Check116" : bResult = Check116
					Case "Check117" : bResult = Check117
					Case "Check118" : '' obsolete
					Case "Check119" : bResult = Check119
					Case "Check120" : bResult = Check120
					Case "Check121" : bResult = Check121
					Case "Check122" : '' obsolete
					Case "Check123" : '' obsolete
					Case "Check124" : bResult = Check124
					Case "Check125" : bResult = Check125
					Case "Check126" : bResult = Check126
					Case "Check127" : bResult = Check127
					Case "Check128" : bResult = Check128
					Case "Check129" : bResult = Check129
					Case "Check130" : bResult = Check130
					Case "Check131" : bResult = Check131
					Case "Check132" : bResult = Check132
					Case "Check133" : bResult = Check133
					Case "Check134" : bResult = Check134
					Case "Check135" : bResult = Check135
					Case "Check136" : bResult = Check136
					Case "Check137" : bResult = Check137
					Case "Check138" : bResult = Check138
					Case "Check139" : bResult = Check139
					Case "Check140" : bResult = Check140
					Case "Check141" : bResult = Check141
					Case "Check142" : bResult = Check142
					Case "Check143" : bResult = Check143
					Case "Check144" : bResult = Check144
					Case "Check145" : bResult = Check145
					Case "Check146" : bResult = Check146
					Case "Check147" : bResult = Check147
					Case "Check148" : bResult = Check148
					Case "Check149" : bResult = Check149
					Case "Check150" : bResult = Check150
					Case "Check151" : bResult = Check151
					Case "Check152" : bResult = Check152
					Case "Check153" : bResult = Check153
					Case "Check154" : bResult = Check154
					Case "Check155" : bResult = Check155
					Case "Check156" : bResult = Check156
					Case "Check157" : bResult = Check157
					Case "Check158" : bResult = Check158
					Case "Check159" : bResult = Check159
					Case "Check160" : bResult = Check160
					Case "Check161" : bResult = Check161
					Case "Check162" : bResult = Check162
					Case "Check163" : bResult = Check163
					Case "Check164" : bResult = Check164
					Case "Check165" : bResult = Check165
					Case "Check166" : bResult = Check166
					Case "Check167" : bResult = Check167
					Case "Check168" : bResult = Check168
					Case "Check169" : bResult = Check169
					Case "Check170" : bResult = Check170
					Case "Check171" : bResult = Check171
					Case "Check172" : bResult = Check172
					Case "Check173" : bResult = Check173
					Case "Check174" : bResult = Check174
					Case "Check175" : bResult = Check175
					Case "Check176" : bResult = Check176
					Case "Check177" : bResult = Check177
					Case "Check178" : bResult = Check178
					Case "Check179" : bResult = Check179
					Case "Check180" : bResult = Check180
					Case "Check181" : bResult = Check181
					Case "Check182" : bResult = Check182
					Case "Check184" : bResult = Check184
					Case "Check185" : bResult = Check185
					Case "Check186" : bResult = Check186
					Case "Check187" : bResult = Check187
					Case "Check188" : bResult = Check188
					Case "Check189" : bResult = Check189
					Case "Check190" : bResult = Check190
					Case "Check191" : bResult = Check191
					Case "Check192" : bResult = Check192
					Case "Check193" : bResult = Check193
					Case "Check194" : bResult = Check194
					Case "Check195" : bResult = Check195
					Case "Check196" : bResult = Check196
					Case "Check197" : bResult = Check197
					Case "Check198" : bResult = Check198
					Case "Check199" : bResult = Check199
					Case "Check200" : bResult = Check200
					Case "Check201" : bResult = Check201

				End Select
			End If


		Catch ex As Exception
			' Only exceptions from the dispatched step reach this handler, because version parsing
			' has its own.
			bResult = False
		End Try

		Return bResult

	End Function

	''' <summary>
	''' Runs Check29, Check53 and Check94 in that order on every call, whatever the versions. Each
	''' result overwrites bResult and none is returned, so callers learn nothing of the outcome. An
	''' exception from any step stops the steps after it and is swallowed by the empty handler.
	''' </summary>
	Public Sub RunTableStructureAlways()

		Dim bResult As Boolean

		Try
			bResult = True

			bResult = Check29()
			bResult = Check53()
			bResult = Check94()

		Catch ex As Exception

		End Try

	End Sub

End Class
