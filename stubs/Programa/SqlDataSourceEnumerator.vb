' Stand-in for System.Data.Sql.SqlDataSourceEnumerator, whose GetDataSources throws
' NotImplementedException under Mono. It asks SQL Browser on this machine only (UDP
' 127.0.0.1:1434, never a broadcast) and returns the instances it names.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Namespace Global.System.Data.Sql

    Public NotInheritable Class SqlDataSourceEnumerator

        Public Shared ReadOnly Property Instance As New SqlDataSourceEnumerator

        Public Function GetDataSources() As DataTable
            Dim tabla As New DataTable("SqlDataSources")
            For Each columna As String In {"ServerName", "InstanceName", "IsClustered", "Version"}
                tabla.Columns.Add(columna)
            Next
            Using udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
                udp.Client.ReceiveTimeout = 2000
                udp.Send(New Byte() {3}, 1, New IPEndPoint(IPAddress.Loopback, 1434))
                Try
                    Dim origen As New IPEndPoint(IPAddress.Any, 0)
                    ' Only the first reply is read, so at most one server is listed. The library's
                    ' enumerator keeps gathering replies from every server until its timeout.
                    Dim respuesta As Byte() = udp.Receive(origen)
                    ' SVR_RESP: 5, the length, then "ServerName;X;InstanceName;Y;...;;" for each instance.
                    For Each instancia As String In Encoding.ASCII.GetString(respuesta, 3, respuesta.Length - 3).Split(New String() {";;"}, StringSplitOptions.RemoveEmptyEntries)
                        Dim partes As String() = instancia.Split(";"c)
                        Dim fila As DataRow = tabla.NewRow()
                        For i As Integer = 0 To partes.Length - 2 Step 2
                            If tabla.Columns.Contains(partes(i)) Then fila(partes(i)) = partes(i + 1)
                        Next
                        tabla.Rows.Add(fila)
                    Next
                Catch ex As SocketException
                End Try
            End Using
            Return tabla
        End Function

    End Class

End Namespace
