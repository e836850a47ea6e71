' Stand-in for the Chilkat zip component (Chilkat.Zip), which can't be had here: only the members
' that Utilerias calls, zipping and unzipping for real with System.IO.Compression. UnlockComponent
' is the component's licence check and refuses every code.
Imports System.IO
Imports System.IO.Compression

Namespace Chilkat

    Public Class Zip

        Private rutaZip As String
        Private archivos As New List(Of String)
        Private abierto As ZipArchive

        Public Function UnlockComponent(ByVal codigo As String) As Boolean
            Return False
        End Function

        Public Function NewZip(ByVal ruta As String) As Boolean
            rutaZip = ruta
            archivos.Clear()
            Return True
        End Function

        ' The component takes Windows paths; the folder separators are this machine's here.
        Public Function AppendFiles(ByVal patron As String, ByVal recursivo As Boolean) As Boolean
            patron = patron.Replace("\"c, Path.DirectorySeparatorChar)
            Dim carpeta As String = Path.GetDirectoryName(patron)
            Dim opcion As SearchOption = If(recursivo, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)
            archivos.AddRange(Directory.GetFiles(carpeta, Path.GetFileName(patron), opcion))
            Return archivos.Count > 0
        End Function

        Public Function WriteZipAndClose() As Boolean
            Using zip As ZipArchive = ZipFile.Open(rutaZip, ZipArchiveMode.Create)
                For Each archivo As String In archivos
                    zip.CreateEntryFromFile(archivo, Path.GetFileName(archivo))
                Next
            End Using
            archivos.Clear()
            Return True
        End Function

        Public Function OpenZip(ByVal ruta As String) As Boolean
            If Not File.Exists(ruta) Then Return False
            abierto = ZipFile.OpenRead(ruta)
            Return True
        End Function

        Public Function Unzip(ByVal carpeta As String) As Integer
            If abierto Is Nothing Then Return -1
            Dim n As Integer = 0
            For Each entrada As ZipArchiveEntry In abierto.Entries
                Dim destino As String = Path.Combine(carpeta, entrada.FullName)
                Directory.CreateDirectory(Path.GetDirectoryName(destino))
                entrada.ExtractToFile(destino, True)
                n += 1
            Next
            abierto.Dispose()
            abierto = Nothing
            Return n
        End Function

    End Class

End Namespace
