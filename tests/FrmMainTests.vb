' Drives frmMain as a user would, with the registry of stubs/registry (MONO_REGISTRY_PATH) and a devicelist.csv
' in the working folder, so that Load_Device_List never stops at its message box.
Public Class FrmMainTests
    Private Const Intel As String = "Intel(R) 82371SB PCI Bus Master IDE Controller"

    ' Shows a new form from the given working folder, which frmMain_Load and Load_Device_List read from.
    Private Shared Function ShowForm(folder As String) As frmMain
        Environment.CurrentDirectory = folder
        Dim form As New frmMain()
        form.Show()
        Return form
    End Function

    ' A working folder of the test's own, holding the given list rows as devicelist.csv.
    Private Shared Function NewFolder(ParamArray rows() As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        File.WriteAllLines(Path.Combine(folder, "devicelist.csv"), rows)
        Return folder
    End Function

    <Fact>
    Public Sub LoadListsEveryDeviceInstance()
        Using form As frmMain = ShowForm(AppDomain.CurrentDomain.BaseDirectory)
            Dim items = CType(form.Controls("cbxDevices"), ComboBox).Items.Cast(Of String)()
            Assert.Equal({Intel, "Realtek RTL8139 Family PCI Fast Ethernet NIC", "Realtek RTL8139 Family PCI Fast Ethernet NIC #2",
                          "Standard VGA Graphics Adapter"}, items.OrderBy(Function(s) s, StringComparer.Ordinal))
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingADeviceShowsItsIdsAndNames()
        Using form As frmMain = ShowForm(AppDomain.CurrentDomain.BaseDirectory)
            form.Controls("cbxDevices").Text = Intel
            Assert.Equal("8086", form.Controls("txtbxVendor").Text)
            Assert.Equal("7010", form.Controls("txtbxDevice").Text)
            Assert.Equal("Vendor: Intel Corporation" & vbCrLf & "Device: 82371SB PIIX3 IDE Controller" & vbCrLf,
                         form.Controls("txtbxDesc").Text)
        End Using
    End Sub

    <Fact>
    Public Sub DeviceDescHoldsOnlyTheChosenDevicesNames()
        Using form As frmMain = ShowForm(NewFolder("VEN,8086,Intel Corporation", "DEV,7010,PIIX3 IDE",
                                                    "VEN,1AF4,Red Hat Inc.", "DEV,7010,Other Device"))
            form.Controls("cbxDevices").Text = Intel
            Assert.Equal("Vendor: Intel Corporation" & vbCrLf & "Device: PIIX3 IDE" & vbCrLf, form.Controls("txtbxDesc").Text)
            form.Controls("cbxDevices").Text = "Standard VGA Graphics Adapter"
            Assert.Equal("", form.Controls("txtbxDesc").Text)
        End Using
    End Sub

    ' Under Mono 6.8, Process.Start(address) runs the executable found at the address taken as a path below the
    ' working folder (the double slash folding into one), and throws when there is none: each script logs $0,
    ' the working folder followed by the address.
    <Fact>
    Public Sub WebButtonsHandTheirAddressesToTheShell()
        Dim folder As String = NewFolder(File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "devicelist.csv")))
        Dim log As String = Path.Combine(folder, "log")
        Dim addresses() As String = {"http://www.pcidatabase.com/search.php?vendor_search_str=8086&vendor_search=Search",
                                     "http://www.google.com/search?q=drivers Intel Corporation 82371SB PIIX3 IDE Controller",
                                     "http://www.driverguide.com"}
        For Each address As String In addresses
            Dim script As String = Path.Combine(folder, address)
            Directory.CreateDirectory(Path.GetDirectoryName(script))
            File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$0"" >> '" & log & "'" & vbLf)
            Process.Start(New ProcessStartInfo("chmod", "+x """ & script & """") With {.UseShellExecute = False}).WaitForExit()
        Next
        Using form As frmMain = ShowForm(folder)
            form.Controls("cbxDevices").Text = Intel
            For Each name As String In {"btnVendorLookup", "btnSearch", "btnDriverGuide"}
                CType(form.Controls(name), Button).PerformClick()
            Next
        End Using
        For wait As Integer = 1 To 50
            If File.Exists(log) AndAlso File.ReadAllLines(log).Length = addresses.Length Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal(addresses.Select(Function(a) folder & "/" & a).OrderBy(Function(s) s, StringComparer.Ordinal),
                     File.ReadAllLines(log).OrderBy(Function(s) s, StringComparer.Ordinal))
    End Sub
End Class
