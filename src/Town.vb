''' <summary>
''' Třída, která reprezentuje jedno město.
''' </summary>
Public Class Town
    ''' <summary>
    ''' Název města.
    ''' </summary>
    Public Name As String

    ''' <summary>
    ''' Lokace města na mapě.
    ''' </summary>
    Public Location As Point


    ''' <summary>
    ''' Načte a vrátí seznam měst.
    ''' </summary>
    ''' <param name="xmlpath">Soubor s městy.</param>
    Public Shared Function LoadTown(xmlpath As String) As List(Of Town)
        Dim xmlFile As New Xml.XmlDocument
        ' External DTDs and entities are not fetched while the file loads.
        xmlFile.XmlResolver = Nothing
        xmlFile.Load(xmlpath)

        ' Only obec elements directly under the root obce are read; if there are none, the list is
        ' empty.
        Dim nodes As Xml.XmlNodeList = xmlFile.SelectNodes("/obce/obec")

        Dim list As New List(Of Town)

        For Each obec As Xml.XmlNode In nodes
            ' A missing jméno, x or y attribute throws, and so does non-numeric x or y text.
            list.Add(New Town(obec.Attributes.GetNamedItem("jméno").InnerText, New Point(CInt(obec.Attributes.GetNamedItem("x").InnerText), CInt(obec.Attributes.GetNamedItem("y").InnerText))))
        Next
        Return list
    End Function
    ''' <summary>
    ''' Inicializuje prázdný objekt <see cref="Town"/>.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Inicializuje objekt <see cref="Town"/> se zadanými parametry.
    ''' </summary>
    Public Sub New(Name As String, Location As Point)
        Me.Name = Name
        Me.Location = Location
    End Sub

    ''' <summary>
    ''' Vrátí textovou reprezentaci objektu <see cref="Town"/>.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function

    ''' <summary>
    ''' Vrátí vzdálenost města od zadaných souřadnic v km.
    ''' </summary>
    ''' <param name="x">X vstupního místa.</param>
    ''' <param name="y">Y vstupního místa.</param>
    Public Function MeasureLength(x As Integer, y As Integer) As Double
        Dim a As Double = Math.Pow(Location.X - x, 2)
        Dim b As Double = Math.Pow(Location.Y - y, 2)
        ' The scale is 256 map units to 395 km, so an offset of 3 and 4 gives 5 units, about 7.71
        ' km.
        Return Math.Sqrt(a + b) / 256 * 395
    End Function
End Class
