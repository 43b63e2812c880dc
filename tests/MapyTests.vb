''' <summary>
''' Checks `Town.LoadTown`, `Town.MeasureLength` and `LengthComparer` through xUnit facts and
''' theories. The loading tests each write an XML string to a temporary file and read it back
''' through the shared `Load` helper. The other tests build values directly and check the distance
''' result or the sort order.
''' </summary>
Public Class MapyTests
    ' Writes the given XML to a temp file and loads it with Town.LoadTown.
    Private Shared Function Load(xml As String) As List(Of Town)
        Dim path As String = System.IO.Path.GetTempFileName()
        ' The Finally block removes the temp file even when `LoadTown` throws, which every
        ' `LoadTownThrowsOnBadTown` case relies on.
        Try
            File.WriteAllText(path, xml)
            Return Town.LoadTown(path)
        Finally
            File.Delete(path)
        End Try
    End Function

    <Fact>
    Public Sub LoadTownReadsEveryTown()
        Dim towns = Load("<obce><obec jméno=""Praha"" x=""10"" y=""20""/><obec jméno=""Brno"" x=""-3"" y=""7""/></obce>")
        Assert.Equal(2, towns.Count)
        Assert.Equal("Praha", towns(0).ToString())
        Assert.Equal(New Point(10, 20), towns(0).Location)
        Assert.Equal("Brno", towns(1).Name)
        Assert.Equal(New Point(-3, 7), towns(1).Location)
    End Sub

    <Fact>
    Public Sub LoadTownReadsOnlyObecUnderRootObce()
        Assert.Empty(Load("<obce/>"))
        Assert.Empty(Load("<mesta><obec jméno=""A"" x=""1"" y=""1""/></mesta>"))
        ' The `obec` inside `kraj` is skipped, so only direct children of the root count.
        Dim towns = Load("<obce><kraj><obec jméno=""A"" x=""1"" y=""1""/></kraj><obec jméno=""B"" x=""2"" y=""2""/></obce>")
        Assert.Equal("B", Assert.Single(towns).Name)
    End Sub

    <Theory>
    <InlineData("<obce><obec x=""1"" y=""1""/></obce>")>
    <InlineData("<obce><obec jméno=""A"" y=""1""/></obce>")>
    <InlineData("<obce><obec jméno=""A"" x=""1""/></obce>")>
    <InlineData("<obce><obec jméno=""A"" x=""jedna"" y=""1""/></obce>")>
    Public Sub LoadTownThrowsOnBadTown(xml As String)
        ' `ThrowsAny` accepts any exception type, so these cases fix that loading fails but not
        ' how.
        Assert.ThrowsAny(Of Exception)(Sub() Load(xml))
    End Sub

    <Fact>
    Public Sub MeasureLengthGivesKm()
        Dim town As New Town("Praha", New Point(3, 4))
        ' Distance from (0, 0) to (3, 4) is 5, scaled by 395/256 to about 7.715, and compared to 9
        ' decimal places.
        Assert.Equal(5 / 256 * 395, town.MeasureLength(0, 0), 9)
    End Sub

    <Fact>
    Public Sub LengthComparerSortsNumbersDescending()
        Dim keys As Double() = {1.5, 7.71, 0, 3}
        Dim items As String() = {"b", "d", "a", "c"}
        ' `keys` is sorted, and `items` is permuted in step with it.
        Array.Sort(keys, items, New LengthComparer())
        Assert.Equal(New Double() {7.71, 3, 1.5, 0}, keys)
        Assert.Equal(New String() {"d", "c", "b", "a"}, items)
    End Sub

    <Fact>
    Public Sub LengthComparerSortsTextDescendingIgnoringCase()
        Dim list As New ArrayList From {"brno", "Ostrava", "aš"}
        list.Sort(New LengthComparer())
        Assert.Equal(New Object() {"Ostrava", "brno", "aš"}, list.ToArray())
        ' Zero here shows that case alone makes no order difference.
        Assert.Equal(0, New LengthComparer().Compare("brno", "Brno"))
    End Sub
End Class
