' Shows operating system, processor and motherboard details in three two-column list views when
' the form loads. The load handler calls ShowLabels on the form, then ShowItems, then sets the
' column headers from g_Messages. ShowItems runs one WMI query each for Win32_OperatingSystem,
' Win32_Processor and Win32_BaseBoard. For each property it adds a labelled row and writes the
' value into that row's second column.
Imports System.Management

Public Class frmSysInfo

    ''' <summary>
    ''' The empty Catch drops any exception from ShowLabels or the header lookups silently, and the
    ''' form still opens.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' If this throws, control jumps straight to the Catch, so neither the lists nor the
            ' column headers are filled.
            ShowLabels(Me)

            ShowItems()

            ' All three lists use message nBase3 + 89 (Item) for the first column and nBase3 + 90
            ' (Value) for the second.
            ListView1.Columns(0).Text = g_Messages.ShowMessage(globalvars.nBase3 + 89)
            ListView1.Columns(1).Text = g_Messages.ShowMessage(globalvars.nBase3 + 90)
            ListView2.Columns(0).Text = g_Messages.ShowMessage(globalvars.nBase3 + 89)
            ListView2.Columns(1).Text = g_Messages.ShowMessage(globalvars.nBase3 + 90)
            ListView3.Columns(0).Text = g_Messages.ShowMessage(globalvars.nBase3 + 89)
            ListView3.Columns(1).Text = g_Messages.ShowMessage(globalvars.nBase3 + 90)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each row is added by its label and then gets its value through a fixed index into Items, so
    ''' this relies on every list being empty on entry and on rows being added in exactly the order
    ''' written.
    ''' </summary>
    Private Sub ShowItems()
        Try
            ' Reused as the loop variable for all three queries; For Each casts each result of Get
            ' to ManagementObject.
            Dim objWMIService As Management.ManagementObject

            ListView1.Items.Add("OS Name")
            ' The OS name comes from My.Computer.Info rather than WMI, so row 0 exists even if the
            ' query below returns nothing.
            ListView1.Items(0).SubItems.Add(My.Computer.Info.OSFullName)

            ' With no scope given, the searcher queries the local machine's default WMI namespace.
            Dim collection As New ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")
            For Each objWMIService In collection.Get()
                ' Rows 1 and 2 follow the OS name row; with major 1 and minor 0 the value reads as
                ' the OS version followed by " Service Pack 1.0".
                ListView1.Items.Add("Version")
                ' A property that comes back as Nothing is shown empty.
                ListView1.Items(1).SubItems.Add(My.Computer.Info.OSVersion & " Service Pack " & _
                    objWMIService("ServicePackMajorVersion")?.ToString & "." & _
                    objWMIService("ServicePackMinorVersion")?.ToString)

                ListView1.Items.Add("OS Manufacturer")
                ListView1.Items(2).SubItems.Add(objWMIService("Manufacturer")?.ToString())
            Next

            ' Eighteen processor rows at indexes 0 to 17; coded properties such as Architecture,
            ' Availability, CpuStatus, Family and ProcessorType appear as their raw numbers, not
            ' as names.
            Dim collection2 As New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
            For Each objWMIService In collection2.Get()
                ListView2.Items.Add("Address Width")
                ListView2.Items(0).SubItems.Add(objWMIService("AddressWidth")?.ToString)

                ListView2.Items.Add("Architecture")
                ListView2.Items(1).SubItems.Add(objWMIService("Architecture")?.ToString)

                ListView2.Items.Add("Availability")
                ListView2.Items(2).SubItems.Add(objWMIService("Availability")?.ToString)

                ListView2.Items.Add("CPU Status")
                ListView2.Items(3).SubItems.Add(objWMIService("CpuStatus")?.ToString)

                ListView2.Items.Add("Processor Clock Speed")
                ListView2.Items(4).SubItems.Add(objWMIService("CurrentClockSpeed")?.ToString)

                ListView2.Items.Add("Data Width")
                ListView2.Items(5).SubItems.Add(objWMIService("DataWidth")?.ToString)

                ListView2.Items.Add("Description")
                ListView2.Items(6).SubItems.Add(objWMIService("Description")?.ToString)

                ListView2.Items.Add("Device ID")
                ListView2.Items(7).SubItems.Add(objWMIService("DeviceID")?.ToString)

                ListView2.Items.Add("Ext Clock")
                ListView2.Items(8).SubItems.Add(objWMIService("ExtClock")?.ToString)

                ListView2.Items.Add("Family")
                ListView2.Items(9).SubItems.Add(objWMIService("Family")?.ToString)

                ListView2.Items.Add("L2 Cache Size")
                ListView2.Items(10).SubItems.Add(objWMIService("L2CacheSize")?.ToString)

                ListView2.Items.Add("Manufacturer")
                ListView2.Items(11).SubItems.Add(objWMIService("Manufacturer")?.ToString)

                ListView2.Items.Add("Name")
                ' LTrim strips leading spaces from the processor name before display; trailing
                ' spaces are kept.
                ListView2.Items(12).SubItems.Add(LTrim(objWMIService("Name")?.ToString))

                ListView2.Items.Add("Processor Id")
                ListView2.Items(13).SubItems.Add(objWMIService("ProcessorId")?.ToString)

                ListView2.Items.Add("Processor Type")
                ListView2.Items(14).SubItems.Add(objWMIService("ProcessorType")?.ToString)

                ListView2.Items.Add("Socket Designation")
                ListView2.Items(15).SubItems.Add(objWMIService("SocketDesignation")?.ToString)

                ListView2.Items.Add("Status Information")
                ListView2.Items(16).SubItems.Add(objWMIService("StatusInfo")?.ToString)

                ListView2.Items.Add("Version")
                ListView2.Items(17).SubItems.Add(objWMIService("Version")?.ToString)
            Next

            ' Seven board rows at indexes 0 to 6; Boolean properties such as HostingBoard and
            ' PoweredOn show as True or False.
            Dim collection3 As New ManagementObjectSearcher("SELECT * FROM Win32_BaseBoard")
            For Each objWMIService In collection3.Get()
                ListView3.Items.Add("Description")
                ListView3.Items(0).SubItems.Add(objWMIService("Description")?.ToString)

                ListView3.Items.Add("Hosting Board")
                ListView3.Items(1).SubItems.Add(objWMIService("HostingBoard")?.ToString)

                ListView3.Items.Add("Manufacturer")
                ListView3.Items(2).SubItems.Add(objWMIService("Manufacturer")?.ToString)

                ListView3.Items.Add("Name")
                ListView3.Items(3).SubItems.Add(objWMIService("Name")?.ToString)

                ListView3.Items.Add("Powered On")
                ListView3.Items(4).SubItems.Add(objWMIService("PoweredOn")?.ToString)

                ListView3.Items.Add("Product")
                ListView3.Items(5).SubItems.Add(objWMIService("Product")?.ToString)

                ListView3.Items.Add("Serial Number")
                ListView3.Items(6).SubItems.Add(objWMIService("SerialNumber")?.ToString)

            Next

        Catch ex As Exception
            ' Filling stops at the first failure and its message is shown; rows already added
            ' stay, and the exception does not reach the load handler, which goes on to set the
            ' headers.
            MsgBox(ex.Message.ToString)
        End Try
    End Sub

End Class
