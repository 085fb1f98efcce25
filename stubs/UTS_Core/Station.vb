' Stand-in for the maker's UTS_Core library: a station of a project, as listed in the store's
' Stations.txt.
Namespace UTSModule.Station
    Public Class ProcessStation
        Public Enum StationTypeEnum
            ProductionLine
        End Enum

        Public Property Name As String
        Public Property ParentProject As Project
    End Class

    Public Class Project
        Public Property Name As String
    End Class
End Namespace
