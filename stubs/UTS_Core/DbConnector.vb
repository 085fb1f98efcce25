' Stand-in for the maker's UTS_Core library: the maker's database server is replaced by a plain
' file store, the folder Store beside the program, one tab-separated text file a table, each with
' a header line.

Namespace UTSModule.DbConnect
    Public Class DbConnector
        Friend Shared ReadOnly Property StoreFolder As String
            Get
                Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Store")
            End Get
        End Property

        ''' <summary>
        ''' The rows of a table below its header line, each split at the tabs.
        ''' </summary>
        Friend Shared Function ReadRows(tableName As String) As List(Of String())
            Dim rows As New List(Of String())
            Dim lines As String() = File.ReadAllLines(Path.Combine(StoreFolder, tableName))
            For i As Integer = 1 To lines.Length - 1
                If lines(i).Trim().Length > 0 Then rows.Add(lines(i).Split(ControlChars.Tab))
            Next
            Return rows
        End Function

        ''' <summary>
        ''' Appends one row to a table, writing the header line of the column names first when the
        ''' table is new.
        ''' </summary>
        Friend Shared Sub AppendRow(tableName As String, columnNames As String(), ParamArray fields As Object())
            Dim fileName As String = Path.Combine(StoreFolder, tableName)
            Dim text As String = String.Join(ControlChars.Tab, fields) & Environment.NewLine
            If Not File.Exists(fileName) Then text = String.Join(ControlChars.Tab, columnNames) & Environment.NewLine & text
            File.AppendAllText(fileName, text)
        End Sub

        ''' <summary>
        ''' Saves each serial of the list with the product serial of the test result and the
        ''' station that scanned it.
        ''' </summary>
        Public Shared Sub SaveOtherSn(snList As List(Of String), processStation As Station.ProcessStation, testResult As Test.TestResult)
            For Each sn As String In snList
                AppendRow("OtherSn.txt", {"Sn", "DUT_SN", "Project", "Station"},
                          sn, testResult.DUT_SN, processStation.ParentProject.Name, processStation.Name)
            Next
        End Sub
    End Class
End Namespace
