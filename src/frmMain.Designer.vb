Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblDevices As System.Windows.Forms.Label
    Friend WithEvents lblVendor As System.Windows.Forms.Label
    Friend WithEvents lblDevice As System.Windows.Forms.Label
    Friend WithEvents cbxDevices As System.Windows.Forms.ComboBox
    Friend WithEvents txtbxVendor As System.Windows.Forms.TextBox
    Friend WithEvents txtbxDevice As System.Windows.Forms.TextBox
    Friend WithEvents txtbxDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents btnVendorLookup As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnDriverGuide As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnVendorLookup = New System.Windows.Forms.Button
        Me.cbxDevices = New System.Windows.Forms.ComboBox
        Me.txtbxVendor = New System.Windows.Forms.TextBox
        Me.txtbxDevice = New System.Windows.Forms.TextBox
        Me.lblDevices = New System.Windows.Forms.Label
        Me.lblVendor = New System.Windows.Forms.Label
        Me.lblDevice = New System.Windows.Forms.Label
        Me.txtbxDesc = New System.Windows.Forms.TextBox
        Me.lblDesc = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.btnDriverGuide = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnVendorLookup
        '
        Me.btnVendorLookup.Location = New System.Drawing.Point(440, 120)
        Me.btnVendorLookup.Name = "btnVendorLookup"
        Me.btnVendorLookup.Size = New System.Drawing.Size(112, 24)
        Me.btnVendorLookup.TabIndex = 0
        Me.btnVendorLookup.Text = "Lookup Vendor"
        '
        'cbxDevices
        '
        Me.cbxDevices.Location = New System.Drawing.Point(160, 24)
        Me.cbxDevices.Name = "cbxDevices"
        Me.cbxDevices.Size = New System.Drawing.Size(392, 21)
        Me.cbxDevices.TabIndex = 1
        Me.cbxDevices.Text = "Select a Device"
        '
        'txtbxVendor
        '
        Me.txtbxVendor.Location = New System.Drawing.Point(160, 56)
        Me.txtbxVendor.Name = "txtbxVendor"
        Me.txtbxVendor.Size = New System.Drawing.Size(392, 20)
        Me.txtbxVendor.TabIndex = 2
        Me.txtbxVendor.Text = ""
        '
        'txtbxDevice
        '
        Me.txtbxDevice.Location = New System.Drawing.Point(160, 88)
        Me.txtbxDevice.Name = "txtbxDevice"
        Me.txtbxDevice.Size = New System.Drawing.Size(392, 20)
        Me.txtbxDevice.TabIndex = 3
        Me.txtbxDevice.Text = ""
        '
        'lblDevices
        '
        Me.lblDevices.Location = New System.Drawing.Point(16, 24)
        Me.lblDevices.Name = "lblDevices"
        Me.lblDevices.Size = New System.Drawing.Size(128, 16)
        Me.lblDevices.TabIndex = 4
        Me.lblDevices.Text = "Select Unknown Device"
        '
        'lblVendor
        '
        Me.lblVendor.Location = New System.Drawing.Point(80, 56)
        Me.lblVendor.Name = "lblVendor"
        Me.lblVendor.Size = New System.Drawing.Size(64, 16)
        Me.lblVendor.TabIndex = 5
        Me.lblVendor.Text = "Vendor ID:"
        '
        'lblDevice
        '
        Me.lblDevice.Location = New System.Drawing.Point(80, 88)
        Me.lblDevice.Name = "lblDevice"
        Me.lblDevice.Size = New System.Drawing.Size(64, 16)
        Me.lblDevice.TabIndex = 6
        Me.lblDevice.Text = "Device ID:"
        '
        'txtbxDesc
        '
        Me.txtbxDesc.Location = New System.Drawing.Point(160, 120)
        Me.txtbxDesc.Multiline = True
        Me.txtbxDesc.Name = "txtbxDesc"
        Me.txtbxDesc.Size = New System.Drawing.Size(256, 112)
        Me.txtbxDesc.TabIndex = 7
        Me.txtbxDesc.Text = ""
        '
        'lblDesc
        '
        Me.lblDesc.Location = New System.Drawing.Point(64, 120)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(72, 16)
        Me.lblDesc.TabIndex = 8
        Me.lblDesc.Text = "Device Desc:"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(440, 152)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(112, 24)
        Me.btnSearch.TabIndex = 9
        Me.btnSearch.Text = "Search for Drivers"
        '
        'btnDriverGuide
        '
        Me.btnDriverGuide.Location = New System.Drawing.Point(440, 184)
        Me.btnDriverGuide.Name = "btnDriverGuide"
        Me.btnDriverGuide.Size = New System.Drawing.Size(112, 24)
        Me.btnDriverGuide.TabIndex = 10
        Me.btnDriverGuide.Text = "Driver Guide.com"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 245)
        Me.Controls.Add(Me.btnDriverGuide)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.txtbxDesc)
        Me.Controls.Add(Me.lblDevice)
        Me.Controls.Add(Me.lblVendor)
        Me.Controls.Add(Me.lblDevices)
        Me.Controls.Add(Me.txtbxDevice)
        Me.Controls.Add(Me.txtbxVendor)
        Me.Controls.Add(Me.cbxDevices)
        Me.Controls.Add(Me.btnVendorLookup)
        Me.Name = "frmMain"
        Me.Text = "Unknown Device Finder"
        Me.ResumeLayout(False)

    End Sub

End Class
