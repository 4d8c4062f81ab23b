Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: the sensor stand-in on a port of the tests' own, the form as the program opens
''' it, and message boxes read and closed while an action runs.
''' </summary>
Friend Class SensorStandIn
    Implements IDisposable

    Friend Const Port As String = "/dev/ttyUSB9"
    Private ReadOnly Sensor As Process

    Friend Sub New(ParamArray args As String())
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WD5Sensor.exe")
        Dim arguments As String = String.Join(" ", {exe, "--port", Port}.Concat(args).Select(Function(a) """" & a & """"))
        Sensor = Process.Start(New ProcessStartInfo("mono", arguments) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        Sensor.StandardOutput.ReadLine()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Sensor.StandardInput.Close()
        Sensor.WaitForExit(5000)
    End Sub
End Class

Friend Module Ui

    Friend Function OpenForm() As FrmMain
        Dim form As New FrmMain()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Opens the form, chooses the stand-in's port and runs 情報取得.</summary>
    Friend Function Connected() As FrmMain
        Dim form As FrmMain = OpenForm()
        ChoosePort(form, SensorStandIn.Port)
        Assert.Equal("", MessagesDuring(Sub() form.BtnInfo.PerformClick()))
        Return form
    End Function

    Friend Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "wd5-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Chooses the port in the drop-down as a user does, closing it on the choice.</summary>
    Friend Sub ChoosePort(form As FrmMain, port As String)
        form.CmbPort.SelectedItem = port
        GetType(ComboBox).GetMethod("OnDropDownClosed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.CmbPort, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs the action, closing each dialog it opens, and returns the texts of its message boxes.
    ''' </summary>
    Friend Function MessagesDuring(action As Action) As String
        Dim texts As New List(Of String)
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick,
            Sub()
                For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) Not TypeOf f Is FrmMain).ToList()
                    Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    If text IsNot Nothing Then texts.Add(CStr(text.GetValue(box)))
                    box.Close()
                Next
            End Sub
        closer.Start()
        Try
            action()
        Finally
            closer.Dispose()
        End Try
        Return String.Join("|", texts)
    End Function

    ''' <summary>Pumps the form's messages until the condition holds or the seconds pass.</summary>
    Friend Function PumpUntil(condition As Func(Of Boolean), seconds As Integer) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        While Not condition() AndAlso Date.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return condition()
    End Function
End Module
