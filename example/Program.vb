''' <summary>
''' Vypíše města ze souboru seřazená podle vzdálenosti od zadaného bodu, nejvzdálenější první.
''' </summary>
Module Program
    ''' <summary>
    ''' Argumenty: soubor s městy, X a Y bodu.
    ''' </summary>
    Sub Main(args As String())
        Dim items As Town() = Town.LoadTown(args(0)).ToArray()
        Dim x As Integer = CInt(args(1))
        Dim y As Integer = CInt(args(2))
        Dim keys(items.Length - 1) As Double
        For i As Integer = 0 To items.Length - 1
            keys(i) = items(i).MeasureLength(x, y)
        Next
        Array.Sort(keys, items, New LengthComparer())
        For i As Integer = 0 To items.Length - 1
            Console.WriteLine("{0}: {1:F2} km", items(i), keys(i))
        Next
    End Sub
End Module
