' Stand-in for the maker's UTS_Core library: the application object of a station program. It reads
' the stations and production lines from the file store, keeps the loaded station and the current
' test result, and tells its observers when the station changes.
Imports System.Globalization
Imports UTS_Core.UTSModule.DbConnect

Namespace UTSModule
    Public Interface IProcessStation
        Sub StationChanged()
        Sub UpdateStation(projectName As String, stationName As String)
    End Interface

    Public Interface IProductionLine
        Sub ProductionLineChanged()
    End Interface

    ''' <summary>
    ''' Stands in for the maker's sign-in: the user is the one signed in to this machine.
    ''' </summary>
    Public Class Account
        Public ReadOnly Property UserName As String = Environment.UserName
    End Class

    Public Class UtsAppForm
        Private Shared _singleton As UtsAppForm
        Private ReadOnly _observers As New List(Of IProcessStation)
        Private _stations As New List(Of Station.ProcessStation)

        Public ReadOnly Property IsInitialized As Boolean
        Public ReadOnly Property ProcessStation As Station.ProcessStation
        Public ReadOnly Property ProductionLines As Production.ProductionLines
        Public ReadOnly Property Account As New Account
        Public ReadOnly Property TestResult As New Test.TestResult

        Public Shared Function CreateSingleton() As UtsAppForm
            If _singleton Is Nothing Then _singleton = New UtsAppForm
            Return _singleton
        End Function

        Public Sub AddStatisticsObserver(observer As IProcessStation)
            _observers.Add(observer)
        End Sub

        ''' <summary>
        ''' Reads the production lines and the projects' stations from the store.
        ''' </summary>
        Public Sub Initialize(stationType As Station.ProcessStation.StationTypeEnum)
            _ProductionLines = New Production.ProductionLines(DbConnector.ReadRows("ProductionLines.txt"))
            _stations = DbConnector.ReadRows("Stations.txt").ConvertAll(
                Function(row) New Station.ProcessStation With {.ParentProject = New Station.Project With {.Name = row(0)}, .Name = row(1)})
            _IsInitialized = True
        End Sub

        ''' <summary>
        ''' Loads a station of the store. Blank names load nothing and are handed to the observers'
        ''' UpdateStation; a name that the store lacks throws.
        ''' </summary>
        Public Sub LoadStation(projectName As String, stationName As String, owner As IWin32Window)
            If String.IsNullOrWhiteSpace(projectName) OrElse String.IsNullOrWhiteSpace(stationName) Then
                _observers.ForEach(Sub(o) o.UpdateStation(projectName, stationName))
                Return
            End If
            Dim found As Station.ProcessStation = _stations.Find(Function(s) s.ParentProject.Name = projectName AndAlso s.Name = stationName)
            If found Is Nothing Then Throw New ArgumentException(String.Format("Unknown station: {0} - {1}", projectName, stationName))
            _ProcessStation = found
            _observers.ForEach(Sub(o) o.StationChanged())
        End Sub

        ''' <summary>
        ''' Lets the user pick one of the store's stations in a modal dialog and loads it on OK.
        ''' </summary>
        Public Sub ChangeStation(owner As IWin32Window)
            Using dialog As New Form With {.Text = "Project - Station", .FormBorderStyle = FormBorderStyle.FixedDialog,
                                           .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Drawing.Size(300, 240)}
                Dim list As New ListBox With {.Dock = DockStyle.Top, .Height = 200}
                Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Drawing.Point(130, 208)}
                Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Drawing.Point(215, 208)}
                _stations.ForEach(Sub(s) list.Items.Add(String.Format("{0} - {1}", s.ParentProject.Name, s.Name)))
                dialog.Controls.AddRange({list, ok, cancel})
                dialog.AcceptButton = ok
                dialog.CancelButton = cancel
                If dialog.ShowDialog(owner) = DialogResult.OK AndAlso list.SelectedIndex >= 0 Then
                    Dim chosen As Station.ProcessStation = _stations(list.SelectedIndex)
                    LoadStation(chosen.ParentProject.Name, chosen.Name, owner)
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Writes the current test result to the store, with its custom records when asked.
        ''' </summary>
        Public Sub CommitTestResult(withCustomRecords As Boolean)
            Dim records As New List(Of String)
            If withCustomRecords Then TestResult.CustomRecords.ForEach(Sub(r) records.Add(r.Key & "=" & r.Value))
            DbConnector.AppendRow("TestResults.txt", {"Project", "Station", "LineID", "StartTime", "DUT_SN", "Result", "CustomRecords", "User"},
                                  ProcessStation.ParentProject.Name, ProcessStation.Name, TestResult.ProductionLineID,
                                  TestResult.StartTime.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture), TestResult.DUT_SN,
                                  TestResult.TestResult, String.Join(";", records), Account.UserName)
        End Sub
    End Class
End Namespace
