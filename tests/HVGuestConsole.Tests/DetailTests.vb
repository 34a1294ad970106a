Imports System.Net
Imports System.Net.Sockets

Public Class DetailTests
    Inherits GuestConsoleTest

    ''' <summary>
    ''' Flattens each grid row into its cell values joined by "|", so a whole grid can be compared
    ''' as strings.
    ''' </summary>
    Private Shared Function Rows(ByVal grid As DataGridView) As String()
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value))).ToArray()
    End Function

    ''' <summary>
    ''' Each list item becomes its text and first subitem joined by "|", for example an address and
    ''' whether it answers.
    ''' </summary>
    Private Shared Function Addresses(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text).ToArray()
    End Function

    <Fact>
    Public Sub TheTabsShowTheSelectedMachineAndClearWithoutOne()
        ' A listener on the RDP port makes this loopback address answer, so the IPv4 list marks it
        ' "Yes" and the other address "No".
        Dim rdp As New TcpListener(IPAddress.Parse("127.0.0.3"), 3389)
        rdp.Start()
        Try
            ' ShownForm returns after the first refresh, so the detail tabs already show the
            ' selected machine.
            Using form As MainForm = ShownForm()
                Assert.Equal("Windows Server 2008 R2 Standard|6.1.7601.17514|02:03:04|6A2C4E7B-1F3D-4B8A-9C21-0D5E7F8A9B10|1|2412", _
                             String.Join("|", form.lblOSValue.Text, form.lblIntegrationServicesVersionValue.Text, form.lblOnTimeValue.Text, form.lblSystemNameValue.Text, form.lblNUMANodesAssignedValue.Text, form.lblProcessIDValue.Text))
                ' The thumbnail image stored in Tag is sized to the panel's client area.
                Assert.Equal(form.panThumbnail.ClientSize, DirectCast(form.panThumbnail.Tag, Drawing.Image).Size)
                ' These are the minimum, average and maximum CPU load, shown as percentages.
                Assert.Equal("8%|28%|60%", String.Join("|", form.lblCPUMinValue.Text, form.lblCPUAvgValue.Text, form.lblCPUMaxValue.Text))
                ' The differencing disk shows its parent path, while the fixed disk leaves that
                ' cell empty.
                Assert.Equal({"WebServer.vhd|Differencing|c:\vhd\base2008r2.vhd|40 GB|c:\vhd\WebServer.vhd|8 GB|100 GB", "WebData.vhd|Fixed||10 GB|c:\vhd\WebData.vhd|10 GB|100 GB"}, Rows(form.grdVHDs))
                Assert.Equal({"Hard Drive|1|465.76 GB|1|SCSI|Fixed hard disk media|ST3500418AS|CC38"}, Rows(form.grdPhysicalDisks))
                Assert.Equal("webserver.example.local", form.lblFullyQualifiedDomainNameValue.Text)
                Assert.Equal({"127.0.0.2|No", "127.0.0.3|Yes"}, Addresses(form.lsvIPv4))
                Assert.Equal({"::1|No"}, Addresses(form.lsvIPv6))
                Assert.Equal({"DVD Drive|ISO file c:\iso\tools.iso"}, Rows(form.grdDVD))

                ' Clearing the selection must blank the labels, grids, address lists and
                ' thumbnail.
                form.lsvMain.SelectedItems.Clear()
                Assert.Equal(String.Empty, form.lblOSValue.Text & form.lblCPUMaxValue.Text & form.lblFullyQualifiedDomainNameValue.Text)
                Assert.Empty(Rows(form.grdVHDs).Concat(Rows(form.grdPhysicalDisks)).Concat(Rows(form.grdDVD)).Concat(Addresses(form.lsvIPv4)))
                Assert.Null(form.panThumbnail.Tag)
            End Using
        Finally
            ' The listener is stopped in Finally so the port is freed even when an assertion
            ' fails.
            rdp.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub LoadStatisticsAreMinimumAverageAndMaximum()
        ' Order does not matter. For samples 0, 100, 50, 51 and 49, the minimum is 0, the maximum
        ' 100 and the average 250 / 5 = 50.
        Assert.Equal({"0%", "50%", "100%"}, MainForm.LoadStatistics({0US, 100US, 50US, 51US, 49US}))
        ' An empty sample gives three Nothing entries rather than percentages.
        Assert.Equal(New String(2) {}, MainForm.LoadStatistics({}))
    End Sub

    <Fact>
    Public Sub TheRDPAddressIsTheHostnameElseTheFirstAnsweringIPv4ElseIPv6()
        ' The IPv4 listener is created now but started only later, so at first only the IPv6
        ' loopback answers.
        Dim ipv4 As New TcpListener(IPAddress.Parse("127.0.0.3"), 3389)
        Dim ipv6 As New TcpListener(IPAddress.IPv6Loopback, 3389)
        ipv6.Start()
        Try
            ' A non-empty hostname is returned as given, even though addresses answer.
            Assert.Equal("rdp.example.local", MainForm.RDPAddress("rdp.example.local", {"127.0.0.3"}, {"::1"}))
            ' An empty hostname counts as none. No IPv4 address answers yet, so the IPv6 one is
            ' chosen.
            Assert.Equal("::1", MainForm.RDPAddress("", {"127.0.0.2", "127.0.0.3"}, {"::1"}))
            ipv4.Start()
            ' Once the listener runs, the first IPv4 address that answers is returned, skipping
            ' the one that does not.
            Assert.Equal("127.0.0.3", MainForm.RDPAddress(Nothing, {"127.0.0.2", "127.0.0.3"}, {"::1"}))
            ' Nothing is returned when no IPv4 address answers and the IPv6 list is Nothing.
            Assert.Null(MainForm.RDPAddress(Nothing, {"127.0.0.2"}, Nothing))
        Finally
            ipv4.Stop()
            ipv6.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub EjectAndConnectChangeTheDVDDrive()
        ' While the modal dialogs are open, the timer answers them every 100 ms: it picks the
        ' second host drive, or types an ISO path, and presses OK.
        Using form As MainForm = ShownForm(), answer As New Timer With {.Interval = 100}
            AddHandler answer.Tick, Sub()
                                        ' ToList takes a copy because pressing OK closes the form
                                        ' while OpenForms is being enumerated.
                                        For Each drives As HostPhysicalDriveForm In Application.OpenForms.OfType(Of HostPhysicalDriveForm)().ToList()
                                            drives.lsvDrives.Items(1).Selected = True
                                            drives.btnOK.PerformClick()
                                        Next
                                        For Each iso As ISOFileForm In Application.OpenForms.OfType(Of ISOFileForm)().ToList()
                                            iso.txtPathISOFile.Text = "c:\iso\typed.iso"
                                            iso.btnOK.PerformClick()
                                        Next
                                    End Sub
            answer.Start()
            form.tabDetails.SelectedTab = form.tbpDVD
            form.btnEjectDVD.PerformClick()
            Assert.Equal({"DVD Drive|None"}, Rows(form.grdDVD))
            form.btnConnectDVDToHostPhysicalDrive.PerformClick()
            Assert.Equal({"DVD Drive|Host drive E:"}, Rows(form.grdDVD))
            form.btnConnectDVDToISOFile.PerformClick()
            Assert.Equal({"DVD Drive|ISO file c:\iso\typed.iso"}, Rows(form.grdDVD))
            ' This checks that the change reached the host's Msvm_DVDDrive instance and not only
            ' the grid.
            Assert.Equal("c:\iso\typed.iso", CStr(Instance("Msvm_DVDDrive", "SystemName", "6A2C4E7B-1F3D-4B8A-9C21-0D5E7F8A9B10").Attribute("Connection")))
        End Using
    End Sub

End Class
