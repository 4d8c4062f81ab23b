' Drives a serial-port moisture, EC and temperature sensor from a Windows form: it finds the
' sensor's address and model, takes single or timed measurements, shows them in labels and charts,
' and appends them to CSV files. BtnInfo_Click must run first, because GetAddress and
' GetSensorInfo set SensorAddress, SensMod and the model code in TextBox1, and every later command
' and parser depends on them. A measurement flows from MeasureStart through StartAdd,
' DataTextWrite and GetTempData into GetData; TextWrite then stores it in ChartBuffer, DrawChart
' plots it and CreateLog writes it out. The info, start and log-read handlers each build a fresh
' SerialPort from SerialPort1's settings, and the port stays open only while timed measurement
' runs. Option Compare Text makes every string comparison here case-insensitive, including the
' model-code Select Case.
Option Compare Text
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports System.Text
Public Class FrmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Matches StartAdd's signature (String in, Object out) so the reply handlers can pass StartAdd
    ''' to Me.Invoke; called from these UI-thread handlers, Invoke runs it at once and returns its
    ''' result.
    ''' </summary>
    Public Delegate Function DataDelegate(ByVal rowdata As String) As Object

    ''' <summary>
    ''' WD5初期データ
    ''' </summary>
    ''' <remarks></remarks>
    Private Const MaxBuffer As UInt16 = 1000
    Public PortList() As String
    ''' <summary>
    ''' Address text put in front of every command; BtnInfo_Click trims it to its first character,
    ''' so an address "0" yields commands such as "0I!", "0M!" and "0D0!".
    ''' </summary>
    Public SensorAddress As String
    ''' <summary>
    ''' True means each command is preceded by a break and sent without a '*' prefix; False, set
    ''' only by GetMonAddress, means no break and a '*' in front, e.g. "*0M!".
    ''' </summary>
    Public SensMod As Boolean
    ''' <summary>
    ''' Position, within the string just parsed, of the sign that ended the last value GetTempData
    ''' returned; DataTextWrite cuts the string just after it.
    ''' </summary>
    Private GetPos As UInt16 'データ取得帰還用
    ''' <summary>
    ''' Sign of the value that follows the one just parsed: "-" when a minus ended it, "" when a
    ''' plus did.
    ''' </summary>
    Private LastSign As String 'データ設定符号反転
    Private SetSyn(6) As String
    ''' <summary>
    ''' Latest reading as signed text, indexed 0 moisture, 1 EC, 2 temperature, 3 to 5 X, Y, Z
    ''' acceleration, matching the CSV headers in CreateLog; slots a model does not report keep
    ''' their earlier values.
    ''' </summary>
    Private GetData(6) As String
    ''' <summary>
    ''' Timer tick counter; a timed measurement runs when it equals the tick count for the chosen
    ''' interval.
    ''' </summary>
    Private TestTime As Integer
    ''' <summary>
    ''' Chart history with rows 0 to MaxBuffer (1001 rows, since VB bounds are inclusive) and the
    ''' same column indexes as GetData; TextWrite fills it and DrawChart reads at most its last 20
    ''' filled rows.
    ''' </summary>
    Private ChartBuffer(MaxBuffer, 6) As String


    ''' <summary>
    ''' Number of stored readings and also the next row TextWrite writes; it never exceeds
    ''' MaxBuffer.
    ''' </summary>
    Private ChartCnt As UInt16
    ''' <summary>
    ''' Stays False until Load finishes, so size changes raised before then leave the layout alone.
    ''' </summary>
    Private StartupChk As Boolean = False

    ''' <summary>
    ''' Millisecond system tick count from winmm, used only for the one-second wait in
    ''' SerialPort_DataReadAddress.
    ''' </summary>
    Public Declare Function timeGetTime Lib "winmm.dll" () As Long

    ''' <summary>
    ''' Lists the COM ports, restores the saved interval, log folder and port, resets the counters
    ''' and monitor labels, and prepares the grid rows and the chart palette.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '■初期設定
        '【通信ポート設定】
        PortList = SerialPort.GetPortNames()    'Comポート取得
        For Each i As String In PortList
            CmbPort.Items.Add(i)
        Next
        ' With no port, BtnInfo stays off, so the address and model can never be read and no
        ' command can be built.
        If PortList.Length = 0 Then         'comポート無い場合は通信不可
            MessageBox.Show("Comポートが接続されていません(エラーコード:100)", "エラー")
            BtnInfo.Enabled = False
        End If
        If CmbPort.Items.Count > 0 Then     '最初のポート選択
            CmbPort.SelectedIndex = 0
            SerialPort1.PortName = CmbPort.Text
        End If


        '=====設定情報反映==========================================================================

        If My.Settings.Timer <> "" Then         '測定間隔反映
            CmbTime.Text = My.Settings.Timer
        End If
        If CmbTime.Text = "" Then               'コンボボックスが空の場合2秒表示
            ' Timer1_Tick also falls back to two ticks for any interval text it does not
            ' recognise.
            CmbTime.Text = "2秒"
        End If

        If My.Settings.Dir <> "" Then           'ディレクトリパス反映
            TxtLog.Text = My.Settings.Dir
        End If

        CmbPort.Text = My.Settings.Com          '前回設定されていたCOM値が優先
        ' Index 0 needs nothing here because the first port was already assigned; a saved name
        ' that matches no item gives no index above 0, so the first port stays in use.
        If CmbPort.SelectedIndex > 0 Then       '前回と通信設定が異なっていた場合差し替え
            SerialPort1.PortName = CmbPort.Text
        End If

        '============================================================================================

        '■測定時間初期設定
        TestTime = 0

        BtnMonLog.Enabled = False

        Label14.Text = ""                       'モニター値を素の状態にする
        Label17.Text = ""
        Label20.Text = ""

        ChartCnt = 0                            'グラフ描画カウント初期化

        ' Twenty rows match the twenty records BtnMonLog_Click asks for, which it writes to
        ' Rows(Num - 1) without adding rows.
        For i As UInt16 = 0 To 19
            DataGridView1.Rows.Add()
        Next

        StartupChk = True

        'グラフカラー設定
        Chart1.Palette = DataVisualization.Charting.ChartColorPalette.None
        ' Custom colours are handed to series in the chart's order, so its first three series are
        ' drawn blue, green and red.
        Dim Pal() As Color = {Color.Blue, Color.Green, Color.Red}
        Chart1.PaletteCustomColors = Pal

    End Sub

    ''' <summary>
    ''' Opens the port, reads the address and then the sensor information, and enables Start; each
    ''' failure closes the port, shows an error and re-enables this button.
    ''' </summary>
    Private Sub BtnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnInfo.Click
        BtnInfo.Enabled = False             '取得中のため、連続クリックを防ぐ
        '～WD5初期設定～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～

        Try     '選択ポートがOpen可能かチェック
            ' The new SerialPort copies the name and line settings of the current one, so a port
            ' picked in CmbPort takes effect here; the 5000 ms read timeout bounds every later
            ' ReadLine.
            SerialPort1 = New SerialPort(SerialPort1.PortName, SerialPort1.BaudRate, SerialPort1.Parity, SerialPort1.DataBits, SerialPort1.StopBits)
            SerialPort1.Open()
            SerialPort1.DtrEnable = False
            SerialPort1.RtsEnable = False
            SerialPort1.ReadTimeout = 5000
            SerialPort1.WriteTimeout = 5000
        Catch ex As Exception
            SerialPort1.Close()
            MessageBox.Show("Port Open NG(エラーコード:101)", "エラー")
            BtnInfo.Enabled = True
            Exit Sub
        End Try


        If GetAddress() = False Then        '初期通信（タイプ取得/アドレス取得）
            SerialPort1.Close()
            MessageBox.Show("通信エラー(エラーコード:0)", "エラー")
            BtnInfo.Enabled = True
            Exit Sub
        End If
        SensorAddress = Mid(SensorAddress, 1, 1)    '取得した余計な空白部分を切り捨て【ex "0          " → "0"】

        ' Short pause between the address reply and the information request.
        Thread.Sleep(200)


        If GetSensorInfo() = False Then            'センサ情報所得
            SerialPort1.Close()
            MessageBox.Show("通信エラー(エラーコード:0)", "エラー")
            BtnInfo.Enabled = True
            Exit Sub
        End If

        BtnStart.Enabled = True


        ' The type text comes from GetAddress, where a failed break marks the sensor as WD5-MON;
        ' only that type may read the stored log.
        If TxtSensorType.Text = "WD5-MON" Then  'WD5-MONの場合センサーログボタンON
            BtnMonLog.Enabled = True
        End If

        SerialPort1.Close()
        BtnInfo.Enabled = True
        BtnStart.Focus()
    End Sub

    ''' <summary>
    ''' Holds a break on the line for 20 ms, then waits 10 ms; any exception, such as a closed port,
    ''' gives False instead of propagating.
    ''' </summary>
    Private Function Break_sts()                      '=== BREAK STS 送信 ======================
        Try
            SerialPort1.BreakState = True
            Thread.Sleep(20)
            SerialPort1.BreakState = False
            Thread.Sleep(10)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sends the command, then waits until a reply starts arriving or about one second passes; the
    ''' wait result and any write error are dropped, so callers learn of failure only from their own
    ''' read.
    ''' </summary>
    Private Sub CmdWrite(ByVal str As String)
        Dim SendData As Integer

        SendData = str.Length
        Try
            SerialPort1.Write(str)
            If SerialPort_DataReadAddress(SendData + 3, 1) = False Then
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    '*************************************************************************
    '*		シリアルポート受信データリード系
    '*		アドレス固定用
    '*************************************************************************
    Private Function SerialPort_DataReadAddress(ByVal SendDataLength As Integer, ByVal SendAddress As Byte) As Boolean
        Dim read_ok As Boolean = False
        Dim maxBufSize As Integer = 0
        Dim time As Long
        Dim start_timer As Long
        start_timer = timeGetTime()                      '現在のタイマー値を取得
        While read_ok = False                  'データが条件を満たしていたらループ離脱
            Try
                time = timeGetTime()
                'データが1秒間取れないならタイムアウト
                If time - start_timer > 1000 Then
                    Return False
                End If
                '●通信データ取得
                maxBufSize = SerialPort1.BytesToRead
                If maxBufSize <> 0 Then
                    maxBufSize = SerialPort1.ReadBufferSize
                End If
                '●通信が規定文字数以上取得できているなら終了
                If maxBufSize >= SendDataLength + 1 Then
                    read_ok = True
                End If
            Catch
                Return False
            End Try
        End While
        Return True
    End Function

    ''' <summary>
    ''' Cuts the info reply at fixed 1-based positions: characters 12 to 15 go to TextBox1 as the
    ''' four-character model code ("5WET", "5WT " or "5WTA") that the parsers, chart, CSV and grid
    ''' code switch on; 21 to 28 are the serial number used in log file names; 18 to 20 are the
    ''' version.
    ''' </summary>
    Private Sub GetInfo(ByVal DataStr As String)        '●起動時センサー情報取得とリスト表示
        Dim Type As String
        Dim Ver As String
        Dim Addr As String
        Dim No As String
        Dim Splitdata() As String


        Splitdata = Split(DataStr, " ")                 '文字列を空白ごとに区切る
        Type = Mid(DataStr, 4, 3)                       'モデル
        Ver = Mid(DataStr, 18, 3)                       'ver  ○18~20byte目
        Addr = Mid(DataStr, 12, 4)                      'アドレス ○12~15byte目
        No = Mid(DataStr, 21, 8)                        'シリアル番号
        TextBox1.Text = Addr
        TextBox2.Text = No
        ' A version "123" is shown as "1.23".
        TxtVer.Text = Mid(Ver, 1, 1) & "." & Mid(Ver, 2, 2)    'ver の詳細
    End Sub

    ''' <summary>
    ''' Returns everything after the first '!': "0!ab" gives "ab"; with no '!', InStr gives 0 and
    ''' Mid from position 1 returns the whole string.
    ''' </summary>
    Public Function StartAdd(ByVal str1 As String)   'start address  & 0以降の文字を削除
        Return Mid(str1, InStr(1, str1, "!", vbTextCompare) + 1)
    End Function

    ''' <summary>
    ''' Sends a break, then "?!" to ask for the address, and shows the text after '!' in LblAddr;
    ''' Break_sts returning False marks the sensor as WD5-MON, and SensMod ends True either way, so
    ''' later commands use a break and no '*'.
    ''' </summary>
    Private Function GetAddress()
        '～情報取得～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～
        'アドレス情報
        Dim Rdata As String
        Dim info As String = "?!"
        Dim GetOk As DataDelegate
        Dim d As String

        If Break_sts() = False Then                                '●BREAK状態送信処理
            TxtSensorType.Text = "WD5-MON"
            SensMod = True
        Else
            TxtSensorType.Text = "WD5-USB"
            SensMod = True
        End If

        CmdWrite(info)                                              '書き込み処理
        '●レスポンス受信
        Try
            ' ReadLine waits up to the 5000 ms ReadTimeout for a newline; a timeout throws, and
            ' the function returns False.
            Rdata = SerialPort1.ReadLine                            '受信データ取得
            GetOk = AddressOf StartAdd                               'オブジェクト作成
            d = Me.Invoke(GetOk, Rdata)
            LblAddr.Text = d                                        'ラベルに結果表示
            SensorAddress = d
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Same exchange as GetAddress but with no break and a '*' prefix, and it sets SensMod to False
    ''' so later commands carry the '*' too.
    ''' </summary>
    Private Function GetMonAddress()
        '～情報取得～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～
        'アドレス情報
        Dim Rdata As String
        Dim info As String = "*?!"
        Dim GetOk As DataDelegate
        Dim d As String

        CmdWrite(info)                                              '書き込み処理
        '●レスポンス受信
        Try
            Rdata = SerialPort1.ReadLine                            '受信データ取得
            GetOk = AddressOf StartAdd                               'オブジェクト作成
            d = Me.Invoke(GetOk, Rdata)
            LblAddr.Text = d                                        'ラベルに結果表示
            SensorAddress = d
            TxtSensorType.Text = "WD5-MON"
            SensMod = False
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Asks for sensor information with "&lt;address&gt;I!" and hands the reply after '!' to
    ''' GetInfo; on failure it closes the port and re-enables BtnInfo itself before returning False.
    ''' </summary>
    Private Function GetSensorInfo()
        Dim Rdata As String
        Dim infoStr As String = SensorAddress & "I!"
        Dim GetOk As DataDelegate
        Dim d As String

        If SensMod = True Then              'arduinoセンサータイプの場合情報取得時、"*" 不要
            Break_sts()
        Else
            infoStr = "*" & infoStr
        End If


        CmdWrite(infoStr)
        Try
            Rdata = SerialPort1.ReadLine()
            GetOk = AddressOf StartAdd
            d = Me.Invoke(GetOk, Rdata)
            GetInfo(d)                      'WD5情報処理メソッド
        Catch ex As Exception
            SerialPort1.Close()
            BtnInfo.Enabled = True
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' ポートドロップダウンリストが閉じる際の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmbPort_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbPort.DropDownClosed
        ' Only the name is stored; it is used the next time a handler builds and opens a new
        ' SerialPort.
        If CmbPort.Text = "" Then               'comポート無い場合は通信不可
            MessageBox.Show("Comポートが接続されていません(エラーコード:100)", "エラー")
            Exit Sub
        End If
        SerialPort1.PortName = CmbPort.Text
    End Sub



    ''' <summary>
    ''' Appends fixed sample points without clearing, so each call adds six more points per series.
    ''' </summary>
    Private Sub DummyChart()            'テストデータを表示する　
        '■グラフ書き込みデータ仮テスト
        Chart1.Series("水分").Points.AddXY(1, 55.4)
        Chart1.Series("水分").Points.AddXY(2, 50.5)
        Chart1.Series("水分").Points.AddXY(3, 60.2)
        Chart1.Series("水分").Points.AddXY(4, 55.1)
        Chart1.Series("水分").Points.AddXY(10, 40.9)
        Chart1.Series("水分").Points.AddXY(12, 60.5)

        Chart1.Series("EC").Points.AddXY(1, 0)
        Chart1.Series("EC").Points.AddXY(2, 0.5)
        Chart1.Series("EC").Points.AddXY(3, 0.4)
        Chart1.Series("EC").Points.AddXY(4, 0.1)
        Chart1.Series("EC").Points.AddXY(10, 1.0)
        Chart1.Series("EC").Points.AddXY(12, 0.8)

        Chart1.Series("温度").Points.AddXY(1, 25)
        Chart1.Series("温度").Points.AddXY(2, 24.8)
        Chart1.Series("温度").Points.AddXY(3, 24.6)
        Chart1.Series("温度").Points.AddXY(4, 25.1)
        Chart1.Series("温度").Points.AddXY(10, 24.5)
        Chart1.Series("温度").Points.AddXY(12, 25.0)

        Chart2.Series("加速度X").Points.AddXY(1, 0.55)
        Chart2.Series("加速度X").Points.AddXY(2, 0.53)
        Chart2.Series("加速度X").Points.AddXY(3, 0.3)
        Chart2.Series("加速度X").Points.AddXY(4, 0.45)
        Chart2.Series("加速度X").Points.AddXY(10, 0.44)
        Chart2.Series("加速度X").Points.AddXY(12, 0.5)

        Chart2.Series("加速度Y").Points.AddXY(1, -0.5)
        Chart2.Series("加速度Y").Points.AddXY(2, -0.21)
        Chart2.Series("加速度Y").Points.AddXY(3, -0.3)
        Chart2.Series("加速度Y").Points.AddXY(4, -0.07)
        Chart2.Series("加速度Y").Points.AddXY(10, -0.48)
        Chart2.Series("加速度Y").Points.AddXY(12, -0.3)

        Chart2.Series("加速度Z").Points.AddXY(1, 1.0)
        Chart2.Series("加速度Z").Points.AddXY(2, 0.98)
        Chart2.Series("加速度Z").Points.AddXY(3, 1.05)
        Chart2.Series("加速度Z").Points.AddXY(4, 0.88)
        Chart2.Series("加速度Z").Points.AddXY(10, 0.97)
        Chart2.Series("加速度Z").Points.AddXY(12, 0.94)

    End Sub

    ''' <summary>
    ''' Continuous mode measures once right away and then leaves the port open for Timer1; one-shot
    ''' mode measures, closes the port and logs. Start and the folder button stay off while the port
    ''' is in use.
    ''' </summary>
    Private Sub BtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        BtnStart.Enabled = False
        Button3.Enabled = False

        Try
            SerialPort1 = New SerialPort(SerialPort1.PortName, SerialPort1.BaudRate, SerialPort1.Parity, SerialPort1.DataBits, SerialPort1.StopBits)
            SerialPort1.Open()
            SerialPort1.DtrEnable = False
            SerialPort1.RtsEnable = False
            SerialPort1.ReadTimeout = 5000
            SerialPort1.WriteTimeout = 5000
        Catch ex As Exception
            SerialPort1.Close()                       'ポート解放
            MessageBox.Show("Port Open NG(エラーコード:101)", "エラー")
            BtnStart.Enabled = True
            Button3.Enabled = True
            Exit Sub
        End Try

        If RdBtnCont.Checked = True Then
            BtnStop.Enabled = True
            RdBtnOneShot.Enabled = False

            ' The timer is on before the first measurement, and TestTime restarts so the next
            ' timed measurement comes a full interval after this one.
            Timer1.Enabled = True

            TestTime = 0

            If MeasureStart() = True Then                                  '測定開始指示=======================
                CmbTime.Enabled = False
                TxtTime.ReadOnly = True                                 '測定間隔指定テキストボックスグレーアウト
                TxtTime.BackColor = Color.White
                BtnMonLog.Enabled = False
                BtnInfo.Enabled = False
                CmbPort.Enabled = False
            Else
                SerialPort1.Close()
                Timer1.Enabled = False
                CmbTime.Enabled = True
                BtnStop.Enabled = False
                RdBtnOneShot.Enabled = True
                BtnStart.Enabled = True
                Button3.Enabled = True
                Exit Sub
            End If

            ' The first reading is logged here; later ones are logged by Timer1_Tick.
            If CreateLog() = False Then                                 'ログへの書き込み失敗の場合はTIMER停止
                SerialPort1.Close()
                Timer1.Enabled = False
                CmbTime.Enabled = True

                BtnStart.Enabled = True
                BtnStop.Enabled = False
                Button3.Enabled = True

                RdBtnOneShot.Enabled = True
                TxtTime.ReadOnly = False                                '測定間隔指定テキストボックス使用可
                Exit Sub
            End If
        Else
            Dim Measured As Boolean = MeasureStart()                   '単発測定
            BtnStart.Enabled = True
            ' A one-shot measurement closes the port before the log is written; CreateLog reads
            ' only GetData. A failed measurement writes no row.
            SerialPort1.Close()
            If Measured = True Then
                CreateLog()
            End If
            Button3.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sends "&lt;address&gt;M!", reads the immediate reply and then a second line marking the end
    ''' of the measurement, then sends "&lt;address&gt;D0!" and parses the data line. Any failure,
    ''' including a 5000 ms timeout or an exception from DataTextWrite, closes the port, shows error
    ''' 10 and returns False.
    ''' </summary>
    Private Function MeasureStart()
        Dim Rdata As String
        Dim info As String = SensorAddress & "M!"
        Dim GetOk As DataDelegate
        Dim d As String

        If SensMod = True Then               'arduinoセンサータイプの場合データ取得時、"*" 不要
            Break_sts()
        Else
            info = "*" & info
        End If

        CmdWrite(info)

        '～測定指示～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～

        '●レスポンス受信
        Try

            Rdata = SerialPort1.ReadLine                            '受信データ取得
            GetOk = AddressOf StartAdd                               'オブジェクト作成
            d = Me.Invoke(GetOk, Rdata)

            Rdata = SerialPort1.ReadLine                        '測定完了受信

        Catch ex As Exception
            SerialPort1.Close()
            MessageBox.Show("通信エラー(エラーコード:10)", "エラー")
            Return False
        End Try

        'データ取得処理
        info = SensorAddress & "D0!"                                '●データ取得指示

        If SensMod = True Then              'arduinoセンサータイプの場合情報取得時、"*" 不要
            Break_sts()
        Else
            info = "*" & info
        End If

        CmdWrite(info)

        '●レスポンス受信
        Try
            Rdata = SerialPort1.ReadLine                            '受信データ取得
            GetOk = AddressOf StartAdd                               'オブジェクト作成
            d = Me.Invoke(GetOk, Rdata)
            ' Parsing fills GetData, then TextWrite shows it and adds it to the chart history;
            ' CreateLog later writes the same GetData.
            DataTextWrite(d)                  'テキスト作成
            TextWrite()
        Catch ex As Exception
            SerialPort1.Close()
            MessageBox.Show("通信エラー(エラーコード:10)", "エラー")
            Return False
        End Try

        Return True

    End Function



    ''' <summary>
    ''' Splits a signed data line into GetData slots chosen by the model code in TextBox1.
    ''' Everything up to and including the first sign is dropped; GetTempData then takes each value
    ''' up to the next sign, and GetLastData takes the last value minus its final character.
    ''' </summary>
    Private Sub DataTextWrite(ByVal DataStr As String)     'データリスト化
        Dim TEMP2 As UInt16
        Dim Tstr As String
        Dim Point As UInt16

        Dim CN, TE, AX, AY, AZ As String

        Point = InStr(DataStr, "+", vbTextCompare)
        TEMP2 = InStr(DataStr, "-", vbTextCompare)
        ' The first value is always stored without a sign character, because LastSign is cleared
        ' here and nothing sets it before SetSyn(0) is read.
        LastSign = ""

        ' Point becomes the earlier of the two signs: "0-1.2+3" has '+' at 7 and '-' at 2, so
        ' Point is 2.
        If TEMP2 > 0 And TEMP2 < Point Then
            Point = TEMP2
        End If


        Select Case TextBox1.Text
            Case "5WET"
                ' Worked example for 5WET, with DataStr "0+55.4+0.80-3.2" plus one trailing
                ' character. Point is 2, so this leaves "55.4+0.80-3.2…". The next steps give
                ' "55.4", then "0.80" with LastSign "-", then "-3.2" from GetLastData.
                DataStr = Mid(DataStr, Point + 1, DataStr.Length - Point)
                ' LastSign must be read before the next GetTempData call overwrites it. So the sign
                ' stored with each value is the one that ended the previous value.
                SetSyn(0) = LastSign
                Tstr = GetTempData(DataStr)
                DataStr = Mid(DataStr, GetPos + 1, DataStr.Length - GetPos)
                GetData(0) = SetSyn(0) & Tstr

                SetSyn(1) = LastSign
                CN = GetTempData(DataStr)
                DataStr = Mid(DataStr, GetPos + 1, DataStr.Length - GetPos)
                GetData(1) = SetSyn(1) & CN

                SetSyn(2) = LastSign
                TE = GetLastData(DataStr)
                DataStr = Mid(DataStr, GetPos + 1, DataStr.Length - 1)
                GetData(2) = SetSyn(2) & TE
            ' 5WT has no EC, so slot 1 keeps its old value, and the second value goes to slot 2 as
            ' the last field.
            Case "5WT "
                DataStr = Mid(DataStr, Point + 1, DataStr.Length - Point)
                SetSyn(0) = LastSign
                Tstr = GetTempData(DataStr)
                DataStr = Mid(DataStr, GetPos + 1, DataStr.Length - GetPos)
                GetData(0) = SetSyn(0) & Tstr

                SetSyn(2) = LastSign
                TE = GetLastData(DataStr)
                DataStr = Mid(DataStr, GetPos + 1, DataStr.Length - 1)
                GetData(2) = SetSyn(2) & TE

            ' 5WTA gives five values (moisture, temperature, X, Y, Z), and GetLastData takes the
            ' last one.
            Case "5WTA"
                DataStr = Mid(DataStr, Point + 1, DataStr.Length - Point)
                SetSyn(0) = LastSign
                Tstr = GetTempData(DataStr)
                DataStr = Mid(DataStr, GetPos + 1, DataStr.Length - GetPos)
                GetData(0) = SetSyn(0) & Tstr

                SetSyn(2) = LastSign                                                'データの符号を一定化
                TE = GetTempData(DataStr)
                DataStr = Mid(DataStr, GetPos + 1, DataStr.Length - GetPos)
                GetData(2) = SetSyn(2) & TE

                SetSyn(3) = LastSign
                AX = GetTempData(DataStr)
                DataStr = Mid(DataStr, GetPos + 1, DataStr.Length - GetPos)
                GetData(3) = SetSyn(3) & AX

                SetSyn(4) = LastSign
                AY = GetTempData(DataStr)
                DataStr = Mid(DataStr, GetPos + 1, DataStr.Length - 1)
                GetData(4) = SetSyn(4) & AY

                SetSyn(5) = LastSign
                AZ = GetLastData(DataStr)
                GetData(5) = SetSyn(5) & AZ
            ' An unknown model code shows a message and leaves GetData as it was, so TextWrite
            ' then repeats the previous reading.
            Case Else

                MsgBox("該当するタイプ無し")
        End Select

    End Sub

    ''' <summary>
    ''' Drops the string's last character, e.g. "3.2X" gives "3.2"; an empty string gives Mid a
    ''' length of -1, which throws.
    ''' </summary>
    Private Function GetLastData(ByVal Str As String)       '終端データ取得
        Return Mid(Str, 1, Str.Length - 1)
    End Function

    ''' <summary>
    ''' Returns the text before the first sign and records that sign's position in GetPos and its
    ''' kind in LastSign. The earlier of '+' and '-' wins, and with only '-' present the inner else
    ''' uses its position. With neither sign, TEMP1 is 0 and Mid gets length -1, which throws
    ''' ArgumentException into MeasureStart's catch.
    ''' </summary>
    Private Function GetTempData(ByVal Str As String)        '温度取得( 符号付きのデータ処理) & データ取得住所設定
        Dim TEMP1 As UInt16
        Dim TEMP As String = ""
        Dim TEMP2 As UInt16
        TEMP1 = InStr(Str, "+", vbTextCompare)
        TEMP2 = InStr(Str, "-", vbTextCompare)      '初期データはポジティブ

        If TEMP2 > 0 And TEMP2 < TEMP1 Then
            TEMP1 = TEMP2
            GetPos = TEMP1
            LastSign = "-"
        Else
            If TEMP1 > 0 Then                       '文字が+の場合
                GetPos = TEMP1
                LastSign = ""
            Else
                TEMP1 = TEMP2
                GetPos = TEMP1
                LastSign = "-"                      '文字が-の場合
            End If
        End If

        ' Returns the text before the ending sign. Example: "55.4+0.80-3.2" gives "55.4", with
        ' GetPos 5 and LastSign "".
        TEMP = Mid(Str, 1, TEMP1 - 1)              'startから始まる文字を切り出し

        Return TEMP
    End Function


    ''' <summary>
    ''' Shows the latest reading in the three monitor labels (acceleration on tab 1, otherwise
    ''' moisture, EC and temperature), appends it to ChartBuffer and redraws.
    ''' </summary>
    Private Sub TextWrite()
        Dim G As UInt16

        If TabControl1.SelectedIndex = 1 Then                           '加速度の場合
            Label14.Text = GetData(3)
            Label17.Text = GetData(4)
            Label20.Text = GetData(5)
        Else
            Label14.Text = GetData(0)                                   '%
            If TextBox1.Text = "5WET" Then                              'EC付きの場合
                Label17.Text = GetData(1)
            Else
                Label17.Text = ""                                       '表示クリア
            End If
            Label20.Text = GetData(2) '温度
        End If

        '取得値をテーブルに登録
        G = 0
        ' Once ChartCnt is 1000, each new reading shifts the rows down by one and is written at
        ' row 999, the last row drawn, while ChartCnt stays 1000. Only the columns of the current
        ' model are shifted.
        If ChartCnt = MaxBuffer Then                                    '最大数を超えたら１つ前に詰める
            G = 0
            While G <= 999
                ChartBuffer(G, 0) = ChartBuffer(G + 1, 0)
                ChartBuffer(G, 2) = ChartBuffer(G + 1, 2)
                If TextBox1.Text = "5WET" Then                      'EC付きである
                    ChartBuffer(G, 1) = ChartBuffer(G + 1, 1)
                ElseIf TextBox1.Text = "5WTA" Then                  'X,Y,Z加速度付きである
                    ChartBuffer(G, 3) = ChartBuffer(G + 1, 3)
                    ChartBuffer(G, 4) = ChartBuffer(G + 1, 4)
                    ChartBuffer(G, 5) = ChartBuffer(G + 1, 5)
                End If
                G = G + 1
            End While
            ChartCnt = 999
        End If
        ' Until the buffer fills, ChartCnt is both the count and the free row: with ChartCnt 3 the
        ' reading goes to row 3 and the count becomes 4.
        ChartBuffer(ChartCnt, 0) = GetData(0)                  '新規データ
        ChartBuffer(ChartCnt, 2) = GetData(2)                  '新規データ

        If TextBox1.Text = "5WET" Then                        'EC付き
            ChartBuffer(ChartCnt, 1) = GetData(1)
        ElseIf TextBox1.Text = "5WTA" Then
            ChartBuffer(ChartCnt, 3) = GetData(3)
            ChartBuffer(ChartCnt, 4) = GetData(4)
            ChartBuffer(ChartCnt, 5) = GetData(5)
        End If
        If ChartCnt < MaxBuffer Then                          'カーソルカウントアップ
            ChartCnt = ChartCnt + 1
        End If
        DrawChart()

    End Sub

    ''' <summary>
    ''' Runs a measurement every N ticks, with N taken from the interval text, e.g. "5分" gives 300
    ''' and unknown text gives 2. A failure in measuring or logging stops the timer, closes the port
    ''' and restores the controls that Start turned off.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim time As Integer

        Select Case CmbTime.Text
            Case "2秒"
                time = 2
            Case "5秒"
                time = 5
            Case "10秒"
                time = 10
            Case "30秒"
                time = 30
            Case "1分"
                time = 60
            Case "5分"
                time = 300
            Case "10分"
                time = 600
            Case "30分"
                time = 1800
            Case "1時間"
                time = 3600
            Case Else
                time = 2
        End Select

        TestTime = TestTime + 1

        If TestTime = time Then
            If MeasureStart() = False Then
                Timer1.Enabled = False
                BtnStart.Enabled = True
                BtnStop.Enabled = False
                Button3.Enabled = True
                RdBtnOneShot.Enabled = True
                CmbTime.Enabled = True
                TxtTime.ReadOnly = False
                TestTime = 0                                            '測定時間カウンター初期化
                SerialPort1.Close()                                     'ポート解放
                BtnInfo.Enabled = True
                CmbPort.Enabled = True

                If TxtSensorType.Text = "WD5-MON" Then                  'MON使用可
                    BtnMonLog.Enabled = True
                End If
                Exit Sub
            End If

            If CreateLog() = False Then
                Timer1.Enabled = False
                BtnStart.Enabled = True
                BtnStop.Enabled = False
                Button3.Enabled = True

                RdBtnOneShot.Enabled = True
                CmbTime.Enabled = True
                TxtTime.ReadOnly = False
                TestTime = 0                                            '測定時間カウンター初期化
                SerialPort1.Close()                                     'ポート解放
                BtnInfo.Enabled = True
                CmbPort.Enabled = True

                If TxtSensorType.Text = "WD5-MON" Then                  'MON使用可
                    BtnMonLog.Enabled = True
                End If
            End If

            TestTime = 0
        End If
    End Sub

    ''' <summary>
    ''' Stops timed measurement; the timer is disabled before the port closes, so no further tick
    ''' reaches the closed port.
    ''' </summary>
    Private Sub BtnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStop.Click
        Timer1.Enabled = False
        BtnStart.Enabled = True
        BtnStop.Enabled = False
        RdBtnOneShot.Enabled = True
        Button3.Enabled = True
        CmbTime.Enabled = True
        TxtTime.ReadOnly = False
        BtnInfo.Enabled = True
        CmbPort.Enabled = True
        If TxtSensorType.Text = "WD5-MON" Then
            BtnMonLog.Enabled = True
        End If

        SerialPort1.Close()                       'ポート解放
        TestTime = 0
    End Sub

    ''' <summary>
    ''' A new dialog starts with an empty SelectedPath and the dialog result is not checked, so a
    ''' cancel yields "" and the previous folder is put back.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click         'フォルダダイアログ呼び出し
        Dim fb As New FolderBrowserDialog
        Dim strPath As String = TxtLog.Text
        '説明文を設定する
        fb.Description = "フォルダの選択"
        'デスクトップフォルダを選択状態にする
        fb.RootFolder = Environment.SpecialFolder.Desktop
        'ボタンに[新しいフォルダの作成]ボタンを表示する
        fb.ShowNewFolderButton = True

        'ダイアログを表示
        fb.ShowDialog()

        'フォルダが指定された時
        TxtLog.Text = fb.SelectedPath

        If TxtLog.Text = "" Then                        '選択キャンセルした場合元の値に戻す処理
            TxtLog.Text = strPath

        End If


    End Sub

    ''' <summary>
    ''' Appends one CSV row for the current GetData to "&lt;serial&gt;.csv" in the chosen folder, in
    ''' Shift_JIS, creating the folder, and writing a model-specific header first when the file is
    ''' new. With ChkSave off it writes nothing and returns True.
    ''' </summary>
    Private Function CreateLog()                                                        'ログデータ作成
        Dim enc As System.Text.Encoding
        Dim logFile As String
        Dim logFileFullPath As String
        Dim Dirpath As String
        Dim logTime As DateTime                                                         'ログ日時

        ' 文字コードを指定する
        enc = System.Text.Encoding.GetEncoding("Shift_JIS")

        Dirpath = TxtLog.Text
        logFile = TextBox2.Text & ".csv"
        logFileFullPath = Dirpath & "\" & logFile
        logTime = DateTime.Now

        Dim Data As String

        If ChkSave.Checked = True Then                                                  'ログ保存SW確認
            Try
                Data = ""                                                               '初期値
                If Not System.IO.Directory.Exists(Dirpath) Then
                    System.IO.Directory.CreateDirectory(Dirpath)                        'フォルダ無い場合作成
                End If

                ' The header goes into the same text as the first row and is written in the same
                ' append, so a new file always begins with it.
                If Not System.IO.File.Exists(logFileFullPath) Then                      'csvテンプレートファイル作成
                    If TextBox1.Text = "5WTA" Then                                      '加速度あり
                        Data = "測定日時,水分[%],温度[℃],X軸[g],Y軸[g],Z軸[g]," & vbCrLf
                    ElseIf TextBox1.Text = "5WT " Then                                  '温度あり
                        Data = "測定日時,水分[%],温度[℃]," & vbCrLf
                    Else                                                                '比誘電率以下(ECあり)
                        Data = "測定日時,水分[%],EC[mS/cm],温度[℃]," & vbCrLf
                    End If
                End If

                Using sw As New System.IO.StreamWriter(logFileFullPath, True, enc)     'ファイルオープン

                ' Row columns follow the header: 5WTA moisture, temperature, X, Y, Z; "5WT "
                ' moisture, temperature; any other code moisture, EC, temperature. The time uses
                ' DateTime's current-culture text.
                If TextBox1.Text = "5WTA" Then                                          '加速度あり
                    Data = Data & logTime.ToString & "," & GetData(0) & "," _
                     & GetData(2) & "," & GetData(3) & "," & GetData(4) & "," & GetData(5) & vbCrLf
                ElseIf TextBox1.Text = "5WT " Then                                      '温度あり
                    Data = Data & logTime.ToString & "," & GetData(0) & "," _
                  & GetData(2) & "," & vbCrLf
                Else
                    Data = Data & logTime.ToString & "," & GetData(0) & "," _
                & GetData(1) & "," & GetData(2) & "," & vbCrLf
                End If

                sw.Write(Data)                                                          'ログ記録処理
                End Using

            Catch ex As Exception                                                      'ログファイル書き込み失敗
                ' Any exception lands here, not only a file held open elsewhere; in continuous
                ' mode the timer stops first, so ticks do not keep firing while the message box is
                ' open.
                If RdBtnCont.Checked = True Then                                    'タイマー停止
                    Timer1.Enabled = False
                End If
                MessageBox.Show("ファイルが開かれています(エラーコード:200)", "エラー")
                Return False
            End Try
        End If
        Return True

    End Function

    ''' <summary>
    ''' Saves port, folder and interval so the next Load restores them.
    ''' </summary>
    Private Sub FrmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        My.Settings.Com = CmbPort.Text                      'COMポート保存
        My.Settings.Dir = TxtLog.Text                       'ログ書き込みディレクトリ
        My.Settings.Timer = CmbTime.Text                    '測定間隔
        My.Settings.Save()                                  'セーブ
    End Sub

    ''' <summary>
    ''' Plots at most the last 20 readings at X positions 1 to 20: ChartCnt 25 gives Str 5 and draws
    ''' rows 5 to 24, while ChartCnt 7 draws rows 0 to 6. EC is cleared for every model but refilled
    ''' only for 5WET, and the Chart2 series are touched only for 5WTA.
    ''' </summary>
    Private Sub DrawChart()
        Dim Num As Integer
        Dim T As Integer
        Dim G As Integer = 1
        Dim Str As Integer = 0
        If ChartCnt > 20 Then
            Num = 20
            Str = ChartCnt - 20
        Else
            Num = ChartCnt
        End If
        Chart1.Series("水分").Points.Clear()

        Chart1.Series("EC").Points.Clear()
        Chart1.Series("温度").Points.Clear()
        If TextBox1.Text = "5WTA" Then
            Chart2.Series("X軸").Points.Clear()
            Chart2.Series("Y軸").Points.Clear()
            Chart2.Series("Z軸").Points.Clear()
        End If

        ' T only counts iterations; G starts at 1 and is both the X value and the row offset from
        ' Str.
        For T = G To Num
            Chart1.Series("水分").Points.AddXY(G, ChartBuffer(G - 1 + Str, 0))
            Chart1.Series("温度").Points.AddXY(G, ChartBuffer(G - 1 + Str, 2))
            If TextBox1.Text = "5WET" Then
                Chart1.Series("EC").Points.AddXY(G, ChartBuffer(G - 1 + Str, 1))
            ElseIf TextBox1.Text = "5WTA" Then
                Chart2.Series("X軸").Points.AddXY(G, ChartBuffer(G - 1 + Str, 3))
                Chart2.Series("Y軸").Points.AddXY(G, ChartBuffer(G - 1 + Str, 4))
                Chart2.Series("Z軸").Points.AddXY(G, ChartBuffer(G - 1 + Str, 5))
            End If
            G = G + 1
        Next
    End Sub

    ''' <summary>
    ''' Reads up to 20 stored records from a WD5-MON unit: "Y00!" returns a version, then "Y01!" to
    ''' "Y20!" each return raw bytes that are turned into hex text. The values fill the grid, and
    ''' CreateMonLog writes them when at least one record was read.
    ''' </summary>
    Private Sub BtnMonLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMonLog.Click       'WD5-MON ロギング取得

        Dim Wdata(30) As String
        Dim WRdata(4) As String
        Dim data As String
        Dim rdata As String
        Dim Num As UInt16
        Dim Wnum As UInt16
        Dim GetOk As DataDelegate
        Dim d As String


        If TxtSensorType.Text = "WD5-USB" Then                                 '切り替えSWの場合行わない
            MessageBox.Show("USB/SDIタイプでは使用できません")
            Exit Sub
        End If

        'データ取得前に接続チェック～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～
        Try                                                                     '選択ポートがOpen可能かチェック
            SerialPort1 = New SerialPort(SerialPort1.PortName, SerialPort1.BaudRate, SerialPort1.Parity, SerialPort1.DataBits, SerialPort1.StopBits)
            SerialPort1.Open()
            SerialPort1.DtrEnable = False
            SerialPort1.RtsEnable = False
            SerialPort1.ReadTimeout = 5000
            SerialPort1.ReadTimeout = 5000

        Catch ex As Exception
            SerialPort1.Close()
            MessageBox.Show("Port Open NG", "エラー(101)")
            Exit Sub
        End Try

        'ログ取得数取得～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～～
        data = SensorAddress & "Y00!"                                       '○ログタイプ指示

        CmdWrite(data)                                                          '関数コール

        Try
            rdata = SerialPort1.ReadLine

            GetOk = AddressOf StartAdd                                           'オブジェクト作成
            d = Me.Invoke(GetOk, rdata)
            ' Characters 2 to 4 of the reply become a version such as "1.23", which CreateMonLog
            ' writes in its header.
            TextBox3.Text = Mid(d, 2, 1) & "." & Mid(d, 3, 2)


        Catch ex As Exception
            SerialPort1.Close()
            MessageBox.Show("通信エラー(エラーコード:20)", "エラー")
            Exit Sub
        End Try

        For Num = 1 To 20               'ログ取得

            ' ToString("D2") pads the record number, so 3 gives "Y03!".
            data = SensorAddress & "Y" & Num.ToString("D2") & "!"
            CmdWrite(data)
            Try
                ' ReadDataCreate takes only bytes already buffered, so it relies on CmdWrite
                ' having waited for the reply to begin; the hex text holds no '!', so StartAdd
                ' returns it unchanged.
                rdata = ReadDataCreate()

                GetOk = AddressOf StartAdd                      'オブジェクト作成
                d = Me.Invoke(GetOk, rdata)
                Wdata(Num) = d

                ' Hex characters 15 and 16 (the eighth byte) equal to FF mark the end of stored
                ' records: Wnum keeps the count before this record, and setting Num to 20 ends the
                ' loop after this pass.
                If Mid(Wdata(Num), 15, 2) = "FF" Then           'データの途切れを検知

                    Wnum = Num - 1
                    Num = 20
                Else
                    Wnum = Num
                End If


            Catch ex As Exception
                SerialPort1.Close()
                MessageBox.Show("通信エラー(エラーコード:20)", "エラー")
                Exit Sub
            End Try
        Next

        For Num = 1 To Wnum

            DataGridView1.Rows(Num - 1).Cells(0).Value = Num
            'データ変換&設定
            WRdata(0) = "&H" + Mid(Wdata(Num), 3, 4)
            WRdata(1) = "&H" + Mid(Wdata(Num), 7, 4)
            WRdata(2) = "&H" + Mid(Wdata(Num), 11, 4)


            'HS 水分データ
            DataGridView1.Rows(Num - 1).Cells(1).Value = (CDbl(WRdata(0)) * 0.1).ToString("F1")
            'EC 伝導率 
            If TextBox1.Text <> "5WT " Then
                ' EC is scaled by 0.01, so 123 shows as "1.23"; for "5WT " this column is left
                ' empty.
                DataGridView1.Rows(Num - 1).Cells(2).Value = (CDbl(WRdata(1)) * 0.01).ToString("F2")
            End If
            'CN 温度
            DataGridView1.Rows(Num - 1).Cells(3).Value = (CDbl(WRdata(2)) * 0.1).ToString("F1")
        Next

        ' CreateMonLog takes the last row index, so Wnum 5 writes rows 0 to 4.
        If Wnum = 0 Then
            MessageBox.Show("ログがありません")
        Else
            CreateMonLog(Wnum - 1)
        End If

        SerialPort1.Close()

    End Sub


    ''' <summary>
    ''' Tab 2 shows moisture, EC and temperature and is refused for WD5-USB; tab 1 shows X, Y, Z
    ''' acceleration in g.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        If TabControl1.SelectedIndex = 2 Then
            Label16.Text = "水分"
            Label19.Text = "EC"
            Label22.Text = "温度"

            Label15.Text = "%"
            Label18.Text = "mS/cm"
            Label21.Text = "℃"

            If TxtSensorType.Text = "WD5-USB" Then
                MessageBox.Show("センサモデルがWD5-MONではありません(エラーコード:300)")

                ' Setting the index raises this event again, and the else branch then refreshes
                ' the labels for tab 0.
                TabControl1.SelectedIndex = 0
                Exit Sub
            End If
            Label14.Text = GetData(0)
            Label17.Text = GetData(1)
            Label20.Text = GetData(2)

        ElseIf TabControl1.SelectedIndex = 1 Then
            Label14.Text = GetData(3)
            Label17.Text = GetData(4)
            Label20.Text = GetData(5)

            Label16.Text = "X軸"
            Label19.Text = "Y軸"
            Label22.Text = "Z軸"

            Label15.Text = "g"
            Label18.Text = "g"
            Label21.Text = "g"

        Else
            Label14.Text = GetData(0)
            Label17.Text = GetData(1)
            Label20.Text = GetData(2)

            Label16.Text = "水分"
            Label19.Text = "EC"
            Label22.Text = "温度"

            Label15.Text = "%"
            Label18.Text = "mS/cm"
            Label21.Text = "℃"
        End If
    End Sub

    ''' <summary>
    ''' Reads every byte waiting right now and returns it as uppercase hex text without waiting for
    ''' more; with nothing waiting, the array is empty and "" is returned.
    ''' </summary>
    Private Function ReadDataCreate()
        Dim ReadNum As Integer
        Dim rdata As String
        Dim Wdata() As Byte
        Dim bytesize As Integer
        Dim dataStr As String

        bytesize = SerialPort1.BytesToRead                          'タイムアウトを回避するため現在受信している指定バイト数を取得してその後読み込み
        ReDim Wdata(bytesize - 1)
        SerialPort1.Read(Wdata, 0, bytesize)
        rdata = ""
        For ReadNum = 0 To bytesize - 1
            ' Each byte becomes two hex digits. Example: 63 → "3F"; 5 becomes "05".
            dataStr = Hex(Wdata(ReadNum)).PadLeft(2, "0"c)         '数値を　16進数に変更して表示
            rdata = rdata & dataStr
        Next
        Return rdata
    End Function

    ''' <summary>
    ''' Appends grid rows 0 to Cnt to "WD5-MON_&lt;serial&gt;.csv" in Shift_JIS; a new file first
    ''' gets the serial number, sensor version, WD5-MON version and column titles. Each call appends
    ''' all the rows it is given.
    ''' </summary>
    Private Function CreateMonLog(ByVal Cnt As UInt16)                                                        'ログデータ作成
        Dim enc As System.Text.Encoding
        Dim logFile As String
        Dim logFileFullPath As String
        Dim Dirpath As String
        Dim DataNum As UInt16
        Dim Data As String

        ' 文字コードを指定する
        enc = System.Text.Encoding.GetEncoding("Shift_JIS")

        Dirpath = TxtLog.Text
        logFile = "WD5-MON_" & TextBox2.Text & ".csv"
        logFileFullPath = Dirpath & "\" & logFile


        If ChkSave.Checked = True Then                                                  'ログ保存SW確認
            Try
                Data = ""                                                               '初期値
                If Not System.IO.Directory.Exists(Dirpath) Then
                    System.IO.Directory.CreateDirectory(Dirpath)                        'フォルダ無い場合作成
                End If

                If Not System.IO.File.Exists(logFileFullPath) Then                      'csvテンプレートファイル作成
                    Data = "シリアルNo," & TextBox2.Text & "," & vbCrLf
                    Data = Data & "センサバージョン," & TxtVer.Text & "," & vbCrLf
                    Data = Data & "WD5-MONバージョン," & TextBox3.Text & "," & vbCrLf
                    Data = Data & "測定回数,水分[%],EC[mS/cm],温度[℃]," & vbCrLf   '項目記載
                End If

                Using sw As New System.IO.StreamWriter(logFileFullPath, True, enc)     'ファイルオープン

                ' Cnt is inclusive; rows 0 to Cnt must already have been filled by BtnMonLog_Click.
                For DataNum = 0 To Cnt
                    Data = Data & DataGridView1.Rows(DataNum).Cells(0).Value.ToString & ","                '測定回数
                    Data = Data & DataGridView1.Rows(DataNum).Cells(1).Value.ToString & ","             '水分
                    ' The EC column is kept as an empty field for "5WT " so every row has the same
                    ' four columns.
                    If TextBox1.Text <> "5WT " Then
                        Data = Data & DataGridView1.Rows(DataNum).Cells(2).Value.ToString & ","
                    Else                                                                    'EC
                        Data = Data & ","                                                   'EC(それがない場合空欄)
                    End If
                    Data = Data & DataGridView1.Rows(DataNum).Cells(3).Value.ToString & "," & vbCrLf              '温度

                Next


                sw.Write(Data)                                                          'ログ記録処理
                End Using

            Catch ex As Exception                                                      'ログファイル書き込み失敗
                MessageBox.Show("ファイルが開かれています(エラーコード:201)", "エラー")
                Return False
            End Try
        End If
        Return True

    End Function

    ''' <summary>
    ''' Scales the tab control to 61% by 72% of the form and each chart to 95% by 90% of that: a
    ''' 1000 by 800 form gives a 610 by 576 tab and charts of 579.5 by 518.4, which the implicit
    ''' Integer conversion rounds to 580 by 518.
    ''' </summary>
    Private Sub FrmMain_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Dim Wid As Integer = Me.Size.Width
        Dim Hit As Integer = Me.Size.Height

        If StartupChk = True Then                                               '起動初回以降

            TabControl1.Width = Wid * 0.61
            TabControl1.Height = Hit * 0.72
            Chart1.Width = Wid * 0.61 * 0.95
            Chart1.Height = Hit * 0.72 * 0.9
            Chart2.Width = Wid * 0.61 * 0.95
            Chart2.Height = Hit * 0.72 * 0.9

        End If
    End Sub
End Class
