' Maps a numeric selector triple to one access-right entry string for several rights areas of the
' Messages class. Each public function walks nested Select Case blocks keyed by rights group, item
' index and level, then builds a string from a dotted right code, the separator ":::" and the text
' ShowMessage returns for a fixed message number. The functions share no state and need no call
' order. Each starts from String.Empty and returns that value unchanged when no case matches or
' when building the string raises an exception, so an empty result always means no entry was
' produced.
Imports fenmeTia

Partial Public Class Messages

#Region "Access Rights Messages"
    ''' <summary>
    ''' Funzione che fornisce i messaggi per i diritti di accesso relativi alle retribuzioni
    ''' </summary>
    ''' <param name="x">identificativo del gruppo di diritti</param>
    ''' <param name="iCount">numero progressivo del messaggio interno al gruppo di diritti</param>
    ''' <param name="nLevel">identificativo del livello del messaggio</param>
    Public Function GetAccessRightsSalary(ByVal iCount As Short, ByVal nLevel As Short, ByVal x As Short) As String
        'versione 1.14 - 17/09/2007
        Dim sReturn As String = String.Empty

        ' The Catch below is empty, so any exception raised while evaluating ShowMessage is
        ' swallowed. The assignment to sReturn never happens in that case, and the function
        ' returns String.Empty as if the triple had matched nothing.
        Try

            Select Case x
                Case 0 'Salary
                    ' Within group 0, items 0 to 3 are handled. Any other iCount leaves the result
                    ' empty.
                    Select Case iCount
                        Case 0 'gestione retribuzioni
                            ' Item 0 is the only entry in this function with a second level. Every
                            ' other item answers only nLevel 0, so nLevel 1 for them returns
                            ' String.Empty.
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.10.00.000:::" & ShowMessage(3159)
                                Case 1
                                    sReturn = "17.10.01.000:::" & ShowMessage(3159) & " " & ShowMessage(535)
                            End Select
                        Case 1 'gestione coefficienti ritenuta d'acconto
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.20.00.000:::" & ShowMessage(526)
                            End Select
                        Case 2 'gestione tariffe inail
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.59.00.000:::" & ShowMessage(3465)
                            End Select
                        Case 3 'gestione retribuzione figurativa lsu lpu
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.60.00.000:::" & ShowMessage(3521)
                            End Select
                    End Select
                ' Group 1 covers items 0 to 12. Most of its codes fall under 17.42, but items 3,
                ' 9, 10, 11 and 12 use other prefixes, so the code cannot be derived from the item
                ' index.
                Case 1 'Prassi
                    Select Case iCount
                        Case 0 'limiti contributivi
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.42.01.000:::" & ShowMessage(3580)
                            End Select
                        Case 1 'imponibili interrotti attivi
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.42.02.000:::" & ShowMessage(3522)
                            End Select
                        Case 2 'figurativa passiva interrotti attivi
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.42.03.000:::" & ShowMessage(3523)
                            End Select
                        Case 3 'anticipazioni
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.43.00.000:::" & ShowMessage(3524)
                            End Select
                        Case 4 'dettagli retributivi figurativa
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.42.09.000:::" & ShowMessage(3525)
                            End Select
                        Case 5 'imponibili interrotti passivi
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.42.06.000:::" & ShowMessage(3581)
                            End Select
                        Case 6 'flussi retributivi
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.42.07.000:::" & ShowMessage(3526)
                            End Select
                        Case 7 'dati inps
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.42.08.000:::" & ShowMessage(3587)
                            End Select
                        Case 8 'ferie non godute attive
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.42.10.000:::" & ShowMessage(3527)
                            End Select
                        Case 9 'conciliazioni
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.92.00.000:::" & ShowMessage(3528)
                            End Select
                        Case 10 'pubblicazione web
                            Select Case nLevel
                                Case 0
                                    ' Message 526 is also used for group 0 item 1, so two
                                    ' different right codes carry the same text. Only the code
                                    ' part tells them apart.
                                    sReturn = "17.40.00.000:::" & ShowMessage(526)
                            End Select
                        Case 11 'output retributivo
                            Select Case nLevel
                                Case 0
                                    ' This reuses message 3521 from group 0 item 3, under a
                                    ' different code.
                                    sReturn = "17.60.02.000:::" & ShowMessage(3521)
                            End Select
                        Case 12 'causali giustificativi assenze non programmate
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.41.00.000:::" & ShowMessage(3529)
                            End Select
                    End Select
                ' Group 2 items 0 to 9 map mostly to codes 17.22.00.xxx, with the last segment
                ' varying. For example, item 2 ends in .006 and item 9 ends in .004, so the item
                ' order does not follow the code order.
                Case 2 'Contributi
                    Select Case iCount
                        Case 0 'inail
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.21.00.000:::" & ShowMessage(117)
                            End Select
                        Case 1 'previndai
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.22.00.000:::" & ShowMessage(108)
                            End Select
                        Case 2 'enpdedp
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.22.00.006:::" & ShowMessage(3530)
                            End Select
                        Case 3 'helios
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.22.00.002:::" & ShowMessage(114)
                            End Select
                        Case 4 'ex enpals
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.22.00.003:::" & ShowMessage(110)
                            End Select
                        Case 5 'inps gestione separata
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.22.00.009:::" & ShowMessage(3531)
                            End Select
                        Case 6 'ex inpdai
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.22.00.001:::" & ShowMessage(109)
                            End Select
                        Case 7 'inpgi
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.22.00.007:::" & ShowMessage(3532)
                            End Select
                        Case 8 'ex enel
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.22.00.008:::" & ShowMessage(113)
                            End Select
                        Case 9 'inps-lsu
                            Select Case nLevel
                                Case 0
                                    sReturn = "17.22.00.004:::" & ShowMessage(3533)
                            End Select
                    End Select
            End Select
        Catch ex As Exception

        End Try

        ' Reached on every path, including unmatched selectors and swallowed exceptions.
        Return sReturn
    End Function

    ''' <summary>
    ''' Funzione che fornisce i messaggi per i diritti di accesso Web Panel
    ''' </summary>
    ''' <param name="x">identificativo del gruppo di diritti</param>
    ''' <param name="iCount">numero progressivo del messaggio interno al gruppo di diritti</param>
    ''' <param name="nLevel">identificativo del livello del messaggio</param>
    Public Function GetAccessRightsWebPanel(ByVal iCount As Short, ByVal nLevel As Short, ByVal x As Short) As String
        'versione 1.14 - 19/10/2007
        Dim sReturn As String = String.Empty

        ' Exceptions from ShowMessage are swallowed here too, leaving the empty default.
        Try

            ' Only the triple x = 0, iCount = 0, nLevel = 0 produces an entry. Any other
            ' combination returns String.Empty.
            Select Case x
                Case 0 'servizio web
                    Select Case iCount
                        Case 0
                            Select Case nLevel
                                Case 0
                                    sReturn = "35.01.00.001:::" & ShowMessage(3833)
                            End Select
                    End Select
            End Select
        Catch ex As Exception

        End Try

        Return sReturn
    End Function

    ''' <summary>
    ''' Funzione che fornisce i messaggi per i diritti di accesso F&amp;A
    ''' </summary>
    ''' <param name="x">identificativo del gruppo di diritti</param>
    ''' <param name="iCount">numero progressivo del messaggio interno al gruppo di diritti</param>
    ''' <param name="nLevel">identificativo del livello del messaggio</param>
    Public Function GetAccessRightsFA(ByVal iCount As Short, ByVal nLevel As Short, ByVal x As Short) As String
        'versione 1.14 - 21/09/2007
        Dim sReturn As String = String.Empty

        Try

        Catch ex As Exception

        End Try

        Return sReturn
    End Function

    ''' <summary>
    ''' Funzione che fornisce i messaggi per i diritti di accesso tools
    ''' </summary>
    ''' <param name="x">identificativo del gruppo di diritti</param>
    ''' <param name="iCount">numero progressivo del messaggio interno al gruppo di diritti</param>
    ''' <param name="nLevel">identificativo del livello del messaggio</param>
    Public Function GetAccessRightsTools(ByVal iCount As Short, ByVal nLevel As Short, ByVal x As Short) As String
        'versione 1.14 - 18/10/2007
        Dim sReturn As String = String.Empty

        ' The empty Catch gives the same empty-string result on failure as in the other functions.
        Try

            ' Items 0 to 14 are matched here. Values outside that range fall through to the empty
            ' default.
            Select Case iCount
                Case 0 'utenti
                    Select Case nLevel
                        Case 0
                            sReturn = "2.90.03.000:::" & ShowMessage(3587)
                        Case 1
                            sReturn = "2.90.02.000:::" & ShowMessage(3588)
                    End Select

                ' Codes in this function begin with 1, 2 or 3 rather than 17, so the leading
                ' segment differs across the items of a single call.
                Case 1 'ldap utenti
                    Select Case nLevel
                        Case 0
                            sReturn = "2.40.07.000:::" & ShowMessage(3589)
                    End Select
                Case 2 'ldap applicazioni
                    Select Case nLevel
                        Case 0
                            sReturn = "3.40.20.000:::" & ShowMessage(3590)
                    End Select
                Case 3 'miscellanea secondo anagrafico
                    Select Case nLevel
                        Case 0
                            sReturn = "1.40.20.000:::" & ShowMessage(3594)
                    End Select
                Case 4 'assicurazioni ore lavorative
                    Select Case nLevel
                        Case 0
                            sReturn = "1.40.30.000:::" & ShowMessage(3595)
                    End Select
                Case 5 'ccnl nazionali
                    Select Case nLevel
                        Case 0
                            sReturn = "1.40.04.000:::" & ShowMessage(2236)
                    End Select
                Case 6 'tabelle generali
                    Select Case nLevel
                        Case 0
                            sReturn = "1.40.06.000:::" & ShowMessage(3159)
                    End Select
                Case 7 'ccnl aziendali
                    Select Case nLevel
                        Case 0
                            ' The code differs from item 5 only in its last segment (.001 versus
                            ' .000), with a different message number.
                            sReturn = "1.40.04.001:::" & ShowMessage(3591)
                    End Select
                Case 8 'spese
                    Select Case nLevel
                        Case 0
                            sReturn = "1.40.40.000:::" & ShowMessage(3596)
                    End Select
                Case 9 'dotazioni strumentali
                    Select Case nLevel
                        Case 0
                            ' Items 9 and 12 share the "1.20" prefix but differ in the third
                            ' segment.
                            sReturn = "1.20.03.000:::" & ShowMessage(3592)
                    End Select
                Case 10 'cedolino
                    Select Case nLevel
                        Case 0
                            sReturn = "1.10.03.000:::" & ShowMessage(3593)
                    End Select
                Case 11 'agenda
                    Select Case nLevel
                        Case 0
                            sReturn = "1.40.11.000:::" & ShowMessage(3597)
                    End Select
                Case 12 'documenti anagrafici
                    Select Case nLevel
                        Case 0
                            sReturn = "1.20.00.000:::" & ShowMessage(3598)
                    End Select
                Case 13 'comunicazioni aziendali
                    Select Case nLevel
                        Case 0
                            sReturn = "1.10.05.000:::" & ShowMessage(3599)
                    End Select
                Case 14 'messaggi utente
                    Select Case nLevel
                        Case 0
                            sReturn = "1.10.06.000:::" & ShowMessage(3600)
                    End Select
            End Select

        Catch ex As Exception

        End Try

        ' Returns either a matched "code:::text" string or String.Empty.
        Return sReturn
    End Function
#End Region

End Class
