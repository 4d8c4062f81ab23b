Imports WD5_MonitorApi.My

''' <summary>The jobs that need no sensor: the start, saved settings, tabs and resizing.</summary>
Public Class FormTests

    <Fact>
    Public Sub StartListsThePortsAndRestoresTheSavedSettings()
        Using New SensorStandIn()
            MySettings.Default.Timer = "10秒"
            MySettings.Default.Dir = "/tmp/wd5-start"
            MySettings.Default.Com = SensorStandIn.Port
            Dim form As FrmMain = OpenForm()
            Assert.Equal(IO.Ports.SerialPort.GetPortNames(), form.CmbPort.Items.Cast(Of String)())
            Assert.Equal("10秒", form.CmbTime.Text)
            Assert.Equal("/tmp/wd5-start", form.TxtLog.Text)
            Assert.Equal(SensorStandIn.Port, form.CmbPort.Text)
            Assert.Equal(SensorStandIn.Port, form.SerialPort1.PortName)
            ' Start stays disabled after startup even with a saved port; other tests show it turns
            ' on only after 情報取得 succeeds.
            Assert.False(form.BtnStart.Enabled)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SettingsSavedAtCloseAreShownAtTheNextStart()
        Using New SensorStandIn()
            Dim form As FrmMain = OpenForm()
            ChoosePort(form, SensorStandIn.Port)
            form.CmbTime.Text = "5分"
            form.TxtLog.Text = "/tmp/wd5-saved"
            form.Close()
            ' Close saved the settings; Reload rereads them from storage, so the second form shows
            ' what was saved rather than values still held in memory.
            MySettings.Default.Reload()
            Dim again As FrmMain = OpenForm()
            Assert.Equal("5分", again.CmbTime.Text)
            Assert.Equal("/tmp/wd5-saved", again.TxtLog.Text)
            Assert.Equal(SensorStandIn.Port, again.CmbPort.Text)
            again.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EmptyPortChoiceIsRefused()
        Dim form As FrmMain = OpenForm()
        Dim before As String = form.SerialPort1.PortName
        ' With the selection cleared first, ChoosePort closes the drop-down with no port chosen,
        ' which must raise error 100 and leave the port name unchanged.
        form.CmbPort.SelectedIndex = -1
        Assert.Equal("Comポートが接続されていません(エラーコード:100)", MessagesDuring(Sub() ChoosePort(form, Nothing)))
        Assert.Equal(before, form.SerialPort1.PortName)
        form.Close()
    End Sub

    <Fact>
    Public Sub TabsSwitchTheBigLabels()
        Dim form As FrmMain = OpenForm()
        ' Index 1 is the acceleration tab, so the big labels switch to the three axes in g; index
        ' 0 switches them back to moisture, EC and temperature.
        form.TabControl1.SelectedIndex = 1
        Assert.Equal({"X軸", "Y軸", "Z軸", "g", "g", "g"}, {form.Label16.Text, form.Label19.Text, form.Label22.Text, form.Label15.Text, form.Label18.Text, form.Label21.Text})
        form.TabControl1.SelectedIndex = 0
        Assert.Equal({"水分", "EC", "温度", "%", "mS/cm", "℃"}, {form.Label16.Text, form.Label19.Text, form.Label22.Text, form.Label15.Text, form.Label18.Text, form.Label21.Text})
        form.Close()
    End Sub

    <Fact>
    Public Sub TabAndChartsFollowTheWindowSize()
        Dim form As FrmMain = OpenForm()
        form.Size = New Size(1100, 800)
        ' DoEvents lets the resize and its layout run before the sizes are read.
        Application.DoEvents()
        Assert.Equal(New Size(671, 576), form.TabControl1.Size)
        Assert.Equal(New Size(637, 518), form.Chart1.Size)
        Assert.Equal(New Size(637, 518), form.Chart2.Size)
        form.Close()
    End Sub
End Class
