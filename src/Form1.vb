''' <summary>
''' Lists the x86 print driver names found in the local machine registry in a checked list, then
''' checks each ticked driver against the "Printer Driver" value of every installed printer. Button1
''' must run first so lbDrivers has items to tick. Button3 then calls GenerateFiles, which logs each
''' match to txtLog, writes a UNC path line per match to txtCombined, and logs any ticked driver
''' that no printer uses. The four Version methods share one pattern, each reading a different
''' Version-N driver key and appending its subkey names. computerName is filled only inside
''' GenerateFiles.
''' </summary>
Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Main application entry point. "
    <STAThread()> Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New Form1)
    End Sub
#End Region

    ''' <summary>
    ''' Late-bound COM object created when the form is constructed; it is used only to expand
    ''' %COMPUTERNAME%.
    ''' </summary>
    Private Shell As Object = CreateObject("WScript.Shell")
    Private computerName As String

    'Scan The registry for Drivers 
    Private Sub Version0()
        Dim subkey As Microsoft.Win32.RegistryKey
        Dim driverVersion As String
        Dim a As Integer
        ' OpenSubKey opens the key read-only, so no write rights to HKLM are needed, and returns
        ' Nothing for a missing key, which simply gives no entries.
        subkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\Print\Environments\Windows NT x86\Drivers\Version-0")
        If subkey Is Nothing Then Exit Sub
        Dim allkeys() As String = subkey.GetSubKeyNames
        ' The subkey names are already copied into the array, so closing the key here does not
        ' affect the loop.
        subkey.Close()
        If allkeys.Length > 0 Then
            For a = 0 To allkeys.Length - 1
                driverVersion = allkeys(a)
                lbDrivers.Items.Add(driverVersion)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Same as Version0 for the Version-1 key; items are appended, not replaced, so a driver name
    ''' present under several versions appears in the list more than once.
    ''' </summary>
    Private Sub Version1()
        Dim subkey As Microsoft.Win32.RegistryKey
        Dim driverVersion As String
        Dim a As Integer
        subkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\Print\Environments\Windows NT x86\Drivers\Version-1")
        If subkey Is Nothing Then Exit Sub
        Dim allkeys() As String = subkey.GetSubKeyNames
        subkey.Close()
        If allkeys.Length > 0 Then
            For a = 0 To allkeys.Length - 1
                driverVersion = allkeys(a)
                lbDrivers.Items.Add(driverVersion)
            Next
        End If
    End Sub
    Private Sub Version2()
        Dim subkey As Microsoft.Win32.RegistryKey
        Dim driverVersion As String
        Dim a As Integer
        subkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\Print\Environments\Windows NT x86\Drivers\Version-2")
        If subkey Is Nothing Then Exit Sub
        Dim allkeys() As String = subkey.GetSubKeyNames
        subkey.Close()
        If allkeys.Length > 0 Then
            For a = 0 To allkeys.Length - 1
                driverVersion = allkeys(a)
                lbDrivers.Items.Add(driverVersion)
            Next
        End If
    End Sub
    Private Sub Version3()
        Dim subkey As Microsoft.Win32.RegistryKey
        Dim driverVersion As String
        Dim a As Integer
        subkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\Print\Environments\Windows NT x86\Drivers\Version-3")
        If subkey Is Nothing Then Exit Sub
        Dim allkeys() As String = subkey.GetSubKeyNames
        subkey.Close()
        If allkeys.Length > 0 Then
            For a = 0 To allkeys.Length - 1
                driverVersion = allkeys(a)
                lbDrivers.Items.Add(driverVersion)
            Next
        End If

    End Sub

    Private Sub PrintersInstalled()
        Dim printers As Microsoft.Win32.RegistryKey
        Dim printer As String
        Dim b As Integer
        printers = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\Print\Printers")
        If printers Is Nothing Then Exit Sub
        Dim pallkeys() As String = printers.GetSubKeyNames
        printers.Close()
        If pallkeys.Length > 0 Then
            For b = 0 To pallkeys.Length - 1
                printer = pallkeys(b)
            Next
        End If
    End Sub

    Private Sub GenerateFiles()

        'Set environment variable to print out to paste into the respective files for incorporation.
        computerName = Shell.ExpandEnvironmentStrings("%COMPUTERNAME%")

        'Set values for opening the specific sections of the registry
        Dim subkey As Microsoft.Win32.RegistryKey
        Dim CDriver As Object
        Dim a As Integer
        Dim subpnt As Microsoft.Win32.RegistryKey
        Dim pvalue As Object
        Dim used As New ArrayList

        subkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\Print\Printers")
        ' A missing Printers key gives an empty array, so nothing is matched and every ticked
        ' driver is later reported as unused.
        Dim allkeys() As String = If(subkey Is Nothing, New String() {}, subkey.GetSubKeyNames)
        If subkey IsNot Nothing Then subkey.Close()
        If allkeys.Length > 0 Then
            For a = 0 To allkeys.Length - 1
                ' Each printer subkey is opened by the name just enumerated, and only its "Printer
                ' Driver" value is read.
                subpnt = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\Print\Printers\" + allkeys(a))
                pvalue = subpnt.GetValue("Printer Driver")
                subpnt.Close()
                For Each CDriver In lbDrivers.CheckedItems
                    ' Every ticked driver is compared with this printer's driver, so a printer can
                    ' produce a line for each matching entry, including duplicate names from the
                    ' driver versions.
                    If CDriver = pvalue Then
                        ' used may collect the same driver several times when printers share it;
                        ' it only serves the Contains test below.
                        used.Add(CDriver)
                        txtLog.AppendText(allkeys(a) + " uses " & CDriver & vbCrLf)
                        ' Writes the printer's UNC path twice, separated by a comma, for example
                        ' computer PC01 and printer HP4 give "\\PC01\HP4,\\PC01\HP4".
                        txtCombined.AppendText("\\" + computerName + "\" + allkeys(a) + "," + "\\" + computerName + "\" + allkeys(a) + vbCrLf)
                    End If
                Next
            Next
        End If
        ' Second pass, after all printers are checked, so a driver is reported only if no printer
        ' matched it.
        For Each CDriver In lbDrivers.CheckedItems
            If Not used.Contains(CDriver) Then
                txtLog.AppendText("Driver " & CDriver & " is not in use by any printer object" & vbCrLf)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Clearing first keeps repeated scans from duplicating entries, but it also drops any ticks
    ''' the user had set.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        lbDrivers.Items.Clear()
        Version0()
        Version1()
        Version2()
        Version3()

    End Sub

    ''' <summary>
    ''' GenerateFiles appends to txtLog and txtCombined without clearing them, so each click adds to
    ''' the earlier output.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        GenerateFiles()

    End Sub
End Class
