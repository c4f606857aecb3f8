''' <summary>
''' Reads the PCI device entries from the local machine registry, fills a combo box with their
''' descriptions, and keeps the vendor and device IDs parsed from each key name in shared arrays. If
''' a CSV list is found, it is loaded into a jagged array of rows whose first field marks a vendor
''' or device row. Choosing a description looks up its array index in a hashtable, shows the IDs,
''' then scans the list for a matching vendor row and the device rows after it. The names found
''' there feed the web search buttons.
''' </summary>
Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Maps each DeviceDesc value to the array index of the PCI key it was first seen under; later
    ''' duplicates keep the first index.
    ''' </summary>
    Public Shared htDevices As New Hashtable
    Public Shared strDeviceDesc As String
    Public Shared strVendorDesc As String
    Public Shared arrVendor() As String
    Public Shared arrDevice() As String
    ''' <summary>
    ''' One string array per CSV line, split on commas: field 0 is compared with VEN or DEV, field 1
    ''' with the ID text, and field 2 holds the name shown.
    ''' </summary>
    Public Shared arrMasterList()() As String
    ''' <summary>
    ''' Set by Load_Device_List; while False, arrMasterList is not filled and is not read.
    ''' </summary>
    Public Shared bUseList As Boolean

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim keyPCIList As Microsoft.Win32.RegistryKey
        Dim keyDevices, keyPCI As Microsoft.Win32.RegistryKey
        Dim strPCI, strDevice As String
        Dim strDevVendor, strDevID As String
        Dim intCount As Integer

        '   Open the PCI key and return the device subkeys for later processing.
        keyPCIList = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Enum\PCI", False)
        ' intCount counts PCI keys, not device instances, so every instance under one key shares
        ' one array slot.
        intCount = 0
        For Each strPCI In keyPCIList.GetSubKeyNames()
            strPCI = strPCI.ToUpper() ' Mono gives key names in lower case; the list's IDs are upper case.
            keyDevices = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Enum\PCI\" & strPCI, False)
            ' The arrays grow by one slot per PCI key, so index intCount is valid throughout the
            ' inner loop.
            ReDim Preserve arrVendor(intCount)
            ReDim Preserve arrDevice(intCount)
            For Each strDevice In keyDevices.GetSubKeyNames()
                keyPCI = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Enum\PCI\" & strPCI & "\" & strDevice, False)
                cbxDevices.Items.Add(keyPCI.GetValue("DeviceDesc"))
                ' Takes the four characters after VEN_ and DEV_; for a key such as
                ' VEN_ABCD&DEV_1234 this gives ABCD and 1234.
                strDevVendor = strPCI.Substring(strPCI.IndexOf("VEN_") + 4, 4)
                strDevID = strPCI.Substring(strPCI.IndexOf("DEV_") + 4, 4)
                arrVendor(intCount) = strDevVendor
                arrDevice(intCount) = strDevID
                If htDevices.ContainsKey(keyPCI.GetValue("DeviceDesc")) = False Then
                    htDevices(keyPCI.GetValue("DeviceDesc")) = intCount
                End If
                keyPCI.Close()
            Next
            keyDevices.Close()
            intCount = intCount + 1
        Next
        keyPCIList.Close()

        ' Runs after the registry scan so the list is ready before the user picks a device.
        Load_Device_List()

    End Sub

    Sub Load_Device_List()
        Dim objReader As System.IO.StreamReader
        Dim strName As String
        Dim intCount As Integer


        ' The relative name resolves against the current working directory; the network share is
        ' tried only when no local file exists.
        If System.IO.File.Exists("devicelist.csv") Then
            strName = "devicelist.csv"
            bUseList = True
        ElseIf System.IO.File.Exists("\\nas.example\software\user\software\devicelist.csv") Then
            strName = "\\nas.example\software\user\software\devicelist.csv"
            bUseList = True
        Else
            '   No devicelist.csv found, give user option to look up manually at website
            bUseList = False
            MsgBox("devicelist.csv not found! please use website button to identify devices.")
        End If

        If bUseList Then
            objReader = New System.IO.StreamReader(strName)
            intCount = 0
            ' Peek returns -1 at end of stream; each line, blank ones included, becomes one row.
            While objReader.Peek <> -1
                ReDim Preserve arrMasterList(intCount)
                arrMasterList(intCount) = objReader.ReadLine.Split(Chr(44))
                intCount = intCount + 1
            End While
            objReader.Close()
        End If
    End Sub

    Sub cbxDevices_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxDevices.TextChanged
        ' Clears the previous selection's state, so text that matches no key leaves every field
        ' and both search names empty.
        strDeviceDesc = ""
        strVendorDesc = ""

        Dim intDevNum As Integer = 0

        txtbxVendor.Text = ""
        txtbxDevice.Text = ""
        txtbxDesc.Text = ""

        If htDevices.ContainsKey(cbxDevices.Text) Then
            ' The stored index picks the IDs parsed from the PCI key the description first came
            ' from.
            txtbxVendor.Text = arrVendor(htDevices.Item(cbxDevices.Text))
            txtbxDevice.Text = arrDevice(htDevices.Item(cbxDevices.Text))

            If bUseList Then
                For intDevNum = 0 To arrMasterList.Length - 1
                    ' Each matching VEN row overwrites the description text before get_device
                    ' appends to it, so if a vendor ID appears twice only the last block is shown.
                    If arrMasterList(intDevNum)(0) = "VEN" Then
                        If arrMasterList(intDevNum)(1) = txtbxVendor.Text Then
                            txtbxDesc.Text = "Vendor: " & arrMasterList(intDevNum)(2) & vbCrLf
                            strVendorDesc = arrMasterList(intDevNum)(2)
                            get_device(intDevNum)
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    Sub get_device(ByVal iCount As Integer)
        Dim intDevCount As Integer
        ' Scans from the vendor row to the next vendor row. Every matching DEV row appends a line,
        ' and the last match sets strDeviceDesc.
        For intDevCount = iCount To arrMasterList.Length - 1
            ' The intDevCount > iCount test lets the scan start on the vendor row itself without
            ' stopping at once.
            If intDevCount > iCount AndAlso arrMasterList(intDevCount)(0) = "VEN" Then Exit For
            If arrMasterList(intDevCount)(0) = "DEV" Then
                If arrMasterList(intDevCount)(1) = txtbxDevice.Text Then
                    txtbxDesc.Text = txtbxDesc.Text & "Device: " & arrMasterList(intDevCount)(2) & vbCrLf
                    strDeviceDesc = arrMasterList(intDevCount)(2)
                End If
            End If
        Next
    End Sub
    Private Sub btnVendorLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVendorLookup.Click
        ' Opens the default browser on a vendor search with the ID placed in the query string as
        ' it stands.
        System.Diagnostics.Process.Start("http://www.pcidatabase.com/search.php?vendor_search_str=" & txtbxVendor.Text & "&vendor_search=Search")
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Uses the names from the last selection; they are empty when no list row matched.
        System.Diagnostics.Process.Start("http://www.google.com/search?q=drivers " & strVendorDesc & " " & strDeviceDesc)
    End Sub
    Private Sub btnDriverGuide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDriverGuide.Click
        System.Diagnostics.Process.Start("http://www.driverguide.com")
    End Sub
End Class
