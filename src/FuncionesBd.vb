' Discovers SQL Server instances for a connection form, lists the user databases behind the saved
' connection string, and reads one database's size. ListarBD and ObtenerTamañoBD each open their
' own connection from CadenaConexion, so that setting must be filled first. On an empty setting or
' any failure, ListarBD leaves the list as it was and ObtenerTamañoBD returns -1.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class FuncionesBd

    Dim servidores As Sql.SqlDataSourceEnumerator
    Dim tablaServidores As DataTable

    'Esta funcion llena el combo con los servidores de sql server visibles desde la ultima maquina
    Public Sub CargarInstancias(ByRef frm As FrmConexion)


        servidores = Data.Sql.SqlDataSourceEnumerator.Instance

        tablaServidores = New DataTable

        If tablaServidores.Rows.Count = 0 Then

            ' GetDataSources yields one row per instance seen. A default instance has an empty
            ' InstanceName and is listed by server name only; otherwise both are joined, e.g.
            ' SRV01 and SQLEXPRESS give SRV01\SQLEXPRESS.
            tablaServidores = servidores.GetDataSources()

            Dim instancias As New List(Of String)

            For Each Row As DataRow In tablaServidores.Rows
                If String.IsNullOrEmpty(Row("InstanceName").ToString()) Then
                    instancias.Add(Row("ServerName").ToString())
                Else
                    instancias.Add(Row("ServerName") & "\" & Row("InstanceName"))
                End If
            Next

            frm.CmbServidor.DataSource = instancias

        End If

    End Sub

    'Esta funcion llena el listbox con las bases de datos visibles en el servidor elegido
    Public Sub ListarBD(ByRef frm As FrmConexion)

        Dim baseDatosLista As New List(Of String)

        If My.MySettings.Default.CadenaConexion <> "" Then
            Try

                Using cn As New SqlConnection(My.MySettings.Default.CadenaConexion)

                    Dim dr As SqlDataReader

                    Try
                        cn.Open()
                    Catch ex As Exception
                        Exit Sub
                    End Try

                    Dim sql As String = "select name from sys.databases;"
                    Dim cmd As New SqlCommand(sql, cn)
                    dr = cmd.ExecuteReader()

                    ' The four system databases are left out, so only user databases reach the
                    ' list.
                    Do While dr.Read()

                        'No se muestran las siguientes bases de datos en el listado
                        If dr.Item(0).ToString() <> "master" And dr.Item(0).ToString() <> "model" And dr.Item(0).ToString() <> "msdb" And dr.Item(0).ToString() <> "tempdb" Then
                            baseDatosLista.Add(dr.Item(0).ToString())
                        End If

                    Loop

                    cn.Close()

                    ' The list is bound only after the whole reader is read; an earlier error
                    ' falls to the empty outer Catch and the control keeps its old contents.
                    frm.ChkListaBD.DataSource = baseDatosLista

                End Using

            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Function ObtenerTamañoBD(ByVal bd As String) As Double

        Dim tamBd As Double = 0

        If My.MySettings.Default.CadenaConexion = "" Then
            ' -1 marks failure, so callers can tell it apart from a real size of 0.
            Return -1
        Else
            Try

                Using cn As New SqlConnection(My.MySettings.Default.CadenaConexion)

                    Dim dr As SqlDataReader

                    Try
                        cn.Open()
                    Catch ex As Exception
                        Return -1
                    End Try

                    ' sp_helpdb returns one row per database with db_size as text such as
                    ' "1,024.50 MB". Its output is captured in a table variable so it can be
                    ' filtered by name.
                    Dim sql As String = "DECLARE @DBs TABLE(dbname sysname,db_size varchar(20),owner sysname,dbid int,created datetime, status varchar(1000),compat int) insert into @DBs exec sp_helpdb select db_size from @DBs where dbname = @bd"
                    Dim cmd As New SqlCommand(sql, cn)
                    ' A Nothing name is sent as an empty string, which matches no row, so the
                    ' result stays 0.
                    cmd.Parameters.AddWithValue("@bd", If(bd, ""))
                    dr = cmd.ExecuteReader()

                    ' Fixed separators make parsing independent of the machine's culture:
                    ' "1,024.50 MB" loses its suffix and parses to 1024.5.
                    Dim nfi = New System.Globalization.NumberFormatInfo()
                    nfi.NumberDecimalSeparator = "."
                    nfi.NumberGroupSeparator = ","
                    nfi.NumberGroupSizes = New Integer() {3}

                    Do While dr.Read()
                        tamBd = Convert.ToDouble(dr.Item(0).ToString.Replace(" MB", ""), nfi)
                    Loop

                    cn.Close()

                End Using

            Catch ex As Exception
                Return -1
            End Try

            Return tamBd
        End If

    End Function

End Class
