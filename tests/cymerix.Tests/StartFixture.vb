Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports cymerix
Imports Xunit

' The program's forms and globals are shared by all tests, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts cymerix once as the README's start command does, on a run folder in the temp folder:
''' Sub Main (through frmMain's constructor) with the demo, a new company "Test AG" created in
''' frmCreateDatabase and opened, then frmMain shown, whose first year (frmNewYear) is entered so
''' that frmRecording opens. Job tests call Start and then work in OnUi with the open company.
''' </summary>
Public Module StartFixture
    ''' <summary>Answers to modal windows by form name; others (message boxes) are closed.</summary>
    Public ReadOnly Answers As New Dictionary(Of String, Action(Of Form))
    ''' <summary>Captions of the message boxes closed so far.</summary>
    Public ReadOnly Closed As New List(Of String)
    ''' <summary>The run folder: INNTACT.INI, data/INNTACT.MDB and the company data/Test_AG.MDB.</summary>
    Public Folder As String
    ''' <summary>frmRecording as frmMain's Shown opened it, and whether it showed inside frmMain then.</summary>
    Public Recording As frmRecording, RecordingInMain As Boolean
    Private ui As Control
    Private failure As Exception
    Private busy As Boolean
    Private ReadOnly handled As New HashSet(Of Form)

    ''' <summary>
    ''' Runs job on the program's UI thread (the default form instances live there) and waits for
    ''' it; an exception in job is thrown here.
    ''' </summary>
    Public Sub OnUi(ByVal job As Action, Optional ByVal nSeconds As Integer = 120)
        If ui Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim t As New Thread(Sub()
                Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                ui = New Control()
                Dim h As IntPtr = ui.Handle
                Dim timer As New Windows.Forms.Timer With {.Interval = 100}
                AddHandler timer.Tick, AddressOf Answer
                timer.Start()
                ready.Set()
                Application.Run()
            End Sub)
            t.IsBackground = True
            t.SetApartmentState(ApartmentState.STA)
            ' A modal window left open keeps the test domain from unloading: end the run, failed.
            ' Else the UI thread ends its message loop before the domain unloads, so no paint is aborted.
            AddHandler AppDomain.CurrentDomain.DomainUnload, Sub()
                If busy OrElse Application.OpenForms.Cast(Of Form).Any(Function(f) f.Modal) Then Environment.Exit(1)
                ui.BeginInvoke(New Action(AddressOf Application.ExitThread))
                t.Join(30000)
            End Sub
            t.Start()
            ready.WaitOne()
        End If
        Dim err As Exception = Nothing
        Dim done As New ManualResetEvent(False)
        ui.BeginInvoke(New Action(Sub()
            busy = True
            Try
                job()
            Catch ex As Exception
                err = ex
            End Try
            busy = False
            done.Set()
        End Sub))
        If Not done.WaitOne(nSeconds * 1000) Then Throw New TimeoutException("UI job not ended; open: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name)))
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ''' <summary>
    ''' Lets the fixture answer f again: it answers each dialog instance once, so a default instance
    ''' shown again, or a dialog still disabled by one it opened in its Load, is answered later.
    ''' </summary>
    Public Sub Again(ByVal f As Form)
        handled.Remove(f)
    End Sub

    ''' <summary>
    ''' Calls c's protected handler sOn ("OnClick", "OnLostFocus", "OnActivated" ...) with
    ''' EventArgs.Empty, as a click, a focus change or the desktop raises it (Xvfb has no window
    ''' manager, so no dialog is activated when it opens).
    ''' </summary>
    Public Sub Raise(ByVal c As Control, ByVal sOn As String)
        c.GetType().GetMethod(sOn, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(EventArgs)}, Nothing).Invoke(c, {EventArgs.Empty})
    End Sub

    ' Each modal window is answered once, from the message loop, so its answer may open the next one.
    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.Visible AndAlso handled.Add(f) Then
                Dim a As Action(Of Form) = Nothing
                If Not Answers.TryGetValue(f.Name, a) Then a = Sub(box)
                    Closed.Add(box.Text)
                    box.Close()
                End Sub
                f.BeginInvoke(a, f)
            End If
        Next
    End Sub

    Public Sub Start()
        If failure IsNot Nothing Then Throw New InvalidOperationException("The start failed.", failure)
        If Folder IsNot Nothing Then Return
        Folder = Path.Combine(Path.GetTempPath(), "cymerix-" & Guid.NewGuid().ToString("N"))
        Dim src As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
        Dim ini As String = Path.Combine(Folder, "INNTACT.INI"), mdb As String = Path.Combine(Folder, "data", "INNTACT.MDB")
        Directory.CreateDirectory(Path.Combine(Folder, "data"))
        File.Copy(Path.Combine(src, "INNTACT.MDB"), mdb)
        File.WriteAllText(ini, File.ReadAllText(Path.Combine(src, "INNTACT.INI")).Replace("sMainMDB3=", "sMainMDB3=" & mdb))

        ' run.sh lets GetWindowsInntactIni find the INI through HOME and winDir; Mono fixes HOME
        ' when the process starts, so the INI is handed over while the activation dialog is open,
        ' before Main reads it. The dialog is left with Demo: no activation code, no licence service.
        ' Mono takes the program's folder from the command line, here the runner's: it gets the folder
        ' of cymerix.exe, with the report layouts that the build puts next to it.
        Answers("frmActivation") = Sub(f)
            modDeclares.profile.INIFilename = ini
            modDeclares.globalvars.g_sAppPath = Path.GetDirectoryName(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "cymerix.exe")) & "\"
            modDeclares.globalvars.sRPTPath = modDeclares.globalvars.g_sAppPath
            CType(f, frmActivation).cmd1.PerformClick()
        End Sub
        Answers("frmCompanies") = Sub(f)
            CType(f, frmCompanies).opt1.Checked = True
            CType(f, frmCompanies).cmd1.PerformClick()
        End Sub
        Answers("frmCreateDatabase") = Sub(f)
            CType(f, frmCreateDatabase).txt1.Text = "Test AG"
            CType(f, frmCreateDatabase).cmd1.PerformClick()
        End Sub
        Answers("frmNewYear") = Sub(f)
            With CType(f, frmNewYear)
                .txt0.Text = "2026"
                .msk0.Text = "01.2026"
                .msk1.Text = "12.2026"
                .cmd1.PerformClick()
            End With
        End Sub

        ' As My.Application does: the default frmMain, whose constructor runs Sub Main, then
        ' shown; its Shown asks for the first accounting year, then opens frmRecording.
        Try
            OnUi(Sub() Global.cymerix.My.MyProject.Forms.frmMain.Show())
            For i As Integer = 1 To 600
                OnUi(Sub()
                    Recording = Global.cymerix.My.MyProject.Forms.m_frmRecording
                    RecordingInMain = Recording IsNot Nothing AndAlso Recording.Visible AndAlso Recording.MdiParent Is Global.cymerix.My.MyProject.Forms.m_frmMain
                End Sub)
                If RecordingInMain Then
                    ' The data functions find their INI through HOME and winDir as run.sh sets them;
                    ' here they get the fixture's, as profile did above.
                    OnUi(Sub()
                        For Each o As Object In {modDeclares.g_DataFunctions, modDeclares.g_DataFunctionsDB}
                            CType(o.GetType().GetField("c_INI", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(o), fenmeTia.INIManager).INIFilename = ini
                        Next
                    End Sub)
                    Return
                End If
                Thread.Sleep(100)
            Next
            Throw New TimeoutException("frmRecording did not open in frmMain")
        Catch ex As Exception
            failure = ex
            Throw
        End Try
    End Sub

End Module
