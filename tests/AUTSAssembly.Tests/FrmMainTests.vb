''' <summary>
''' Drives the real FrmMain, with the UTS_Core stand-in behind it, as an operator does: each test
''' opens the form as a new start of the program and reads its labels, its log and the store.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class FrmMainTests
    Private ReadOnly _settings As AUTS_Assembly.My.MySettings = AUTS_Assembly.My.MySettings.Default
    Private _form As FrmMain

    Private Shared Function StorePath(tableName As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Store", tableName)
    End Function

    Private Shared Function StoreLines(tableName As String) As String()
        Dim fileName As String = StorePath(tableName)
        ' Skip(1) drops the header line that AppendRow writes when a table is new. A table that no
        ' save has created yet reads as an empty array, which the refusal tests assert with
        ' IsEmpty.
        Return If(File.Exists(fileName), File.ReadAllLines(fileName).Skip(1).ToArray(), New String() {})
    End Function

    ''' <summary>
    ''' This is also the path that the last test turns into a directory, which is why SetUp checks
    ''' for a directory here before deleting files.
    ''' </summary>
    Private Shared ReadOnly OtherSnFile As String = StorePath("OtherSn.txt")

    <SetUp>
    Public Sub SetUp()
        ' The directory left by the last test must go first, or the File.Delete below would fail
        ' on this path. It is empty, so a non-recursive Delete is enough.
        If Directory.Exists(OtherSnFile) Then Directory.Delete(OtherSnFile)
        For Each tableName As String In {"TestResults.txt", "OtherSn.txt"}
            ' File.Delete does nothing for a missing file, so each test starts with no result rows
            ' and no serial rows.
            File.Delete(StorePath(tableName))
        Next
        ' MySettings.Default is one shared object, so a value set by one test would leak into the
        ' next. Each test starts from project SW-570, station A1, line B-Line and two part boxes.
        _settings.Project = "SW-570"
        _settings.ProcessStation = "A1"
        _settings.ProductionLine = "B-Line"
        _settings.BarCount = 2
    End Sub

    <TearDown>
    Public Sub TearDown()
        ' Disposing the form also ends its registration as shown, so each test's
        ' Application.OpenForms holds no stale form.
        If _form IsNot Nothing Then _form.Dispose()
    End Sub

    ''' <summary>
    ''' Opens a new FrmMain on a new app object, as a new start of the program does.
    ''' </summary>
    Private Sub OpenForm()
        If _form IsNot Nothing Then _form.Dispose()
        ' The private shared _singleton is cleared so that the next CreateSingleton builds a fresh
        ' UtsAppForm. That re-reads the store and drops observers left by the old form.
        GetType(UtsAppForm).GetField("_singleton", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
        _form = New FrmMain
        _form.Show()
    End Sub

    ''' <summary>
    ''' Runs the action and hands the first modal box that it opens to the answer, from a timer
    ''' that ticks inside the box's message loop.
    ''' </summary>
    Private Sub Answer(action As Action, answerBox As Action(Of Form))
        ' A WinForms Timer ticks from whatever message loop is running, including the modal loop
        ' of a box that action() is blocked in. If no box opens, action returns and the timer is
        ' disposed unused.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       ' The box is taken to be any visible open form other than
                                       ' the main one.
                                       Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot _form AndAlso f.Visible)
                                       If box Is Nothing Then Return
                                       ' Stopping before answering means only the first box is
                                       ' handled, even if answering opens another.
                                       timer.Stop()
                                       answerBox(box)
                                   End Sub
            timer.Start()
            action()
        End Using
    End Sub

    ''' <summary>
    ''' The text of the message box that the action shows, which is then closed; Nothing when no
    ''' box opens.
    ''' </summary>
    Private Function MessageOf(action As Action) As String
        Dim text As String = Nothing
        Answer(action, Sub(box)
                           ' The message text is read from the box's private msgbox_text field,
                           ' and Close then lets the blocked action return.
                           text = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                           box.Close()
                       End Sub)
        Return text
    End Function

    Private Shared Sub PressEnter(box As TextBox)
        ' OnKeyDown is protected, so it is invoked by reflection. This raises the box's KeyDown
        ' handlers for Enter without needing focus or a real keystroke.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>
    ''' Types the product serial and the parts into their boxes and clicks the save button; gives
    ''' the text of the message box shown, if any.
    ''' </summary>
    Private Function Save(productSn As String, ParamArray partSns As String()) As String
        _form.TxtFirstRecord.Text = productSn
        Dim partBoxes As TextBox() = {_form.TxtSecondRecord, _form.TxtThirdRecord, _form.TxtFourthRecord, _form.TxtFifthRecord}
        ' Only as many part boxes as serials given are filled; the rest keep their text.
        For i As Integer = 0 To partSns.Length - 1
            partBoxes(i).Text = partSns(i)
        Next
        Return MessageOf(Sub() _form.BtnStartProgramming.PerformClick())
    End Function

    <Test>
    Public Sub Start_RestoresSavedLineStationAndClampedBarCount()
        ' A count of 7 comes back as four bars (RadFour), and 0 below as one (RadSingle), so the
        ' saved count is clamped to 1..4.
        _settings.BarCount = 7
        OpenForm()
        CollectionAssert.AreEqual({"A-Line", "B-Line", "C-Line"}, _form.CboProductionLines.Items)
        Assert.AreEqual("B-Line", _form.CboProductionLines.Text)
        Assert.AreEqual("SW-570 - A1", _form.TssLblStation.Text)
        Assert.IsTrue(_form.RadFour.Checked)
        StringAssert.Contains("User:" & Environment.UserName, _form.Text)

        _settings.BarCount = 0
        OpenForm()
        Assert.IsTrue(_form.RadSingle.Checked)
    End Sub

    <Test>
    Public Sub Start_WithUnknownSavedStation_ShowsErrorAndCloses()
        _settings.ProcessStation = "Z9"
        ' The form is opened inside MessageOf because a station missing from Stations.txt makes
        ' LoadStation throw. The form shows that exception's text in a box and then hides.
        Dim message As String = MessageOf(AddressOf OpenForm)
        StringAssert.Contains("Unknown station: SW-570 - Z9", message)
        Assert.IsFalse(_form.Visible)
    End Sub

    <Test>
    Public Sub ChoosingLine_SetsStatusLabelAndSetting()
        OpenForm()
        ' Setting SelectedItem raises the combo's selection handlers at once, so the label and
        ' setting can be checked on the next line.
        _form.CboProductionLines.SelectedItem = "C-Line"
        Assert.AreEqual("C-Line", _form.TssLblProductionLine.Text)
        Assert.AreEqual("C-Line", _settings.ProductionLine)
    End Sub

    <Test>
    Public Sub LoadingStation_BlankShowsInvalid_ChosenSetsLabelsAndSettings()
        ' A blank project makes LoadStation skip the lookup and call the observers' UpdateStation
        ' instead, which the form shows as Invalid Station.
        _settings.Project = ""
        OpenForm()
        Assert.AreEqual("Invalid Station", _form.TssLblStation.Text)

        Answer(Sub() _form.BtnOpenProject.PerformClick(),
               Sub(dialog)
                   ' The dialog of ChangeStation lists entries as project - station. AcceptButton
                   ' is its OK button, so LoadStation runs for the chosen row.
                   dialog.Controls.OfType(Of ListBox)().First().SelectedItem = "BLV-12 - A2"
                   dialog.AcceptButton.PerformClick()
               End Sub)
        Assert.AreEqual("BLV-12 - A2", _form.TssLblStation.Text)
        Assert.AreEqual("BLV-12 - A2", _form.lab_ModelName.Text)
        Assert.AreEqual("BLV-12", _settings.Project)
        Assert.AreEqual("A2", _settings.ProcessStation)
    End Sub

    <Test>
    Public Sub ChoosingBarCount_ShowsPartBoxesAndSetsSetting()
        OpenForm()
        Dim radios As RadioButton() = {_form.RadSingle, _form.RadTwo, _form.RadThree, _form.RadFour}
        Dim partBoxes As TextBox() = {_form.TxtSecondRecord, _form.TxtThirdRecord, _form.TxtFourthRecord, _form.TxtFifthRecord}
        For count As Integer = 1 To 4
            ' Checking radio n saves n as BarCount and shows the first n part boxes. For n = 2,
            ' parts 1 and 2 are visible and parts 3 and 4 are hidden.
            radios(count - 1).Checked = True
            Assert.AreEqual(count, _settings.BarCount)
            For part As Integer = 1 To 4
                Assert.AreEqual(part <= count, partBoxes(part - 1).Visible, "count {0}, part {1}", count, part)
            Next
        Next
    End Sub

    <Test>
    Public Sub Enter_MovesFocusBoxToBox_AndLastBoxSaves()
        OpenForm()
        _form.RadFour.Checked = True
        Dim boxes As TextBox() = {_form.TxtFirstRecord, _form.TxtSecondRecord, _form.TxtThirdRecord, _form.TxtFourthRecord, _form.TxtFifthRecord}
        For i As Integer = 0 To 4
            boxes(i).Text = "S" & i
        Next
        ' Enter in each of the first four boxes moves focus to the next one.
        For i As Integer = 0 To 3
            PressEnter(boxes(i))
            Assert.AreSame(boxes(i + 1), _form.ActiveControl)
        Next
        ' Enter in the last visible box saves. No box means the save passed, and the result label
        ' starts with the product serial S0.
        Assert.IsNull(MessageOf(Sub() PressEnter(_form.TxtFifthRecord)))
        Assert.AreEqual("S0-Pass", _form.lab_Result.Text)
    End Sub

    <Test>
    Public Sub Save_StoresPassWithAssemblySn_OtherSerials_CountsAndLog()
        OpenForm()
        Assert.IsNull(Save("SN1", "P1", "P2"))
        ' The columns follow CommitTestResult: project, station, line ID, start time, product
        ' serial, result, custom records, user. The store gives B-Line the ID 2, and Skip(4)
        ' passes over the start time, which changes on every run.
        Dim row As String() = StoreLines("TestResults.txt").Single().Split(ControlChars.Tab)
        CollectionAssert.AreEqual({"SW-570", "A1", "2"}, row.Take(3))
        CollectionAssert.AreEqual({"SN1", "Pass", "AssemblySn=P1,P2"}, row.Skip(4).Take(3))
        ' Serials go to OtherSn.txt as the product serial followed by each part, one row each.
        CollectionAssert.AreEqual({"SN1", "P1", "P2"}, StoreLines("OtherSn.txt").Select(Function(line) line.Split(ControlChars.Tab)(0)))
        Assert.AreEqual("SN1-Pass", _form.lab_Result.Text)
        Assert.AreEqual("Pass:1", _form.TssLblPassCount.Text)
        Assert.AreEqual("Sum:1", _form.TsLblCheckSum.Text)
        Assert.AreEqual("Yield:100.00%", _form.TssLblYield.Text)
        ' The log numbers each save with four digits, here 0001.
        StringAssert.Contains("0001.BarcodeSn:SN1,AssemblySn:P1,P2,录入成功！", _form.RtxLog.Text)

        ' A full-width comma inside a serial is stored as an ASCII comma.
        Assert.IsNull(Save("SN2", "Q1，R", "Q2"))
        ' "Q1，R" and "Q2" are joined with ASCII commas into "Q1,R,Q2" under the AssemblySn key.
        StringAssert.EndsWith("AssemblySn=Q1,R,Q2", StoreLines("TestResults.txt").Last().Split(ControlChars.Tab)(6))
    End Sub

    <Test>
    Public Sub Log_KeepsAtMost256Lines()
        OpenForm()
        For i As Integer = 1 To 300
            _form.AppendRecord("entry " & i)
        Next
        Dim lines As String() = _form.RtxLog.Lines.Where(Function(line) line.Length > 0).ToArray()
        ' 300 entries with 256 kept leaves entries 45 (300 − 256 + 1) to 300. Blank lines are
        ' filtered out before counting.
        Assert.AreEqual(256, lines.Length)
        StringAssert.EndsWith(" - entry 45", lines.First())
        StringAssert.EndsWith(" - entry 300", lines.Last())
    End Sub

    <Test>
    Public Sub Save_WithoutStationOrLine_IsRefused()
        _settings.Project = ""
        _settings.ProductionLine = ""
        OpenForm()
        Assert.AreEqual("请选择项目与测试站后再尝试录入！", Save("SN1", "P1", "P2"))
        ' The station is loaded straight on the shared app object the form observes, so the next
        ' save gets past the station check and stops at the empty line.
        UtsAppForm.CreateSingleton().LoadStation("SW-570", "A1", Nothing)
        Assert.AreEqual("请选择生产线后再尝试录入！", Save("SN1", "P1", "P2"))
        ' Refused saves leave the sum label at its starting text and write no row.
        Assert.AreEqual("Sum:0000", _form.TsLblCheckSum.Text)
        Assert.IsEmpty(StoreLines("TestResults.txt"))
    End Sub

    <Test>
    Public Sub Save_WithBlankOrRepeatedSerial_IsRefused()
        OpenForm()
        Assert.AreEqual("请输入成品序号！", Save(" ", "P1", "P2"))
        ' The part number in the message counts from 1, so an empty second part gives [2].
        Assert.AreEqual("请输入第 [2] 个其他序号！", Save("SN1", "P1", ""))
        ' A part equal to the product serial, or to an earlier part, is refused and named by its
        ' own position.
        Assert.AreEqual("第 [1] 个序号 [SN1] 与已有序号重复,请重新输入！", Save("SN1", "SN1", "P2"))
        Assert.AreEqual("第 [2] 个序号 [P1] 与已有序号重复,请重新输入！", Save("SN1", "P1", "P1"))
        Assert.AreEqual("Sum:0000", _form.TsLblCheckSum.Text)
        Assert.IsEmpty(StoreLines("TestResults.txt"))
    End Sub

    <Test>
    Public Sub Save_AssemblyOf128CharactersOrMore_IsRefused()
        OpenForm()
        ' Parts of 63 and 64 characters are stored as 128; two of 63 as 127.
        Assert.AreEqual("整机序号超过128个字符,无法录入,请联系管理员！", Save("SN1", New String("A"c, 63), New String("B"c, 64)))
        Assert.AreEqual("Sum:0000", _form.TsLblCheckSum.Text)
        ' 127 characters are accepted, so the save goes through and the sum becomes 1.
        Assert.IsNull(Save("SN1", New String("A"c, 63), New String("B"c, 63)))
        Assert.AreEqual("Sum:1", _form.TsLblCheckSum.Text)
    End Sub

    <Test>
    Public Sub Save_FailedCommitCountsFail_FailedOtherSerialsCountsPass()
        OpenForm()
        Assert.IsNull(Save("SN1", "P1", "P2"))
        ' Ghost is not in ProductionLines.txt. Selecting it makes the next save fail before any
        ' row is written, as the single stored row below shows.
        _form.CboProductionLines.Items.Add("Ghost")
        _form.CboProductionLines.SelectedItem = "Ghost"
        StringAssert.StartsWith("测试结果录入失败：", Save("SN2", "P3", "P4"))
        Assert.AreEqual("SN2-Fail", _form.lab_Result.Text)
        Assert.AreEqual("Fail:1", _form.TssLblFailCount.Text)
        Assert.AreEqual("Sum:2", _form.TsLblCheckSum.Text)
        ' One pass and one fail out of a sum of 2 give 50.00%.
        Assert.AreEqual("Yield:50.00%", _form.TssLblYield.Text)
        StringAssert.Contains("0002.BarcodeSn:SN2,AssemblySn:P3,P4,录入失败！", _form.RtxLog.Text)
        Assert.AreEqual(1, StoreLines("TestResults.txt").Length)

        ' When only the other serials fail after the commit, the stored Pass is shown and counted.
        File.Delete(OtherSnFile)
        ' With a directory at OtherSn.txt, appending the serials fails after the result row is
        ' already written.
        Directory.CreateDirectory(OtherSnFile)
        ' A line from the store is selected again so that the commit itself succeeds.
        _form.CboProductionLines.SelectedItem = "B-Line"
        StringAssert.StartsWith("测试结果录入失败：", Save("SN3", "P5", "P6"))
        Assert.AreEqual("SN3-Pass", _form.lab_Result.Text)
        Assert.AreEqual("Pass:2", _form.TssLblPassCount.Text)
        StringAssert.Contains("0003.BarcodeSn:SN3,AssemblySn:P5,P6,录入成功！", _form.RtxLog.Text)
        ' Column 5 is the result column, which still holds the committed Pass.
        Assert.AreEqual("Pass", StoreLines("TestResults.txt").Last().Split(ControlChars.Tab)(5))
    End Sub
End Class
