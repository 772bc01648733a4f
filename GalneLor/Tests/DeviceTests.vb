
' The devices, on the sample activity: 基础设置's SMS test (btTestSMS) through frmMsetup's own handler and the SMS
' modem behind AxVelviVia.AxObrezoSMSControl; a wireless keypad's vote through AxJalveVio.AxTallaRia into
' frmFpwpfk's KeyVote handler. The base station accepts no licence key and sends nothing itself, so the vote is
' the test's own call on the sink the wrapper advised, behind that check.
Public Class DeviceTests

    Private Shared ReadOnly Outbox As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sms-outbox.txt")

    ' Clicks btTestSMS on its tab; the number prompt gets number, every message box OK. Returns "caption|text"
    ' of each dialog shown.
    Private Shared Function TestSMS(ByVal f As Form, ByVal number As String) As List(Of String)
        Dim shown As New List(Of String)
        Dim bt As Button = CType(Ctl(f, "btTestSMS"), Button)
        Dim page As TabPage = CType(bt.Parent, TabPage)
        CType(page.Parent, TabControl).SelectedTab = page
        AnswerEachModal(Sub(w)
                            Dim box As TextBox = w.Controls.OfType(Of TextBox)().FirstOrDefault()
                            shown.Add(w.Text & "|" & MessageText(w))
                            If box IsNot Nothing Then box.Text = number
                            w.DialogResult = DialogResult.OK
                        End Sub, Sub() bt.PerformClick())
        Return shown
    End Function

    <Fact>
    Public Sub SmsTestSendsItsMessageThroughTheModem()
        UseFreshData()
        File.Delete(Outbox)
        Dim f As New frmMsetup
        AnswerDialogs(DialogResult.OK, Sub() f.Show())
        Assert.Equal("1", Ctl(f, "T03").Text)
        Dim shown As List(Of String) = TestSMS(f, "13800138000")
        Dim modem As AxVelviVia.AxObrezoSMSControl = CType(Ctl(f, "ObrezoSMSControl1"), AxVelviVia.AxObrezoSMSControl)
        Assert.True(modem.IsOpen)
        Assert.Equal(1S, modem.CommPort)
        f.Close()
        f.Dispose()
        Dim sent As String() = File.ReadAllLines(Outbox)
        Assert.Single(sent)
        Assert.Equal(New String() {"13800138000", "这是一条测试短信"}, sent(0).Split(ControlChars.Tab).Skip(1).ToArray())
        Assert.Equal(2, shown.Count)
        Assert.EndsWith("|发送成功", shown(1))
    End Sub

    <Fact>
    Public Sub SmsTestWithoutAPortTakesTheFailureBranch()
        UseFreshData()
        File.Delete(Outbox)
        Dim f As New frmMsetup
        AnswerDialogs(DialogResult.OK, Sub() f.Show())
        Ctl(f, "T03").Text = ""
        Dim shown As List(Of String) = TestSMS(f, "13800138000")
        Dim modem As AxVelviVia.AxObrezoSMSControl = CType(Ctl(f, "ObrezoSMSControl1"), AxVelviVia.AxObrezoSMSControl)
        Assert.False(modem.IsOpen)
        ' With a port, a modem that fails while it sends (its outbox cannot be written) is no success.
        Ctl(f, "T03").Text = "1"
        Directory.CreateDirectory(Outbox)
        Dim failed As List(Of String)
        Try
            failed = TestSMS(f, "13800138000")
        Finally
            Directory.Delete(Outbox)
        End Try
        f.Close()
        f.Dispose()
        Assert.False(File.Exists(Outbox))
        Assert.Single(shown)
        Assert.StartsWith("提示|设备打开失败", shown(0))
        Assert.EndsWith("|发送失败", failed.Last())
    End Sub

    <Fact>
    Public Sub SmsEventProviderTakesARemoveWithNoHandlerAdded()
        Dim t As Type = GetType(VelviVia.__ObrezoSMSControl_Event).Assembly.GetType("VelviVia.__ObrezoSMSControl_EventProvider")
        Dim provider As VelviVia.__ObrezoSMSControl_Event = CType(Activator.CreateInstance(t, New Object() {Nothing}), VelviVia.__ObrezoSMSControl_Event)
        provider.remove_ReceiveMsg(Sub() Return)
    End Sub

    <Fact>
    Public Sub KeypadVoteIsStoredForTheJudgeOfThatKeypad()
        UseFreshData()
        Exec("INSERT INTO tzProject (A02,A04) VALUES (?,?)", "键盘评分", "2-评委打分(2-无线评分器评分)")
        Exec("INSERT INTO tzSubject (F02,F03,F10,F101) VALUES (?,?,?,?)", "键盘评分", "第1题", 10, 0)
        Exec("INSERT INTO tzMuser (FID,F01,F03) VALUES (?,?,?)", "X1", "张选手", "1-选手")
        Exec("INSERT INTO tzMuser (FID,F01,F03,F09) VALUES (?,?,?,?)", "J1", "李评委", "2-评委", "6")
        Exec("INSERT INTO tzMuser (FID,F01,F03,F09) VALUES (?,?,?,?)", "J2", "王评委", "2-评委", "7")
        frmFpwpfk.mProject = "键盘评分" : frmFpwpfk.mTiLabel = "第1题" : frmFpwpfk.mTiXS = "X1"
        frmFpwpfk.mViewType = 0 : frmFpwpfk.mPdelMax = 0 : frmFpwpfk.mPdelMin = 0
        Dim f As New frmFpwpfk
        AnswerDialogs(DialogResult.OK, Sub() f.Show())
        ' The screen connected the base station on the scorer's port and started the vote; no key was accepted.
        Dim station As Object = CType(Ctl(f, "AxTallaRia1"), AxJalveVio.AxTallaRia).GetOcx()
        Assert.Equal("COM" & Trim(gPFQ01), CStr(station.Port))
        Assert.True(CBool(station.Voting))
        Assert.False(CBool(station.Licensed))
        ' Keypad 7 votes 8.5, then changes it to 9.
        Dim point As IConnectionPoint = Nothing
        CType(station, IConnectionPointContainer).FindConnectionPoint(GetType(JalveVio.__TallaRia).GUID, point)
        Dim sinks As IEnumConnections = Nothing
        point.EnumConnections(sinks)
        Dim found(0) As CONNECTDATA
        Assert.Equal(0, sinks.Next(1, found, IntPtr.Zero))
        Dim sink As JalveVio.__TallaRia = CType(found(0).pUnk, JalveVio.__TallaRia)
        sink.KeyVote(7, 0, "8.5")
        sink.KeyVote(7, 0, "9")
        f.Close()
        f.Dispose()
        Dim r As DataRowCollection = GetDataFromDB(gstrConnSQL, "SELECT FID,F04 FROM tzRdetailz1 WHERE F01='键盘评分' AND F02='第1题' AND F03='X1'").Tables(0).Rows
        Assert.Equal(1, r.Count)
        Assert.Equal("J2", r(0)("FID"))
        Assert.Equal(9.0, CDbl(r(0)("F04")), 3)
    End Sub

End Class
