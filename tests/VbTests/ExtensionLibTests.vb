Imports System.ComponentModel.DataAnnotations
Imports System.Globalization
Imports System.Text
Imports GARRILIX.ExtensionLib

Public Class ExtensionLibTests
  ''' <summary>
  ''' The de-DE culture makes the decimal separator a comma, as in "003,50".
  ''' </summary>
  Private Shared ReadOnly De As New CultureInfo("de-DE")

  ''' <summary>
  ''' Key on Id, StringLength(3) on Name and a nullable Wert drive the DataAnnotations, AsDataTable
  ''' and DTOHelper tests.
  ''' </summary>
  Public Class Eintrag
    <Key>
    Public Property Id As Integer
    <StringLength(3)>
    Public Property Name As String
    Public Property Wert As Integer?
  End Class

  <Fact>
  Public Sub FormatEx_ErsetztPlatzhalterNachPositionNameUndObjekt()
    Assert.Equal("a=1, b=x", "a={0}, b={1}".FormatEx(1, "x"))
    ' Traces: {0,3} with 7 gives "  7", {0,-3} gives "7  ", and {1:000.00} with 3.5 in de-DE gives
    ' "003,50".
    Assert.Equal("[  7|7  ] 003,50", "".FormatEx(De, "[{0,3}|{0,-3}] {1:000.00}", 7, 3.5))
    Dim dict As New Dictionary(Of String, Object) From {{"Ort", "Bonn"}, {"Leer", Nothing}}
    ' "Leer" is Nothing, so the default "[?]" applies with its brackets stripped.
    Assert.Equal("Bonn-?", "{Ort}-{Leer→[?]}".FormatEx(dict))
    ' "{{Ort}}" renders the literal "{Ort}", and "{Ort}}}" renders "Bonn}".
    Assert.Equal("{Ort} Bonn}", "{{Ort}} {Ort}}}".FormatEx(dict))
    ' With "@" and ">" as tokens, "@0:0>" resolves key "0" with format "0", giving "1", and "@@x"
    ' gives "@x".
    Assert.Equal("Bonn / 1 @x", "@Ort> / @0:0> @@x".FormatEx("@", ">", New Dictionary(Of String, Object) From {{"Ort", "Bonn"}, {"0", 1}}))
    ' Own tokens use "|" instead of the arrow as the default separator.
    Assert.Equal("leer", "@Leer|leer>".FormatEx("@", ">", dict))
    Assert.Equal("Name: abc", "Name: {Name}".FormatExDataObject(New Eintrag With {.Name = "abc"}))
    ' Array elements resolve by index as keys.
    Assert.Equal("1-2", "{0}-{1}".FormatEx(New Integer() {1, 2}))
  End Sub

  <Fact>
  Public Sub EncodeHtml_KodiertMarkupUndUmlaute()
    Assert.Equal("&lt;b title=&quot;x&quot;&gt;&amp;&auml;&lt;/b&gt;", "<b title=""x"">&ä</b>".EncodeHtml())
  End Sub

  <Fact>
  Public Sub FormatEx_UnbekannterSchluesselWirftArgumentException()
    Assert.Throws(Of ArgumentException)(Function() "{Fehlt}".FormatEx(New Dictionary(Of String, Object)))
    ' Only index 0 exists, so key "3" is unknown.
    Assert.Throws(Of ArgumentException)(Function() "{3}".FormatEx(1))
    Assert.Throws(Of ArgumentException)(Function() "{Fehlt}".FormatExDataObject(New Eintrag()))
    Dim table As New DataTable()
    table.Columns.Add("A")
    Dim row = table.Rows.Add("x")
    ' A DataRow resolves both the column name "A" and the column index 0.
    Assert.Equal("x x", "{A} {0}".FormatEx(row))
    Assert.Throws(Of ArgumentException)(Function() "{B}".FormatEx(row))
  End Sub

  <Fact>
  Public Sub Verschluesselung_UndKompression_GebenDenInhaltZurueck()
    Dim daten = Encoding.UTF8.GetBytes("Bauantrag äöü " & New String("x"c, 500))
    Dim verschluesselt = daten.Encrypt()
    Assert.NotEqual(daten, verschluesselt)
    Assert.Equal(daten, verschluesselt.Decrypt())
    Dim gepackt = daten.Compress()
    ' 500 repeated "x" characters guarantee that the compressed form is shorter.
    Assert.True(gepackt.Length < daten.Length)
    Assert.Equal(daten, gepackt.Decompress())
    Assert.Equal("Geheim ß", "Geheim ß".Encrypt2().Decrypt2())
    Assert.NotEqual("Geheim", "Geheim".Encrypt2())
    Dim bytes As Byte() = {&H85, &H2, &HFF, &HAE, &HEF}
    ' ToHex(1, 3) takes three bytes from index 1; ToHex(2) runs from index 2 to the end.
    Assert.Equal("02 FF AE", bytes.ToHex(1, 3))
    Assert.Equal("FF AE EF", bytes.ToHex(2))
  End Sub

  <Fact>
  Public Sub DataSet_KomprimiertUndLaedtZurueck()
    Dim ds = New List(Of Eintrag) From {New Eintrag With {.Id = 1, .Name = "a", .Wert = Nothing}, New Eintrag With {.Id = 2, .Name = "b", .Wert = 5}}.EntityToDataSet()
    ' DataSet.Clone copies only the schema, so the rows in gelesen come entirely from the
    ' compressed array.
    Dim gelesen = ds.Clone()
    gelesen.LoadCompressedArray(ds.CompressToArray())
    Assert.Equal(2, gelesen.Tables("Eintrag").Rows.Count)
    Assert.Equal("b", gelesen.Tables("Eintrag").Rows(1)("Name"))
    ' A Nothing in the nullable Wert becomes DBNull in the table.
    Assert.Equal(DBNull.Value, gelesen.Tables("Eintrag").Rows(0)("Wert"))
  End Sub

  <Fact>
  Public Sub Datum_WirdFormatiertUndUmgerechnet()
    Dim d As New DateTime(2024, 3, 5, 14, 7, 9)
    Assert.Equal("05.03.2024 14:07", d.ToDateTimeString())
    Assert.Equal("05.03.2024 14:07:09", d.ToDateTimeStringWithSeconds())
    ' One day after the Unix epoch is 86400 seconds.
    Assert.Equal(86400, New DateTime(1970, 1, 2, 0, 0, 0, DateTimeKind.Utc).ToUnixTimestamp())
    ' The year 1600 lies below the lower limit of the SQL Server datetime type, which is 1753.
    Assert.Throws(Of ArgumentOutOfRangeException)(Sub() DatetimeExtensions.ThrowIfOutOfSQLDateRange(New DateTime(1600, 1, 1)))
  End Sub

  <Fact>
  Public Sub Listen_UndDictionaries_WerdenUmgewandelt()
    Dim liste As New List(Of Eintrag) From {New Eintrag With {.Id = 1, .Name = "abcdef"}, New Eintrag With {.Id = 2, .Name = "b", .Wert = 3}}
    Dim table = liste.AsDataTable("T")
    ' StringLength(3) cuts "abcdef" down to "abc".
    Assert.Equal("abc", table.Rows(0)("Name"))
    Assert.Equal(DBNull.Value, table.Rows(0)("Wert"))

    Dim erster = liste(0)
    ' Merges by the Key property: Id 1 updates the existing object in place, and Id 9 is appended.
    liste.MergeTypedList({New Eintrag With {.Id = 1, .Name = "neu"}, New Eintrag With {.Id = 9, .Name = "z"}})
    Assert.Same(erster, liste(0))
    Assert.Equal("neu", erster.Name)
    Assert.Equal({1, 9}, liste.Select(Function(e) e.Id).ToArray())
    liste.Delete(Function(e) e.Id = 9)
    Assert.Single(liste)

    Dim dict As New Dictionary(Of String, Object) From {{"i", 4}, {"n", DBNull.Value}}
    Assert.Equal(4, dict.GetIntOrNothing("i"))
    ' DBNull and a missing key both yield Nothing.
    Assert.Null(dict.GetIntOrNothing("n"))
    Assert.Null(dict.GetIntOrNothing("fehlt"))
  End Sub

  <Fact>
  Public Sub DTOHelper_KopiertWerteMitUmwandlung()
    Dim e As New Eintrag()
    ' Property names match regardless of case, and the string is converted to the property's type.
    DTOHelper.SetValue(e, "wert", "42")
    DTOHelper.SetValue(e, "id", "7")
    ' An unknown property name is ignored rather than raising an error.
    DTOHelper.SetValue(e, "gibtsNicht", "x")
    Assert.Equal(42, e.Wert)
    Assert.Equal(7, DTOHelper.GetValue(e, "Id"))
    ' "abc" cannot become an Integer, so a FormatException is thrown.
    Assert.Throws(Of FormatException)(Sub() DTOHelper.SetValue(e, "Id", "abc"))
    Assert.True(DTOHelper.ContainsWriteableProperty(e, "name"))
    ' Counts the three properties Id, Name and Wert.
    Assert.Equal(3, DTOHelper.GetDictionaryFromObject(e).Count)
  End Sub

  <Fact>
  Public Sub DataAnnotations_LiestDieAttribute()
    Assert.True(DataAnnotations.FromType(Of Eintrag)("Id").Key)
    ' Id is a plain Integer, so it is not nullable; Wert, declared Integer?, is.
    Assert.False(DataAnnotations.FromType(Of Eintrag)("Id").Nullable)
    Assert.Equal(3, DataAnnotations.FromType(Of Eintrag)("Name").StringLength)
    Assert.True(DataAnnotations.FromObject("Wert", New Eintrag()).Nullable)
    Assert.Throws(Of ArgumentException)(Function() DataAnnotations.FromType(Of Eintrag)("Fehlt"))
  End Sub

  <Fact>
  Public Sub FixedSizedQueue_BehaeltNurDieNeuesten()
    Dim q As New FixedSizedQueue(Of Integer)(3)
    For i = 1 To 5
      q.Enqueue(i)
    Next
    ' With capacity 3, enqueuing 1 to 5 drops 1 and 2.
    Assert.Equal({3, 4, 5}, q.ToArray())
  End Sub

  <Fact>
  Public Sub GetLinkerTime_LiefertDenBauzeitpunkt()
    Dim t = GetType(ExtensionLibTests).Assembly.GetLinkerTime(TimeZoneInfo.Utc)
    ' Allows the build time to lie up to one day in the past and five minutes ahead, to absorb
    ' clock differences.
    Assert.InRange(t, DateTime.UtcNow.AddDays(-1), DateTime.UtcNow.AddMinutes(5))
  End Sub
End Class
