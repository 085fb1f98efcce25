' Collects one finished-product serial and one to four part serials, checks them, and saves them
' as a single passing test result through the shared UTS application object. On load it gets the
' app singleton, registers the form as a statistics observer, and reopens the saved project and
' station. It then fills the line list and restores the barcode count from settings. _barCodeCount
' is the shared state: it sets which boxes are visible, how far Enter moves focus, and how many
' _txtList entries SaveTestResult checks. Each attempt that passes the checks updates the pass,
' fail and total counters, the yield label and the log.
Imports System.Text
Imports UTS_Core.UTSModule
Imports UTS_Core.UTSModule.DbConnect
Imports UTS_Core.UTSModule.Script

Public Class FrmMain : Implements IProcessStation
    Implements IProductionLine
    ''' <summary>
    ''' Set in InitializeUtsApp and used by every handler for the station, lines, account and test
    ''' result.
    ''' </summary>
    Private _utsApp As UtsAppForm

    ''' <summary>
    ''' Index 0 is the finished-product box and indices 1 to 4 are the part boxes, so index i is
    ''' part number i in SaveTestResult.
    ''' </summary>
    Private _txtList As New List(Of TextBox)
    ''' <summary>
    ''' Number of part serials; clamped to 1..4 at load and then taken from the radio button tags,
    ''' which are also 1..4.
    ''' </summary>
    Private _barCodeCount As Integer

    ''' <summary>
    ''' These counters cover this form session only and are not stored, so the total always equals
    ''' pass plus fail.
    ''' </summary>
    Private _testCount As Integer = 0   ''测试次数
    Private _testFailCount As Integer = 0   ''测试失败次数
    Private _testPassCount As Integer = 0   ''测试通过次数

#Region "辅助成员函数"
    ''' <summary>
    ''' Also runs when InitializeForm sets SelectedIndex, so the status label and settings follow
    ''' the restored line.
    ''' </summary>
    Public Sub ProductionLineChanged() Implements IProductionLine.ProductionLineChanged
        TssLblProductionLine.Text = CboProductionLines.Text
        My.Settings.ProductionLine = CboProductionLines.Text
    End Sub

    ''' <summary>
    ''' The names stored here are the ones InitializeUtsApp passes to LoadStation on the next start.
    ''' </summary>
    Public Sub StationChanged() Implements IProcessStation.StationChanged
        My.Settings.Project = _utsApp.ProcessStation.ParentProject.Name
        My.Settings.ProcessStation = _utsApp.ProcessStation.Name
        UpdateStation(_utsApp.ProcessStation.ParentProject.Name, _utsApp.ProcessStation.Name)
    End Sub

    ''' <summary>
    ''' If either name is blank, only the status label changes and the model label keeps its old
    ''' text.
    ''' </summary>
    Public Sub UpdateStation(projectName As String, stationName As String) Implements IProcessStation.UpdateStation
        If String.IsNullOrWhiteSpace(projectName) OrElse String.IsNullOrWhiteSpace(stationName) Then
            TssLblStation.Text = "Invalid Station"
        Else
            TssLblStation.Text = String.Format("{0} - {1}", projectName, stationName)
            lab_ModelName.Text = String.Format("{0} - {1}", projectName, stationName)
        End If
    End Sub

    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Needed so the line, station and barcode count written to My.Settings by the handlers are
        ' kept.
        My.Application.SaveMySettingsOnExit = True

        ' A failed start has already called Close, so InitializeForm is skipped.
        If Not InitializeUtsApp() Then
            Return
        End If
        InitializeForm()
    End Sub

    Private Function InitializeUtsApp() As Boolean
        _utsApp = UtsAppForm.CreateSingleton()

        Try
            ' Only the first initialization of the singleton registers the observer and loads the
            ' station.
            If Not _utsApp.IsInitialized Then
                _utsApp.AddStatisticsObserver(Me)
                _utsApp.Initialize(UTS_Core.UTSModule.Station.ProcessStation.StationTypeEnum.ProductionLine)
                _utsApp.LoadStation(My.Settings.Project, My.Settings.ProcessStation, Nothing)
            End If
        Catch ex As Exception
            ' Any error from initialize or load is shown and closes the form.
            MsgBox(String.Format("Initialize UtsForm Error:{0}", ex.Message))
            Close()
            Return False
        End Try
        Return True
    End Function

    Private Sub InitializeForm()
        '加载已选产线
        CboProductionLines.Items.Clear()
        ' Replaces the designer's placeholder items with the line names from the app.
        CboProductionLines.Items.AddRange(_utsApp.ProductionLines.GetLineNames)
        ' If the saved line is not in the list, IndexOf gives -1 and nothing is selected, so
        ' SaveTestResult refuses to save until a line is chosen.
        CboProductionLines.SelectedIndex = CboProductionLines.Items.IndexOf(My.Settings.ProductionLine)

        _txtList.Clear()
        _txtList.Add(TxtFirstRecord)
        _txtList.Add(TxtSecondRecord)
        _txtList.Add(TxtThirdRecord)
        _txtList.Add(TxtFourthRecord)
        _txtList.Add(TxtFifthRecord)

        RtxLog.Clear()
        ''加载条码数量记录
        _barCodeCount = My.Settings.BarCount
        ' A stored 0 becomes 1 and a stored 7 becomes 4.
        If _barCodeCount < 1 Then _barCodeCount = 1
        If _barCodeCount > 4 Then _barCodeCount = 4
        ' Checking a radio button raises CheckedChanged, which sets box visibility and writes the
        ' count back to settings.
        Select Case _barCodeCount
            Case 1 : RadSingle.Checked = True
            Case 2 : RadTwo.Checked = True
            Case 3 : RadThree.Checked = True
            Case 4 : RadFour.Checked = True
        End Select

        Text = $"{Application.ProductName} {Application.ProductVersion}  User:{_utsApp.Account.UserName}"

    End Sub

    Private Sub CboProductionLines_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboProductionLines.SelectedIndexChanged
        ProductionLineChanged()
    End Sub

    Private Sub BtnOpenProject_Click(sender As Object, e As EventArgs) Handles BtnOpenProject.Click
        Try
            ' Errors from changing the station are shown and not rethrown.
            _utsApp.ChangeStation(Nothing)
        Catch ex As Exception
            MsgBox(String.Format("ChangeStation Error:{0}", ex.Message))
        End Try
    End Sub

#End Region


#Region "事件函数"
    ''' <summary>
    ''' 第一次录入条码
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TxtFirstRecord_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtFirstRecord.KeyDown
        ' Other keys type normally; only Enter moves on.
        If e.KeyCode <> Keys.Enter Then Return

        ' Keeps the Enter from reaching the box; the third and fourth boxes are multiline and
        ' would otherwise take a line break.
        e.SuppressKeyPress = True
        e.Handled = True

        ' The first box always moves to the second, because at least one part serial is required.
        TxtSecondRecord.Focus()
        TxtSecondRecord.SelectAll()

    End Sub

    ''' <summary>
    ''' 第二次录入条码
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TxtSecondRecord_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSecondRecord.KeyDown
        If e.KeyCode <> Keys.Enter Then Return

        e.SuppressKeyPress = True
        e.Handled = True

        ' The box for part k moves on only when the count is above k. For example, with a count of
        ' 2, Enter here goes to the third box and Enter there saves.
        If _barCodeCount > 1 Then
            TxtThirdRecord.Focus()
            TxtThirdRecord.SelectAll()
        Else
            SaveTestResult()
        End If
    End Sub

    Private Sub TxtThirdRecord_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtThirdRecord.KeyDown
        If e.KeyCode <> Keys.Enter Then Return

        e.SuppressKeyPress = True
        e.Handled = True

        If _barCodeCount > 2 Then
            TxtFourthRecord.Focus()
            TxtFourthRecord.SelectAll()
        Else
            SaveTestResult()
        End If
    End Sub

    Private Sub TxtFourthRecord_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtFourthRecord.KeyDown
        If e.KeyCode <> Keys.Enter Then Return

        e.SuppressKeyPress = True
        e.Handled = True

        If _barCodeCount > 3 Then
            TxtFifthRecord.Focus()
            TxtFifthRecord.SelectAll()
        Else
            SaveTestResult()
        End If

    End Sub

    Private Sub TxtFifthRecord_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtFifthRecord.KeyDown
        If e.KeyCode <> Keys.Enter Then Return

        e.SuppressKeyPress = True
        e.Handled = True

        ' With the count at 4, the largest value it takes, this box saves.
        If _barCodeCount > 4 Then
            MsgBox("条码达到上限,请重新选择条码数")
        Else
            SaveTestResult()
        End If
    End Sub

    Private Sub BtnStartProgramming_Click(sender As Object, e As EventArgs) Handles BtnStartProgramming.Click
        SaveTestResult()
    End Sub

    ''' <summary>
    ''' The checks run in order (station, line, product serial, then each part). The first failure
    ''' shows a message and returns without changing any counter or the log.
    ''' </summary>
    Private Sub SaveTestResult()
        If _utsApp.ProcessStation Is Nothing Then
            MsgBox("请选择项目与测试站后再尝试录入！")
            Return
        End If
        If String.IsNullOrWhiteSpace(CboProductionLines.Text) Then
            MsgBox("请选择生产线后再尝试录入！")
            Return
        End If
        If String.IsNullOrWhiteSpace(TxtFirstRecord.Text) Then
            MsgBox("请输入成品序号！")
            TxtFirstRecord.Focus()
            Return
        End If
        Dim barcodeString As String = TxtFirstRecord.Text
        Dim assemblyString As New StringBuilder
        Dim snList As New List(Of String)
        snList.Add(TxtFirstRecord.Text)
        ' snList already holds the product serial, so a part equal to it is also rejected. For
        ' example, product A1 with part 1 A1 stops at part 1.
        For i As Integer = 1 To _barCodeCount
            If String.IsNullOrWhiteSpace(_txtList(i).Text) Then
                MsgBox(String.Format("请输入第 [{0}] 个其他序号！", i))
                _txtList(i).Focus()
                Return
            End If
            If snList.Contains(_txtList(i).Text) Then
                MsgBox(String.Format("第 [{0}] 个序号 [{1}] 与已有序号重复,请重新输入！", i, _txtList(i).Text))
                _txtList(i).SelectAll()
                _txtList(i).Focus()
                Return
            Else
                snList.Add(_txtList(i).Text)
            End If
            ' Every part gets a trailing comma, so parts P1 and P2 give "P1,P2,".
            assemblyString.Append(String.Format("{0},", _txtList(i).Text))
        Next

        Dim tempString As String = assemblyString.ToString
        ' The last comma is removed below and not stored, so it is not counted. Two 63-character
        ' parts give 128 characters here and are stored as 127.
        If tempString.Length - 1 >= 128 Then
            MsgBox("整机序号超过128个字符,无法录入,请联系管理员！")
            Return
        Else
            ' Full-width commas, including any inside a serial, become ASCII commas, and one
            ' trailing comma is dropped, so "P1,P2," becomes "P1,P2".
            tempString = tempString.Replace("，", ",")
            If tempString.EndsWith(",") OrElse tempString.EndsWith("，") Then
                tempString = tempString.Substring(0, tempString.Length - 1)
            End If
        End If

        Dim isSaved As Boolean
        Try
            ' An exception in filling or committing counts as Fail. Once CommitTestResult has run
            ' the record is stored as Pass, so an exception from SaveOtherSn shows its message but
            ' counts as Pass.
            FillTestResult(barcodeString, tempString)
            _utsApp.CommitTestResult(True)
            isSaved = True
            ''保存为单机BARCODE作为DUT_SN，整机序号记录在example内的其他序号里
            DbConnector.SaveOtherSn(snList, _utsApp.ProcessStation, _utsApp.TestResult)
        Catch ex As Exception
            MsgBox(String.Format("测试结果录入失败：{0}", ex.Message))
        End Try

        ' The Static value keeps its count across calls. After 9999 it wraps to 0, so the D4
        ' prefix stays four digits and shows 0000.
        Static recordCount As Integer = 0
        recordCount += 1
        If recordCount > 9999 Then recordCount = 0

        ' Greys out all existing log text so only the newest entry stands out in green or red.
        RtxLog.SelectionStart = 0
        RtxLog.SelectionLength = RtxLog.TextLength
        RtxLog.SelectionColor = Color.Gray

        If isSaved Then
            lab_Result.ForeColor = Color.Green
            lab_Result.Text = String.Format("{0}-Pass", barcodeString)
            ' Moving the caret to the end makes the colour apply to the text AppendRecord adds.
            RtxLog.SelectionStart = RtxLog.TextLength
            RtxLog.SelectionColor = Color.Green
            AppendRecord(String.Format("{0:D4}.BarcodeSn:{1},AssemblySn:{2},录入成功！", recordCount, barcodeString, tempString))
            _testPassCount += 1
        Else
            lab_Result.ForeColor = Color.Red
            lab_Result.Text = String.Format("{0}-Fail", barcodeString)
            RtxLog.SelectionStart = RtxLog.TextLength
            RtxLog.SelectionColor = Color.Red
            AppendRecord(String.Format("{0:D4}.BarcodeSn:{1},AssemblySn:{2},录入失败！", recordCount, barcodeString, tempString))
            _testFailCount += 1
        End If

        _testCount += 1

        TssLblPassCount.Text = "Pass:" + _testPassCount.ToString
        TssLblFailCount.Text = "Fail:" + _testFailCount.ToString
        TsLblCheckSum.Text = "Sum:" + _testCount.ToString
        ' _testCount is at least 1 here. For example, 3 passes out of 4 shows Yield:75.00%.
        TssLblYield.Text = "Yield:" + ((_testPassCount / _testCount) * 100).ToString("F2") & "%"

        ''录入完成重新设置焦点等待输入
        TxtFirstRecord.Focus()
        ' Selecting the old serial lets the next scan replace it.
        TxtFirstRecord.SelectAll()
    End Sub

    ''' <summary>
    ''' 全局日志记录函数
    ''' </summary>
    ''' <param name="logString"></param>
    Public Sub AppendRecord(ByVal logString As String)
        ' Calls from another thread are re-run on the UI thread.
        If RtxLog.InvokeRequired Then
            RtxLog.Invoke(New Action(Of String)(AddressOf AppendRecord), logString)
            Return
        End If

        With RtxLog
            ''当日志内容超过256行时删除最早的一行
            If .Lines.Length > 256 Then
                .ReadOnly = False   ''设置允许编辑
                ' Under Mono the SelectionLength set below is lost unless the old selection is cleared first.
                .SelectionLength = 0
                .SelectionStart = 0
                .SelectionLength = .GetFirstCharIndexFromLine(1)
                .SelectedText = String.Empty
                .ReadOnly = True    ''设置不允许编辑
                .SelectionStart = .TextLength
            End If

            ' The date format uses colons between year, month and day.
            .AppendText(String.Format("{0:yyyy:MM:dd HH:mm:ss} - {1}{2}", Now, logString, vbCrLf))
            .ScrollToCaret()
        End With
    End Sub

#End Region

#Region "共性函数"
    ''' <summary>
    ''' Fills the app's shared TestResult, which CommitTestResult then saves. The record is always
    ''' marked Pass, and the product serial is stored as DUT_SN.
    ''' </summary>
    Public Sub FillTestResult(barcodeString As String, assemblyString As String)
        ''单机BARCODE作为DUT_SN，整机序号记录在example内的其他序号里
        _utsApp.TestResult.ResetTestResult()
        ' Looks up the line by its display name; SaveTestResult has already rejected a blank name.
        _utsApp.TestResult.ProductionLineID = _utsApp.ProductionLines(CboProductionLines.Text).ID
        _utsApp.TestResult.StartTime = Now
        _utsApp.TestResult.DUT_SN = barcodeString
        _utsApp.TestResult.TestResult = UTS_Core.UTSModule.Test.TestResult.TestResultEnum.Pass
        ''将组合好的其他序号用特定键名进行保存，后续添加数据处理代码可对该键进行处理
        _utsApp.TestResult.AddCustomRecord("AssemblySn", assemblyString)
    End Sub


    ''' <summary>
    ''' 条码数量改变
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub RadSingle_CheckedChanged(sender As Object, e As EventArgs) Handles RadSingle.CheckedChanged, RadTwo.CheckedChanged, RadThree.CheckedChanged, RadFour.CheckedChanged
        ' One handler serves all four radio buttons. It also fires for the button being unchecked,
        ' which the Checked test skips. The Tag strings "1" to "4" give the count.
        Dim radioBtn As RadioButton = CType(sender, RadioButton)
        If radioBtn.Checked Then
            _barCodeCount = CInt(radioBtn.Tag)
            My.Settings.BarCount = _barCodeCount
            ' The second box is always shown, and the box for part n is shown when n is within the
            ' count; a count of 2 shows the second and third boxes.
            Select Case _barCodeCount
                Case 1 : TxtSecondRecord.Visible = True : TxtThirdRecord.Visible = False : TxtFourthRecord.Visible = False : TxtFifthRecord.Visible = False
                Case 2 : TxtSecondRecord.Visible = True : TxtThirdRecord.Visible = True : TxtFourthRecord.Visible = False : TxtFifthRecord.Visible = False
                Case 3 : TxtSecondRecord.Visible = True : TxtThirdRecord.Visible = True : TxtFourthRecord.Visible = True : TxtFifthRecord.Visible = False
                Case 4 : TxtSecondRecord.Visible = True : TxtThirdRecord.Visible = True : TxtFourthRecord.Visible = True : TxtFifthRecord.Visible = True
            End Select
        End If
    End Sub

#End Region

End Class
