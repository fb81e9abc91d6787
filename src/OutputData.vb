''' <summary>
''' Collects output rows keyed by floor and element for printing: OutputDataCollection owns the list
''' and either appends a new OutputData or returns a stored one. Each new row gets one zero M2 value
''' per detail column. The column count is read from ProjectPrint.Prn.ColCountDetail when the row is
''' built, so it must be set before rows are created, and later changes do not resize existing rows.
''' </summary>
Public Class OutputDataCollection

    Public ListDetail As List(Of OutputData)

    Public Sub New()
        ListDetail = New List(Of OutputData)
    End Sub

    Public Function AddDetail() As OutputData
        Dim newData As New OutputData()
        ListDetail.Add(newData)
        Return newData
    End Function

    Public Function AddDetail(ByVal order As String, ByVal floor As String, ByVal element As String) As OutputData
        Dim newData As New OutputData(order, floor, element)
        ListDetail.Add(newData)
        Return newData
    End Function

    ''' <summary>
    ''' The match uses floor and element only; order is used just when nothing matches and a new row
    ''' is appended. Repeated calls with the same floor and element therefore return the first
    ''' stored row.
    ''' </summary>
    Public Function GetDetail(ByVal order As String, ByVal floor As String, ByVal element As String) As OutputData
        Dim dtIndex As Integer
        For dtIndex = 0 To ListDetail.Count - 1
            If ListDetail(dtIndex).FloorName = floor AndAlso ListDetail(dtIndex).ElementName = element Then
                Return ListDetail(dtIndex)
            End If
        Next
        Return AddDetail(order, floor, element)
    End Function
End Class

Public Class OutputData

    Public FloorOrder As String
    Public FloorName As String
    Public ElementName As String
    Public M2Value As List(Of Decimal)
    Public M2Total As Decimal
    Public M3Value As Decimal

    Public Sub New()
        FloorOrder = String.Empty
        FloorName = String.Empty
        ElementName = String.Empty
        M2Value = New List(Of Decimal)
        Dim colcnt As Integer
        For colcnt = 0 To ProjectPrint.Prn.ColCountDetail - 1
            M2Value.Add(0)
        Next
        M2Total = 0
        M3Value = 0
    End Sub

    Public Sub New(ByVal order As String, ByVal floor As String, ByVal element As String)
        Me.New()
        FloorOrder = order
        FloorName = floor
        ElementName = element
    End Sub

End Class
