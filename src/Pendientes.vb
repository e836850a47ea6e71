' Keeps pending entries, each with a path, type, database, original size and backup date, in a
' DataSet mirrored to Pendientes.xml beside the executable. The constructor loads that file when
' it exists. Agregar, Eliminar and EliminarTodo change the table and then rewrite or delete the
' file, so the list survives restarts. Entries are keyed by Ruta together with Tipo. Ocupado is
' true while a change runs and is reset even when the change fails.
Imports System.Xml
Imports System.Data

Public Class Pendientes

    Public Ocupado As Boolean

    Private dsPendientes As DataSet

    Private ArchCfg As String
    Private Archxsd As String

    Sub New()
        dsPendientes = New DataSet

        ArchCfg = My.Application.Info.DirectoryPath & "\Pendientes.xml"
        Archxsd = My.Application.Info.DirectoryPath & "\Pendientes.xsd"

        dsPendientes.Tables.Add("Pendientes")

        dsPendientes.Tables("Pendientes").Columns.Add("Id", Type.GetType("System.Int32"))
        dsPendientes.Tables("Pendientes").Columns("Id").AutoIncrement = True
        dsPendientes.Tables("Pendientes").Columns.Add("Ruta", Type.GetType("System.String"))
        dsPendientes.Tables("Pendientes").Columns.Add("Tipo", Type.GetType("System.String"))
        dsPendientes.Tables("Pendientes").Columns.Add("Base", Type.GetType("System.String"))
        dsPendientes.Tables("Pendientes").Columns.Add("TamOriginal", Type.GetType("System.String"))
        dsPendientes.Tables("Pendientes").Columns.Add("FechaResp", Type.GetType("System.String"))

        Dim reader As XmlReader = Nothing

        Try
            If IO.File.Exists(ArchCfg) Then
                reader = XmlReader.Create(ArchCfg, New XmlReaderSettings())
                dsPendientes.ReadXml(reader)
                reader.Close()
            Else

                'Esto para que funcione en visual studio, al pensar en que archivos va a trabajar el programa
                If IO.File.Exists(Archxsd) Then
                    dsPendientes.ReadXmlSchema(Archxsd)
                Else
                    dsPendientes.WriteXmlSchema(Archxsd)
                End If
            End If

        Catch ex As Exception
            ' Closing here keeps a partly read file from staying open; the table stays empty.
            If reader IsNot Nothing Then
                reader.Close()
            End If
        End Try

    End Sub

    Public Sub Agregar(ByVal Ruta As String, ByVal tipo As String, ByVal Base As String, ByVal TamOriginal As String, ByVal FechaResp As String)

        Ocupado = True

        Try

            Dim Fila As DataRow
            Fila = dsPendientes.Tables("Pendientes").NewRow()

            Fila("Ruta") = Ruta
            Fila("Tipo") = tipo
            Fila("Base") = Base
            Fila("TamOriginal") = TamOriginal
            Fila("FechaResp") = FechaResp

            Dim fil() As DataRow = Nothing

            Try
                ' The same path with a different Tipo is a separate entry; quotes are doubled for
                ' the filter syntax.
                fil = dsPendientes.Tables("Pendientes").Select("Ruta='" + Ruta.Replace("'", "''") + "' and Tipo='" + tipo.Replace("'", "''") + "'")
            Catch ex As Exception

            End Try

            ' A duplicate leaves the stored row and its Id unchanged, but the file is still
            ' rewritten below.
            If fil Is Nothing OrElse fil.Length = 0 Then

                dsPendientes.Tables("Pendientes").Rows.Add(Fila)

            End If

            ' WriteXml writes only the data, with no schema, and overwrites the whole file.
            dsPendientes.WriteXml(ArchCfg)

            Ocupado = False

        Catch ex As Exception
            Ocupado = False
        End Try

    End Sub

    Public Sub Eliminar(ByVal Ruta As String, ByVal tipo As String)

        Try

            Ocupado = True

            Dim fil() As DataRow = Nothing

            Try
                fil = dsPendientes.Tables("Pendientes").Select("Ruta='" + Ruta.Replace("'", "''") + "' and Tipo='" + tipo.Replace("'", "''") + "'")
            Catch ex As Exception

            End Try


            ' If Select failed, for example on a Nothing argument, nothing is removed but the file
            ' is still rewritten.
            If fil IsNot Nothing Then

                For i As Integer = 0 To fil.Length - 1

                    dsPendientes.Tables("Pendientes").Rows.Remove(fil(i))

                Next

            End If

            dsPendientes.WriteXml(ArchCfg)

            Ocupado = False

        Catch ex As Exception
            Ocupado = False
        End Try

    End Sub

    ''' <summary>
    ''' Limpia toda la lista
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub EliminarTodo()

        Try

            Ocupado = True

            ' File.Delete does not throw for a missing file. If the delete fails, the Catch skips
            ' Clear and the rows stay in memory.
            IO.File.Delete(ArchCfg)

            dsPendientes.Tables("Pendientes").Clear()

            Ocupado = False

        Catch ex As Exception
            Ocupado = False
        End Try

    End Sub

    Private Function IsFileLocked(ByVal filePath As String) As Boolean
        Try
            Using stream As IO.FileStream = IO.File.Open(filePath, IO.FileMode.Open)
            End Using

        Catch ex As IO.IOException
            ' The low 16 bits of the HRESULT hold the Win32 code: 32 is a sharing violation and 33
            ' a lock violation. Any other IOException, such as a missing file with code 2, gives
            ' False.
            Dim errorCode As Integer = Runtime.InteropServices.Marshal.GetHRForException(ex) And 65535
            Return errorCode = 32 OrElse errorCode = 33
        End Try
        Return False
    End Function

    Public Function DevolverDS() As DataSet

        ' Returns the live DataSet; edits made through it reach Pendientes.xml only on the next
        ' Agregar or Eliminar.
        Return dsPendientes

    End Function


End Class
