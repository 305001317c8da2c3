Imports System.Text

''' <summary>
''' Ersetzt Platzhalter in einer Zeichenfolge (Syntax siehe FormatEx in StringExtensions.vb).<br/>
''' Standard: {key[,align][:format][→default]}, {{ und }} geben eine Klammer aus.<br/>
''' Eigene Tokens: tokenStart key[,align][:format][;abschnitte][|default] tokenEnd, tokenStart doppelt bzw. tokenEnd doppelt geben das Token aus.
''' </summary>
Public Class StringFormatEx
  ''' <summary>
  ''' Maps a trimmed key to its value; per the summary, an unknown key surfaces as the resolver's
  ''' ArgumentException.
  ''' </summary>
  Private ReadOnly _resolver As Func(Of String, Object)
  Private ReadOnly _tokenStart As String
  Private ReadOnly _tokenEnd As String
  Private ReadOnly _provider As IFormatProvider
  Private ReadOnly _defaultFormat As String
  ''' <summary>
  ''' Chooses the default separator in FormatItem: False selects the arrow characters, True selects
  ''' "|".
  ''' </summary>
  Private ReadOnly _ownTokens As Boolean

  ''' <summary>
  ''' Either character separates the default in standard syntax; the loop checks them in this order
  ''' and stops at the first one found.
  ''' </summary>
  Private Shared ReadOnly Arrows As String() = {"→", "🖆"}

  Public Sub New(resolver As Func(Of String, Object), provider As IFormatProvider, defaultFormat As String)
    Me.New(resolver, "{", "}", provider, defaultFormat)
    ' The chained constructor sets _ownTokens to True first, so this line must come after it to
    ' restore False for the standard brace syntax.
    _ownTokens = False
  End Sub

  Public Sub New(resolver As Func(Of String, Object), tokenStart As String, tokenEnd As String, provider As IFormatProvider, defaultFormat As String)
    _resolver = resolver
    _tokenStart = tokenStart
    _tokenEnd = tokenEnd
    _provider = provider
    _defaultFormat = defaultFormat
    _ownTokens = True
  End Sub

  ''' <summary>
  ''' Gibt die Zeichenfolge mit ersetzten Platzhaltern zurück. Ein unbekannter Schlüssel führt zur ArgumentException des Resolvers.
  ''' </summary>
  Public Function Format(text As String) As String
    If text Is Nothing Then Return Nothing
    Dim sb As New StringBuilder()
    Dim pos As Integer = 0
    While pos < text.Length
      If String.Compare(text, pos, _tokenStart, 0, _tokenStart.Length, StringComparison.Ordinal) = 0 Then
        ' A doubled start token emits one literal token: "{{Ort}}" gives "{" here, and the
        ' trailing "}}" collapses in the ElseIf branch, giving "{Ort}".
        If String.Compare(text, pos + _tokenStart.Length, _tokenStart, 0, _tokenStart.Length, StringComparison.Ordinal) = 0 Then
          sb.Append(_tokenStart)
          pos += _tokenStart.Length * 2
          Continue While
        End If
        ' The item runs to the first end token after the start, and nested start tokens are not
        ' recognised, so "{a{b}" yields the item "a{b".
        Dim ende = text.IndexOf(_tokenEnd, pos + _tokenStart.Length, StringComparison.Ordinal)
        If ende < 0 Then
          Throw New FormatException(String.Format("Platzhalter ab Position {0} ist nicht abgeschlossen", pos))
        End If
        sb.Append(FormatItem(text.Substring(pos + _tokenStart.Length, ende - pos - _tokenStart.Length)))
        pos = ende + _tokenEnd.Length
      ElseIf String.Compare(text, pos, _tokenEnd, 0, _tokenEnd.Length, StringComparison.Ordinal) = 0 AndAlso
             String.Compare(text, pos + _tokenEnd.Length, _tokenEnd, 0, _tokenEnd.Length, StringComparison.Ordinal) = 0 Then
        sb.Append(_tokenEnd)
        pos += _tokenEnd.Length * 2
      Else
        sb.Append(text(pos))
        pos += 1
      End If
    End While
    Return sb.ToString()
  End Function

  ''' <summary>
  ''' Splits the item from the right: default first, then format at the first colon, then sections
  ''' at the first semicolon, then alignment at the first comma, leaving the key. A format may
  ''' therefore contain commas and semicolons, but not the default separator.
  ''' </summary>
  Private Function FormatItem(item As String) As String
    ' Default abtrennen: Pfeil (Standard) oder | (eigene Tokens)
    Dim defaultValue As String = Nothing
    Dim separators As String() = If(_ownTokens, New String() {"|"}, Arrows)
    For Each sep In separators
      Dim idx = item.IndexOf(sep, StringComparison.Ordinal)
      If idx >= 0 Then
        defaultValue = item.Substring(idx + sep.Length)
        item = item.Substring(0, idx)
        Exit For
      End If
    Next

    Dim fmt As String = Nothing
    Dim colon = item.IndexOf(":"c)
    If colon >= 0 Then
      fmt = item.Substring(colon + 1)
      item = item.Substring(0, colon)
    End If
    Dim semi = item.IndexOf(";"c)
    If semi >= 0 Then
      ' Abschnitte ohne eigenes Format: positiver Wert wie gewohnt, danach die Folgeformate
      fmt = "0" & item.Substring(semi) & fmt
      item = item.Substring(0, semi)
    End If
    Dim align As Integer = 0
    Dim comma = item.IndexOf(","c)
    If comma >= 0 Then
      ' Parsed with the invariant culture; a non-numeric alignment throws FormatException from
      ' Integer.Parse.
      align = Integer.Parse(item.Substring(comma + 1).Trim(), Globalization.CultureInfo.InvariantCulture)
      item = item.Substring(0, comma)
    End If

    ' The key is trimmed, so "{ Ort ,5}" resolves "Ort".
    Dim value = _resolver(item.Trim())
    ' The default also replaces an empty string. Every "[" and "]" is removed wherever it appears,
    ' so "[?]" becomes "?".
    If value Is Nothing OrElse TypeOf value Is DBNull OrElse (TypeOf value Is String AndAlso CStr(value).Length = 0) Then
      If defaultValue IsNot Nothing Then
        ' [..] im Defaultwert steht für den Wert selbst und wird ohne Klammern übernommen
        value = defaultValue.Replace("[", "").Replace("]", "")
      End If
    End If

    ' The constructor's default format is used only when the item has no format and no sections.
    If String.IsNullOrEmpty(fmt) Then fmt = _defaultFormat
    Dim result As String
    ' A missing value without a default renders as an empty string, not as an error.
    If value Is Nothing OrElse TypeOf value Is DBNull Then
      result = ""
    ElseIf Not String.IsNullOrEmpty(fmt) AndAlso TypeOf value Is IFormattable Then
      ' Example: 3.5 with "000.00" and a de-DE provider gives "003,50".
      result = DirectCast(value, IFormattable).ToString(fmt, _provider)
    ElseIf TypeOf value Is IFormattable Then
      result = DirectCast(value, IFormattable).ToString(Nothing, _provider)
    Else
      ' Non-formattable values, including strings, ignore both the format and the provider.
      result = value.ToString()
    End If

    ' Padding never truncates: 7 with ",3" gives "  7", and ",-3" gives "7  ".
    If align > 0 Then
      result = result.PadLeft(align)
    ElseIf align < 0 Then
      result = result.PadRight(-align)
    End If
    Return result
  End Function
End Class
