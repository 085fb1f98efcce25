' Stand-in for the maker's UTS_Core library: the production lines, as listed in the store's
' ProductionLines.txt.
Namespace UTSModule.Production
    Public Class ProductionLine
        Public Property ID As Integer
        Public Property Name As String
    End Class

    Public Class ProductionLines
        Private ReadOnly _lines As New List(Of ProductionLine)

        Friend Sub New(rows As List(Of String()))
            For Each row As String() In rows
                _lines.Add(New ProductionLine With {.ID = CInt(row(0)), .Name = row(1)})
            Next
        End Sub

        Default Public ReadOnly Property Item(name As String) As ProductionLine
            Get
                Dim line As ProductionLine = _lines.Find(Function(l) l.Name = name)
                If line Is Nothing Then Throw New KeyNotFoundException(String.Format("Unknown production line: {0}", name))
                Return line
            End Get
        End Property

        Public Function GetLineNames() As String()
            Return _lines.ConvertAll(Function(l) l.Name).ToArray()
        End Function
    End Class
End Namespace
