Imports System.Text

''' <summary>情報取得, the measurements, the CSV log and their error paths, against the sensor stand-in.</summary>
Public Class MeasurementTests

    <Fact>
    Public Sub PortChoiceAndInfoShowTheSensor()
        Using New SensorStandIn("--model", "5WT", "--serial", "87654321", "--version", "204")
            Dim form As FrmMain = Connected()
            Assert.Equal(SensorStandIn.Port, form.SerialPort1.PortName)
            Assert.Equal({"5WT ", "87654321", "2.04", "WD5-USB"}, {form.TextBox1.Text, form.TextBox2.Text, form.TxtVer.Text, form.TxtSensorType.Text})
            Assert.True(form.BtnStart.Enabled)
            Assert.False(form.BtnMonLog.Enabled)
            ' 情報取得 closes the port again once it has read the sensor.
            Assert.False(form.SerialPort1.IsOpen)
            form.Close()
        End Using
    End Sub

    <Theory>
    <InlineData("5WET", 0, "+55.4+0.80-3.2", "55.4|0.80|-3.2", "測定日時,水分[%],EC[mS/cm],温度[℃],", ",55.4,0.80,-3.2,")>
    <InlineData("5WT", 0, "+48.1+21.5", "48.1||21.5", "測定日時,水分[%],温度[℃],", ",48.1,21.5,")>
    <InlineData("5WTA", 1, "+30.2+19.0+0.01-0.02+0.98", "0.01|-0.02|0.98", "測定日時,水分[%],温度[℃],X軸[g],Y軸[g],Z軸[g],", ",30.2,19.0,0.01,-0.02,0.98")>
    Public Sub OneShotShowsChartsAndLogsTheReading(model As String, tab As Integer, reading As String, labels As String, header As String, row As String)
        ' The serial is eight characters, e.g. "SN5WT000", so each model writes its own CSV file
        ' named after the serial.
        Using New SensorStandIn("--model", model, "--serial", "SN" & model.PadRight(6, "0"c), "--readings", reading)
            Dim form As FrmMain = Connected()
            form.TabControl1.SelectedIndex = tab
            form.RdBtnOneShot.Checked = True
            form.ChkSave.Checked = True
            form.TxtLog.Text = NewFolder()
            Assert.Equal("", MessagesDuring(Sub() form.BtnStart.PerformClick()))
            ' For 5WT the middle label stays empty because that model gives no EC; for 5WTA on tab
            ' 1 the three labels show the acceleration values.
            Assert.Equal(labels, String.Join("|", form.Label14.Text, form.Label17.Text, form.Label20.Text))
            Dim values As String() = reading.Substring(1).Replace("-", "+-").Split("+"c)
            Assert.Equal(CDbl(values(0)), form.Chart1.Series("水分").Points.Single().YValues(0))
            If model = "5WTA" Then Assert.Equal(CDbl(values(4)), form.Chart2.Series("Z軸").Points.Single().YValues(0))
            If model = "5WET" Then Assert.Equal(CDbl(values(1)), form.Chart1.Series("EC").Points.Single().YValues(0))
            Assert.True(form.BtnStart.Enabled)
            Assert.False(form.SerialPort1.IsOpen)

            Assert.Equal("", MessagesDuring(Sub() form.BtnStart.PerformClick()))
            Assert.Equal(2, form.Chart1.Series("水分").Points.Count)
            Dim lines As String() = File.ReadAllLines(Path.Combine(form.TxtLog.Text, form.TextBox2.Text & ".csv"), Encoding.GetEncoding("Shift_JIS"))
            Assert.Equal(3, lines.Length)
            Assert.Equal(header, lines(0))
            Assert.EndsWith(row, lines(1))
            Assert.EndsWith(row, lines(2))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ChartsShowTheNewestTwentyAfterAThousandReadings()
        Using New SensorStandIn("--readings", "+10.0+0.10+1.0;+20.0+0.20+2.0;+30.0+0.30+3.0")
            Dim form As FrmMain = Connected()
            form.RdBtnOneShot.Checked = True
            Assert.Equal("", MessagesDuring(Sub()
                                                 For n As Integer = 1 To 1002
                                                     form.BtnStart.PerformClick()
                                                 Next
                                             End Sub))
            Dim newest = Enumerable.Range(983, 20).Select(Function(n) CDbl(((n - 1) Mod 3) * 10 + 10))
            Assert.Equal(newest, form.Chart1.Series("水分").Points.Select(Function(p) p.YValues(0)))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ContinuousMeasuresOnTheTimerUntilStopped()
        Using New SensorStandIn("--readings", "+55.4+0.80-3.2;+56.0+0.81-3.0")
            Dim form As FrmMain = Connected()
            ' Two seconds between readings, so the timer's second reading comes well inside the
            ' four-second wait below.
            form.CmbTime.Text = "2秒"
            Assert.Equal("", MessagesDuring(Sub() form.BtnStart.PerformClick()))
            Assert.Equal("55.4", form.Label14.Text)
            Assert.True(form.SerialPort1.IsOpen)
            Assert.False(form.BtnInfo.Enabled Or form.CmbPort.Enabled Or form.CmbTime.Enabled Or form.BtnStart.Enabled)
            ' The first reading is taken at once on Start; the second, 56.0, comes only from the
            ' timer.
            Assert.True(PumpUntil(Function() form.Chart1.Series("水分").Points.Count = 2, 4))
            Assert.Equal("56.0", form.Label14.Text)

            form.BtnStop.PerformClick()
            Assert.False(form.Timer1.Enabled)
            Assert.False(form.SerialPort1.IsOpen)
            Assert.True(form.BtnInfo.Enabled And form.CmbPort.Enabled And form.CmbTime.Enabled And form.BtnStart.Enabled And form.Button3.Enabled)
            ' Three seconds with no new point, more than one interval, shows the timer really
            ' stopped, so PumpUntil must return False here.
            Assert.False(PumpUntil(Function() form.Chart1.Series("水分").Points.Count > 2, 3))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ContinuousStopsItselfWhenTheSensorGoesAway()
        Dim sensor As New SensorStandIn()
        Dim form As FrmMain = Connected()
        form.CmbTime.Text = "2秒"
        form.ChkSave.Checked = True
        form.TxtLog.Text = NewFolder()
        Assert.Equal("", MessagesDuring(Sub() form.BtnStart.PerformClick()))
        sensor.Dispose()
        ' Pumps until the failed timed reading stops the run and turns Start back on, collecting
        ' its error message on the way.
        Assert.Equal("通信エラー(エラーコード:10)", MessagesDuring(Sub() PumpUntil(Function() form.BtnStart.Enabled, 10)))
        Assert.False(form.Timer1.Enabled)
        Assert.True(form.BtnInfo.Enabled And form.CmbPort.Enabled And form.Button3.Enabled)
        ' The header and the first reading; the failed measurement adds no row.
        Assert.Equal(2, File.ReadAllLines(Path.Combine(form.TxtLog.Text, form.TextBox2.Text & ".csv")).Length)
        form.Close()
    End Sub

    <Fact>
    Public Sub CancelledFolderChoiceKeepsTheFolder()
        Dim form As FrmMain = OpenForm()
        form.TxtLog.Text = "/tmp/wd5-kept"
        ' MessagesDuring closes the folder dialog, which counts as a cancel; the dialog carries no
        ' message text, so the result is ignored.
        MessagesDuring(Sub() form.Button3.PerformClick())
        Assert.Equal("/tmp/wd5-kept", form.TxtLog.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub SilentSensorGivesCommunicationErrors()
        Dim form As FrmMain
        Using New SensorStandIn()
            form = Connected()
        End Using
        form.RdBtnOneShot.Checked = True
        form.ChkSave.Checked = True
        form.TxtLog.Text = NewFolder()
        Dim log As String = Path.Combine(form.TxtLog.Text, form.TextBox2.Text & ".csv")
        ' With --no-sensor the port still exists, but every byte the form sends goes unanswered.
        Using New SensorStandIn("--no-sensor")
            Assert.Equal("通信エラー(エラーコード:10)", MessagesDuring(Sub() form.BtnStart.PerformClick()))
            Assert.True(form.BtnStart.Enabled And form.Button3.Enabled)
            ' A failed measurement must not create the log file.
            Assert.False(File.Exists(log))
            form.RdBtnCont.Checked = True
            Assert.Equal("通信エラー(エラーコード:10)", MessagesDuring(Sub() form.BtnStart.PerformClick()))
            Assert.False(form.Timer1.Enabled Or form.BtnStop.Enabled)
            Assert.True(form.BtnStart.Enabled And form.Button3.Enabled And form.RdBtnOneShot.Enabled)
            Assert.False(File.Exists(log))
            ' 情報取得 reports the same failure with code 0 rather than 10.
            Assert.Equal("通信エラー(エラーコード:0)", MessagesDuring(Sub() form.BtnInfo.PerformClick()))
            Assert.True(form.BtnInfo.Enabled)
        End Using
        form.Close()
    End Sub

    <Fact>
    Public Sub UnknownModelIsReported()
        Using New SensorStandIn("--model", "5WXX")
            Dim form As FrmMain = Connected()
            form.RdBtnOneShot.Checked = True
            Assert.Equal("該当するタイプ無し", MessagesDuring(Sub() form.BtnStart.PerformClick()))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UnwritableLogIsReported()
        Using New SensorStandIn()
            Dim form As FrmMain = Connected()
            form.RdBtnOneShot.Checked = True
            form.ChkSave.Checked = True
            ' A plain file used as the parent folder, so the log folder below it can never be
            ' created.
            Dim blocker As String = Path.Combine(NewFolder(), "file")
            File.WriteAllText(blocker, "")
            form.TxtLog.Text = Path.Combine(blocker, "logs")
            Assert.Equal("ファイルが開かれています(エラーコード:200)", MessagesDuring(Sub() form.BtnStart.PerformClick()))
            ' A folder that refuses new files, even to root.
            form.TxtLog.Text = "/sys"
            Assert.Equal("ファイルが開かれています(エラーコード:200)", MessagesDuring(Sub() form.BtnStart.PerformClick()))
            form.Close()
        End Using
    End Sub
End Class
