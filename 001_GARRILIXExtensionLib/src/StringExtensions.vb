Imports System.IO
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions

Public Module StringExtensions

  Friend Const SHARED_SECRET As String = "SHARED_SECRET_PLACEHOLDER"
  Friend Salt As Byte() = System.Text.Encoding.ASCII.GetBytes("SALT_PLACEHOLDER")

  ''' <summary>
  ''' Gibt die übergebene Anzahl der Zeichen zurück
  ''' </summary>
  ''' <param name="value">Der Text, der reduziert werden soll</param>
  ''' <param name="length">Die Anzahl der Zeichen</param>
  ''' <returns>Der reduzierte Text</returns>
  ''' <remarks>
  ''' Es dürfen positive oder negative Werte übergeben werden.
  ''' </remarks>
  <Runtime.CompilerServices.Extension()> Public Function Substring2(value As String, length As Integer) As String
    Return Substring2(value, 0, length)
  End Function

  ''' <summary>
  ''' Gibt die übergebene Anzahl der Zeichen zurück
  ''' </summary>
  ''' <param name="value">Der Text, der reduziert werden soll</param>
  ''' <param name="startIndex">Die Startposition</param>
  ''' <param name="length">Die Anzahl der Zeichen</param>
  ''' <returns>Der reduzierte Text</returns>
  ''' <remarks>
  ''' Es dürfen positive oder negative Werte übergeben werden.
  ''' </remarks>
  <Runtime.CompilerServices.Extension()> Public Function Substring2(value As String, startIndex As Integer, length As Integer) As String
    If String.IsNullOrEmpty(value) Then
      Return String.Empty
    ElseIf length = 0 Then
      Return String.Empty
    ElseIf startIndex >= value.Length Then
      Return String.Empty
    ElseIf length > 0 Then
      If (startIndex + length) > value.Length Then length = value.Length - startIndex
      Return value.Substring(startIndex, length)
    Else
      If (value.Length + length) < startIndex Then
        Return value.Substring(startIndex)
      Else
        Return value.Substring(value.Length + length)
      End If
    End If
  End Function

  ''' <summary>
  ''' Bereinigt eine Dateinamen
  ''' </summary>
  ''' <param name="value">Der zu bereinigende Dateiname</param>
  ''' <returns>Der bereinigte Dateiname</returns>
  ''' <remarks>
  ''' Die Funktion nimmt Dateinamen an, wurde aber später auch auf Ordnernamen erweitert
  ''' </remarks>
  <Runtime.CompilerServices.Extension()> Public Function PrepareFilename(value As String) As String
    Return PrepareFilename(value, "_")
  End Function

  ''' <summary>
  ''' Bereinigt eine Dateinamen
  ''' </summary>
  ''' <param name="value">Der zu bereinigende Dateiname</param>
  ''' <param name="newValue">Der neue Wert für alle ungültigen Zeichen</param>
  ''' <returns>Der bereinigte Dateiname</returns>
  <Runtime.CompilerServices.Extension()> Public Function PrepareFilename(value As String, newValue As String) As String
    If String.IsNullOrEmpty(value) Then
      Return String.Empty
    Else
      Dim c As Char() = Path.GetInvalidFileNameChars()
      For Each var As Char In c
        value = value.Replace(var.ToString(), newValue)
      Next

      c = Path.GetInvalidPathChars()
      For Each var As Char In c
        value = value.Replace(var.ToString(), newValue)
      Next

      Return value
    End If
  End Function


  ''' <summary>
  ''' Gibt die zu verwendeten Entitäten für die übergebene Zeichenfolge zurück.
  ''' </summary>
  ''' <param name="value">Converts the given string value...</param>
  ''' <returns>HTML-Encodierte Zeichenfolge</returns>
  <Runtime.CompilerServices.Extension()> Public Function EncodeHtml(value As String) As String
    If String.IsNullOrEmpty(value) Then
      Return String.Empty
    Else
      value = value.Replace("&", "&amp;")
      value = value.Replace("<", "&lt;")
      value = value.Replace(">", "&gt;")
      value = value.Replace("""", "&quot;")
      value = value.Replace("ä", "&auml;")
      value = value.Replace("Ä", "&Auml;")
      value = value.Replace("ö", "&ouml;")
      value = value.Replace("Ö", "&Ouml;")
      value = value.Replace("ü", "&uuml;")
      value = value.Replace("Ü", "&Uuml;")
      value = value.Replace("ß", "&szlig;")
      Return value
    End If
  End Function

  ''' <summary>
  ''' Verschlüsselt einen Text mit dem MD5-Algorithmus
  ''' </summary>
  ''' <param name="value">Der Text, der verschlüsselt werden soll</param>
  ''' <returns>Die verschlüsselte Zeichenfolge</returns>
  ''' <remarks>
  ''' Die Verschlüsselung erfolgt am Ende immer auf einen md5-Hash.
  ''' Es werden UTF8-Zeichen unterstützt.
  ''' </remarks>
  <Runtime.CompilerServices.Extension()> Public Function EncryptMD5(value As String) As String
    Dim result As String = Encrypt(value)

    Using provider As New MD5CryptoServiceProvider()
      Dim highBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(result)

      highBytes = provider.ComputeHash(highBytes)

      Return highBytes.ToShortHex(False)
    End Using
  End Function

  ''' <summary>
  ''' Encrypts the given string value.
  ''' </summary>
  ''' <param name="value">Der Text, der verschlüsselt werden soll.</param>
  ''' <returns>String: the resulting encrypted string.</returns>
  ''' <remarks>This method is deprecated, use Encrypt2 instead.</remarks>
  <Obsolete("This method is deprecated, use Encrypt2 instead.")>
  <Runtime.CompilerServices.Extension()> Public Function Encrypt(value As String) As String
    Dim buffer As New System.Text.StringBuilder(value.Length * 2)
    Dim i, n As Integer
    For i = 1 To value.Length
      n = Char.ConvertToUtf32(value.Chars(i - 1).ToString, 0)
      n = n Xor i
      If i Mod 2 = 1 Then n -= i
      buffer.Append(String.Format("{0:X2}", n))
    Next
    Return buffer.ToString
  End Function

  ''' <summary>
  ''' Decrypts the given string value.
  ''' </summary>
  ''' <param name="value">Der Text, der entschlüsselt werden soll.</param>
  ''' <returns>String: the resulting decrypted string.</returns>
  ''' <remarks>This method is deprecated, use Decrypt2 instead.</remarks>
  <Obsolete("This method is deprecated, use Decrypt2 instead.")>
  <Runtime.CompilerServices.Extension()> Public Function Decrypt(value As String) As String
    Dim buffer As New System.Text.StringBuilder(value.Length \ 2)
    Dim i, n As Integer
    For i = 1 To value.Length \ 2
      n = Integer.Parse(Substring2(value, (i * 2) - 1 - 1, 2), System.Globalization.NumberStyles.HexNumber)
      If i Mod 2 = 1 Then n += i
      n = n Xor i
      buffer.Append(Char.ConvertFromUtf32(n))
    Next
    Return buffer.ToString
  End Function

  ''' <summary>
  ''' Encrypts the given plain text value using AES.
  ''' </summary>
  ''' <param name="plainText">The value, that should be encrypted.</param>
  ''' <returns>String: the result, encoded to Base64 text.</returns>
  <Runtime.CompilerServices.Extension()> Public Function Encrypt2(plainText As String) As String
    Return plainText.Encrypt2(SHARED_SECRET)
  End Function

  ''' <summary>
  ''' Encrypts the given plain text value using AES.
  ''' </summary>
  ''' <param name="plainText">The value, that should be encrypted.</param>
  ''' <param name="sharedSecret">The password used to encrypt the plain text.</param>
  ''' <returns>String: the result, encoded to Base64 text.</returns>
  <Runtime.CompilerServices.Extension()> Public Function Encrypt2(plainText As String, sharedSecret As String) As String
    If String.IsNullOrEmpty(plainText) Then
      Throw New ArgumentNullException("plainText")
    End If

    If String.IsNullOrEmpty(sharedSecret) Then
      Throw New ArgumentNullException("sharedSecret")
    End If

    Dim outStr As String = Nothing ' Encrypted string to return
    Dim aesAlg As RijndaelManaged = Nothing ' RijndaelManaged object used to encrypt the data.

    Try
      ' generate the key from the shared secret and the salt
      Dim key = New Rfc2898DeriveBytes(sharedSecret, Salt)

      ' Create a RijndaelManaged object
      aesAlg = New RijndaelManaged
      aesAlg.Key = key.GetBytes(CInt(aesAlg.KeySize / 8))
      aesAlg.IV = key.GetBytes(CInt(aesAlg.BlockSize / 8))

      ' Create an encryptor to perform the stream transform.
      Dim encryptor As ICryptoTransform = aesAlg.CreateEncryptor(aesAlg.Key, aesAlg.IV)

      ' Create the streams used for encryption.
      Dim msEncrypt As New MemoryStream()
      Dim csEncrypt As New CryptoStream(msEncrypt, encryptor, CryptoStreamMode.Write)
      Using swEncrypt As New StreamWriter(csEncrypt)

        'Write all data to the stream.
        swEncrypt.Write(plainText)
      End Using

      outStr = Convert.ToBase64String(msEncrypt.ToArray)

    Finally
      ' Clear the RijndaelManaged object.
      If aesAlg IsNot Nothing Then aesAlg.Clear()
    End Try

    ' Return the encrypted bytes from the memory stream.
    Return outStr
  End Function


  ''' <summary>
  ''' Calculates an MD5 hash of the given plain text.
  ''' </summary>
  ''' <param name="plainText">The plain text that needs an MD5 hash.</param>
  ''' <returns>String: The calculated MD5 hash.</returns>
  <Runtime.CompilerServices.Extension()> Public Function MD5(plainText As String) As String
    If String.IsNullOrEmpty(plainText) Then
      Throw New ArgumentNullException("plainText")
    End If

    Dim md5Hash As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
    ' convert to md5 first
    Dim highBytes As Byte() = md5Hash.ComputeHash(System.Text.Encoding.UTF8.GetBytes(plainText))

    Return (highBytes.ToShortHex(True))
  End Function

  ''' <summary>
  ''' Erzeugt einen SHA256-Hash-Wert aus der übergebenen Zeichenfolge
  ''' </summary>
  ''' <param name="value">Die Zeichenfolge, aus der der Hashwert ermittelt werden soll</param>
  ''' <returns>Der Hash der Zeichenfolge</returns>
  <Runtime.CompilerServices.Extension()> Public Function SHA256(value As String) As String
    Dim s As System.Security.Cryptography.SHA256 = System.Security.Cryptography.SHA256.Create
    Dim highBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(value)

    highBytes = s.ComputeHash(highBytes)

    Return highBytes.ToShortHex(False)
  End Function

  ''' <summary>
  ''' Verschlüsselt einen Text mit Base64.
  ''' </summary>
  ''' <param name="plainText">Der Text, der verschlüsselt werden soll</param>
  ''' <returns>Die verschlüsselte Zeichenfolge</returns>
  ''' <remarks>
  ''' Die Verschlüsselung erfolgt am Ende immer auf einen Base64 Wert.
  ''' Es werden UTF8-Zeichen unterstützt.
  ''' </remarks>
  <Runtime.CompilerServices.Extension()> Public Function ToBase64(plainText As String) As String
    Dim plainBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(plainText)
    Return Convert.ToBase64String(plainBytes)
  End Function

  ''' <summary>
  ''' Decrypts the given cipher text value using AES.
  ''' </summary>
  ''' <param name="cipherText">The cipher text, that should be decrypted.</param>
  ''' <returns>String: the plain text.</returns>
  <Runtime.CompilerServices.Extension()> Public Function Decrypt2(cipherText As String) As String
    Return cipherText.Decrypt2(SHARED_SECRET)
  End Function

  ''' <summary>
  ''' Decrypts the given cipher text value using AES.
  ''' </summary>
  ''' <param name="cipherText">The cipher text, that should be decrypted.</param>
  ''' <param name="sharedSecret">The password used to encrypt the plain text.</param>
  ''' <returns>String: the plain text.</returns>
  ''' <remarks>
  ''' The cipher text is expected to be a Base64-encoded string.
  ''' The functions returns the plain text string.
  ''' </remarks>
  <Runtime.CompilerServices.Extension()> Public Function Decrypt2(cipherText As String, sharedSecret As String) As String
    If String.IsNullOrEmpty(cipherText) Then
      Throw New ArgumentNullException("cipherText")
    End If

    If String.IsNullOrEmpty(sharedSecret) Then
      Throw New ArgumentNullException("sharedSecret")
    End If

    Dim aesAlg As RijndaelManaged = Nothing
    Dim plaintext As String = Nothing

    Try
      Dim key = New Rfc2898DeriveBytes(sharedSecret, Salt)

      ' create a RijndaelManaged object
      ' with the specified key and IV.
      aesAlg = New RijndaelManaged()
      aesAlg.Key = key.GetBytes(CInt(aesAlg.KeySize / 8))
      aesAlg.IV = key.GetBytes(CInt(aesAlg.BlockSize / 8))

      ' create a decryptor to perform the stream transform.
      Dim decryptor As ICryptoTransform = aesAlg.CreateDecryptor(aesAlg.Key, aesAlg.IV)

      ' create the streams used for decryption.
      ' Convert the cipher text from a base64 string into a byte array
      Dim data = Convert.FromBase64String(cipherText)

      Dim msDecrypt As New MemoryStream(data)
      Dim csDecrypt As New CryptoStream(msDecrypt, decryptor, CryptoStreamMode.Read)
      Using srDecrypt As New StreamReader(csDecrypt)

        ' read the decrypted bytes from the decrypting stream
        ' and place them in a string.
        plaintext = srDecrypt.ReadToEnd()
      End Using
    Finally
      ' clear the RijndaelManaged object.
      If aesAlg IsNot Nothing Then aesAlg.Clear()
    End Try

    Return plaintext
  End Function

  ''' <summary>
  ''' Decrypts a ConnectionString
  ''' </summary>
  ''' <param name="connectionString">The string that needs to be decrypted</param>
  ''' <returns>Returns the decrypted string</returns>
  ''' <remarks>Uses <see cref="Decrypt2" /></remarks>
  <Runtime.CompilerServices.Extension()> Public Function DecryptConnectionString(connectionString As String) As String
    Dim csb = New System.Data.SqlClient.SqlConnectionStringBuilder(connectionString)
    If Not String.IsNullOrWhiteSpace(csb.Password) Then
      csb.Password = csb.Password.Decrypt2()
    End If
    Return csb.ConnectionString
  End Function

  ''' <summary>
  ''' Converts a String to an integer
  ''' </summary>
  ''' <param name="inputString">A string containing a number</param>
  ''' <returns>Return zero if the input does not have numeric characters</returns>
  <Runtime.CompilerServices.Extension()> Public Function ToInteger(inputString As String) As Integer
    If String.IsNullOrWhiteSpace(inputString) Then
      Return 0
    End If

    Dim intValue As Integer = 0
    For x As Integer = 0 To inputString.Length - 1
      If Char.IsWhiteSpace(inputString(x)) Then
        Continue For
      End If
      If (inputString(x) < "0"c) OrElse (inputString(x) > "9"c) Then
        Exit For
      End If
      intValue = (intValue * 10) + Convert.ToInt32(inputString(x)) - Convert.ToInt32("0"c)
    Next
    Return intValue
  End Function

  ''' <summary>
  ''' Gibt NULL zurück, wenn die Zeichenfolge leer ist
  ''' </summary>
  ''' <param name="inputString">Die Zeichenfolge, die überprüft werden soll</param>
  ''' <returns>Gibt NULL zurück, falls die Zeichenfolge leer ist.
  ''' Anderenfalls wird die übergebene Zeichenfolge zurück gegeben</returns>
  <Runtime.CompilerServices.Extension()> Public Function NullIfEmtpy(inputString As String) As String
    If String.IsNullOrEmpty(inputString) Then
      Return Nothing
    End If

    Return inputString
  End Function

  ''' <summary>
  ''' Gibt zurück, ob die übergebene Zeichenfolge gefüllt ist oder &nbsp;
  ''' </summary>
  ''' <param name="s">Die zu prüfende Zeichenfolge</param>
  ''' <returns>Boolean, gibt an, ob die Zeichenfolge leer ist, nur Leerraum oder &nbsp; enthält</returns>
  <Runtime.CompilerServices.Extension()> Public Function IsNullOrWhiteSpaceOrNbsp(s As String) As Boolean
    Return (String.IsNullOrWhiteSpace(s) OrElse String.IsNullOrWhiteSpace(s.Replace("&nbsp;", String.Empty)))
  End Function

  ''' <summary>
  ''' Konventiert die Zeichenkette dahingehend, dass die Bytes im anderen Encoding angezeigt werden<br />
  ''' </summary>
  ''' <remarks>
  ''' Umlaut gemischt ä wird in ä dargestellt<br />
  ''' Umlaut Mischcode ä wird dargestellt ä<br />
  ''' Einzelne Umlaute: Original (Windows-1252) a4, MischCode1252 e4, UTF8 c3 a4<br />
  ''' Einzeln: Original (Windows-1252) a4, MischCode1252 e4, UTF8 c3 a4<br />
  ''' </remarks>
  <Runtime.CompilerServices.Extension()> Public Function ConvertEncoding(value As String, srcEncoding As String, destEncoding As String) As String
    Return System.Text.Encoding.GetEncoding(destEncoding).GetString(System.Text.Encoding.GetEncoding(srcEncoding).GetBytes(value))
  End Function

  ''' <summary>
  ''' onvertiert die Zeichenkette dahingehend, dass die Bytes im anderen Encoding angezeigt werden<br />
  ''' </summary>
  ''' <remarks>
  ''' Umlaut gemischt ä wird in ä dargestellt<br />
  ''' Umlaut Mischcode ä wird dargestellt ä<br />
  ''' Einzelne Umlaute: Original (Windows-1252) a4, MischCode1252 e4, UTF8 c3 a4<br />
  ''' Einzeln: Original (Windows-1252) a4, MischCode1252 e4, UTF8 c3 a4<br />
  ''' </remarks>
  <Runtime.CompilerServices.Extension()> Public Function ConvertEncoding(value As String, srcEncoding As System.Text.Encoding, destEncoding As System.Text.Encoding) As String
    Return destEncoding.GetString(srcEncoding.GetBytes(value))
  End Function

  ''' <summary>
  ''' Konventiert die Zeichenkette dahingehend, dass die Bytes im anderen Encoding angezeigt werden<br />
  ''' </summary>
  ''' <remarks>
  ''' Umlaut gemischt ä wird in ä dargestellt<br />
  ''' Umlaut Mischcode ä wird dargestellt ä<br />
  ''' Einzelne Umlaute: Original (Windows-1252) a4, MischCode1252 e4, UTF8 c3 a4<br />
  ''' Einzeln: Original (Windows-1252) a4, MischCode1252 e4, UTF8 c3 a4<br />
  ''' </remarks>
  <Runtime.CompilerServices.Extension()> Public Function ConvertEncoding(value As String, destEncoding As System.Text.Encoding) As String
    Return destEncoding.GetString(System.Text.Encoding.Default.GetBytes(value))
  End Function

  ''' <summary>
  ''' Konvertiert den übergebenen String in eine Farbe
  ''' </summary>
  ''' <param name="farbe">Der zu konvertierende Wert. Es werden sowohl HTML- als auch Win-Farben unterstützt.</param>
  ''' <returns>Die zugehörige Farbe</returns>
  ''' <remarks>Die als Text übergebene Farbe muss als solche konvertiert werden.</remarks>
  <Runtime.CompilerServices.Extension()> Public Function ToColor(farbe As String) As System.Drawing.Color
    Dim ret As System.Drawing.Color
    If farbe Is Nothing Then Return System.Drawing.Color.Empty
    If farbe.StartsWith("#") Then
      Dim num As Long
      Dim retval As Boolean = Long.TryParse(farbe.Substring(1), System.Globalization.NumberStyles.HexNumber, Nothing, num)
      If retval = True Then ret = System.Drawing.ColorTranslator.FromHtml(farbe)
    Else
      ret = System.Drawing.Color.FromName(farbe)
    End If

    If ret.A = 0 AndAlso ret.R = 0 AndAlso ret.G = 0 AndAlso ret.B = 0 Then Return System.Drawing.Color.Empty
    Return ret
  End Function

  ''' <summary>
  ''' Erwzeugt aus der übergebenen Zeichenfolge einen in sich passenden, regulären Ausdruck
  ''' </summary>
  ''' <param name="s">Der Ausgangstext</param>
  ''' <returns>Der neue Regex</returns>
  <Runtime.CompilerServices.Extension()> Public Function ToSelfMatchingRegExp(s As String) As String
    Const regexzeichen As String = "\[^$.|?*+(){}"

    For Each zeichen As Char In regexzeichen
      If s.Contains(zeichen) Then s = s.Replace(zeichen, "\" & zeichen)
    Next

    Return "^" & s & "$"
  End Function

  <Runtime.CompilerServices.Extension()> Public Function IsValidMail(s As String) As Boolean
    ' -- nach der IETF sind Emailadressen mit folgender Syntax gültig:
    ' character = letter / decimal digit / special>
    ' word = { atom / quoted string }
    ' phrase = { word }+   (words separated by LWSP)
    ' route = { "@" domain } +  (comma separated)
    ' route-addr = "<" [route] addr-spec ">"
    ' mailbox = addr-spec / phrase route-addr
    ' group = phrase ":" [mailbox (comma separated)] ";"
    ' address = mailbox / group
    ' obs-mailbox-list = 1#mailbox  (1# means one or more comma separated)
    ' header = "From:" 1#mailbox
    ' 
    ' -- Die folgenden RegEx Pattern sollen diese Syntax abdecken
    ' general-part = c_anf + char*64+  + c_end
    ' pattern for from:
    '  "^[a-zA-Z0-9]([\w\.+-]*[a-zA-Z0-9])?@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
    Const exp As String = "^[a-zA-Z0-9]([\w\.+-]*[a-zA-Z0-9])?@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
    Dim m As Match = Regex.Match(s, exp)
    Return m.Success
  End Function

  <Runtime.CompilerServices.Extension()> Public Sub ThrowIfEmpty(value As String)
    If String.IsNullOrEmpty(value) Then Throw New ArgumentNullException()
  End Sub

  <Runtime.CompilerServices.Extension()> Public Sub ThrowIfEmpty(value As String, name As String)
    If String.IsNullOrEmpty(value) Then Throw New ArgumentNullException(name)
  End Sub

  <Runtime.CompilerServices.Extension()> Public Sub ThrowIfEmptyOrWhiteSpace(value As String)
    If String.IsNullOrWhiteSpace(value) Then Throw New ArgumentNullException()
  End Sub

  <Runtime.CompilerServices.Extension()> Public Sub ThrowIfEmptyOrWhiteSpace(value As String, name As String)
    If String.IsNullOrWhiteSpace(value) Then Throw New ArgumentNullException(name)
  End Sub

  ''' <summary>
  ''' Reinigt Text von einzelnen Zeilenumbrchen, sodass es auf der WebPage immer einen Zeilenumbruch und keinen Absatz erfolgt
  ''' </summary>
  ''' <param name="text">Der Ursprungstext</param>
  ''' <returns>Gibt den bereinigten Text zurck</returns>
  <Runtime.CompilerServices.Extension()> Public Function ReplaceLineFeeds(text As String) As String
    Try
      If String.IsNullOrEmpty(text) Then Return text

      Dim regex As New Regex("(?<!\r)\n", RegexOptions.Compiled)
      If regex.Match(text).Success Then
        text = regex.Replace(text, Environment.NewLine)
      End If
      Return text
    Catch
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Formatiert die Ausgabe der Zeichenkette mit Hilfe von Platzhaltern und gibt die fertige Zeichenkette zurück<br/>
  ''' </summary>
  ''' <param name="format">Die Zeichenfolge, die die Platzhalter enthält</param>
  ''' <param name="args">Die entsprechenden Werte für die einzelnen Platzhalter</param>
  ''' <returns>Die fertige Zeichenfolge</returns>
  ''' <remarks>
  ''' <table>
  '''   <tr><th>Format</th><th>Ergebnis</th><th>Beschreibung</th></tr>
  '''   <tr><td>{0}</td><td> </td><td>Die einfachste Notation mit einer ganzen Zahl nutzt auch das ErrorProvider-Steuerelement.<br /><b>Zu beachten:</b> Position 0 bezeichnet das erste Element!</td></tr>
  '''   <tr><td>{<b>{0}</b><br/>}</td><td><b>_</b></td><td>Besteht das Format aus zwei geschweiften Klammern, wird nur eine Klammer ausgegeben. Das Format wird nicht verarbeitet.
  '''   </td></tr>
  '''   <tr><td>{<b>{1}</b><br/>}<br/><b>_</b></td><td><b>[1]</b></td><td>Besteht das Format aus drei geschweiften Klammern, wird nur eine Klammer ausgegeben und das Format verarbeitet</td></tr>
  '''   <tr><td>{<b>0</b>}</td><td>[eingabe]</td><td>Die ganze Zahl gibt die Ausgabe an.<br/><b>Ab VB2010</b> darf der Wert in hexadezimaler Form angegeben werden, der Wert 010xF hat die selbe Wirkung.</td></tr>
  '''   <tr><td>{<b>0🖆[010][0]</b>}</td><td>[eingabe][0]</td><td>Wird ein Pfeil nach rechts angegeben, so wird alles was nach dem Pfeil folgt als Default angesehen. 
  '''   Ist der Eingabewert nicht angegben, so wird der Defaultwert verwendet.
  ''' <b>[eingabe]</b> wird im Ergebnis als derjnige Wert markiert, weil er bei der eigentlichen Wandlung entstanden ist. 
  ''' <b>[010]</b> wird als Bestandteil des Defaultwertes (hier: <b>[010][0]</b>) als Platzhalter ersetzt. Damit kann der ursprüngliche Eingabewert 
  '''  auch im Defaultwert enthalten sein.</td></tr>
  '''   <tr><td>{<b>0🖆[010].00</b>}</td><td>[010.00]</td><td>Sollen die Eingabewerte auch im Defaultwert genutzt werden, muss in eckigen Klammern der gesamte 
  ''' Defaultwert angegeben werden. <b>[010]</b> wird auch hier automatisch ersetzt.</td></tr>
  '''   <tr><td>{<b>1,-27</b>}</td><td>[____________eingabe]</td><td>Damit bei Tabellendarstellungen die Werte übereinander stehen, kann die Zeichenlänge angegeben werden.
  ''' In obigem Beispiel wird die Zeichenfolge linksbündig (ergo die minus vor der Zahl) an Position 1 auf 27 Zeichen formatiert.</td></tr>
  '''   <tr><td>{<b>1,27</b>}</td><td>[eingabe____________]</td><td>Einfach das minus weglassen, dann ist die Zeichenfolge rechtsbündig.</td></tr>
  '''   <tr><td>{<b>0:000000</b>}</td><td>linkes[010]mit Nullen aufgefüllt</td><td>Der Ausgabespeicher kann mit der Angabe des Formats erweitert werden. 
  '''   Auch die Nachkommastellen werden durch die Anzahl der Nullen angegeben. Das Feld wird mit Nullen aufgefüllt.</td></tr>
  '''   <tr><td>{<b>0:##0#0#</b>}</td><td>linkes[±010]mit Nullen aufgefüllt</td><td>Entsprechnend kann bei dieser Art der Formatierung das Vorzeichen wichtig sein. Ein negatives Vorzeichen 
  ''' wird immer angezeigt. So kann z.B. bei Stunden zwischen Abend und Nacht unterschieden werden. <b>Das Ergebnis ist abhängig von der Art der Zahl die formatiert wird.</b> 
  ''' Ob z.B. Nachkommastellen extra angezeigt werden hängt von der Datentypquelle ab.</td></tr>
  '''   <tr><td> </td><td> </td><td>Für die vollständigen Formatregeln siehe<br />[link=ms-help://MS.MSDNQTR.v90.en/dv_fxfund/html/e44e94e0-1c8a-4727-b9aa-df73ce7c88d5.htm]MSDN - Benutzerdefinierte numerische Zeichenfolgen[/link]</td></tr>
  ''' </table>
  ''' </remarks>
  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(format As String, ParamArray args() As Object) As String
    Return FormatEx("", System.Threading.Thread.CurrentThread.CurrentUICulture, format, args)
  End Function

  ''' <summary>
  ''' Formatiert die Ausgabe der Zeichenkette mit Hilfe von Platzhaltern und gibt die fertige Zeichenkette zurück<br/>
  ''' </summary>
  ''' <param name="format">Die Zeichenfolge, die die Platzhalter enthält</param>
  ''' <param name="dict">Das Dictionary, das die Wertezuweisungen enthält</param>
  ''' <returns>Die fertige Zeichenfolge</returns>
  ''' <remarks>
  ''' <table>
  '''   <tr><th>Format</th><th>Ergebnis</th><th>Beschreibung</th></tr>
  '''   <tr><td>{0}</td><td> </td><td>Die einfachste Notation mit einer ganzen Zahl nutzt auch das ErrorProvider-Steuerelement.<br /><b>Zu beachten:</b> Position 0 bezeichnet das erste Element!</td></tr>
  '''   <tr><td>{<b>{0}</b><br/>}</td><td><b>_</b></td><td>Besteht das Format aus zwei geschweiften Klammern, wird nur eine Klammer ausgegeben. Das Format wird nicht verarbeitet.
  '''   </td></tr>
  '''   <tr><td>{<b>{1}</b><br/>}<br/><b>_</b></td><td><b>[1]</b></td><td>Besteht das Format aus drei geschweiften Klammern, wird nur eine Klammer ausgegeben und das Format verarbeitet</td></tr>
  '''   <tr><td>{<b>0</b>}</td><td>[eingabe]</td><td>Die ganze Zahl gibt die Ausgabe an.<br/><b>Ab VB2010</b> darf der Wert in hexadezimaler Form angegeben werden, der Wert 010xF hat die selbe Wirkung.</td></tr>
  '''   <tr><td>{<b>0🖆[010]dummy0</b>}</td><td>[eingabe]dummy0</td><td>Wird ein Pfeil nach rechts angegeben, so wird alles was nach dem Pfeil folgt als Default angesehen. 
  '''   Ist der Eingabewert nicht angegben, so wird der Defaultwert verwendet.
  ''' <b>[eingabe]</b> wird im Ergebnis als derjnige Wert markiert, weil er bei der eigentlichen Wandlung entstanden ist. 
  ''' <b>[010]</b> wird als Bestandteil des Defaultwertes (hier: <b>[010]dummy0</b>) als Platzhalter ersetzt. Damit kann der ursprüngliche Eingabewert 
  '''  auch im Defaultwert enthalten sein.</td></tr>
  '''   <tr><td>{<b>0🖆[010.00]</b>}</td><td>010,00</td><td>Sollen die Eingabewerte auch im Defaultwert genutzt werden, muss in eckigen Klammern der gesamte 
  ''' Defaultwert angegeben werden. <b>[010.00]</b> wird als Wert verwendet.</td></tr>
  '''   <tr><td>{<b>1,-27</b>}</td><td>[____________eingabe]</td><td>Damit bei Tabellendarstellungen die Werte übereinander stehen, kann die Zeichenlänge angegeben werden.
  ''' In obigem Beispiel wird die Zeichenfolge linksbündig (ergo die minus vor der Zahl) an Position 1 auf 27 Zeichen formatiert.</td></tr>
  '''   <tr><td>{<b>1,27</b>}</td><td>[eingabe____________]</td><td>Einfach das minus weglassen, dann ist die Zeichenfolge rechtsbündig.</td></tr>
  '''   <tr><td>{<b>0:000000</b>}</td><td>linkes[010]mit Nullen aufgefüllt</td><td>Der Ausgabespeicher kann mit der Angabe des Formats erweitert werden. 
  '''   Auch die Nachkommastellen werden durch die Anzahl der Nullen angegeben. Das Feld wird mit Nullen aufgefüllt.</td></tr>
  '''   <tr><td>{<b>0:##0#0#</b>}</td><td>linkes[±010]mit Nullen aufgefüllt</td><td>Entsprechnend kann bei dieser Art der Formatierung das Vorzeichen wichtig sein. Ein negatives Vorzeichen 
  ''' wird immer angezeigt. So kann z.B. bei Stunden zwischen Abend und Nacht unterschieden werden. <b>Das Ergebnis ist abhängig von der Art der Zahl die formatiert wird.</b> 
  ''' Ob z.B. Nachkommastellen extra angezeigt werden hängt von der Datentypquelle ab.</td></tr>
  '''   <tr><td> </td><td> </td><td>Für die vollständigen Formatregeln siehe<br />[link=ms-help://MS.MSDNQTR.v90.en/dv_fxfund/html/e44e94e0-1c8a-4727-b9aa-df73ce7c88d5.htm]MSDN - Benutzerdefinierte numerische Zeichenfolgen[/link]</td></tr>
  ''' </table>
  ''' </remarks>
  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(format As String, dict As System.Collections.Generic.IDictionary(Of String, Object)) As String
    Return FormatEx("", System.Threading.Thread.CurrentThread.CurrentUICulture, format, dict)
  End Function

  ''' <summary>
  ''' Formatiert die Ausgabe der Zeichenkette mit Hilfe von Platzhaltern und gibt die fertige Zeichenkette zurück<br/>
  ''' </summary>
  ''' <param name="format">Die Zeichenfolge, die die Platzhalter enthält</param>
  ''' <param name="tokenStart">Das Token, das den Beginn des Platzhalters definiert</param>
  ''' <param name="tokenEnd">Das token, das das Ende des Platzhalters darstellt</param>
  ''' <param name="dict">Das Dictionary, das die Wertezuweisungen enthält</param>
  ''' <returns>Die fertige Zeichenfolge</returns>
  ''' <remarks>
  ''' <table>
  '''   <tr><th>Format</th><th>Ergebnis</th><th>Beschreibung</th></tr>
  '''   <tr><td>@1</td><td> </td><td>Die einfachste Notation mit einer ganzen Zahl nutzt auch das ErrorProvider-Steuerelement.<br /><b>Zu beachten:</b> Positon 1 bezeichnet das erste Element!</td></tr>
  '''   <tr><td><b><</b>@1<b>></b></td><td><b>_</b></td><td>Besteht das Format aus zwei geschweiften Klammern, wird nur eine Klammer ausgegeben. Das Format wird nicht verarbeitet.
  '''   </td></tr>
  '''   <tr><td>@1.@1<b>><</b>@1<b>></b></td><td><b>[1]</b></td><td>Besteht das Format aus drei geschweiften Klammern, wird nur eine Klammer ausgegeben und das Format verarbeitet</td></tr>
  '''   <tr><td>@<b>0</b>></td><td>[eingabe]</td><td>Die ganze Zahl gibt die Ausgabe an.<br/><b>Ab VB2010</b> darf der Wert in hexadezimaler Form angegeben werden, der Wert 010xF hat die selbe Wirkung.</td></tr>
  '''   <tr><td>@0<b>|</b>[010]<b>_0|</b></td><td>[eingabe]_0</td><td>Wird ein senkrechter Strich angegeben, so wird alles was nach dem Strich folgt als Default angesehen. 
  '''   Ist der Eingabewert nicht angegben, so wird der Defaultwert verwendet.
  ''' <b>[eingabe]</b> wird im Ergebnis als derjenige Wert markiert, weil er bei der eigentlichen Wandlung entstanden ist. 
  ''' <b>[010]</b> wird als Bestandteil des Defaultwertes (hier: <b>[010]_0</b>) als Platzhalter ersetzt. Damit kann der ursprüngliche Eingabewert 
  '''  auch im Defaultwert enthalten sein.</td></tr>
  '''   <tr><td>@0<b>|</b>[010.00]<b>></b></td><td>1,00</td><td>Sollen die Eingabewerte auch im Defaultwert genutzt werden, muss in eckigen Klammern der gesamte 
  ''' Defaultwert angegeben werden. <b>[010]</b> wird auch hier automatisch ersetzt.</td></tr>
  '''   <tr><td>@1<b>,-27></b></td><td>eingabe____________[_]</td><td>Damit bei Tabellendarstellungen die Werte übereinander stehen, kann die Zeichenlänge angegeben werden.
  ''' In obigem Beispiel wird die Zeichenfolge linksbündig (ergo die minus vor der Zahl) an Position 1 auf 27 Zeichen formatiert.</td></tr>
  '''   <tr><td>@1<b>,27></b></td><td>____________eingabe[_]</td><td>Einfach das minus weglassen, dann ist die Zeichenfolge rechtsbündig.</td></tr>
  '''   <tr><td>@0<b>:000000></b></td><td>[_]linkes[010]mit Nullen aufgefüllt</td><td>Der Ausgabespeicher kann mit der Angabe des Formats erweitert werden. 
  '''   Auch die Nachkommastellen werden durch die Anzahl der Nullen angegeben. Das Feld wird mit Nullen aufgefüllt.</td></tr>
  '''   <tr><td>@0<b>:##0#0#></b></td><td>[_]linkes[±010]</td><td>Entsprechnend kann bei dieser Art der Formatierung das Vorzeichen wichtig sein. Ein negatives Vorzeichen 
  ''' wird immer angezeigt. So kann z.B. bei Stunden zwischen Abend und Nacht unterschieden werden. <b>Das Ergebnis ist abhängig von der Art der Zahl die formatiert wird.</b> 
  ''' Ob z.B. Nachkommastellen extra angezeigt werden hängt von der Datentypquelle ab.</td></tr>
  '''   <tr><td>@0<b>;010></b></td><td>[_]linkes[±010]</td><td>Hat der Wert des Platzhalters 0, so wird das Folgeformat "010" verwendet. Das dritte Semikolin darf zum Verdeutlichen
  ''' weiterhin verwendet werden.</td></tr>
  '''   <tr><td>@1<b>;0</b><br />@1</td><td>[_]1.Wert[_]2.Wert</td> Bei positivem Wert wird der erste, bei 0 wird beide, bei negativem Wert wird nur der zweite Teil verwendet.<br /><b>Hinweis:</b> Hier wird der 
  ''' erste Wert in eckige Klammern gesetzt, um zu demonstrieren, dass es auch zwei eingefügt werden kann. Die eckigen Klammern stehen nicht im 
  ''' Ergebnis.</td></tr>
  ''' </table>
  ''' </remarks>
  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(format As String, tokenStart As String, tokenEnd As String, dict As System.Collections.Generic.IDictionary(Of String, Object)) As String
    Return FormatEx("", tokenStart, tokenEnd, System.Threading.Thread.CurrentThread.CurrentUICulture, format, dict)
  End Function

  ''' <summary>
  ''' Formatiert die Ausgabe der Zeichenkette mit Hilfe von Platzhaltern und gibt die fertige Zeichenkette zurück<br/>
  ''' </summary>
  ''' <param name="format">Die Zeichenfolge, die die Platzhalter enthält</param>
  ''' <param name="dr">Die Zeile aus der die Daten entnommen werden. Die ColumnNames werden als Position geführt<br />wie bei einem normalen Platzhalter.</param>
  ''' <returns>Die fertige Zeichenfolge</returns>
  ''' <remarks>
  ''' <table>
  '''   <tr><th>Format</th><th>Ergebnis</th><th>Beschreibung</th></tr>
  '''   <tr><td>{0}</td><td> </td><td>Die einfachste Notation mit einer ganzen Zahl nutzt auch das ErrorProvider-Steuerelement.<br /><b>Zu beachten:</b> Position 0 bezeichnet das erste Element!</td></tr>
  '''   <tr><td>{<b>{0}</b><br/>}</td><td><b>_</b></td><td>Besteht das Format aus zwei geschweiften Klammern, wird nur eine Klammer ausgegeben. Das Format wird nicht verarbeitet.
  '''   </td></tr>
  '''   <tr><td>{<b>{1}</b><br/>}<br/><b>_</b></td><td><b>[1]</b></td><td>Besteht das Format aus drei geschweiften Klammern, wird nur eine Klammer ausgegeben und das Format verarbeitet</td></tr>
  '''   <tr><td>{<b>0</b>}</td><td>[eingabe]</td><td>Die ganze Zahl gibt die Ausgabe an.<br/><b>Ab VB2010</b> darf der Wert in hexadezimaler Form angegeben werden, der Wert 010xF hat die selbe Wirkung.</td></tr>
  '''   <tr><td>{<b>0🖆[010]dummy0</b>}</td><td>[eingabe]dummy0</td><td>Wird ein Pfeil nach rechts angegeben, so wird alles was nach dem Pfeil folgt als Default angesehen. 
  '''   Ist der Eingabewert nicht angegben, so wird der Defaultwert verwendet.
  ''' <b>[eingabe]</b> wird im Ergebnis als derjnige Wert markiert, weil er bei der eigentlichen Wandlung entstanden ist. 
  ''' <b>[010]</b> wird als Bestandteil des Defaultwertes (hier: <b>[010]dummy0</b>) als Platzhalter ersetzt. Damit kann der ursprüngliche Eingabewert 
  '''  auch im Defaultwert enthalten sein.</td></tr>
  '''   <tr><td>{<b>0🖆[010.00]</b>}</td><td>010,00</td><td>Sollen die Eingabewerte auch im Defaultwert genutzt werden, muss in eckigen Klammern der gesamte 
  ''' Defaultwert angegeben werden. <b>[010.00]</b> wird als Wert verwendet.</td></tr>
  '''   <tr><td>{<b>1,-27</b>}</td><td>[____________eingabe]</td><td>Damit bei Tabellendarstellungen die Werte übereinander stehen, kann die Zeichenlänge angegeben werden.
  ''' In obigem Beispiel wird die Zeichenfolge linksbündig (ergo die minus vor der Zahl) an Position 1 auf 27 Zeichen formatiert.</td></tr>
  '''   <tr><td>{<b>1,27</b>}</td><td>[eingabe____________]</td><td>Einfach das minus weglassen, dann ist die Zeichenfolge rechtsbündig.</td></tr>
  '''   <tr><td>{<b>0:000000</b>}</td><td>linkes[010]mit Nullen aufgefüllt</td><td>Der Ausgabespeicher kann mit der Angabe des Formats erweitert werden. 
  '''   Auch die Nachkommastellen werden durch die Anzahl der Nullen angegeben. Das Feld wird mit Nullen aufgefüllt.</td></tr>
  '''   <tr><td>{<b>0:##0#0#</b>}</td><td>linkes[±010]mit Nullen aufgefüllt</td><td>Entsprechnend kann bei dieser Art der Formatierung das Vorzeichen wichtig sein. Ein negatives Vorzeichen 
  ''' wird immer angezeigt. So kann z.B. bei Stunden zwischen Abend und Nacht unterschieden werden. <b>Das Ergebnis ist abhängig von der Art der Zahl die formatiert wird.</b> 
  ''' Ob z.B. Nachkommastellen extra angezeigt werden hängt von der Datentypquelle ab.</td></tr>
  '''   <tr><td> </td><td> </td><td>Für die vollständigen Formatregeln siehe<br />[link=ms-help://MS.MSDNQTR.v90.en/dv_fxfund/html/e44e94e0-1c8a-4727-b9aa-df73ce7c88d5.htm]MSDN - Benutzerdefinierte numerische Zeichenfolgen[/link]</td></tr>
  ''' </table>
  ''' </remarks>
  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(format As String, dr As System.Data.DataRow) As String
    Return FormatEx("", System.Threading.Thread.CurrentThread.CurrentUICulture, format, dr)
  End Function

  ''' <summary>
  ''' Formatiert die Ausgabe der Zeichenkette mit Hilfe von Platzhaltern und gibt die fertige Zeichenkette zurück<br/>
  ''' </summary>
  ''' <param name="format">Die Zeichenfolge, die die Platzhalter enthält</param>
  ''' <param name="tokenStart">Das Token, das den Beginn des Platzhalters definiert</param>
  ''' <param name="tokenEnd">Das token, das das Ende des Platzhalters darstellt</param>
  ''' <param name="dr">Die Zeile aus der die Daten entnommen werden. Die ColumnNames werden als Position geführt<br />wie bei einem normalen Platzhalter.</param>
  ''' <returns>Die fertige Zeichenfolge</returns>
  ''' <remarks>
  ''' <table>
  '''   <tr><th>Format</th><th>Ergebnis</th><th>Beschreibung</th></tr>
  '''   <tr><td>@1</td><td> </td><td>Die einfachste Notation mit einer ganzen Zahl nutzt auch das ErrorProvider-Steuerelement.<br /><b>Zu beachten:</b> Positon 1 bezeichnet das erste Element!</td></tr>
  '''   <tr><td><b><</b>@1<b>></b></td><td><b>_</b></td><td>Besteht das Format aus zwei geschweiften Klammern, wird nur eine Klammer ausgegeben. Das Format wird nicht verarbeitet.
  '''   </td></tr>
  '''   <tr><td>@1.@1<b>><</b>@1<b>></b></td><td><b>[1]</b></td><td>Besteht das Format aus drei geschweiften Klammern, wird nur eine Klammer ausgegeben und das Format verarbeitet</td></tr>
  '''   <tr><td>@<b>0</b>></td><td>[eingabe]</td><td>Die ganze Zahl gibt die Ausgabe an.<br/><b>Ab VB2010</b> darf der Wert in hexadezimaler Form angegeben werden, der Wert 010xF hat die selbe Wirkung.</td></tr>
  '''   <tr><td>@0<b>|</b>[010]<b>_0|</b></td><td>[eingabe]_0</td><td>Wird ein senkrechter Strich angegeben, so wird alles was nach dem Strich folgt als Default angesehen. 
  '''   Ist der Eingabewert nicht angegben, so wird der Defaultwert verwendet.
  ''' <b>[eingabe]</b> wird im Ergebnis als derjenige Wert markiert, weil er bei der eigentlichen Wandlung entstanden ist. 
  ''' <b>[010]</b> wird als Bestandteil des Defaultwertes (hier: <b>[010]_0</b>) als Platzhalter ersetzt. Damit kann der ursprüngliche Eingabewert 
  '''  auch im Defaultwert enthalten sein.</td></tr>
  '''   <tr><td>@0<b>|</b>[010.00]<b>></b></td><td>1,00</td><td>Sollen die Eingabewerte auch im Defaultwert genutzt werden, muss in eckigen Klammern der gesamte 
  ''' Defaultwert angegeben werden. <b>[010]</b> wird auch hier automatisch ersetzt.</td></tr>
  '''   <tr><td>@1<b>,-27></b></td><td>eingabe____________[_]</td><td>Damit bei Tabellendarstellungen die Werte übereinander stehen, kann die Zeichenlänge angegeben werden.
  ''' In obigem Beispiel wird die Zeichenfolge linksbündig (ergo die minus vor der Zahl) an Position 1 auf 27 Zeichen formatiert.</td></tr>
  '''   <tr><td>@1<b>,27></b></td><td>____________eingabe[_]</td><td>Einfach das minus weglassen, dann ist die Zeichenfolge rechtsbündig.</td></tr>
  '''   <tr><td>@0<b>:000000></b></td><td>[_]linkes[010]mit Nullen aufgefüllt</td><td>Der Ausgabespeicher kann mit der Angabe des Formats erweitert werden. 
  '''   Auch die Nachkommastellen werden durch die Anzahl der Nullen angegeben. Das Feld wird mit Nullen aufgefüllt.</td></tr>
  '''   <tr><td>@0<b>:##0#0#></b></td><td>[_]linkes[±010]</td><td>Entsprechnend kann bei dieser Art der Formatierung das Vorzeichen wichtig sein. Ein negatives Vorzeichen 
  ''' wird immer angezeigt. So kann z.B. bei Stunden zwischen Abend und Nacht unterschieden werden. <b>Das Ergebnis ist abhängig von der Art der Zahl die formatiert wird.</b> 
  ''' Ob z.B. Nachkommastellen extra angezeigt werden hängt von der Datentypquelle ab.</td></tr>
  '''   <tr><td>@0<b>;010></b></td><td>[_]linkes[±010]</td><td>Hat der Wert des Platzhalters 0, so wird das Folgeformat "010" verwendet. Das dritte Semikolin darf zum Verdeutlichen
  ''' weiterhin verwendet werden.</td></tr>
  '''   <tr><td>@1<b>;0</b><br />@1</td><td>[_]1.Wert[_]2.Wert</td> Bei positivem Wert wird der erste, bei 0 wird beide, bei negativem Wert wird nur der zweite Teil verwendet.<br /><b>Hinweis:</b> Hier wird der 
  ''' erste Wert in eckige Klammern gesetzt, um zu demonstrieren, dass es auch zwei eingefügt werden kann. Die eckigen Klammern stehen nicht im 
  ''' Ergebnis.</td></tr>
  ''' </table>
  ''' </remarks>
  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(format As String, tokenStart As String, tokenEnd As String, dr As System.Data.DataRow) As String
    Return FormatEx("", tokenStart, tokenEnd, System.Threading.Thread.CurrentThread.CurrentUICulture, format, dr)
  End Function

  <Runtime.CompilerServices.Extension()>
  Public Function FormatExDataObject(format As String, arg As Object) As String
    If arg Is Nothing Then
      Return format
    End If
    Dim propRes = Function(key As String) As Object
                    Dim prop As Reflection.PropertyInfo = arg.GetType().GetProperty(key, Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                    If prop IsNot Nothing Then
                      Return prop.GetValue(arg, Nothing)
                    Else
                      Throw New ArgumentException(String.Format("{{{0}... ist keine gültige Substitutionsangabe", key))
                    End If
                  End Function
    Return New StringFormatEx(propRes, System.Threading.Thread.CurrentThread.CurrentUICulture, "").Format(format)
  End Function

  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(defaultFormat As String, tokenStart As String, tokenEnd As String, provider As IFormatProvider, format As String, arg As Object) As String
    If TypeOf arg Is Array Then
      Return FormatEx(defaultFormat, tokenStart, tokenEnd, provider, format, DirectCast(arg, Array).Cast(Of Object)().ToArray())
    Else
      Return FormatEx(defaultFormat, tokenStart, tokenEnd, provider, format, New Object() {arg})
    End If
  End Function

  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(defaultFormat As String, provider As IFormatProvider, format As String, arg As Object) As String
    If TypeOf arg Is Array Then
      Return FormatEx(defaultFormat, provider, format, DirectCast(arg, Array).Cast(Of Object)().ToArray())
    Else
      Return FormatEx(defaultFormat, provider, format, New Object() {arg})
    End If
  End Function

  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(defaultFormat As String, provider As IFormatProvider, format As String, ParamArray args As Object()) As String
    Dim propRes = Function(key As String) As Object
                    Try
                      Return args(CInt(key))
                    Catch
                      Throw New ArgumentException(String.Format("{{{0}... ist keine gültige Substitutionsangabe", key))
                    End Try
                  End Function
    Return New StringFormatEx(propRes, provider, defaultFormat).Format(format)
  End Function

  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(defaultFormat As String, tokenStart As String, tokenEnd As String, provider As IFormatProvider, format As String, ParamArray args As Object()) As String
    Dim propRes = Function(key As String) As Object
                    Try
                      Return args(CInt(key))
                    Catch
                      Throw New ArgumentException(String.Format("{{{0}... ist keine gültige Substitutionsangabe", key))
                    End Try
                  End Function
    Return New StringFormatEx(propRes, tokenStart, tokenEnd, provider, defaultFormat).Format(format)
  End Function

  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(format As String, arg As Object) As String
    If TypeOf arg Is Array Then
      Return FormatEx("", System.Threading.Thread.CurrentThread.CurrentUICulture, format, DirectCast(arg, Array).Cast(Of Object)().ToArray())
    Else
      Return FormatEx("", System.Threading.Thread.CurrentThread.CurrentUICulture, format, New Object() {arg})
    End If
  End Function

  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(defaultFormat As String, provider As IFormatProvider, format As String, dict As System.Collections.Generic.IDictionary(Of String, Object)) As String
    Dim propRes = Function(key As String) As Object
                    Try
                      Return dict(key)
                    Catch
                      Throw New ArgumentException(String.Format("{0}... ist keine gültige Substitutionsangabe", key))
                    End Try
                  End Function
    Return New StringFormatEx(propRes, provider, defaultFormat).Format(format)
  End Function

  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(defaultFormat As String, tokenStart As String, tokenEnd As String, provider As IFormatProvider, format As String, dict As System.Collections.Generic.IDictionary(Of String, Object)) As String
    Dim propRes = Function(key As String) As Object
                    Try
                      Return dict(key)
                    Catch
                      Throw New ArgumentException(String.Format("{0}... ist keine gültige Substitutionsangabe", key))
                    End Try
                  End Function
    Return New StringFormatEx(propRes, tokenStart, tokenEnd, provider, defaultFormat).Format(format)
  End Function

  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(defaultFormat As String, provider As IFormatProvider, format As String, dr As System.Data.DataRow) As String
    Dim propRes = Function(key As String) As Object
                    Try
                      Dim index As Integer
                      If Integer.TryParse(key, index) Then
                        Return dr(index)
                      Else
                        Return dr(key)
                      End If
                    Catch
                      Throw New ArgumentException(String.Format("""{0}"" ist nicht in der DataRow enthalten", key))
                    End Try
                  End Function
    Return New StringFormatEx(propRes, provider, defaultFormat).Format(format)
  End Function

  <Runtime.CompilerServices.Extension()>
  Public Function FormatEx(defaultFormat As String, tokenStart As String, tokenEnd As String, provider As IFormatProvider, format As String, dr As System.Data.DataRow) As String
    Dim propRes = Function(key As String) As Object
                    Try
                      Dim index As Integer
                      If Integer.TryParse(key, index) Then
                        Return dr(index)
                      Else
                        Return dr(key)
                      End If
                    Catch
                      Throw New ArgumentException(String.Format("""{0}"" ist nicht in der DataRow enthalten", key))
                    End Try
                  End Function
    Return New StringFormatEx(propRes, tokenStart, tokenEnd, provider, defaultFormat).Format(format)
  End Function

End Module
