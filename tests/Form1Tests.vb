''' <summary>
''' Drives Form1 as a user does, on a registry of its own: Mono reads MONO_REGISTRY_PATH once, at the first
''' registry call, so every test shares the one made here.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' Path of the print key folder in the private registry; it ends in a slash so that key names
    ''' can be joined to it with &amp;.
    ''' </summary>
    Private Shared ReadOnly print As String

    Shared Sub New()
        ' A random folder under the temp path keeps each run's registry apart from earlier runs.
        Dim root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        print = Path.Combine(root, "LocalMachine/system/currentcontrolset/control/print/")
        ' Drivers sit under version-1 and version-3 only, with no values; no version-0 folder
        ' exists, which the second test checks is still true afterwards.
        Key(print & "environments/windows nt x86/drivers/version-1/HP LaserJet 4", Nothing)
        Key(print & "environments/windows nt x86/drivers/version-3/Canon iR", Nothing)
        Key(print & "environments/windows nt x86/drivers/version-3/Generic Text Only", Nothing)
        ' Printer keys hold the driver name, so two printers share one driver and no printer uses
        ' Generic Text Only.
        Key(print & "printers/lab", "HP LaserJet 4")
        Key(print & "printers/front desk", "HP LaserJet 4")
        Key(print & "printers/office", "Canon iR")
        ' This is set after the files are written but before any test touches the registry, so the
        ' first registry call reads it.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", root)
        ' This gives the \\PC1 prefix that the combined list expects.
        Environment.SetEnvironmentVariable("COMPUTERNAME", "PC1")
    End Sub

    Private Shared Sub Key(ByVal folder As String, ByVal driver As String)
        Directory.CreateDirectory(folder)
        ' A driver of Nothing writes an empty values element, which makes a key with no values.
        File.WriteAllText(Path.Combine(folder, "values.xml"), If(driver Is Nothing, "<values/>",
            "<values><value name=""Printer Driver"" type=""string"">" & driver & "</value></values>"))
    End Sub

    Private Shared Function Shown() As Form1
        Dim form As New Form1
        form.Show()
        Return form
    End Function

    Private Shared Function Lines(ByVal box As Control) As String()
        ' Empty entries, such as one after a trailing line break, are dropped, and sorting means
        ' line order does not matter.
        Dim all As String() = box.Text.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Array.Sort(all)
        Return all
    End Function

    <Fact> Public Sub StartShowsTheLabelsAndAnEmptyDriverList()
        Using form As Form1 = Shown()
            Assert.Equal("Drivers Installed:", form.Controls("lblPrintersInstalled").Text)
            Assert.Equal("List File Generation:", form.Controls("lblListFile").Text)
            Assert.Equal("Printers That Use Driver:", form.Controls("lblPrintersUsed").Text)
            Assert.Empty(CType(form.Controls("lbDrivers"), CheckedListBox).Items)
        End Using
    End Sub

    <Fact> Public Sub GenerateListShowsEachDriverOnceOnEveryClickAndCreatesNoMissingKey()
        Using form As Form1 = Shown()
            CType(form.Controls("Button1"), Button).PerformClick()
            ' A second click must replace the list, not add to it, so each driver still appears
            ' once.
            CType(form.Controls("Button1"), Button).PerformClick()
            Dim drivers As New List(Of String)(CType(form.Controls("lbDrivers"), CheckedListBox).Items.Cast(Of String))
            drivers.Sort()
            Assert.Equal(New String() {"Canon iR", "Generic Text Only", "HP LaserJet 4"}, drivers)
            Assert.False(Directory.Exists(print & "environments/windows nt x86/drivers/version-0"))
        End Using
    End Sub

    <Fact> Public Sub GenerateListFileLogsUsersOfTickedDriversAndTickedDriversNoPrinterUses()
        Using form As Form1 = Shown()
            Dim drivers As CheckedListBox = CType(form.Controls("lbDrivers"), CheckedListBox)
            CType(form.Controls("Button1"), Button).PerformClick()
            ' Canon iR stays unticked, so office must not appear in either box.
            drivers.SetItemChecked(drivers.Items.IndexOf("HP LaserJet 4"), True)
            drivers.SetItemChecked(drivers.Items.IndexOf("Generic Text Only"), True)
            CType(form.Controls("Button3"), Button).PerformClick()
            Assert.Equal(New String() {"Driver Generic Text Only is not in use by any printer object",
                                       "front desk uses HP LaserJet 4", "lab uses HP LaserJet 4"}, Lines(form.Controls("txtLog")))
            ' Each line is \\PC1\printer written twice with a comma between.
            Assert.Equal(New String() {"\\PC1\front desk,\\PC1\front desk", "\\PC1\lab,\\PC1\lab"}, Lines(form.Controls("txtCombined")))
        End Using
    End Sub
End Class
