Imports System.Text

''' <summary>The WD5-MON log and the WD5-MON tab, against the sensor and adapter stand-ins.</summary>
Public Class MonitorTests

    ''' <summary>Connects through a WD5-MON: the adapter stand-in then refuses the break.</summary>
    Private Shared Function ConnectedToMonitor(folder As String) As FrmMain
        ' Set only around Connected, so the connection made there reports a WD5-MON. Finally
        ' clears it even when an assertion fails, so later tests connect as WD5-USB.
        Environment.SetEnvironmentVariable("WD5_MON", "1")
        Try
            Dim form As FrmMain = Connected()
            Assert.Equal("WD5-MON", form.TxtSensorType.Text)
            Assert.True(form.BtnMonLog.Enabled)
            ' Index 2 is the WD5-MON tab; MonitorTabIsRefusedForWD5USB shows it is refused unless
            ' a WD5-MON was found.
            form.TabControl1.SelectedIndex = 2
            form.ChkSave.Checked = True
            form.TxtLog.Text = folder
            Return form
        Finally
            Environment.SetEnvironmentVariable("WD5_MON", Nothing)
        End Try
    End Function

    <Fact>
    Public Sub LogFillsTheGridAndWritesTheCsv()
        Dim folder As String = Path.Combine(NewFolder(), "log")
        ' Three readings make three stored records, since --records defaults to min(3, 20); the
        ' version 107 shows as 1.07, and the sensor keeps its default 123, shown as 1.23.
        Using New SensorStandIn("--serial", "MON00001", "--monitor", "107", "--readings", "+55.4+0.80+3.2;+1.2+0.05+25.0;+60.0+4.10+35.5")
            Dim form As FrmMain = ConnectedToMonitor(folder)
            Assert.Equal("", MessagesDuring(Sub() form.BtnMonLog.PerformClick()))
            Assert.Equal("1.07", form.TextBox3.Text)
            Dim rows = Enumerable.Range(0, 4).Select(Function(r) String.Join(",", form.DataGridView1.Rows(r).Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value)))
            Assert.Equal({"1,55.4,0.80,3.2", "2,1.2,0.05,25.0", "3,60.0,4.10,35.5", ",,,"}, rows)
            Assert.Equal({"シリアルNo,MON00001,", "センサバージョン,1.23,", "WD5-MONバージョン,1.07,", "測定回数,水分[%],EC[mS/cm],温度[℃],",
                          "1,55.4,0.80,3.2,", "2,1.2,0.05,25.0,", "3,60.0,4.10,35.5,"},
                         File.ReadAllLines(Path.Combine(folder, "WD5-MON_MON00001.csv"), Encoding.GetEncoding("Shift_JIS")))
            ' The WD5-MON log reports an unwritable folder with code 201, unlike the measurement
            ' log's 200.
            form.TxtLog.Text = "/sys"
            Assert.Equal("ファイルが開かれています(エラーコード:201)", MessagesDuring(Sub() form.BtnMonLog.PerformClick()))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FullLogFillsTwentyRows()
        Dim folder As String = Path.Combine(NewFolder(), "log")
        ' Twenty readings, "+1.0+0.10+2.0" through "+20.0+0.10+2.0", so all twenty records,
        ' min(20, 20), are stored.
        Using New SensorStandIn("--serial", "MON00020", "--readings", String.Join(";", Enumerable.Range(1, 20).Select(Function(n) "+" & n & ".0+0.10+2.0")))
            Dim form As FrmMain = ConnectedToMonitor(folder)
            Assert.Equal("", MessagesDuring(Sub() form.BtnMonLog.PerformClick()))
            Assert.Equal(Enumerable.Range(1, 20).Select(Function(n) n & "," & n & ".0"),
                         Enumerable.Range(0, 20).Select(Function(r) String.Join(",", form.DataGridView1.Rows(r).Cells(0).Value, form.DataGridView1.Rows(r).Cells(1).Value)))
            Dim lines As String() = File.ReadAllLines(Path.Combine(folder, "WD5-MON_MON00020.csv"), Encoding.GetEncoding("Shift_JIS"))
            ' Four header lines plus twenty records; line index 23 is record 20.
            Assert.Equal(24, lines.Length)
            Assert.Equal("20,20.0,0.10,2.0,", lines(23))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EmptyLogSaysSoAndWritesNothing()
        Dim folder As String = Path.Combine(NewFolder(), "log")
        ' With zero records, slot 1 is already past the end, so the first answer is the 0xFF end
        ' mark; the folder must not even be created.
        Using New SensorStandIn("--records", "0")
            Dim form As FrmMain = ConnectedToMonitor(folder)
            Assert.Equal("ログがありません", MessagesDuring(Sub() form.BtnMonLog.PerformClick()))
            Assert.False(Directory.Exists(folder))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub MonitorTabIsRefusedForWD5USB()
        Using New SensorStandIn()
            Dim form As FrmMain = Connected()
            Assert.Equal("センサモデルがWD5-MONではありません(エラーコード:300)", MessagesDuring(Sub() form.TabControl1.SelectedIndex = 2))
            ' The refused tab change puts the selection back on the first tab.
            Assert.Equal(0, form.TabControl1.SelectedIndex)
            form.Close()
        End Using
    End Sub
End Class
