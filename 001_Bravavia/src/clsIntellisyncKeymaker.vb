Imports System.IO
Imports System.IO.Compression
Imports System.IO.Path
Imports System.Security.Cryptography
Imports System.Text
Imports System.ComponentModel

''' <summary>
''' Derives a Triple DES key by picking characters from a caller's key string at positions held in
''' two integer arrays, MD5-hashing that selection, and encrypting in ECB mode to uppercase hex or
''' decrypting from hex. fnTypAnalizaInformacionRegistro builds on that decryption. It splits a
''' decrypted license record on "|" into registration fields and turns its two 14-digit date stamps
''' back into dates with fnDateTextoToDate, the reverse of fnStrDateToTexto. It then checks the
''' record for expiry, version, and that the key equals the SHA-1 hex of the record itself. Each
''' routine reports through a result structure of error kind, message and value instead of throwing,
''' with Resultado left Nothing on Fatal.
''' </summary>
Public Class clsIntellisyncKeyMaker

    ''' <summary>
    ''' Every encrypt and decrypt call reads the two position arrays held by this class, so an
    ''' instance must be built with the same arrays that produced a given ciphertext.
    ''' </summary>
    Public Class clsLicencia

#Region "Public Enums"
        ''' <summary>
        ''' Fatal comes from every catch block and failed check, Advertencia only from the
        ''' near-expiry case of fnTypAnalizaInformacionRegistro, and no method in this class sets
        ''' Aviso.
        ''' </summary>
        Public Enum enumTipoErrorResultado
            None = 1
            Fatal = 2
            Advertencia = 3
            Aviso = 4
        End Enum

        ''' <summary>
        ''' Chooses which position array selects characters from the key string.
        ''' </summary>
        Public Enum enumEncriptionType
            Licencia = 1
            Password = 2
        End Enum
#End Region ' Public Enums

#Region "Public Structs"
        Public Structure typDatosRegistro
            Dim RegistroValido As Boolean
            Dim Llave As String
            Dim Registro As String
        End Structure


        ''' <summary>
        ''' Fields from Nombre through Expiracion are filled in this order from the "|"-separated
        ''' record, while Llave is copied from the caller's key rather than read from the record.
        ''' </summary>
        Public Structure typInformacionRegistro
            Dim Llave As String
            Dim Nombre As String
            Dim Empresa As String
            Dim Direccion1 As String
            Dim Direccion2 As String
            Dim Direccion3 As String
            Dim Ciudad As String
            Dim Estado As String
            Dim CodigoPostal As String
            Dim Telefono As String
            Dim Fax As String
            Dim Movil As String
            Dim RFC As String
            Dim Version As Single
            Dim Licencias As Integer
            Dim Creacion As DateTime
            Dim Expiracion As DateTime
        End Structure

        ''' <summary>
        ''' The result structures share one shape: Resultado holds the value only when ErrorTipo is
        ''' not Fatal.
        ''' </summary>
        Public Structure typGetSHA1Resultado
            Dim ErrorTipo As enumTipoErrorResultado
            Dim ErrorMensaje As String
            Dim Resultado As String
        End Structure

        Public Structure typDesencriptarLlaveResultado
            Dim ErrorTipo As enumTipoErrorResultado
            Dim ErrorMensaje As String
            Dim Resultado As String
        End Structure

        Public Structure typEncriptarLlaveResultado
            Dim ErrorTipo As enumTipoErrorResultado
            Dim ErrorMensaje As String
            Dim Resultado As String
        End Structure

        Public Structure typAnalizaInformacionRegistroResultado
            Dim ErrorTipo As enumTipoErrorResultado
            Dim ErrorMensaje As String
            Dim Resultado As typInformacionRegistro
        End Structure
#End Region ' PUblic Strcuts

        ''' <summary>
        ''' Entries are 1-based character positions passed to Mid, so key "ABCDE" with positions
        ''' {5,1,3} selects "EAC"; a position past the end of the key adds nothing to the selection.
        ''' </summary>
        Public cIntAlgoritmoLicencia As Integer() = Nothing
        Public cIntAlgoritmoPassword As Integer() = Nothing

        ''' <summary>
        ''' The arrays are stored by reference, so later changes to the caller's arrays change every
        ''' key derived afterwards.
        ''' </summary>
        Public Sub New(pIntAlgoritmoLicencia As Integer(), pIntAlgoritmoPassword As Integer())
            cIntAlgoritmoLicencia = pIntAlgoritmoLicencia
            cIntAlgoritmoPassword = pIntAlgoritmoPassword
        End Sub

        ''' <summary>
        ''' Hashes the ASCII bytes of the input, so characters outside ASCII are encoded as "?"
        ''' before hashing, and the result is 40 lowercase hex digits.
        ''' </summary>
        Function fnTypGetSHA1(pStrStringToHash As String) As typGetSHA1Resultado
            Dim lStrHash As String = ""
            Dim lByteRes As Byte() = Nothing
            Try
                ' Create hash from string.
                Dim SHA1 As SHA1CryptoServiceProvider = New SHA1CryptoServiceProvider()
                lByteRes = Text.Encoding.ASCII.GetBytes(pStrStringToHash)
                lByteRes = SHA1.ComputeHash(lByteRes)
                For Each Ch As Byte In lByteRes
                    ' Each byte becomes two lowercase digits, e.g. 10 gives "0a", keeping the
                    ' output fixed at 40 characters.
                    lStrHash += Ch.ToString("x2")
                Next
                fnTypGetSHA1.ErrorTipo = enumTipoErrorResultado.None
                fnTypGetSHA1.ErrorMensaje = ""
                fnTypGetSHA1.Resultado = lStrHash
            Catch ex As Exception
                fnTypGetSHA1.ErrorTipo = enumTipoErrorResultado.Fatal
                fnTypGetSHA1.ErrorMensaje = "Error creating the SHA1 key: " & pStrStringToHash & ". Extended Message: " & ex.Message
                fnTypGetSHA1.Resultado = Nothing
            End Try
            Return fnTypGetSHA1
        End Function

        ''' <summary>
        ''' The selected key characters, not the whole key, feed MD5, whose 16-byte digest serves as
        ''' the two-key Triple DES key; the same key string and type must be given to
        ''' fnTypDesencriptarLlave to reverse the result.
        ''' </summary>
        Function fnTypEncriptarLlave(pStrMensaje As String, pStrKey As String, pEnumEncriptionType As enumEncriptionType) As typEncriptarLlaveResultado
            Dim lStrResultado As String = ""
            Dim I As Integer = 0
            Dim lStrLlave As String = ""

            If pEnumEncriptionType = enumEncriptionType.Licencia Then
                For I = 0 To cIntAlgoritmoLicencia.Length - 1
                    lStrLlave += Mid(pStrKey, cIntAlgoritmoLicencia(I), 1)
                Next
            ElseIf pEnumEncriptionType = enumEncriptionType.Password Then
                For I = 0 To cIntAlgoritmoPassword.Length - 1
                    lStrLlave += Mid(pStrKey, cIntAlgoritmoPassword(I), 1)
                Next
            End If

            Try
                ' Create the new TripleDESCryptoServiceProvider object.
                Dim tripleDes As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider()

                ' Convert the string into a byte array (UTF8 allows exotic characters 
                ' such as Asian characters or accented letters in the message). 
                Dim message As Byte() = Text.Encoding.UTF8.GetBytes(pStrMensaje)

                ' Step 1. Create a MD5 Hash Object Using Default Values

                Dim md5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()

                ' Step 2. Set the 3DES Hash Object's Key
                tripleDes.Key = md5.ComputeHash(Encoding.ASCII.GetBytes(lStrLlave))

                ' Step3. Set the 3DES Hash Object's Mode.

                tripleDes.Mode = CipherMode.ECB

                ' Create and initialize an encryption stream.
                Dim encStream As MemoryStream = New MemoryStream()
                ' With the provider's default PKCS7 padding, ciphertext is the message length
                ' rounded up to the next multiple of 8 bytes, so a 10-byte message gives 16 bytes
                ' and 32 hex characters.
                Dim cs As CryptoStream = New CryptoStream(encStream,
                    tripleDes.CreateEncryptor(),
                    CryptoStreamMode.Write)

                ' Encrypt the data into a MemoryStream using a Write method.
                cs.Write(message, 0, message.Length)
                ' Pads and writes the last block; without this the final partial block would never
                ' reach encStream.
                cs.FlushFinalBlock()

                Dim output As StringBuilder = New StringBuilder
                Dim lByteRes As Byte()
                ' The bytes are taken before the stream is closed and then formatted one by one.
                lByteRes = encStream.ToArray()
                encStream.Close()

                For I = 0 To UBound(lByteRes, 1)
                    ' Uppercase two-digit hex per byte, e.g. 163 gives "A3"; decryption parses
                    ' either case.
                    output.AppendFormat("{0:X2}", lByteRes(I))
                Next I

                lStrResultado = output.ToString

                fnTypEncriptarLlave.ErrorTipo = enumTipoErrorResultado.None
                fnTypEncriptarLlave.ErrorMensaje = ""
                fnTypEncriptarLlave.Resultado = lStrResultado

            Catch ex As Exception
                fnTypEncriptarLlave.ErrorTipo = enumTipoErrorResultado.Fatal
                fnTypEncriptarLlave.ErrorMensaje = "Error encrypting key. Key: " & pStrKey & ", Message: " & pStrMensaje & ", Encryption Type: " & pEnumEncriptionType & ". Extended Message: " & ex.Message
                fnTypEncriptarLlave.Resultado = Nothing
            End Try


            Return fnTypEncriptarLlave
        End Function

        ''' <summary>
        ''' Expects an even-length hex string; the byte array is sized to half its length, so 32 hex
        ''' characters give 16 ciphertext bytes.
        ''' </summary>
        Function fnTypDesencriptarLlave(pStrMensaje As String, pStrKey As String, pEnumEncriptionType As enumEncriptionType) As typDesencriptarLlaveResultado
            Dim lStrResultado As String = ""
            Dim I As Integer = 0
            Dim lStrLlave As String = ""
            Try
                ' Create a new TripleDESCryptoServiceProvider object.
                Dim tripleDes As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider()

                ' Allocate byte array to hold original string.
                Dim original As Byte() = New Byte(pStrMensaje.Length / 2 - 1) {}

                ' Step 1. Create a MD5 Hash Object Using Default Values
                Dim md5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()

                ' Same selection as in fnTypEncriptarLlave, so identical key string, type and
                ' position arrays reproduce the same MD5 key.
                If pEnumEncriptionType = enumEncriptionType.Licencia Then
                    For I = 0 To cIntAlgoritmoLicencia.Length - 1
                        lStrLlave += Mid(pStrKey, cIntAlgoritmoLicencia(I), 1)
                    Next
                ElseIf pEnumEncriptionType = enumEncriptionType.Password Then
                    For I = 0 To cIntAlgoritmoPassword.Length - 1
                        lStrLlave += Mid(pStrKey, cIntAlgoritmoPassword(I), 1)
                    Next
                End If

                ' Step 2. Set the 3DES Hash Object's Key
                tripleDes.Key = md5.ComputeHash(Encoding.ASCII.GetBytes(lStrLlave))

                ' Step3. Set the 3DES Hash Object's Mode.

                tripleDes.Mode = CipherMode.ECB

                ' Step 4. Convert Hex String to Byte Array
                For I = 0 To original.Length - 1
                    ' Reads the I-th pair of hex digits, e.g. "A3" at I = 0 gives 163; a non-hex
                    ' pair throws and is reported as Fatal.
                    Dim b As Integer = Convert.ToInt32(pStrMensaje.Substring(I * 2, 2), 16)

                    Dim cnv As ByteConverter = New ByteConverter()
                    ' The parsed value always lies in 0 to 255, so the conversion to Byte fits.
                    original(I) = cnv.ConvertTo(b, GetType(Byte))

                Next


                ' Create a new MemoryStream using the passed array.
                Dim decStream As MemoryStream = New MemoryStream()
                ' In write mode the decryptor pushes plaintext into decStream as ciphertext is
                ' written.
                Dim cs As CryptoStream = New CryptoStream(decStream,
                    tripleDes.CreateDecryptor(),
                    CryptoStreamMode.Write)

                ' Write the byte array to the crypto stream and flush it.
                cs.Write(original, 0, original.Length)
                ' Removes the padding from the last block; a wrong key or damaged data usually
                ' throws here, which the catch turns into Fatal.
                cs.FlushFinalBlock()

                Dim output As StringBuilder = New StringBuilder
                ' Read the memorystream to a byte array. 
                Dim lByteRes As Byte()
                Dim J As Integer = 0

                lByteRes = decStream.ToArray()
                decStream.Close()

                For J = 0 To lByteRes.Length - 1
                    ' Each plaintext byte becomes one character on its own, so text round-trips
                    ' exactly only when all its UTF-8 bytes are below 128.
                    output.Append(Chr(lByteRes(J)))
                Next J

                lStrResultado = output.ToString

                fnTypDesencriptarLlave.ErrorTipo = enumTipoErrorResultado.None
                fnTypDesencriptarLlave.ErrorMensaje = ""
                fnTypDesencriptarLlave.Resultado = lStrResultado

            Catch ex As Exception
                fnTypDesencriptarLlave.ErrorTipo = enumTipoErrorResultado.Fatal
                fnTypDesencriptarLlave.ErrorMensaje = "Error tring to decrypting a key. Key: " & pStrKey & ", Message: " & pStrMensaje & ", Encryption Type: " & pEnumEncriptionType & ". Extended Message: " & ex.Message
                fnTypDesencriptarLlave.Resultado = Nothing
            End Try

            Return fnTypDesencriptarLlave
        End Function

        ''' <summary>
        ''' Decrypts the record with the Licencia positions, parses it, then runs its checks in
        ''' order: expiry, version, key hash, warning window. The first check that matches decides
        ''' the result.
        ''' </summary>
        Function fnTypAnalizaInformacionRegistro(pStrLlave As String, pStrDataEncriptada As String, pIntVersionLicencia As Integer, pIntDiasAvisoVencimiento As Integer) As typAnalizaInformacionRegistroResultado
            Dim lTypDesencriptarLlaveResultado As typDesencriptarLlaveResultado = New typDesencriptarLlaveResultado
            Dim lTypInformacionRegistro As typInformacionRegistro = New typInformacionRegistro

            Dim lStrRegistro As String = ""
            Dim I As Integer = 0
            Dim lIntPosiciones As Integer() = Nothing
            Dim K As Integer = 0
            Dim lStrFechaCreacion As String = ""
            Dim lStrFechaExpiracion As String = ""

            ' Indexes 0 to 16 give the 17 separator slots read below; a record with fewer
            ' separators leaves slots at 0 and Mid gets a negative length, and one with more
            ' overflows the array, both ending in the Fatal catch.
            ReDim lIntPosiciones(16)

            Try
                ' The same key string both decrypts the record and, further down, must match the
                ' record's SHA-1.
                lTypDesencriptarLlaveResultado = fnTypDesencriptarLlave(pStrDataEncriptada, pStrLlave, enumEncriptionType.Licencia)
                If lTypDesencriptarLlaveResultado.ErrorTipo = enumTipoErrorResultado.Fatal Then
                    fnTypAnalizaInformacionRegistro.ErrorTipo = enumTipoErrorResultado.Fatal
                    fnTypAnalizaInformacionRegistro.ErrorMensaje = "The license data is not valid. The license cannot be decrypte."
                    fnTypAnalizaInformacionRegistro.Resultado = Nothing
                ElseIf lTypDesencriptarLlaveResultado.ErrorTipo = enumTipoErrorResultado.None Then
                    lStrRegistro = lTypDesencriptarLlaveResultado.Resultado
                    ' Buscar los caracteres separadores

                    lTypInformacionRegistro = Nothing
                    K = 0
                    ' Stores the 1-based position of every "|" in order of appearance.
                    For I = 1 To Len(lStrRegistro)

                        If Mid(lStrRegistro, I, 1) = "|" Then
                            lIntPosiciones(K) = I
                            K += 1
                        End If

                    Next

                    ' Ya conocemos los separadores.
                    lTypInformacionRegistro.Llave = pStrLlave
                    ' Each field lies between two consecutive separators: for a record starting
                    ' "|Ana|", slots 0 and 1 hold 1 and 5, giving Mid(record, 2, 3) = "Ana". Text
                    ' before the first separator or after the last is ignored.
                    lTypInformacionRegistro.Nombre = Mid(lStrRegistro, lIntPosiciones(0) + 1, lIntPosiciones(1) - lIntPosiciones(0) - 1)
                    lTypInformacionRegistro.Empresa = Mid(lStrRegistro, lIntPosiciones(1) + 1, lIntPosiciones(2) - lIntPosiciones(1) - 1)
                    lTypInformacionRegistro.Direccion1 = Mid(lStrRegistro, lIntPosiciones(2) + 1, lIntPosiciones(3) - lIntPosiciones(2) - 1)
                    lTypInformacionRegistro.Direccion2 = Mid(lStrRegistro, lIntPosiciones(3) + 1, lIntPosiciones(4) - lIntPosiciones(3) - 1)
                    lTypInformacionRegistro.Direccion3 = Mid(lStrRegistro, lIntPosiciones(4) + 1, lIntPosiciones(5) - lIntPosiciones(4) - 1)
                    lTypInformacionRegistro.Ciudad = Mid(lStrRegistro, lIntPosiciones(5) + 1, lIntPosiciones(6) - lIntPosiciones(5) - 1)
                    lTypInformacionRegistro.Estado = Mid(lStrRegistro, lIntPosiciones(6) + 1, lIntPosiciones(7) - lIntPosiciones(6) - 1)
                    lTypInformacionRegistro.CodigoPostal = Mid(lStrRegistro, lIntPosiciones(7) + 1, lIntPosiciones(8) - lIntPosiciones(7) - 1)
                    lTypInformacionRegistro.Telefono = Mid(lStrRegistro, lIntPosiciones(8) + 1, lIntPosiciones(9) - lIntPosiciones(8) - 1)
                    lTypInformacionRegistro.Fax = Mid(lStrRegistro, lIntPosiciones(9) + 1, lIntPosiciones(10) - lIntPosiciones(9) - 1)
                    lTypInformacionRegistro.Movil = Mid(lStrRegistro, lIntPosiciones(10) + 1, lIntPosiciones(11) - lIntPosiciones(10) - 1)
                    lTypInformacionRegistro.RFC = Mid(lStrRegistro, lIntPosiciones(11) + 1, lIntPosiciones(12) - lIntPosiciones(11) - 1)
                    ' The text converts implicitly to Single, so non-numeric text throws and ends
                    ' in the Fatal catch.
                    lTypInformacionRegistro.Version = Mid(lStrRegistro, lIntPosiciones(12) + 1, lIntPosiciones(13) - lIntPosiciones(12) - 1)
                    ' Val reads leading digits only, so "25x" gives 25 and an empty field gives 0.
                    lTypInformacionRegistro.Licencias = Val(Mid(lStrRegistro, lIntPosiciones(13) + 1, lIntPosiciones(14) - lIntPosiciones(13) - 1))

                    lStrFechaCreacion = Mid(lStrRegistro, lIntPosiciones(14) + 1, lIntPosiciones(15) - lIntPosiciones(14) - 1)
                    lStrFechaExpiracion = Mid(lStrRegistro, lIntPosiciones(15) + 1, lIntPosiciones(16) - lIntPosiciones(15) - 1)
                    ' Both stamps must be the 14-digit form written by fnStrDateToTexto.
                    lTypInformacionRegistro.Creacion = fnDateTextoToDate(lStrFechaCreacion)
                    lTypInformacionRegistro.Expiracion = fnDateTextoToDate(lStrFechaExpiracion)

                    ' Revisa si las fechas son correctas

                    If Now.Date > lTypInformacionRegistro.Expiracion.Date Then
                        ' Ha expirado
                        fnTypAnalizaInformacionRegistro.ErrorTipo = enumTipoErrorResultado.Fatal
                        ' Reached when today's date is after the expiration date; since only the
                        ' date parts are compared, the license still passes on the expiration day
                        ' itself, and expiry is reported even if version or key would also fail.
                        fnTypAnalizaInformacionRegistro.ErrorMensaje = "License expired. To keep using Intellisync without any restrictions, please register you copy at http://www.product-registration.example. All the configuration files generated are safe."
                        fnTypAnalizaInformacionRegistro.Resultado = Nothing
                    ElseIf Val(lTypInformacionRegistro.Version) <> pIntVersionLicencia Then
                        ' Esta no es la version de este archivo
                        fnTypAnalizaInformacionRegistro.ErrorTipo = enumTipoErrorResultado.Fatal
                        ' Val of the Single is compared with an integer, so a record version of
                        ' 2.5 never matches 2 and only whole-number versions can pass.
                        fnTypAnalizaInformacionRegistro.ErrorMensaje = "License version is not valid.Please, Request a new license."
                        fnTypAnalizaInformacionRegistro.Resultado = Nothing

                    ElseIf pStrLlave <> fnTypGetSHA1(lStrRegistro).Resultado Then
                        ' Esta no es la llave que le corresponde a este registro!!
                        fnTypAnalizaInformacionRegistro.ErrorTipo = enumTipoErrorResultado.Fatal
                        ' The comparison is case-sensitive against the lowercase hex from
                        ' fnTypGetSHA1, so an uppercase key fails here even though it decrypted
                        ' the record.
                        fnTypAnalizaInformacionRegistro.ErrorMensaje = "The license key is invalid."
                        fnTypAnalizaInformacionRegistro.Resultado = Nothing

                    ElseIf Not IsNothing(lTypInformacionRegistro.Llave) And Now.Date >= DateAdd(DateInterval.Day, -pIntDiasAvisoVencimiento, lTypInformacionRegistro.Expiracion) Then
                        ' Esta proximo a expirar
                        fnTypAnalizaInformacionRegistro.ErrorTipo = enumTipoErrorResultado.Advertencia
                        ' With 15 warning days, the warning starts 15 days before Expiracion;
                        ' because Expiracion keeps its time of day while Now.Date is midnight, an
                        ' expiration time after midnight starts the warning one day later. The
                        ' parsed record is still returned.
                        fnTypAnalizaInformacionRegistro.ErrorMensaje = "Warning: The license will be expired soon. Please ask for a new one before this happends. The current license will be active until: " & lTypInformacionRegistro.Expiracion.ToString("D") & ". After this day, the solution will be switched to the public version."
                        fnTypAnalizaInformacionRegistro.Resultado = lTypInformacionRegistro
                    Else
                        ' Every check passed, so the parsed record is returned with no error.
                        fnTypAnalizaInformacionRegistro.ErrorTipo = enumTipoErrorResultado.None
                        fnTypAnalizaInformacionRegistro.ErrorMensaje = ""
                        fnTypAnalizaInformacionRegistro.Resultado = lTypInformacionRegistro
                    End If

                End If

            Catch ex As Exception
                ' Also catches parsing and conversion failures from the field and date slicing
                ' above.
                fnTypAnalizaInformacionRegistro.ErrorTipo = enumTipoErrorResultado.Fatal
                fnTypAnalizaInformacionRegistro.ErrorMensaje = "An eror ocurred while analyzing the license information." & vbNewLine & vbNewLine & " Extended Message: " & ex.Message
                fnTypAnalizaInformacionRegistro.Resultado = Nothing
            End Try

            Return fnTypAnalizaInformacionRegistro
        End Function


        ''' <summary>
        ''' Writes yyyyMMddHHmmss as 14 digits, e.g. hour 14, minute 5, second 9 end the string with
        ''' "140509"; milliseconds are dropped.
        ''' </summary>
        Function fnStrDateToTexto(pDateFecha As System.DateTime) As String
            fnStrDateToTexto = ""
            Dim lIntSegundos As Integer
            Dim lIntMinutos As Integer
            Dim lIntHora As Integer
            Dim lIntDia As Integer
            Dim lIntMes As Integer
            Dim lIntAño As Integer
            lIntSegundos = pDateFecha.Second
            lIntMinutos = pDateFecha.Minute
            lIntHora = pDateFecha.Hour
            lIntDia = pDateFecha.Day
            lIntMes = pDateFecha.Month
            lIntAño = pDateFecha.Year

            ' Fixed widths let fnDateTextoToDate slice by position without separators.
            fnStrDateToTexto = lIntAño.ToString("0000") & lIntMes.ToString("00") & lIntDia.ToString("00") & lIntHora.ToString("00") & lIntMinutos.ToString("00") & lIntSegundos.ToString("00")

            Return fnStrDateToTexto
        End Function

        ''' <summary>
        ''' Reverses fnStrDateToTexto by slicing fixed positions.
        ''' </summary>
        Function fnDateTextoToDate(pStrFecha As String) As System.DateTime
            fnDateTextoToDate = Now
            ' Positions 1-4 give the year, 5-6 the month, 7-8 the day, then two digits each for
            ' hour, minute and second. Each slice converts implicitly to Integer, so non-digits or
            ' out-of-range values throw to the caller.
            fnDateTextoToDate = New DateTime(Mid(pStrFecha, 1, 4), Mid(pStrFecha, 5, 2), Mid(pStrFecha, 7, 2), Mid(pStrFecha, 9, 2), Mid(pStrFecha, 11, 2), Mid(pStrFecha, 13, 2))
            Return fnDateTextoToDate
        End Function
    End Class


End Class
