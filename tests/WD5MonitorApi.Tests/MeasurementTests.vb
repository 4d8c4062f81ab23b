<Collection("Ui")>
Public Class MeasurementTests

    <Fact>
    Public Sub OneShot5WET()
        Using New SensorStandIn("--model", "5WET", "--readings", "+55.4+0.80-3.2")
            Dim form As FrmMain = OpenForm()
            ChoosePort(form, SensorStandIn.Port)
            Assert.Equal("", MessagesDuring(Sub() form.BtnInfo.PerformClick()))
            Assert.Equal("5WET", form.TextBox1.Text)
            form.RdBtnOneShot.Checked = True
            Assert.Equal("", MessagesDuring(Sub() form.BtnStart.PerformClick()))
            Assert.Equal("55.4", form.Label14.Text)
            Assert.Equal("0.80", form.Label17.Text)
            Assert.Equal("-3.2", form.Label20.Text)
            form.Close()
        End Using
    End Sub
End Class
