Imports System.IO
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Gathers the helpers of a SQL Server backup tool: zipping and unzipping backup files with
''' Chilkat.Zip, TripleDES encryption of short strings and of whole files, choosing between a full
''' and a differential backup, restoring a received file, and small settings, mail and registry
''' tasks. Encriptar and Desencriptar share the des and hashmd5 instances and the myKey secret,
''' while EncriptarBak builds its own key from passIV. A restore goes through LlamarRestaurar. For a
''' .des file it decrypts to a .zip with EncriptarBak, unzips to a .bak with DesComprimir, then
''' reads the backup type from the last letter of the name before handing a RESTORE option to
''' Respaldo. validarRespaldo compares the newest backups that msdb records with the dates ListaBD
''' keeps, and answers F or D.
''' </summary>
Module Utilerias
    ''' <summary>
    ''' Password that LlamarRestaurar hands to EncriptarBak when it decrypts a .des file.
    ''' </summary>
    Const ClaveEncripta = "ir9ajuO4oA2CGGNLmXO9aw=="
#Region "Seguridad"
    ''' <summary>
    ''' Unlock value for Chilkat.Zip, used by both Comprimir and DesComprimir.
    ''' </summary>
    Const clave As String = "j5MQhyY0QqpMd1uPTHjnMJwkkzLtV1V9"
    ''' <summary>
    ''' Encriptar and Desencriptar share this instance. Each sets Key and Mode before use, so the
    ''' result does not depend on which ran last.
    ''' </summary>
    Private des As New TripleDESCryptoServiceProvider
    Private hashmd5 As New MD5CryptoServiceProvider
    ''' <summary>
    ''' Hashed with MD5 into the 16-byte TripleDES key for Encriptar and Desencriptar. Changing it
    ''' makes every stored encrypted string unreadable, including the mail credentials in
    ''' EnviarCorreo.
    ''' </summary>
    Dim myKey As String = "YOUR_ENCRYPTION_KEY"
    ''' <summary>
    ''' Seed for both the key and the IV in MakeKeyAndIV. Changing it means .des files already
    ''' written can no longer be decrypted.
    ''' </summary>
    Dim passIV As String = "YOUR_IV_PASSWORD"

    ''' <summary>
    ''' Returns the hardware address of the second interface in the list as bare hex digits, such as
    ''' "001122AABBCC". It throws if fewer than two interfaces exist.
    ''' </summary>
    Public Function getMacAddress()
        Return Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()(1).GetPhysicalAddress().ToString()
    End Function
#End Region
#Region "Comprimir"
    Public Function Comprimir(ByVal ruta As String) As Boolean
        Try
            Dim zip As New Chilkat.Zip()
            Dim success As Boolean
            success = zip.UnlockComponent(Utilerias.clave)
            ' The archive sits beside the source with its extension swapped, so
            ' "C:\r\ventas-F.bak" becomes "C:\r\ventas-F.zip".
            success = zip.NewZip(System.IO.Path.ChangeExtension(ruta, "zip"))
            If (success <> True) Then
                MsgBox("Error no se comprimio el archivo", , "Error")
            Else
                ' AndAlso skips the write when appending fails. True recurses into folders.
                success = zip.AppendFiles(ruta, True) AndAlso zip.WriteZipAndClose()
            End If
            Return success
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function DesComprimir(ByVal ruta As String, ByRef ruta2 As String) As Boolean
        ' Everything is unzipped next to the archive, and the .bak is looked for there.
        Dim RutaActual As String = System.IO.Path.GetDirectoryName(ruta)
        Try
            Dim zip As New Chilkat.Zip()
            Dim success As Boolean

            success = zip.UnlockComponent(Utilerias.Desencriptar(Utilerias.clave))
            If (success <> True) Then
                Return False
            End If

            success = zip.OpenZip(ruta)
            If (success <> True) Then
                Return False
            End If

            ' A stale .bak with the archive's base name is removed first, so the .bak found
            ' afterwards comes from this archive.
            If System.IO.File.Exists(RutaActual & "\" & Path.GetFileNameWithoutExtension(ruta) & ".bak") Then
                System.IO.File.Delete(RutaActual & "\" & Path.GetFileNameWithoutExtension(ruta) & ".bak")
            End If

            Dim numFilesUnzipped As Integer
            ' Chilkat reports failure with a negative count.
            numFilesUnzipped = zip.Unzip(RutaActual)
            If (numFilesUnzipped < 0) Then
                Return False
            End If

            ' ruta2 is ByRef. LlamarRestaurar passes its own path here, so on success the caller's
            ' variable points at the unzipped .bak.
            ruta2 = RutaActual & "\" & Path.GetFileNameWithoutExtension(ruta) & ".bak"
            ' If the archive held the backup inside a "respaldo" folder, the file is moved up and
            ' the folder removed. Directory.Delete is not recursive, so any other file left there
            ' throws and the result is False.
            If System.IO.Directory.Exists(RutaActual & "\respaldo") Then
                System.IO.File.Move(RutaActual & "\respaldo\" & Path.GetFileNameWithoutExtension(ruta) & ".bak", ruta2)
                System.IO.Directory.Delete(RutaActual & "\respaldo\")
            End If
            ' The archive itself is deleted once its content is in place.
            System.IO.File.Delete(RutaActual & "\" & Path.GetFileName(ruta))
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

#End Region
#Region "Encriptar BAK"
    Function Encriptar(ByVal texto As String) As String
        ' Blank or whitespace-only input returns "" without touching the cipher.
        If Trim(texto) = "" Then
            Return ""
        End If
        ' ECB mode uses no IV, so the same text always encrypts to the same Base64 string.
        des.Key = hashmd5.ComputeHash((New UnicodeEncoding).GetBytes(myKey))
        des.Mode = CipherMode.ECB
        Dim encrypt As ICryptoTransform = des.CreateEncryptor()
        ' ASCII encoding turns any non-ASCII character into "?" before encryption.
        Dim buff() As Byte = UnicodeEncoding.ASCII.GetBytes(texto)
        Return Convert.ToBase64String(encrypt.TransformFinalBlock(buff, 0, buff.Length))
    End Function

    Function Desencriptar(ByVal texto As String) As String
        If Trim(texto) = "" Then
            Return ""
        End If
        des.Key = hashmd5.ComputeHash((New UnicodeEncoding).GetBytes(myKey))
        des.Mode = CipherMode.ECB
        Dim desencrypta As ICryptoTransform = des.CreateDecryptor()
        Dim buff() As Byte = Convert.FromBase64String(texto)
        ' This must mirror Encriptar: same key derivation, same mode and ASCII decoding, or stored
        ' values will not round-trip.
        Return UnicodeEncoding.ASCII.GetString(desencrypta.TransformFinalBlock(buff, 0, buff.Length))
    End Function

    ''' <summary>
    ''' Encrypts or decrypts a whole file with TripleDES, streaming in_file into out_file. out_file
    ''' is created or overwritten before anything is read.
    ''' </summary>
    Sub EncriptarBak(ByVal password As String, ByVal in_file As String, ByVal out_file As String, ByVal encrypt As Boolean)
        Dim in_fs As New FileStream(in_file, FileMode.Open, FileAccess.Read)
        Dim out_fs As New FileStream(out_file, FileMode.Create, FileAccess.Write)

        ' The files are closed even when the copy fails, as on a wrong key or bad padding.
        Try
            Dim crypto As New TripleDESCryptoServiceProvider

            Dim key_size_bits As Integer = 0
            Dim bits As Integer = 1024
            ' Scans down from 1024 for the largest legal key size. For TripleDES that is 192 bits,
            ' so MakeKeyAndIV asks for 24 key bytes.
            Do
                If crypto.ValidKeySize(bits) Then
                    key_size_bits = bits
                    Exit Do
                End If
                bits -= 1
            Loop Until bits < 1
            ' Will always exit when bits < 1.

            Dim block_size_bits As Integer = crypto.BlockSize

            Dim key() As Byte = Nothing
            Dim iv() As Byte = Nothing
            ' The block size of 64 bits gives an 8-byte IV.
            MakeKeyAndIV(password, key_size_bits, block_size_bits, key, iv)

            ' Make the encryptor or decryptor.
            Dim crypto_transform As ICryptoTransform
            If encrypt Then
                crypto_transform = crypto.CreateEncryptor(key, iv)
            Else
                crypto_transform = crypto.CreateDecryptor(key, iv)
            End If

            ' Create a CryptoStream to perform encryption.
            Dim crypto_stream As New CryptoStream(out_fs, crypto_transform, CryptoStreamMode.Write)

            ' Copy the data through the CryptoStream.
            Dim buffer(1024) As Byte
            Dim bytes_read As Integer
            Do
                ' The buffer has 1025 slots, but only the first 1024 are filled and written.
                bytes_read = in_fs.Read(buffer, 0, 1024)
                If bytes_read = 0 Then Exit Do
                crypto_stream.Write(buffer, 0, bytes_read)
            Loop
            ' Close the output file.
            crypto_stream.Close()
        Finally
            in_fs.Close()
            out_fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Key and IV come from passIV with no salt, 1000 rounds of SHA384. The key is read before the
    ''' IV from the same byte stream. Swapping the two GetBytes calls changes both values, and
    ''' existing files would no longer decrypt.
    ''' </summary>
    Private Sub MakeKeyAndIV(ByVal password As String, ByVal key_size_bits As Integer, ByVal block_size_bits As Integer, ByRef key() As Byte, ByRef iv() As Byte)
        Dim pdb As New PasswordDeriveBytes(passIV, Nothing, "SHA384", 1000)
        key = pdb.GetBytes(key_size_bits \ 8)
        iv = pdb.GetBytes(block_size_bits \ 8)
    End Sub
#End Region

    ''' <summary>
    ''' Builds a digit string from Cad. For each character and each slot m, slot m gains ((2^m And
    ''' code) Xor (chars remaining after it + m times 1, 2 or 3)). Example: "A" with tipo 0 gives
    ''' slots 1,1,2,3,4,5,70,7. Their first digits give "11234577", and the sum 93 adds "93", making
    ''' "1123457793".
    ''' </summary>
    Function LHost(ByVal Cad As String, ByVal tipo As Integer)
        Dim L() As Long, n As Long, m As Long, LT As Integer, k As String, S As Long
        LT = 7 '2 y 3
        ' tipo 0, 1 and 2 use 8, 10 or 12 slots. Any other tipo keeps 8 slots but no case adds to
        ' them, so the result is "000000000".
        Select Case tipo
            Case 0
                LT = 7
            Case 1
                LT = 9
            Case 2
                LT = 11
        End Select
        ReDim L(LT)
        For n = 0 To LT
            L(n) = 0
        Next
        For n = 1 To Len(Cad)
            For m = 0 To LT
                Select Case tipo
                    Case 0
                        L(m) = L(m) + (2 ^ m And Val(Asc(Mid(Cad, n, 1))) Xor (Len(Cad) - n) + m)
                    Case 1
                        L(m) = L(m) + (2 ^ m And Val(Asc(Mid(Cad, n, 1))) Xor (Len(Cad) - n) + m * 2)
                    Case 2
                        L(m) = L(m) + (2 ^ m And Val(Asc(Mid(Cad, n, 1))) Xor (Len(Cad) - n) + m * 3)
                End Select
            Next
        Next
        k = ""
        S = 0
        For n = 0 To LT
            ' Str puts a leading space before positive numbers. Trim removes it, so Left takes a
            ' real digit.
            k = k & Left(Trim(Str(L(n))), 1)
            S = S + L(n)
        Next
        ' Only the first two digits of the total are kept, or one when the total is below 10.
        k = k & Left(Trim(Str(S)), 2)
        Return k

    End Function

    Function EnviarCorreo(ByVal subj As String, ByVal cuerpo As String, ByVal prioridad As Integer, ByVal correoCli As String) As Boolean
        Dim servidorSmtp As String = "smtpout.secureserver.net"
        Dim correo As String
        ' Sender address and password are stored encrypted and are only readable while myKey is
        ' unchanged.
        correo = Desencriptar("NoCDjo1iinFrOgcKpw1WnbXNlDFOn2PUghhjS5lzvWs=")
        Dim pass As String = Desencriptar("8Arem8P04SNAGRrPqdUOeg==")
        Dim ssl As Integer = 1
        Dim mensaje As New MailMessage()

        mensaje.From = New MailAddress(correo)
        mensaje.Subject = subj
        mensaje.Body = cuerpo
        ' This line runs outside the Try, so a malformed correoCli throws to the caller instead of
        ' returning False. ValidarCorreo can check it first.
        mensaje.To.Add(correoCli)
        mensaje.IsBodyHtml = False

        ' Any value other than 0, 1 or 2 leaves the message at its default priority.
        Select Case prioridad
            Case 0
                mensaje.Priority = MailPriority.Low
            Case 1
                mensaje.Priority = MailPriority.Normal
            Case 2
                mensaje.Priority = MailPriority.High
        End Select

        Dim clienteSmtp As New SmtpClient()
        clienteSmtp.Host = servidorSmtp
        clienteSmtp.Credentials = New System.Net.NetworkCredential(correo, pass)
        clienteSmtp.Port = 80
        clienteSmtp.EnableSsl = ssl

        Try
            clienteSmtp.Send(mensaje)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Function ValidarCorreo(ByVal correo As String) As Boolean
        Dim regEx As New System.Text.RegularExpressions.Regex("^([\w\.\-]+)@([\w\-]+)((\.(\w){2,})+)$")

        If Not regEx.IsMatch(correo) Then
            Return False
        End If
        Return True
    End Function

#Region "Validacion Respaldos"

    ''' <summary>
    ''' La funcion verifica que los veces que se ha hecho un respaldo y que las fechas de reepaldos sean vigentes
    ''' </summary>
    ''' <param name="NombreBD">Nombre de la base de datos que se esta monitoreando</param>
    ''' <returns>Objeto tipo Respuesta indicando las acciones a realizar 
    ''' F= se realiza un respaldo completo
    ''' D= se realiza un respaldo diferencial
    ''' Si existiera un error en la función se de indica true en la propiedad Error con una explicación en la propiedad mensaje
    ''' </returns>
    Function validarRespaldo(ByVal NombreBd As String) As Respuesta
        Dim TipoRespaldo As New Respuesta
        TipoRespaldo.Err = False

        If My.Settings.CadenaConexion = "" Then
            TipoRespaldo.Err = True
            TipoRespaldo.mensaje = "No se a configurado el servidor"
            Return TipoRespaldo
        End If
        Dim FechaFin As DateTime
        Dim FechaNVO As DateTime
        Dim DaRespaldos As New Data.SqlClient.SqlDataAdapter
        Dim DsRespaldos As New Data.DataSet
        Dim sql As String = Nothing
        ' Type 'D' rows in msdb..backupset are full backups, and 'I' rows are differential ones.
        ' Each query keeps only the newest row for the database.
        sql = "select top 1 backup_set_id,database_name,backup_finish_date ,type from msdb..backupset where database_name=@NombreBd and type='D' order by backup_set_id desc"

        Using Cn As New Data.SqlClient.SqlConnection(My.Settings.CadenaConexion)

            Using cm1 As New Data.SqlClient.SqlCommand(sql, Cn)
                cm1.Parameters.AddWithValue("@NombreBd", If(NombreBd, ""))
                Cn.Open()
                Try
                    DaRespaldos.SelectCommand = cm1
                    DsRespaldos = New Data.DataSet
                    DaRespaldos.Fill(DsRespaldos, "Full")

                    cm1.CommandText = "select top 1 backup_set_id,database_name,backup_finish_date ,type from msdb..backupset where database_name=@NombreBd and type='I' order by backup_set_id desc"
                    DaRespaldos.SelectCommand = cm1
                    DaRespaldos.Fill(DsRespaldos, "Diff")
                Catch ex As Exception
                    Cn.Close()
                End Try
                Cn.Close()
            End Using
        End Using

        Try
            Dim filas As DataRow() = Nothing
            Dim contenedor As New ListaBD
            filas = contenedor.Buscar(NombreBd)

            If (filas Is Nothing) OrElse (filas.Length = 0) Then
                TipoRespaldo.Err = False
                TipoRespaldo.mensaje = "F"
                Return TipoRespaldo
            End If

            ' The stored dates only count when they match the server's to the minute. Full matches
            ' but the differential is unrecorded: answer D. Both match: D. Anything else: F. For
            ' example, a full at 15/12 09:30 on both sides with an empty differential date gives
            ' D.
            If (filas(0).Item("FechaUltRespFull") <> "") Then
                FechaNVO = Convert.ToDateTime(filas(0).Item("FechaUltRespFull"))
            Else
                TipoRespaldo.Err = False
                TipoRespaldo.mensaje = "F"
                Return TipoRespaldo
            End If
            FechaFin = Convert.ToDateTime(DsRespaldos.Tables("Full").Rows(0).Item("backup_finish_date"))

            'Verificar si el ultimo respaldo completo fue hecho cuando ya estaba incluido en la lista de servidor
            If (String.Format("{0:dd/MM/yyyy HH:mm}", FechaNVO)) = (String.Format("{0:dd/MM/yyyy HH:mm}", FechaFin)) Then
                If (filas(0).Item("FechaUltRespDiff") <> "") Then
                    FechaNVO = Convert.ToDateTime(filas(0).Item("FechaUltRespDiff"))
                Else
                    TipoRespaldo.Err = False
                    TipoRespaldo.mensaje = "D"
                    Return TipoRespaldo
                End If
                ' If msdb has no differential row, Rows(0) throws and the answer is Err True with
                ' F.
                FechaFin = Convert.ToDateTime(DsRespaldos.Tables("Diff").Rows(0).Item("backup_finish_date"))

                'Verificar si el ultimo respaldo diferencial fue hecho cuando ya estaba incluido en la lista de servidor
                If (String.Format("{0:dd/MM/yyyy HH:mm}", FechaNVO)) = (String.Format("{0:dd/MM/yyyy HH:mm}", FechaFin)) Then
                    TipoRespaldo.Err = False
                    TipoRespaldo.mensaje = "D"
                    Return TipoRespaldo
                End If

                TipoRespaldo.Err = False
                TipoRespaldo.mensaje = "F"
                Return TipoRespaldo
            Else
                TipoRespaldo.Err = False
                TipoRespaldo.mensaje = "F"
                Return TipoRespaldo
            End If

        Catch ex As Exception
            TipoRespaldo.Err = True
            TipoRespaldo.mensaje = "F"
            Return TipoRespaldo
        End Try
    End Function

    Function GuardarArchivoRemoto(ByVal archivoremoto As QS.ArchivoRemoto) As Boolean
        Dim ArchGuar As String
        Try
            ' A Nothing argument writes nothing and still returns True.
            If archivoremoto Is Nothing Then
            Else
                ' The trailing separator keeps a sibling folder such as "Respaldos2" from passing
                ' the prefix test for "Respaldos".
                Dim RutaBase As String = Path.GetFullPath(My.Settings.RutaRespaldo & "\")
                ArchGuar = Path.GetFullPath(Path.Combine(RutaBase, archivoremoto.Nombre))
                ' Rejects names that resolve outside the backup folder, such as "..\x.bak", and
                ' names that resolve to the folder itself.
                If Not ArchGuar.StartsWith(RutaBase, StringComparison.OrdinalIgnoreCase) OrElse ArchGuar.Length = RutaBase.Length Then
                    Return False
                End If
                Using fs As New FileStream(ArchGuar, FileMode.Create)
                    ' 65536 slots, since VB array bounds are inclusive, matching the count read
                    ' each time.
                    Dim buffer(65535) As Byte
                    Dim leido As Integer = archivoremoto.Archivo.Read(buffer, 0, 65536)
                    While leido > 0
                        fs.Write(buffer, 0, leido)
                        leido = archivoremoto.Archivo.Read(buffer, 0, 65536)
                    End While
                End Using

            End If

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Sub LlamarRestaurar(ByVal archivo As String, ByVal NombreBd As String, ByVal unico As Boolean)
        Dim tipo As String = ""
        Dim TipoWith As String = ""
        Dim ext As String = System.IO.Path.GetExtension(archivo)
        Dim NamArch As String = System.IO.Path.GetFileNameWithoutExtension(archivo)
        Dim nuevoarchivo As String

        Dim Rst As New Respaldo
        Rst.NomBD = NombreBd

        ' The extension test is case-sensitive, so ".ZIP" or any other extension ends the call
        ' silently.
        If ext = ".zip" Then
            If DesComprimir(archivo, archivo) Then
                NamArch = System.IO.Path.GetFileNameWithoutExtension(archivo)
                ' The backup type is the last letter of the file name: "ventas-F" gives "F".
                tipo = Mid(NamArch, NamArch.Length)
            Else
                Exit Sub
            End If
        ElseIf ext = ".bak" Then
            tipo = Mid(NamArch, NamArch.Length)
        ElseIf ext = ".des" Then
            ' Drops the last four characters of the name, so "ventas-F.zip.des" becomes
            ' "ventas-F.zip".
            nuevoarchivo = System.IO.Path.GetDirectoryName(archivo) & "\" & Mid(System.IO.Path.GetFileNameWithoutExtension(archivo), 1, System.IO.Path.GetFileNameWithoutExtension(archivo).Length - 4) & ".zip"
            EncriptarBak(ClaveEncripta, archivo, nuevoarchivo, False)

            ' The .des file is deleted even if the decryption above produced nothing usable.
            System.IO.File.Delete(archivo)

            If DesComprimir(nuevoarchivo, archivo) Then
                NamArch = System.IO.Path.GetFileNameWithoutExtension(archivo)
                tipo = Mid(NamArch, NamArch.Length)
            Else
                Exit Sub
            End If

        Else
            Exit Sub
        End If

        Rst.RutaArchivo = archivo

        ' A lone full backup is restored over the existing database. A lone differential ends with
        ' recovery. A restore that is part of a chain leaves the database in NORECOVERY for the
        ' next file.
        If unico Then
            If tipo = "F" Then
                TipoWith = "WITH REPLACE"
            Else
                TipoWith = "WITH RECOVERY"
            End If
        Else
            TipoWith = "WITH NORECOVERY"
        End If

        Rst.RestaurarBD(TipoWith)
    End Sub

#End Region

    Sub CrearConfiguracion()
        Dim DiaActual As DayOfWeek = DateTime.Today.DayOfWeek
        Dim hora As String
        Dim rand As New Random()
        ' Random.Next excludes its upper bound, so the hour is 09 to 18 and the minute 01 to 58.
        ' Every weekday gets this same time.
        hora = rand.Next(9, 19).ToString("00") & ":" & rand.Next(1, 59).ToString("00")

        My.Settings.HLunes = hora
        My.Settings.HMartes = hora
        My.Settings.HMiercoles = hora
        My.Settings.HJueves = hora
        My.Settings.HViernes = hora
        My.Settings.HSabado = hora
        My.Settings.HDomingo = hora

        My.Settings.Domingo = "D" 'si es día completo
        My.Settings.Lunes = "D" 'si es día completo
        My.Settings.Martes = "D" 'si es día completo
        My.Settings.Miercoles = "D" 'si es día completo
        My.Settings.Jueves = "D" 'si es día completo
        My.Settings.Viernes = "D" 'si es día completo
        My.Settings.Sabado = "D" 'si es día completo

        ' Only today is set to F, so a full backup is planned for today's weekday and differential
        ' backups for the rest.
        Select Case DiaActual
            Case DayOfWeek.Monday
                My.Settings.Lunes = "F"
            Case DayOfWeek.Tuesday
                My.Settings.Martes = "F"
            Case DayOfWeek.Wednesday
                My.Settings.Miercoles = "F"
            Case DayOfWeek.Thursday
                My.Settings.Jueves = "F"
            Case DayOfWeek.Friday
                My.Settings.Viernes = "F"
            Case DayOfWeek.Saturday
                My.Settings.Sabado = "F"
            Case DayOfWeek.Sunday
                My.Settings.Domingo = "F"
        End Select
    End Sub


    Sub agregarregistro(ByVal quitar As Boolean, ByVal nomProg As String)
        Dim ruta As String = My.Application.Info.DirectoryPath & "\" & nomProg & ".exe"
        Dim rutainregistro As String
        Try
            If nomProg Is Nothing Then Exit Sub
        Catch ex As Exception
        End Try

        If quitar Then
            Try
                ' The third argument is the value returned when the entry is missing, so an absent
                ' entry compares equal to "".
                rutainregistro = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", nomProg, "")
                If rutainregistro <> "" Then
                    CreateObject("Wscript.Shell").RegDelete("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run\" & nomProg)
                End If
            Catch ex As Exception
            End Try

        Else
            Try

                rutainregistro = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", nomProg, "")
                ' A missing entry is created. An entry pointing at another executable is kept, and
                ' a second entry named nomProg & "(1)" is added. An entry already pointing at this
                ' path is left alone.
                If rutainregistro = "" Then
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", nomProg, ruta, Microsoft.Win32.RegistryValueKind.String)
                ElseIf rutainregistro <> ruta Then
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", nomProg & "(1)", ruta, Microsoft.Win32.RegistryValueKind.String)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Sub borrarRespaldos(ByVal nombd As String, ByVal ArchivoOmitir As String)
        Try
            ' A backup's name is the database's, a dash, then its date: "ventas-20261215 930-F...". The
            ' file to keep comes with the program's backslashes, the files found with this system's.
            Dim nombreRespaldo As New System.Text.RegularExpressions.Regex("^" & System.Text.RegularExpressions.Regex.Escape(nombd) & "-\d{8} \d{3,4}-")
            ' Searches RutaRespaldo and all its subfolders for files whose names start with nombd.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(My.Settings.RutaRespaldo, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, nombd & "*.*")
                Try
                    ' The regex stops "ventas2-..." from being deleted when nombd is "ventas". An
                    ' error on one file is swallowed, so the remaining files are still tried.
                    If foundFile <> ArchivoOmitir.Replace("\"c, Path.DirectorySeparatorChar) AndAlso nombreRespaldo.IsMatch(Path.GetFileName(foundFile)) Then System.IO.File.Delete(foundFile)
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub
    Sub RevisarPermisosCarpeta()
    End Sub

End Module
