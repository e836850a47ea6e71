' Keeps, per database name, the dates of its last full and differential backups in a one-table
' DataSet stored as XML text in the ListaBD application setting. The constructor rebuilds the
' table from that setting. Agregar and Eliminar change the table and write the whole DataSet back,
' and Buscar looks up a name. Ocupado is true while an operation runs and is reset both on success
' and in each Catch.
Imports System.Data
Imports System.Xml

Public Class ListaBD

    Public Ocupado As Boolean

    Private dsLista As DataSet

    Private ArchCfg As String
    Private Archxsd As String

    Sub New()
        dsLista = New DataSet

        dsLista.Tables.Add("BD")

        dsLista.Tables("BD").Columns.Add("NombreBd", Type.GetType("System.String"))
        dsLista.Tables("BD").Columns.Add("FechaUltRespFull", Type.GetType("System.String"))
        dsLista.Tables("BD").Columns.Add("FechaUltRespDiff", Type.GetType("System.String"))

        Try
            Dim reader As XmlTextReader = Nothing
            If My.MySettings.Default.ListaBD <> "" Then
                reader = New XmlTextReader(New IO.StringReader(My.MySettings.Default.ListaBD))
                reader.DtdProcessing = DtdProcessing.Prohibit
                ' The columns are defined first, so the XML fills string columns; a malformed
                ' setting is ignored and the list starts empty.
                dsLista.ReadXml(reader)
                reader.Close()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Public Sub Agregar(ByVal FechaUltRespFull As String, ByVal FechaUltRespDiff As String, ByVal NombreBd As String)

        Ocupado = True

        Try

            Dim Fila As DataRow
            Fila = dsLista.Tables("BD").NewRow()

            Fila("NombreBd") = NombreBd
            Fila("FechaUltRespFull") = FechaUltRespFull
            Fila("FechaUltRespDiff") = FechaUltRespDiff

            Dim fil() As DataRow = Nothing

            Try
                ' Quotes are doubled for the filter syntax, e.g. O'Brien becomes 'O''Brien'. If
                ' Select fails, fil stays Nothing and the row is simply added.
                fil = dsLista.Tables("BD").Select("NombreBd='" + NombreBd.Replace("'", "''") + "'")
            Catch ex As Exception

            End Try

            If fil Is Nothing OrElse fil.Length = 0 Then

                dsLista.Tables("BD").Rows.Add(Fila)
            Else

                ' Every matching row is removed before the new one is added, so each name keeps a
                ' single row holding the latest dates.
                For i As Integer = 0 To fil.Length - 1

                    dsLista.Tables("BD").Rows.Remove(fil(i))

                Next

                dsLista.Tables("BD").Rows.Add(Fila)

            End If

            ' This changes the setting only in memory; it reaches disk when the application
            ' settings are saved.
            My.MySettings.Default.ListaBD = dsLista.GetXml()

            Ocupado = False

        Catch ex As Exception
            Ocupado = False
        End Try

    End Sub

    Public Sub Eliminar(ByVal NombreBd As String)

        Try

            Ocupado = True

            Dim fil() As DataRow = Nothing

            Try
                fil = dsLista.Tables("BD").Select("NombreBd='" + NombreBd.Replace("'", "''") + "'")
            Catch ex As Exception

            End Try

            If fil IsNot Nothing Then

                For i As Integer = 0 To fil.Length - 1

                    dsLista.Tables("BD").Rows.Remove(fil(i))

                Next

            End If

            My.MySettings.Default.ListaBD = dsLista.GetXml()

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

            dsLista.Tables("BD").Clear()

            Ocupado = False

        Catch ex As Exception
            Ocupado = False
        End Try

    End Sub

    Public Function Buscar(ByVal NombreBd As String) As DataRow()

        Ocupado = True

        Dim fil() As DataRow = Nothing

        Try

            Try
                ' A Nothing name throws in Replace and is swallowed. Callers then get Nothing, or
                ' an empty array when nothing matches, and must check for both.
                fil = dsLista.Tables("BD").Select("NombreBd='" + NombreBd.Replace("'", "''") + "'")
            Catch ex As Exception

            End Try

            Ocupado = False

        Catch ex As Exception
            Ocupado = False
        End Try

        Return fil

    End Function


    Public Function DevolverDS() As DataSet

        ' Callers receive the live DataSet, so their edits change this list but are not written to
        ' the setting.
        Return dsLista

    End Function

End Class
