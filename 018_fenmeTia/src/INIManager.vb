Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.IO
Imports System.Text

''' <summary>
''' Reads and writes INI files (plain text: [Section] lines, then Key=Value lines). Section and
''' key names match without regard to case; a missing file, section or key reads as "".
''' </summary>
Public Class INIManager

    Private m_sINIFilename As String = String.Empty

    ''' <summary>
    ''' The INI file used when a call passes "" as its file.
    ''' </summary>
    Public Property INIFilename() As String
        Get
            Return m_sINIFilename
        End Get
        Set(ByVal Value As String)
            m_sINIFilename = Value
        End Set
    End Property

    ''' <summary>
    ''' Value of sKey in sSection of sFile, or of INIFilename when sFile is "".
    ''' </summary>
    Public Function ReadProfileString(ByVal sSection As String, ByVal sKey As String, ByVal sFile As String) As String
        If sFile = "" Then sFile = m_sINIFilename
        Return ReadProfileString1(sFile, sSection, sKey)
    End Function

    ''' <summary>
    ''' Value of sKey in sSection of sFile; the file comes first here. Enclosing quotes of the
    ''' value are dropped.
    ''' </summary>
    Public Function ReadProfileString1(ByVal sFile As String, ByVal sSection As String, ByVal sKey As String) As String
        Dim sLine As String
        Dim nPos As Integer
        Dim bInSection As Boolean

        ReadProfileString1 = String.Empty
        Try
            If sFile = "" OrElse Not File.Exists(sFile) Then Exit Function
            For Each sLine In File.ReadAllLines(sFile, Encoding.Default)
                sLine = sLine.Trim
                If sLine.StartsWith("[") Then
                    bInSection = String.Equals(SectionName(sLine), Trim(sSection), StringComparison.OrdinalIgnoreCase)
                ElseIf bInSection Then
                    nPos = sLine.IndexOf("="c)
                    If nPos > 0 AndAlso String.Equals(sLine.Substring(0, nPos).Trim, Trim(sKey), StringComparison.OrdinalIgnoreCase) Then
                        sLine = sLine.Substring(nPos + 1).Trim
                        If sLine.Length >= 2 AndAlso (sLine(0) = """"c Or sLine(0) = "'"c) AndAlso sLine(sLine.Length - 1) = sLine(0) Then
                            sLine = sLine.Substring(1, sLine.Length - 2)
                        End If
                        Return sLine
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Writes sKey=sValue into sSection of sFile, or of INIFilename when sFile is "". A missing
    ''' file or section is created, an existing key is replaced in place.
    ''' </summary>
    Public Sub SaveProfileString(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String, Optional ByVal sFile As String = "")
        Dim lLines As New List(Of String)
        Dim nSection As Integer = -1
        Dim nInsert As Integer
        Dim nPos As Integer
        Dim i As Integer

        Try
            If sFile = "" Then sFile = m_sINIFilename
            If sFile = "" Then Exit Sub
            If File.Exists(sFile) Then lLines.AddRange(File.ReadAllLines(sFile, Encoding.Default))

            For i = 0 To lLines.Count - 1
                If lLines(i).Trim.StartsWith("[") AndAlso String.Equals(SectionName(lLines(i).Trim), Trim(sSection), StringComparison.OrdinalIgnoreCase) Then
                    nSection = i
                    Exit For
                End If
            Next

            If nSection < 0 Then
                lLines.Add("[" & Trim(sSection) & "]")
                lLines.Add(Trim(sKey) & "=" & sValue)
            Else
                nInsert = nSection + 1
                For i = nSection + 1 To lLines.Count - 1
                    If lLines(i).Trim.StartsWith("[") Then Exit For
                    nPos = lLines(i).IndexOf("="c)
                    If nPos > 0 AndAlso String.Equals(lLines(i).Substring(0, nPos).Trim, Trim(sKey), StringComparison.OrdinalIgnoreCase) Then
                        lLines(i) = lLines(i).Substring(0, nPos).Trim & "=" & sValue
                        nInsert = -1
                        Exit For
                    End If
                    If lLines(i).Trim <> "" Then nInsert = i + 1
                Next
                If nInsert >= 0 Then lLines.Insert(nInsert, Trim(sKey) & "=" & sValue)
            End If

            File.WriteAllLines(sFile, lLines.ToArray, Encoding.Default)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Name between the brackets of a section line.
    ''' </summary>
    Private Function SectionName(ByVal sLine As String) As String
        Dim nEnd As Integer = sLine.IndexOf("]"c)
        If nEnd < 0 Then nEnd = sLine.Length
        Return sLine.Substring(1, nEnd - 1).Trim
    End Function

    ''' <summary>
    ''' Finds the INI as the program's own GetWindowsInntactIni does: INNTACT.INI in the folder
    ''' named like the Windows folder beside the user's documents folder, copied there from the
    ''' Windows folder (with the LIC file) when missing; else the profile name of InitVars.
    ''' Returns "" when winDir is not set.
    ''' </summary>
    Public Function GetWindowsMivelorIni() As String
        Dim WinDirVar As String
        Dim lastBackslash As Integer
        Dim userFolder As String = String.Empty
        Dim myDir As String = String.Empty
        Dim iniPath As String = String.Empty
        Dim userName As String = String.Empty
        Dim csidlPath As String = ""
        Dim windowsPath As String = ""
        Dim windowsFolder As String = ""
        Dim iniVars As New InitVars

        Try
            userFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

            If userFolder <> String.Empty Then

                userFolder = userFolder.Substring(0, (userFolder.LastIndexOf("\")))
                userName = userFolder.Trim

                If Not Strings.Right(userFolder, 1) = "\" Then userFolder = userFolder + "\"

                WinDirVar = System.Environment.GetEnvironmentVariable("winDir").Trim

                If WinDirVar <> String.Empty Then
                    csidlPath = WinDirVar
                    windowsPath = WinDirVar
                    lastBackslash = WinDirVar.LastIndexOf("\")
                    WinDirVar = Strings.Right(WinDirVar, (WinDirVar.Length - (lastBackslash + 1))).Trim
                    userFolder = userFolder + WinDirVar

                    If System.IO.Directory.Exists(userFolder) Then

                        Try
                            windowsFolder = userFolder
                            userFolder = userFolder + "\INNTACT.INI"
                            myDir = userFolder.Trim

                            If Dir(myDir) = "" Then
                                iniPath = myDir
                                csidlPath = csidlPath + "\INNTACT.INI"
                                FileSystem.FileCopy(csidlPath, iniPath)
                            End If

                            windowsFolder = windowsFolder + "\INNTACT.LIC"
                            windowsFolder = windowsFolder.Trim

                            If Dir(windowsFolder) = "" Then
                                windowsPath = windowsPath + "\INNTACT.LIC"
                                FileSystem.FileCopy(windowsPath, windowsFolder)
                            End If

                        Catch ex As Exception
                        End Try

                    Else
                        ' A path like \\server\share: the INI under C:\users\<name>.
                        If userFolder.Substring(0, 2) = "\\" Then

                            lastBackslash = userName.LastIndexOf("\")
                            userName = Strings.Right(userName, (userName.Length - (lastBackslash + 1))).Trim()

                            userFolder = "C:\users\" & userName & "\" & WinDirVar & "\INNTACT.INI"
                            myDir = userFolder.Trim

                            Me.INIFilename = myDir

                            userFolder = Trim(Me.ReadProfileString("General", "sMainMDB3", ""))

                            If userFolder = "" Then
                                myDir = iniVars.GetProfileName.ToString
                            End If

                        Else
                            myDir = iniVars.GetProfileName.ToString
                        End If
                    End If

                End If
            Else
                myDir = iniVars.GetProfileName.ToString
            End If
        Catch ex As Exception
        End Try

        Return myDir.Trim
    End Function

End Class
