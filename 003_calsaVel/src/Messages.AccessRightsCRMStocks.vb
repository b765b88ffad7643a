' Turns a numeric position in a rights tree into one rights entry string, with the CRM area and
' the stocks area handled by two parallel functions. Each function narrows the choice through
' three nested Select Case blocks: x picks the group, iCount picks the item within that group, and
' nLevel picks the sub-entry. The matching branch joins a fixed rights code, the separator ":::"
' and the text that ShowMessage returns for a message number. A combination with no branch yields
' String.Empty, and so does any exception. The two functions share no state and can be called in
' any order.
Imports fenmeTia
Partial Public Class Messages

#Region "CRM"

    ' Read the CRM Rights that are connected to the User and return the access rights  
    ' E.g. "2.10.00.000:" and the Message Text for Level 0 (all Entries)
    Public Function GetAccessRightsCRM(ByVal iCount As Short, ByVal nLevel As Short, ByVal x As Short) As String

        ' Starts empty and is assigned at most once, by the single matching branch, so every
        ' unmatched path returns empty. For example, x = 0, iCount = 0 and nLevel = 5 falls
        ' between cases 1 and 10 and returns String.Empty.
        Dim strReturnString As String = String.Empty

        ' Each assignment builds the whole string on the right-hand side before storing it. If
        ' ShowMessage throws, the empty catch below swallows the exception and the variable keeps
        ' its empty value rather than a half-built code, so the caller sees the same result as for
        ' an unknown combination.
        Try
            ' x selects the group. By the comments, 0 holds the customer, activity, order,
            ' contract and list items, 1 the trading department and 2 administration. Any other
            ' value, including a negative Short, matches no case and returns empty.
            Select Case x

                ' Only get the rights for the Aplication Bar (x=0)
                Case 0

                    ' In group 0 only items 0 to 4 exist. Item 0 has the most sub-levels, items 1
                    ' to 3 have levels 0 and 1, and item 4 has only level 0.
                    Select Case iCount
                        Case 0

                            Select Case nLevel
                                ' Customer Record 
                                Case 0
                                    ' The top entry of an item ends in 00.000, the pattern used
                                    ' for level 0 of several items in both functions.
                                    strReturnString = "2.10.00.000:::" & ShowMessage(2529)
                                Case 1
                                    strReturnString = "2.10.01.000:::" & ShowMessage(3411)
                                ' Level 10 opens the 2.10.05 family, and levels 11 to 13 reuse
                                ' that prefix with .002, .010 and .011 as their last number, so
                                ' the last number does not follow nLevel.
                                Case 10
                                    strReturnString = "2.10.05.000:::" & ShowMessage(2530)
                                Case 11
                                    strReturnString = "2.10.05.002:::" & ShowMessage(2365)   ' Address 
                                Case 12
                                    strReturnString = "2.10.05.010:::" & ShowMessage(3574)  ' Deduction
                                Case 13
                                    strReturnString = "2.10.05.011:::" & ShowMessage(3322)  ' Cash Discount
                                Case 14
                                    ' Levels 14 and 15 use word-like codes instead of the dotted
                                    ' number pattern, so code that parses the part before ":::"
                                    ' must not assume four dot-separated numbers.
                                    strReturnString = "CRMORDTAB:::" & ShowMessage(1533)  ' Orders on this customer
                                Case 15
                                    strReturnString = "CRMITMTAB:::" & ShowMessage(3089)  ' Items on this customer
                            End Select

                        Case 1
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.11.00.000:::" & ShowMessage(3412)  ' Activitäten
                                Case 1
                                    strReturnString = "2.11.01.000:::" & ShowMessage(3413) ' Wiedervorlagen
                            End Select
                        Case 2
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.15.00.000:::" & ShowMessage(3414)    ' Orders
                                Case 1
                                    ' This entry under the orders item carries a code starting
                                    ' with 31 rather than 2, so the first number of a code does
                                    ' not always match the area of the function that returns it.
                                    strReturnString = "31.01.00.000:::" & ShowMessage(3415)     ' Purchase Orders
                            End Select
                        Case 3
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.13.00.000:::" & ShowMessage(3141)  ' Contracts
                                Case 1
                                    strReturnString = "2.13.01.000:::" & ShowMessage(1295)  ' Förderfälle
                            End Select
                        Case 4
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.14.00.000:::" & ShowMessage(3416)     ' Interessentenlisten
                            End Select
                    End Select

                    ' Trading Department (work with materials etc.) 
                Case 1
                    Select Case iCount
                        Case 0
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.30.03.000:::" & ShowMessage(536) '  alle Materialien
                            End Select
                        Case 1
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.30.03.001:::" & ShowMessage(3417) ' meine Artikel
                            End Select
                        Case 2
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.30.03.002:::" & ShowMessage(3248) ' Messebestand
                            End Select
                        Case 3
                            Select Case nLevel
                                Case 0
                                    strReturnString = "31.90.01.000:::" & ShowMessage(3538) ' gesamter Produktbestand
                            End Select
                        Case 4
                            Select Case nLevel
                                Case 0
                                    strReturnString = "31.90.01.001:::" & ShowMessage(3418) '  meine Produkte 
                            End Select
                        Case 5
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.30.03.003:::" & ShowMessage(3419)     '  Bestellempfehlung
                            End Select
                        Case 6
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.30.03.004:::" & ShowMessage(3420) ' Prospekte
                            End Select
                        Case 7
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.30.03.005:::" & ShowMessage(3270) ' Fertigungsartikel
                            End Select
                    End Select

                    ' Administration
                Case 2
                    Select Case iCount
                        Case 0
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.12.00.000:::" & ShowMessage(3121) ' Mitarbeiter
                            End Select
                        Case 1
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.001:::" & ShowMessage(3322) ' Stammdaten
                            End Select
                        Case 2
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.002:::" & ShowMessage(3422) ' Standard Format
                            End Select
                        Case 3
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.003:::" & ShowMessage(262) ' Länder
                            End Select
                        Case 4
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.004:::" & ShowMessage(555) ' Staaten
                            End Select
                        ' Items 5 to 10 switch to the 2.80 code family before item 11 moves to
                        ' 2.90.01, so the order of iCount is not the order of the codes.
                        Case 5 ' Document History
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.80.02.000:::" & ShowMessage(1017) ' Dokumentation
                            End Select
                        Case 6
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.80.03.000:::" & ShowMessage(2036) ' Vorlagen
                            End Select
                        Case 7
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.80.04.000:::" & ShowMessage(3423) ' Korrespondenz
                            End Select
                        Case 8 ' Telephon
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.80.05.000:::" & ShowMessage(2082) ' Zentrale
                            End Select
                        Case 9
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.80.06.000:::" & ShowMessage(3424) ' Telefonliste
                            End Select
                        Case 10
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.80.10.000:::" & ShowMessage(3425) ' Ideen
                            End Select
                        Case 11 ' Lookup Tables
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.01.000:::" & ShowMessage(569) ' Lookup Tables
                            End Select
                        Case 12
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.005:::" & ShowMessage(3426) ' Zahlungsbedingungen
                            End Select
                        Case 13
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.006:::" & ShowMessage(3427) ' Versandbedingungen
                            End Select
                        Case 14
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.007:::" & ShowMessage(3428) ' Rechnungsbeschreibungen
                            End Select
                        Case 15
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.008:::" & ShowMessage(3429) ' Staaten
                            End Select
                        Case 16
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.009:::" & ShowMessage(3430) ' FollowUp Status
                            End Select
                        Case 17
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.010:::" & ShowMessage(3431) ' Activity
                            End Select
                        Case 18
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.011:::" & ShowMessage(3432) ' Directions
                            End Select
                        Case 19
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.012:::" & ShowMessage(3433) ' Ansprachegruppen
                            End Select
                        Case 20
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.013:::" & ShowMessage(3434) ' Kundengruppen
                            End Select
                        Case 21
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.014:::" & ShowMessage(3435) ' Source
                            End Select
                        Case 22
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.015:::" & ShowMessage(3436) ' Branchen
                            End Select
                        Case 23
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.016:::" & ShowMessage(3437) ' Kundentyp
                            End Select
                        Case 24
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.017:::" & ShowMessage(3438) ' VIP
                            End Select
                        Case 25
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.018:::" & ShowMessage(3439) ' Project Status
                            End Select
                        Case 26
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.019:::" & ShowMessage(3440) ' Priority
                            End Select
                        Case 27
                            Select Case nLevel
                                Case 0
                                    strReturnString = "2.90.00.020:::" & ShowMessage(3441) ' Document Types
                            End Select
                    End Select ' Administration
            End Select
        Catch exc As Exception

        End Try

        ' Returns either one complete "code:::text" string or String.Empty, never Nothing, because
        ' the variable is initialised and is only ever assigned the result of an & concatenation.
        Return strReturnString

    End Function

#End Region


    ' Read the Stocks Rights that are connected to the User and return the access rights  
    ' E.g. "3.11.01.000:" and the Message Text for Level 0 (all Entries)
    Public Function GetAccessRightsStocks(ByVal iCount As Short, ByVal nLevel As Short, ByVal x As Short) As String

        ' Follows the same contract as the CRM function: at most one assignment, and an empty
        ' result for an unmatched combination or a swallowed exception.
        Dim strReturnString As String = String.Empty

        ' The catch wraps the whole selection, and nothing after an assignment can fail, so a
        ' result is either fully built or absent.
        Try
            ' Here x 0 covers purchasing, delivery, returns and warehouse operations, 1 covers
            ' components and 2 covers complaint management. Values outside 0 to 2 give an empty
            ' result.
            Select Case x

                ' Only get the rights for the Aplication Bar (x=0)
                Case 0

                    ' In group 0 only items 0 to 3 have more than one level. Items 4 to 13 answer
                    ' only to nLevel 0.
                    Select Case iCount
                        Case 0

                            Select Case nLevel
                                ' Purchase Order 
                                Case 0
                                    strReturnString = "3.10.01.000:::" & ShowMessage(2364)   ' Bestellvorschläge
                                Case 1
                                    strReturnString = "3.10.02.000:::" & ShowMessage(3543)   ' Bestellung
                                Case 2
                                    ' Suffixes glued to the dotted number, such as Arb, Ex, ArbR,
                                    ' DF and MAT, create distinct codes that share a numeric
                                    ' prefix with another entry. Any comparison must therefore use
                                    ' the full code string, not only its number part.
                                    strReturnString = "3.10.02.000Arb:::" & ShowMessage(3734)   ' Einkaufsanforderung
                                Case 10
                                    strReturnString = "3.10.02.001:::" & ShowMessage(3544)   ' erzeugen
                                Case 11
                                    strReturnString = "3.10.01.000Ex:::" & ShowMessage(3584)   ' Generieren
                                Case 12
                                Case 20
                                    strReturnString = "3.10.02.000ArbR:::" & ShowMessage(3544)   ' Einkaufsanforderung; Recht auf Arbeitsbereich für Erzeugen disjunkt
                            End Select

                        Case 1
                            Select Case nLevel
                                ' Delivery 
                                Case 0
                                    strReturnString = "3.11.01.000:::" & ShowMessage(3460)   ' Lieferung
                                Case 1
                                    strReturnString = "3.11.02.000:::" & ShowMessage(3582)   ' Lieferschein erzeugen
                                Case 2
                                    strReturnString = "3.11.03.000:::" & ShowMessage(3583)   ' Wareneingangsbuchen
                            End Select
                        Case 2
                            Select Case nLevel
                                ' Retoure 
                                Case 0
                                    strReturnString = "3.12.00.000:::" & ShowMessage(3545)   ' Retoure
                                Case 1
                                    strReturnString = "3.12.01.000:::" & ShowMessage(3546)   ' Retoure benötigt
                            End Select
                        Case 3
                            Select Case nLevel
                                ' Outbound 
                                Case 0
                                    strReturnString = "3.13.01.000:::" & ShowMessage(3547)   ' Outbound Bestellung
                                Case 1
                                    strReturnString = "3.13.02.000:::" & ShowMessage(3548)   ' Outbound Lieferung
                            End Select
                        ' Items 4 to 9 sit in the 3.40 family, but the third number does not
                        ' follow iCount. Item 8 maps to 3.40.09 and item 9 to 3.40.11.
                        Case 4
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.40.01.000:::" & ShowMessage(2303)       ' Fremdlager
                            End Select
                        Case 5
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.40.15.000:::" & ShowMessage(3549)       ' Bestellung
                            End Select
                        Case 6
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.40.16.000:::" & ShowMessage(3550)       ' Lieferung
                            End Select
                        Case 7
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.40.21.000:::" & ShowMessage(3551)       ' Umbuchung
                            End Select
                        Case 8
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.40.09.000:::" & ShowMessage(3552)       ' Bestände
                            End Select
                        Case 9
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.40.11.000:::" & ShowMessage(3553)       ' Indent
                            End Select
                        ' Item 10 returns to the 3.10 family even though it sits among the 3.40
                        ' warehouse items.
                        Case 10
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.10.10.000:::" & ShowMessage(3554)       ' Chargen
                            End Select
                        Case 11
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.40.90.000:::" & ShowMessage(3703)       ' Inventur buchen
                            End Select

                        Case 12 ' Disposition festlegen
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.10.01.000DF:::" & ShowMessage(3712)
                            End Select

                        ' Unlike every other branch in both functions, this entry's text is a
                        ' fixed literal rather than a ShowMessage lookup. It is therefore the same
                        ' on every call and cannot make this branch throw.
                        Case 13
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.60.00.000MAT:::Material löschen"
                            End Select
                    End Select

                ' Component 
                Case 1
                    ' Component items run from 0 to 11, all at level 0. Several of them reuse
                    ' message numbers from other entries; for example, item 7 shows the text for
                    ' 3545, the same number the group 0 return entry uses.
                    Select Case iCount
                        Case 0
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.30.01.000:::" & ShowMessage(3555)   ' alle Komponenten
                            End Select
                        Case 1
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.30.01.001:::" & ShowMessage(3556)   ' meine Komponenten
                            End Select
                        Case 2
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.30.01.002:::" & ShowMessage(3557)   ' Station
                            End Select
                        Case 3
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.30.01.003:::" & ShowMessage(3510)   ' Wartungsvertragskomponenten
                            End Select
                        Case 4
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.30.10.000:::" & ShowMessage(3558)   ' Chargen
                            End Select
                        Case 5
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.30.01.004:::" & ShowMessage(3559)   '  Inventorisieren
                            End Select
                        Case 6
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.30.01.005:::" & ShowMessage(3560)   ' Seriennummer bearbeiten
                            End Select
                        Case 7
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.30.04.000:::" & ShowMessage(3545)   ' Retoure
                            End Select
                        Case 8
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.30.09.000:::" & ShowMessage(3421)   ' Bestellung
                            End Select
                        ' Item 9 carries a 3.10 code even though it lies in the components group,
                        ' so the group cannot be derived from the code prefix.
                        Case 9
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.10.04.050:::" & ShowMessage(3561)   ' Reservierung
                            End Select
                        Case 10
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.30.06.000:::" & ShowMessage(3562)   ' Bewegungsprofile
                            End Select
                        Case 11
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.30.11.000:::" & ShowMessage(3563)   ' Kundeneigentum
                            End Select
                    End Select

                ' Complaint Management
                Case 2
                    ' Complaint items run from 0 to 12, all at level 0. Their codes all start with
                    ' 3.80, but the third number follows no order of iCount: items 0 to 3 map to
                    ' 05, 03, 01 and 15.
                    Select Case iCount
                        Case 0
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.80.05.000:::" & ShowMessage(3564)  ' Neu
                            End Select
                        Case 1
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.80.03.000:::" & ShowMessage(3565)  ' offen
                            End Select
                        Case 2
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.80.01.000:::" & ShowMessage(3566)  ' meine
                            End Select
                        Case 3
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.80.15.000:::" & ShowMessage(3567)  ' alle
                            End Select
                        Case 4
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.80.14.000:::" & ShowMessage(3568)  ' geschlossen
                            End Select
                        Case 5
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.80.04.001:::" & ShowMessage(3569)  ' Message
                            End Select
                        Case 6
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.80.02.000:::" & ShowMessage(3570)  ' Inquiry
                            End Select
                        Case 7
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.80.10.000:::" & ShowMessage(3476)  ' Komponenten
                            End Select
                        Case 8
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.80.11.000:::" & ShowMessage(3571)  ' Reklamationsart
                            End Select
                        Case 9
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.80.08.000:::" & ShowMessage(3004)  '  Reklamationsgrund
                            End Select
                        Case 10
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.80.06.000:::" & ShowMessage(2368)  ' Wiedervorlage
                            End Select
                        Case 11
                            Select Case nLevel
                                Case 0
                                    strReturnString = "3.80.12.000:::" & ShowMessage(3572)
                            End Select
                        Case 12
                            Select Case nLevel
                                Case 0
                                    ' This item appends Arb to its code and shares message 3734
                                    ' with purchase order level 2 in group 0. The two codes still
                                    ' differ in their numbers.
                                    strReturnString = "3.80.13.000Arb:::" & ShowMessage(3734)
                            End Select
                    End Select
            End Select
        Catch exc As Exception

        End Try

        ' Uses the same return rule as the CRM function: a complete entry or String.Empty. The
        ' caller cannot tell an unknown combination from a failed message lookup.
        Return strReturnString

    End Function

End Class
