' Stand-in for the maker's UTS_Core library: the test result that the station fills and commits.
Namespace UTSModule.Test
    Public Class TestResult
        Public Enum TestResultEnum
            Fail
            Pass
        End Enum

        Public Property ProductionLineID As Integer
        Public Property StartTime As Date
        Public Property DUT_SN As String
        Public Property TestResult As TestResultEnum

        Friend ReadOnly Property CustomRecords As New List(Of KeyValuePair(Of String, String))

        Public Sub ResetTestResult()
            ProductionLineID = 0
            StartTime = Date.MinValue
            DUT_SN = String.Empty
            TestResult = TestResultEnum.Fail
            CustomRecords.Clear()
        End Sub

        Public Sub AddCustomRecord(key As String, value As String)
            CustomRecords.Add(New KeyValuePair(Of String, String)(key, value))
        End Sub
    End Class
End Namespace
