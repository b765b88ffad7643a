Option Strict Off
Option Explicit On

Imports fenmeTia.DBFunctions

Partial Public Class Messages
	
	''' <summary>
	''' Returns one access-right entry for the order module as code, ":::" and label. The outer
	''' selector is x, the third argument, then iCount, then nLevel, so the argument order differs
	''' from the nesting order. Example: GetAccessRightsOrder(0, 2, 0) returns "4.444.001:::"
	''' followed by ShowMessage(3484).
	''' </summary>
	Public Function GetAccessRightsOrder(ByVal iCount As Short, ByVal nLevel As Short, ByVal x As Short) As String
		' This starts empty and each branch assigns it once, after ShowMessage has returned. So if
		' no Case matches, or if the label call throws, the caller gets String.Empty.
		Dim sID As String = String.Empty
		
		' Any exception inside this block is caught and not rethrown, so callers never see an
		' error. They only see an empty result.
		Try
			
			' Only x values 0, 1 and 2 are handled. Any other value, including a negative Short,
			' falls through every Case and returns String.Empty.
			Select Case x
				' Under x = 0, iCount 0 to 11 are handled, and iCount 12 or more returns
				' String.Empty. In this function only iCount 0 and 3 here, and iCount 19 under x =
				' 1, answer an nLevel above 0. Every other iCount returns String.Empty for nLevel
				' 1 or more.
				Case 0
					
					Select Case iCount
						
						Case 0 'MediaPool
							
							' Levels 0 to 5 are handled for this entry. Any other nLevel leaves
							' the result empty.
							Select Case nLevel
								Case 0
									sID = "4.10.00.000:::" & ShowMessage(2397)
								Case 1
									sID = "4.10.02.000:::" & ShowMessage(3483)
								Case 2
									' Unlike the codes around it, this code has three
									' dot-separated segments rather than four. It is returned
									' exactly as written.
									sID = "4.444.001:::" & ShowMessage(3484)
								Case 3
									sID = "4.10.04.000:::" & ShowMessage(3322)
								Case 4
									sID = "4.10.00.022:::" & ShowMessage(3585)
								Case 5
									' Both the code and the label are literal text here. This
									' label never goes through ShowMessage, so it stays the same
									' whatever ShowMessage returns.
									sID = "VERTRAULICH:::Vertraulich"
							End Select
							
						Case 1 'Auftragsunterlagenabteilung
							
							Select Case nLevel
								Case 0
									sID = "4.11.00.000:::" & ShowMessage(2530)
							End Select
							
						Case 2 ' Kein Datenbank Objekt
							
							Select Case nLevel
								Case 0
									sID = "4.11.04.000:::" & ShowMessage(3485)
							End Select
							
						' Both levels of this entry share 4.11.03 and differ only in the last
						' segment: nLevel 0 gives .000 and nLevel 1 gives .001.
						Case 3
							
							Select Case nLevel
								Case 0
									sID = "4.11.03.000:::" & ShowMessage(3486)
								Case 1
									sID = "4.11.03.001:::" & ShowMessage(3487)
							End Select
							
						' iCount 4 to 10 all return 4.40 codes, but the third segment does not
						' follow iCount. It goes 07, 05, 06, 03, 10, 20, 04, so a code cannot be
						' worked out from iCount and this table is the only mapping.
						Case 4
							
							Select Case nLevel
								Case 0
									sID = "4.40.07.000:::" & ShowMessage(3488)
							End Select
							
						Case 5
							
							Select Case nLevel
								Case 0
									sID = "4.40.05.000:::" & ShowMessage(3489)
							End Select
							
						Case 6
							
							Select Case nLevel
								Case 0
									sID = "4.40.06.003:::" & ShowMessage(3490)
							End Select
							
						Case 7
							
							Select Case nLevel
								Case 0
									sID = "4.40.03.000:::" & ShowMessage(3491)
							End Select
							
						' Labels for iCount 4 to 11 run 3488, 3489, 3490, 3491, then 3579 at
						' iCount 8, then 3492, 3493, 3494. Label numbers are therefore not
						' derivable from iCount either.
						Case 8 'Fehlzeiten, Urlaub
							
							Select Case nLevel
								Case 0
									sID = "4.40.10.000:::" & ShowMessage(3579)
							End Select
							
						Case 9
							
							Select Case nLevel
								Case 0
									sID = "4.40.20.000:::" & ShowMessage(3492)
							End Select
							
						Case 10
							
							Select Case nLevel
								Case 0
									sID = "4.40.04.000:::" & ShowMessage(3493)
							End Select
							
						Case 11 'Bewerber
							
							Select Case nLevel
								Case 0
									sID = "4.10.40.011:::" & ShowMessage(3494)
							End Select
							
					End Select
					
				' Under x = 1, iCount 0 to 19 are handled. iCount 0 to 18 answer only nLevel 0.
				Case 1
					
					Select Case iCount
						
						Case 0
							
							Select Case nLevel
								Case 0
									sID = "4.30.01.000:::" & ShowMessage(3495)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									sID = "4.30.09.000:::" & ShowMessage(3496)
							End Select
							
						Case 2
							
							Select Case nLevel
								Case 0
									sID = "4.30.13.050:::" & ShowMessage(3497)
							End Select
							
						Case 3
							
							Select Case nLevel
								Case 0
									sID = "4.30.11.000:::" & ShowMessage(3498)
							End Select
							
						Case 4
							
							Select Case nLevel
								Case 0
									sID = "4.30.08.000:::" & ShowMessage(3499)
							End Select
							
						Case 5
							
							Select Case nLevel
								Case 0
									sID = "4.10.04.040:::" & ShowMessage(3500)
							End Select
							
						Case 6
							
							Select Case nLevel
								Case 0
									sID = "4.10.04.041:::" & ShowMessage(3501)
							End Select
							
						Case 7 'Rahmenplanung
							
							Select Case nLevel
								Case 0
									sID = "4.10.04.042:::" & ShowMessage(3502)
							End Select
							
						Case 8
							
							Select Case nLevel
								Case 0
									sID = "4.10.04.050:::" & ShowMessage(3503)
							End Select
							
						Case 9
							
							Select Case nLevel
								Case 0
									sID = "4.14.00.002:::" & ShowMessage(3504)
							End Select
							
						Case 10
							
							Select Case nLevel
								Case 0
									sID = "4.30.10.000:::" & ShowMessage(3505)
							End Select
							
						Case 11
							
							Select Case nLevel
								Case 0
									sID = "4.30.30.000:::" & ShowMessage(3506)
							End Select
							
						Case 12
							
							Select Case nLevel
								Case 0
									sID = "4.10.04.051:::" & ShowMessage(3503)
							End Select
							
						Case 13
							
							Select Case nLevel
								Case 0
									sID = "4.30.03.000:::" & ShowMessage(3507)
							End Select
							
						Case 14
							
							Select Case nLevel
								Case 0
									sID = "4.30.12.000:::" & ShowMessage(3508)
							End Select
							
						' This code is also returned by x = 0, iCount 0, nLevel 0, but there it
						' gets label 2397 and here 3509. Anything matching on the code alone finds
						' two different labels.
						Case 15
							
							Select Case nLevel
								Case 0
									sID = "4.10.00.000:::" & ShowMessage(3509)
							End Select
							
						Case 16
							
							Select Case nLevel
								Case 0
									sID = "4.30.02.000:::" & ShowMessage(3510)
							End Select
							
						Case 17
							
							Select Case nLevel
								Case 0
									' This returns the same code and label as x = 0, iCount = 6,
									' so two positions in the tree map to one right.
									sID = "4.40.06.003:::" & ShowMessage(3490)
							End Select
							
						Case 18
							
							Select Case nLevel
								Case 0
									sID = "4.10.10.000:::" & ShowMessage(3511)
							End Select
							
						Case 19 'persönliche Maßnahmen
							
							Select Case nLevel
								Case 0
									' Level 0 here returns the same code and label as x = 0,
									' iCount = 0, nLevel = 3. Levels 0 to 10 are handled, and
									' nLevel 11 or above returns String.Empty.
									sID = "4.10.04.000:::" & ShowMessage(3322)
								' For nLevel 3 to 10 the last segment equals nLevel padded to
								' three digits, so nLevel 7 gives 4.10.04.007. nLevel 1 and 2
								' instead give .011 and .012.
								Case 1
									sID = "4.10.04.011:::" & ShowMessage(3790)
								Case 2
									sID = "4.10.04.012:::" & ShowMessage(3325)
								Case 3
									sID = "4.10.04.003:::" & ShowMessage(3235)
								Case 4
									sID = "4.10.04.004:::" & ShowMessage(3785)
								Case 5
									sID = "4.10.04.005:::" & ShowMessage(3786)
								Case 6
									sID = "4.10.04.006:::" & ShowMessage(3063)
								Case 7
									sID = "4.10.04.007:::" & ShowMessage(3324)
								Case 8
									sID = "4.10.04.008:::" & ShowMessage(3787)
								Case 9
									sID = "4.10.04.009:::" & ShowMessage(3126)
								Case 10
									sID = "4.10.04.010:::" & ShowMessage(3127)
							End Select
							
					End Select
					
				' Under x = 2, iCount 0 to 14 are handled, each for nLevel 0 only, and every code
				' starts 4.80 or 4.81.
				Case 2
					
					Select Case iCount
						
						' Label 3463 also appears in GetAccessRightsAR at x = 2, iCount 4, where
						' the code is 5.80.02.000. Only the leading segment differs.
						Case 0
							
							Select Case nLevel
								Case 0
									sID = "4.80.02.000:::" & ShowMessage(3463)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									sID = "4.80.01.000:::" & ShowMessage(3566)
							End Select
							
						Case 2 'überlieferte Mittel
							
							Select Case nLevel
								Case 0
									sID = "4.80.31.000:::" & ShowMessage(3512)
							End Select
							
						Case 3
							
							Select Case nLevel
								Case 0
									sID = "4.80.05.000:::" & ShowMessage(3053)
							End Select
							
						Case 4
							
							Select Case nLevel
								Case 0
									sID = "4.80.06.000:::" & ShowMessage(3472)
							End Select
							
						Case 5
							
							Select Case nLevel
								Case 0
									sID = "4.80.03.000:::" & ShowMessage(3513)
							End Select
							
						Case 6
							
							Select Case nLevel
								Case 0
									sID = "4.80.04.000:::" & ShowMessage(3514)
							End Select
							
						Case 7 'Rahmenkostenstelle
							
							Select Case nLevel
								Case 0
									sID = "4.80.27.000:::" & ShowMessage(3515)
							End Select
							
						Case 8 'Planungsszenarien
							
							Select Case nLevel
								Case 0
									sID = "4.80.28.000:::" & ShowMessage(3516)
							End Select
							
						Case 9 'Leerkopfkalkulationen
							
							Select Case nLevel
								Case 0
									sID = "4.80.30.000:::" & ShowMessage(3517)
							End Select
							
						' Label 3476 is shared with GetAccessRightsGL at x = 2, iCount 4, where it
						' pairs with code 7.80.11.000.
						Case 10
							
							Select Case nLevel
								Case 0
									sID = "4.80.08.000:::" & ShowMessage(3476)
							End Select
							
						Case 11
							
							Select Case nLevel
								Case 0
									sID = "4.80.26.000:::" & ShowMessage(3567)
							End Select
							
						' This is the only code in the x = 2 group that starts 4.81 rather than
						' 4.80.
						Case 12
							
							Select Case nLevel
								Case 0
									sID = "4.81.05.000:::" & ShowMessage(3518)
							End Select
							
						Case 13
							
							Select Case nLevel
								Case 0
									sID = "4.80.07.000:::" & ShowMessage(3399)
							End Select
							
						Case 14 'zugestehen
							
							Select Case nLevel
								Case 0
									sID = "4.80.32.000:::" & ShowMessage(3519)
							End Select
							
					End Select
					
			End Select
			
		Catch excep As Exception
			
		End Try
		
		' Assigning to the function name sets the return value. An unmatched or failed lookup
		' therefore returns String.Empty, never Nothing.
		GetAccessRightsOrder = sID
		
	End Function
	
	Public Function GetAccessRightsObject(ByVal iCount As Short, ByVal nLevel As Short, ByVal x As Short) As String
		Dim sID As String = String.Empty
		
		' As in the other lookups here, an exception is caught and dropped, and the method returns
		' whatever sID held at that point.
		Try
			
			Select Case x
				Case 0
					
					Select Case iCount
						
						Case 0 'Titel
							Select Case nLevel
								Case 0
									sID = "23.20.60.000:::" & ShowMessage(525)
								Case 1
									sID = "23.10.01.000:::" & ShowMessage(3479)
							End Select
							
					End Select
					
				Case 1
					
					Select Case iCount
						
						Case 0
							
							Select Case nLevel
								Case 0
									sID = "23.30.00.000:::" & ShowMessage(3480)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									sID = "23.30.00.001:::" & ShowMessage(3481)
							End Select
							
					End Select
					
				Case 2
					
					Select Case iCount
						
						Case 0
							
							Select Case nLevel
								Case 0
									sID = "23.30.01.000:::" & ShowMessage(3482)
							End Select
							
					End Select
					
			End Select
			
		Catch excep As Exception
			
		End Try
		
		GetAccessRightsObject = sID
		
	End Function
	
	Public Function GetAccessRightsGL(ByVal iCount As Short, ByVal nLevel As Short, ByVal x As Short) As String
		Dim sID As String = String.Empty
		
		Try
			
			Select Case x
				Case 0
					
					Select Case iCount
						
						Case 0 ' Kein Datenbank Objekt
							
							Select Case nLevel
								Case 0
									sID = "7.11.00.000:::" & ShowMessage(3464)
							End Select
							
						Case 1 ' Kein Datenbank Objekt
							
							Select Case nLevel
								Case 0
									sID = "7.90.01.000:::" & ShowMessage(3448)
							End Select
							
						Case 2
							
							Select Case nLevel
								Case 0
									sID = "7.10.00.000:::" & ShowMessage(3575)
							End Select
							
						Case 3
							
							Select Case nLevel
								Case 0
									sID = "7.40.01.000:::" & ShowMessage(3466)
							End Select
							
						Case 4
							
							Select Case nLevel
								Case 0
									sID = "7.40.05.000:::" & ShowMessage(3467)
							End Select
							
					End Select
					
				Case 1
					
					Select Case iCount
						
						Case 0
							
							Select Case nLevel
								Case 0
									sID = "7.30.01.000:::" & ShowMessage(3468)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									sID = "7.30.01.001:::" & ShowMessage(3469)
							End Select
							
						Case 2 'keine Übersetzung
							
							Select Case nLevel
								Case 0
									' The label is literal text, so this path makes no ShowMessage
									' call and has nothing in it that can throw.
									sID = "7.30.03.000:::Kontoblatt"
							End Select
							
						Case 3
							
							Select Case nLevel
								Case 0
									sID = "7.30.02.000:::" & ShowMessage(3470)
							End Select
							
						Case 4
							
							Select Case nLevel
								Case 0
									sID = "7.30.06.000:::" & ShowMessage(3471)
							End Select
							
						Case 5
							
							Select Case nLevel
								Case 0
									' This code has text after its last numeric segment and is
									' returned as written. The label number also appears at x = 2,
									' iCount = 1 with a different code.
									sID = "7.30.01.000P002:::" & ShowMessage(3472)
							End Select
							
						Case 6
							
							Select Case nLevel
								Case 0
									sID = "7.80.03.000:::" & ShowMessage(3473)
							End Select
							
						Case 7
							
							Select Case nLevel
								Case 0
									sID = "7.30.05.000:::" & ShowMessage(2540)
							End Select
							
						Case 8
							
							Select Case nLevel
								Case 0
									sID = "7.30.04.000:::" & ShowMessage(3577)
							End Select
							
						Case 9
							
							Select Case nLevel
								Case 0
									sID = "7.30.04.001:::" & ShowMessage(3578)
							End Select
							
						Case 10
							
							Select Case nLevel
								Case 0
									' iCount 10 breaks the 7.30 run of this x = 1 group by
									' returning a 7.13 code.
									sID = "7.13.00.000:::" & ShowMessage(2035)
							End Select
							
						Case 11
							
							Select Case nLevel
								Case 0
									sID = "7.30.03.001:::" & ShowMessage(3576)
							End Select
							
					End Select
					
				Case 2
					
					Select Case iCount
						
						Case 0
							
							Select Case nLevel
								Case 0
									' This returns the same code and label as x = 1, iCount = 6 in
									' this function.
									sID = "7.80.03.000:::" & ShowMessage(3473)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									sID = "7.80.10.000:::" & ShowMessage(3472)
							End Select
							
						Case 2
							
							Select Case nLevel
								Case 0
									sID = "7.80.21.001:::" & ShowMessage(3475)
							End Select
							
						Case 3
							
							Select Case nLevel
								Case 0
									sID = "7.80.20.000:::" & ShowMessage(3584)
							End Select
							
						Case 4
							
							Select Case nLevel
								Case 0
									' Label 3476 is shared with GetAccessRightsOrder at x = 2,
									' iCount 10, where the code is 4.80.08.000.
									sID = "7.80.11.000:::" & ShowMessage(3476)
							End Select
							
						Case 5
							
							Select Case nLevel
								Case 0
									' This is the only code in the x = 2 group that starts 7.82
									' rather than 7.80.
									sID = "7.82.01.000:::" & ShowMessage(3477)
							End Select
							
						Case 6
							
							Select Case nLevel
								Case 0
									sID = "7.80.12.000:::" & ShowMessage(3478)
							End Select
							
					End Select
					
			End Select
			
		Catch excep As Exception
			
		End Try
		
		GetAccessRightsGL = sID
		
	End Function
	
	Public Function GetAccessRightsAR(ByVal iCount As Short, ByVal nLevel As Short, ByVal x As Short) As String
		Dim sID As String = String.Empty
		
		Try
			
			Select Case x
				Case 0
					
					Select Case iCount
						
						Case 0
							
							Select Case nLevel
								Case 0
									' For nLevel 0 to 4 the third segment is nLevel padded to two
									' digits, so nLevel 3 gives 5.10.03.000. GetAccessRightsAP
									' uses the same labels at the same positions with a leading 6.
									sID = "5.10.00.000:::" & ShowMessage(3460)
								Case 1
									sID = "5.10.01.000:::" & ShowMessage(3442)
								Case 2
									sID = "5.10.02.000:::" & ShowMessage(3443)
								Case 3
									sID = "5.10.03.000:::" & ShowMessage(3444)
								Case 4
									sID = "5.10.04.000:::" & ShowMessage(3445)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									sID = "5.40.06.010:::" & ShowMessage(3461)
							End Select
							
						Case 2
							
							Select Case nLevel
								Case 0
									' Label 593 is used again at x = 2, iCount 1, paired with code
									' 5.80.04.000.
									sID = "5.12.00.000:::" & ShowMessage(593)
							End Select
							
						Case 3
							
							Select Case nLevel
								Case 0
									sID = "5.40.05.000:::" & ShowMessage(3448)
							End Select
							
					End Select
					
				Case 1
					
					Select Case iCount
						
						Case 0
							
							Select Case nLevel
								Case 0
									sID = "5.30.02.000:::" & ShowMessage(3449)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									sID = "5.30.02.002:::" & ShowMessage(3450)
							End Select
							
						' iCount 1 gives last segment .002 and iCount 2 gives .001, so the last
						' segment does not follow iCount.
						Case 2
							
							Select Case nLevel
								Case 0
									sID = "5.30.02.001:::" & ShowMessage(3451)
							End Select
							
						Case 3
							
							Select Case nLevel
								Case 0
									sID = "5.30.03.000:::" & ShowMessage(3453)
							End Select
							
						Case 4
							
							Select Case nLevel
								Case 0
									sID = "5.30.02.004:::" & ShowMessage(3454)
							End Select
							
						Case 5
							
							Select Case nLevel
								Case 0
									sID = "5.30.03.001:::" & ShowMessage(3455)
							End Select
							
						Case 6
							
							Select Case nLevel
								Case 0
									' iCount 6 and 7 use labels 3462 and 3573, where the matching
									' positions in GetAccessRightsAP use 3455 and 3456.
									sID = "5.30.01.000:::" & ShowMessage(3462)
							End Select
							
						Case 7
							
							Select Case nLevel
								Case 0
									sID = "5.30.04.000:::" & ShowMessage(3573)
							End Select
							
					End Select
					
				Case 2
					
					Select Case iCount
						
						Case 0
							
							Select Case nLevel
								Case 0
									sID = "5.11.00.000:::" & ShowMessage(2530)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									sID = "5.80.04.000:::" & ShowMessage(593)
							End Select
							
						Case 2
							
							Select Case nLevel
								Case 0
									sID = "5.80.03.000:::" & ShowMessage(3513)
							End Select
							
						Case 3
							
							Select Case nLevel
								Case 0
									sID = "5.80.01.000:::" & ShowMessage(2589)
							End Select
							
						Case 4
							
							Select Case nLevel
								Case 0
									sID = "5.80.02.000:::" & ShowMessage(3463)
							End Select
							
					End Select
					
			End Select
			
		Catch excep As Exception
			
		End Try
		
		GetAccessRightsAR = sID
		
	End Function
	
	Public Function GetAccessRightsAP(ByVal iCount As Short, ByVal nLevel As Short, ByVal x As Short) As String
		Dim sID As String = String.Empty
		
		Try
			
			Select Case x
				Case 0
					
					Select Case iCount
						
						Case 0
							
							Select Case nLevel
								Case 0
									sID = "6.10.00.000:::" & ShowMessage(3460)
								Case 1
									sID = "6.10.01.000:::" & ShowMessage(3442)
								Case 2
									sID = "6.10.02.000:::" & ShowMessage(3443)
								Case 3
									sID = "6.10.03.000:::" & ShowMessage(3444)
								Case 4
									sID = "6.10.04.000:::" & ShowMessage(3445)
								' This entry has one more level than the matching receivables
								' entry, which stops at nLevel 4.
								Case 5
									' The third segment here jumps to 08 instead of continuing the
									' padded-nLevel pattern, which would give 05.
									sID = "6.10.08.000:::" & ShowMessage(3446)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									sID = "6.40.05.010:::" & ShowMessage(3447)
							End Select
							
						Case 2
							
							Select Case nLevel
								Case 0
									sID = "6.40.04.000:::" & ShowMessage(3448)
							End Select
							
					End Select
					
				Case 1
					
					Select Case iCount
						
						' In this group the labels run 3449 plus iCount, from 3449 at iCount 0 to
						' 3456 at iCount 7. Each one is written out separately, so editing one
						' entry does not shift the others.
						Case 0
							
							Select Case nLevel
								Case 0
									' The 6.30.02 codes for iCount 0, 1, 2, 3 and 5 end in .005,
									' .007, .000, .001 and .008, so the last segment cannot be
									' derived from iCount.
									sID = "6.30.02.005:::" & ShowMessage(3449)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									sID = "6.30.02.007:::" & ShowMessage(3450)
							End Select
							
						Case 2
							
							Select Case nLevel
								Case 0
									sID = "6.30.02.000:::" & ShowMessage(3451)
							End Select
							
						Case 3
							
							Select Case nLevel
								Case 0
									sID = "6.30.02.001:::" & ShowMessage(3452)
							End Select
							
						Case 4
							
							Select Case nLevel
								Case 0
									sID = "6.30.03.000:::" & ShowMessage(3453)
							End Select
							
						Case 5
							
							Select Case nLevel
								Case 0
									sID = "6.30.02.008:::" & ShowMessage(3454)
							End Select
							
						Case 6
							
							Select Case nLevel
								Case 0
									sID = "6.30.03.001:::" & ShowMessage(3455)
							End Select
							
						Case 7
							
							Select Case nLevel
								Case 0
									sID = "6.30.01.000:::" & ShowMessage(3456)
							End Select
							
					End Select
					
				Case 2
					
					Select Case iCount
						
						Case 0
							
							Select Case nLevel
								Case 0
									sID = "6.11.00.000:::" & ShowMessage(2365)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									' These x = 2 entries use labels 3457 to 3459. The entries in
									' GetAccessRightsAR with the same second and third segments
									' reuse 3513, 2589 and 3463.
									sID = "6.80.03.000:::" & ShowMessage(3457)
							End Select
							
						Case 2
							
							Select Case nLevel
								Case 0
									sID = "6.80.01.000:::" & ShowMessage(3458)
							End Select
							
						Case 3
							
							Select Case nLevel
								Case 0
									sID = "6.80.02.000:::" & ShowMessage(3459)
							End Select
							
					End Select
					
			End Select
			
		Catch excep As Exception
			
		End Try
		
		GetAccessRightsAP = sID
		
	End Function
	
	Public Function GetAccessRightsService(ByVal iCount As Short, ByVal nLevel As Short, ByVal x As Short) As String
		Dim sID As String = String.Empty
		
		Try
			
			Select Case x
				Case 0
					
					Select Case iCount
						
						Case 0
							
							Select Case nLevel
								Case 0
									sID = "31.60.03.000:::" & ShowMessage(3534)
								Case 1
									sID = "31.01.00.000:::" & ShowMessage(3535)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									sID = "31.60.02.777:::" & ShowMessage(3536)
								Case 1
									sID = "31.60.02.778:::" & ShowMessage(3627)
							End Select
							
						' Case order has no effect here because each Case value is a distinct
						' constant. iCount 3 is matched the same way even though it is listed
						' before iCount 2.
						Case 3 'virtuelles Verzeichnis
							
							Select Case nLevel
								Case 0
									sID = "31.70.10.000:::" & ShowMessage(3537)
							End Select
							
						Case 2
							
							Select Case nLevel '"Berechtigung zum Teilcheck-out!"
								Case 0
									sID = "31.70.50.000:::" & ShowMessage(619)
								Case 1
									sID = "31.70.50.001:::" & ShowMessage(721)
							End Select
							
					End Select
					
				Case 1
					
					Select Case iCount
						
						Case 0
							
							Select Case nLevel
								Case 0
									sID = "31.90.01.000:::" & ShowMessage(3538)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									sID = "31.90.02.000:::" & ShowMessage(3418)
							End Select
							
						Case 2
							
							Select Case nLevel
								Case 0
									sID = "31.90.01.001:::" & ShowMessage(3539)
							End Select
							
						Case 3
							
							Select Case nLevel
								Case 0
									sID = "31.70.06.000:::" & ShowMessage(3540)
							End Select
							
						Case 4
							
							Select Case nLevel
								Case 0
							End Select
							
						Case 5
							
							Select Case nLevel
								Case 0
									sID = "31.30.00.000:::" & ShowMessage(526)
							End Select
							
						Case 6
							
							Select Case nLevel
								Case 0
									sID = "31.40.00.000:::" & ShowMessage(3541)
							End Select
							
						Case 7
							
							Select Case nLevel
								Case 0
									sID = "31.40.00.001:::" & ShowMessage(3542)
							End Select
							
					End Select
					
				Case 2
					
					Select Case iCount
						
						Case 0
							
							Select Case nLevel
								Case 0
									sID = "31.30.00.001:::" & ShowMessage(262)
							End Select
							
						Case 1
							
							Select Case nLevel
								Case 0
									' This reuses label 3541 from x = 1, iCount = 6, but the code
									' ends in ".002" instead of ".000". Each x group therefore
									' gets its own right under the same text.
									sID = "31.40.00.002:::" & ShowMessage(3541)
							End Select
							
						Case 2
							
							Select Case nLevel
								Case 0
									' This reuses label 3542 from x = 1, iCount = 7, with the code
									' ending ".003".
									sID = "31.40.00.003:::" & ShowMessage(3542)
							End Select
					End Select
			End Select
		Catch excep As Exception
			
		End Try
		
		GetAccessRightsService = sID
		
	End Function
End Class
