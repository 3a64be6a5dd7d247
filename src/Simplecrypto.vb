Imports System
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

''' <summary>
''' Třída na de/šifrování licence.
''' </summary>
''' <remarks>Licenci tvoří dva texty oddělené dvojtečkou "typ:klíč", a to typ = trial nebo full. Hodnoty klíče pro trial je jen datum instalace, full je MAC adresa.</remarks>
Friend Class Simplecrypto

    ''' <summary>
    ''' Shared MD5 provider used by the constructor and cryptFile; EncryptLine and DecryptLine
    ''' create their own provider per call.
    ''' </summary>
    Private hash As MD5CryptoServiceProvider
    ''' <summary>
    ''' Set in the constructor to MD5 hashes; GetKeyFile may later put its raw random string into
    ''' IV, which the Object type permits. EncryptLine and DecryptLine compute local Key and IV
    ''' instead of reading these fields.
    ''' </summary>
    Private Key, IV As Object
    Private Const legalCharacters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890"
    Private max_len As Integer
    Private errmsg As String
    ''' <summary>
    ''' LicType and LicValue hold the two halves of the type:value licence line, filled by
    ''' GetLicence for a new trial or by DecryptLic from the file.
    ''' </summary>
    Public LicType As String
    Public LicValue As String

    ''' <summary>
    ''' Konstruktor
    ''' </summary>
    Public Sub New()
        'nastavení
        hash = New MD5CryptoServiceProvider
        Key = hash.ComputeHash(System.Text.Encoding.ASCII.GetBytes("LICENCE_KEY_PLACEHOLDER"))
        ' GetKeyFile creates keyfile.cry with a random string when it is missing, so constructing
        ' this class can write a file next to the executable.
        IV = hash.ComputeHash(System.Text.Encoding.ASCII.GetBytes(GetKeyFile()))
        max_len = 8
        errmsg = ""
        LicType = ""
        LicValue = ""
    End Sub

    Public Sub GetLicence()
        If System.IO.File.Exists(Windows.Forms.Application.StartupPath & "\licence.cry") Then
            'existuje
            DecryptLic()
        Else
            'neexistuje, předpokládáme první start, proto vytvoříme trial licenci.
            LicType = "trial"
            ' TotalSeconds is a Double formatted with the current culture, so the value usually
            ' carries a fractional part and a culture-specific decimal separator.
            LicValue = (Date.UtcNow - New Date(1970, 1, 1, 0, 0, 0)).TotalSeconds.ToString
            EncrytpLic(LicType & ":" & LicValue)
        End If
    End Sub

    Public Function Decrypt(str As String) As String
        Dim sr2 As New System.IO.StringReader(Konfigurace.FyMacAddr)
        ' Base64-decodes str, passes the bytes through EncryptLine with the current key-file IV,
        ' and reads the result as UTF-8 text.
        Dim b() As Byte = EncryptLine(Convert.FromBase64String(str))
        Dim dc2 As New System.Text.UTF8Encoding()
        Return dc2.GetString(b)
    End Function

    ''' <summary>
    ''' Funkce vrátí hash MAC adresy nebo jiné unikátní hodnoty u zařízení.
    ''' </summary>
    ''' <remarks>Maximální délka je 8 číslic.</remarks>
    Public Function GetLicenceKey() As String
        Dim sr2 As New System.IO.StringReader(Konfigurace.FyMacAddr)
        Dim line2 As String = ""
        Dim b2() As Byte
        Try
            While (True)
                ' Each line of Konfigurace.FyMacAddr is encrypted, but b2 keeps only the last
                ' line's ciphertext.
                line2 = sr2.ReadLine()
                ' In Visual Basic a String compared with Nothing equals the empty string, so an
                ' empty line ends the loop like the end of text does; the other line loops in this
                ' class stop the same way.
                If line2 = Nothing Then
                    Exit While
                End If
                b2 = EncryptLine(System.Text.ASCIIEncoding.ASCII.GetBytes(line2))
            End While
        Catch e As Exception
            Return ""
        End Try
        Dim cnt1 As Integer = 0
        Dim max_dlka As Integer = CInt(b2.Count() / 4)
        For Each bt As Byte In b2
            ' CLng of the byte's decimal text is the byte value, and XOR of values 0 to 255 stays
            ' in that range: bytes 15, 240 and 1 give 15 Xor 240 = 255, then 255 Xor 1 = 254,
            ' returned as "254".
            cnt1 = cnt1 Xor CLng(bt.ToString())
        Next
        Return cnt1.ToString()
    End Function
    ''' <summary>
    ''' Zašifrovat/uložit do souboru licenci.
    ''' </summary>
    ''' <returns>True při úspěchu</returns>
    Public Function EncrytpLic(retezec As String) As Boolean
        Dim b() As Byte
        Dim strFileName As String = Windows.Forms.Application.StartupPath & "\licence.cry"
        ' StreamWriter creates or overwrites licence.cry; each input line is encrypted on its own
        ' and stored as one Base64 line, the layout DecryptLic reads back line by line.
        Dim sw As New StreamWriter(strFileName)
        Dim line As String = ""
        Dim sr As New StringReader(retezec)
        Dim ec As New System.Text.UTF8Encoding()
        Try
            While (True)
                line = sr.ReadLine()
                If line = Nothing Then
                    Exit While
                End If
                ' ASCII encoding turns any non-ASCII character into a question mark, so only ASCII
                ' text survives the round trip.
                b = EncryptLine(ASCIIEncoding.ASCII.GetBytes(line))
                sw.WriteLine(Convert.ToBase64String(b))
            End While
        Catch e As Exception
            sw.Close()
            Return False
        End Try
        sw.Close()
        Return True
    End Function
    ''' <summary>
    ''' Funkce uloží nový key file a přepíše stávající. Tomuto souboru odpovídá IV.
    ''' </summary>
    Private Function EncrytpKey(retezec As String) As Boolean
        Dim b() As Byte
        Dim strFileName As String = Windows.Forms.Application.StartupPath & "\keyfile.cry"
        ' keyfile.cry is overwritten and holds plain Base64 of each ASCII line with no encryption;
        ' GetKeyFile decodes it as the source of the IV.
        Dim sw As New StreamWriter(strFileName)
        Dim line As String = ""
        Dim sr As New StringReader(retezec)
        Dim ec As New System.Text.UTF8Encoding()
        Try
            While (True)
                line = sr.ReadLine()
                If line = Nothing Then
                    Exit While
                End If
                b = System.Text.ASCIIEncoding.ASCII.GetBytes(line)
                sw.WriteLine(Convert.ToBase64String(b))
            End While
        Catch e As Exception
            sw.Close()
            Return False
        End Try
        sw.Close()
        Return True
    End Function
    ''' <summary>
    ''' Vrátí IV hash, který popisuje licenci (případně i další přidané podmínky). Formát je ASCII
    ''' </summary>
    Public Function GetKeyFile() As String
        Dim ix As String = ""
        If Not System.IO.File.Exists(Windows.Forms.Application.StartupPath & "\keyfile.cry") Then
            ' When the key file is missing a new random string is generated, saved, and returned
            ' as is; later calls read it back through DecryptKey.
            Dim w As String = Konfigurace.GetRandomString()
            IV = w
            EncrytpKey(w)
            ix = w
        Else
            ix = DecryptKey()
        End If
        Return ix
    End Function
    ''' <summary>
    ''' Funkce pouze dekóduje key file
    ''' </summary>
    Private Function DecryptKey() As String
        Dim b() As Byte
        Dim strFileName As String = Windows.Forms.Application.StartupPath & "\keyfile.cry"
        Dim sr As New StreamReader(strFileName)
        Dim line As String = ""
        Dim sr2 As New StringReader(sr.ReadToEnd())
        Dim s As String = ""
        Dim ec As New System.Text.UTF8Encoding()
        Dim bBad As Boolean = False
        While (True)
            line = sr2.ReadLine()
            If line = Nothing Then
                Exit While
            End If
            ' Convert.FromBase64String throws FormatException on malformed text and this method
            ' does not catch it, so a damaged key file raises an exception from GetKeyFile to
            ' whichever method asked for the IV.
            b = Convert.FromBase64String(line)
            ' Each decoded line is followed by vbCr, so the returned text ends with a carriage
            ' return.
            If b Is Nothing Then bBad = True Else s += ec.GetString(b) + vbCr
        End While
        sr.Close()
        If bBad Then
            MsgBox("Nepodařilo se ověřit licenci! Kontaktujte, prosím, technickou podporu.", "Chyba", "--")
        End If

        Return s
    End Function

    ''' <summary>
    ''' Ověřit licenci
    ''' </summary>
    Public Function DecryptLic() As String
        Dim b() As Byte
        Dim strFileName As String = Windows.Forms.Application.StartupPath & "\licence.cry"
        Dim sr As New StreamReader(strFileName)
        Dim line As String = ""
        Dim sr2 As New StringReader(sr.ReadToEnd())
        Dim s As String = ""
        Dim ec As New System.Text.UTF8Encoding()
        Dim bBad As Boolean = False
        While (True)
            line = sr2.ReadLine()
            If line = Nothing Then
                Exit While
            End If
            ' DecryptLine returns Nothing after showing its own error when a line fails to
            ' decrypt, which marks the whole licence as bad and leaves LicType and LicValue
            ' unchanged.
            b = DecryptLine(Convert.FromBase64String(line))
            If b Is Nothing Then bBad = True Else s += ec.GetString(b) + vbCr
        End While
        sr.Close()
        If bBad Then
            MsgBox("Nepodařilo se dekódovat nastavení! Kontaktujte, prosím, technickou podporu.", MsgBoxStyle.Critical, "Chyba")
        Else
            Dim sr2a As New StringReader(s)
            Dim ltype As String = ""
            Dim lval As String = ""
            Do
                line = sr2a.ReadLine()
                If (line = Nothing) Then Exit Do
                ' Splits at the first colon: "full:AA:BB" gives type "full" and value "AA:BB"; a
                ' line with no colon makes IndexOf return -1 and Substring throw. When several
                ' lines parse, the last one wins.
                ltype = line.Substring(0, line.IndexOf(":"))
                lval = line.Substring((line.IndexOf(":") + 1))
                LicType = ltype
                LicValue = lval
            Loop
        End If
        Return s
    End Function

    Private Function chr2byte(line As String) As Byte()
        Dim b(line.Length - 1) As Byte
        For i As Integer = 0 To line.Length - 1
            b(i) = Asc(line.Substring(i, 1))
        Next
        Return b
    End Function
    Private Function asc2byte(line As String) As Byte()
        Dim b(line.Length - 1) As Byte
        For i As Integer = 0 To line.Length - 1
            b(i) = Asc(line.Substring(i, 1))
        Next
        Return b
    End Function

    ''' <summary>
    ''' Zašifrovat jeden řádek
    ''' </summary>
    ''' <param name="inputInBytes">vstupní text</param>
    ''' <remarks>klíč i vstup musí být v Ascii</remarks>
    Private Function EncryptLine(inputInBytes As Byte()) As Byte()

        ' Key and IV are rebuilt on every call from fixed ASCII text and GetKeyFile, so each call
        ' reads or creates keyfile.cry, and decryption only succeeds while the key-file text
        ' matches what it was at encryption.
        Dim Provider = New MD5CryptoServiceProvider
        Dim Key = Provider.ComputeHash(System.Text.Encoding.ASCII.GetBytes("LICENCE_KEY_PLACEHOLDER"))
        Dim IV = Provider.ComputeHash(System.Text.Encoding.ASCII.GetBytes(GetKeyFile()))


        ' TripleDES defaults to CBC with PKCS7 padding, so output is rounded up to the next
        ' multiple of 8 with at least one padding byte: the 13-byte line "trial:1234567" becomes
        ' 16 bytes, and an 8-byte line also becomes 16.
        Dim tdsp As New TripleDESCryptoServiceProvider
        Dim transform As ICryptoTransform = tdsp.CreateEncryptor(Key, IV)
        Dim cs As CryptoStream
        Dim mStream As New MemoryStream
        cs = New CryptoStream(mStream, transform, CryptoStreamMode.Write)
        cs.Write(inputInBytes, 0, inputInBytes.Length)
        ' FlushFinalBlock writes the padded last block into mStream; reading before it would lose
        ' those bytes.
        cs.FlushFinalBlock()
        mStream.Position = 0
        Dim returnVal(mStream.Length - 1) As Byte
        mStream.Read(returnVal, 0, mStream.Length)
        cs.Close()
        Return returnVal
    End Function
    Private Function DecryptLine(inputInBytes As Byte()) As Byte()
        Dim Provider = New MD5CryptoServiceProvider
        Dim Key = Provider.ComputeHash(System.Text.Encoding.ASCII.GetBytes("LICENCE_KEY_PLACEHOLDER"))
        Dim IV = Provider.ComputeHash(System.Text.Encoding.ASCII.GetBytes(GetKeyFile()))

        Dim ec As New System.Text.UTF8Encoding()
        Dim tdsp As New TripleDESCryptoServiceProvider
        Dim transform As ICryptoTransform = tdsp.CreateDecryptor(Key, IV)
        Dim cs As CryptoStream
        Dim mStream As New MemoryStream
        cs = New CryptoStream(mStream, transform, CryptoStreamMode.Write)
        cs.Write(inputInBytes, 0, inputInBytes.Length)
        ' A wrong key or IV, or data whose length is not a multiple of 8, usually surfaces here as
        ' an exception from FlushFinalBlock; it is shown to the user and Nothing is returned.
        Try
            cs.FlushFinalBlock()
            mStream.Position = 0
            Dim returnVal(mStream.Length - 1) As Byte
            mStream.Read(returnVal, 0, mStream.Length)
            cs.Close()
            Return returnVal
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Chyba")
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' De/šifruj
    ''' </summary>
    Private Sub EncryptTextToFile(ByVal Data As [String], ByVal FileName As [String], ByVal Key As Byte(), ByVal IV As Byte())
        ' FileMode.OpenOrCreate does not truncate an existing file, so the ciphertext is written
        ' from offset 0 over the old content; closing swEncrypt also closes the CryptoStream,
        ' flushing its final block.
        Try
            ' Vytvoření souboru pro de/šifrování
            Dim fsCrypt As FileStream = File.Open(FileName, FileMode.OpenOrCreate)


            ' Vytvoření CryptoStream objektu s kryptografickými službami z poskytovatele 
            '         * de/šifrování
            Dim csEncrypt As CryptoStream = New CryptoStream(fsCrypt, New TripleDESCryptoServiceProvider().CreateEncryptor(Key, IV), CryptoStreamMode.Write)

            ' Vytvoření StreamWriter pro zápis dat do CryptoStream
            Dim swEncrypt As New StreamWriter(csEncrypt)

            ' Zápis de/šifrovaných dat do fileCryptStream
            swEncrypt.Write(Data)

            ' Uzavření zapisovaču
            swEncrypt.Close()

            ' Uzavření CryptoStream
            csEncrypt.Close()

            ' Uzavření FileStream
            fsCrypt.Close()
        Catch ex As CryptographicException
            errmsg = errmsg + [ex].Message + vbCr
        Catch e2 As UnauthorizedAccessException
            errmsg = errmsg + e2.Message + vbCr
        End Try

    End Sub

    ''' <summary>
    ''' Dekódovat
    ''' </summary>
    Public Function DecryptTextFromFile(ByVal FileName As [String], ByVal Key As Byte(), ByVal IV As Byte()) As [String]
        ' Opens with OpenOrCreate, so a missing file is created empty; only the first line of the
        ' decrypted text is returned, and Nothing on a caught error.
        Try
            ' Vytvoření souboru pro čtení a uložení de/šifrovaného textu
            Dim fsCrypt As FileStream = File.Open(FileName, FileMode.OpenOrCreate)


            ' Vytvoření CryptoStream ke čtení de/šifrovaného obsahu souboru 
            '         * s kryptografickými službami poskytovatele dešifrovat
            Dim csDecrypt As New CryptoStream(fsCrypt, New TripleDESCryptoServiceProvider().CreateDecryptor(Key, IV), CryptoStreamMode.Read)

            ' Vytvoření čtečky pro čtení z csDecript
            Dim srDecrypt As New StreamReader(csDecrypt)

            ' Čtení těla z csDecrpt
            Dim returnValue As [String] = srDecrypt.ReadLine()


            ' Uzavření čtečky
            srDecrypt.Close()

            ' Uzavření CryptoStream
            csDecrypt.Close()

            ' Uzavření souboru
            fsCrypt.Close()

            ' Vrácení dešifrovaného textu
            Return returnValue
        Catch ex As CryptographicException
            errmsg = errmsg + [ex].Message + vbCr
            Return Nothing
        Catch e2 As UnauthorizedAccessException
            errmsg = errmsg + e2.Message + vbCr
            Return Nothing
        End Try
    End Function

    Public Sub cryptFile(ByVal FileName As String)
        Dim ascii As New System.Text.ASCIIEncoding()
        Try
            Dim tdsp As New TripleDESCryptoServiceProvider
            Dim FileData As String = ""
            ' Key and IV come from the shared hash field with the same derivation as EncryptLine,
            ' so the file is read under the current key-file text.
            Dim Key As Byte() = hash.ComputeHash(System.Text.Encoding.ASCII.GetBytes("LICENCE_KEY_PLACEHOLDER"))
            Dim IV As Byte() = hash.ComputeHash(System.Text.Encoding.ASCII.GetBytes(GetKeyFile()))
            Dim oReader As New StreamReader(FileName)
            FileData = oReader.ReadToEnd()
            oReader.Close()
            Dim GetTextEncrypted As String = DecryptTextFromFile(FileName, Key, IV)
        Catch ex As Exception
            errmsg = errmsg + [ex].Message + vbCr
        End Try
    End Sub
End Class
