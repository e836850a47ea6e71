Imports System.Threading
Imports System.Data
Imports System.ComponentModel
Imports System.Globalization
Imports System.Resources
Imports System.Reflection
Imports System.IO
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

''' <summary>
''' Lists stored backups grouped by folder, downloads them for restore, and decrypts a downloaded
''' file.
''' </summary>
Public Class FrmDescarga

    ''' <summary>
    ''' Lets Descargar run through BeginInvoke on another thread while the form stays responsive.
    ''' </summary>
    Private Delegate Sub DescargarDelegada(ByVal nodo As TreeNode)

    ''' <summary>
    ''' Must be set before either list or restore is used; it supplies RespaldoIns.
    ''' </summary>
    Public FormPrincipal As FrmPrincipal

    Dim ensamblado As Assembly
    Dim rm As ResourceManager

    Public Sub New()

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        My.Application.SaveMySettingsOnExit = True
        ensamblado = Assembly.GetExecutingAssembly

        ' Button texts come from the embedded textos resources for the current UI culture and
        ' replace the designer texts.
        rm = New ResourceManager("GarroVan.textos", ensamblado)

        BtnListar.Text = rm.GetString("RespaldosAlm")
        BtnDescargar.Text = rm.GetString("Restaurar")
        BtnDes.Text = rm.GetString("Desencriptar")

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private Sub BtnListar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnListar.Click

        Dim ds As New DataSet

        ' Clearing first keeps each table index equal to its parent node index, which CrearNodos
        ' relies on.
        TreeListaDescarga.Nodes.Clear()

        Try
            ' Each table becomes a parent node named after the table. The "Archivo" value of each
            ' row becomes a child node.
            ds = FormPrincipal.RespaldoIns.ListarRespaldos(My.Settings.UsuarioQS, My.Settings.PassQS)

            If ds.Tables.Count > 0 Then
                For i As Integer = 0 To ds.Tables.Count - 1

                    'Agrego los nodos padre
                    CrearNodos(i, ds.Tables(i).TableName, True)

                    If ds.Tables(i).Rows.Count > 0 Then
                        For j As Integer = 0 To ds.Tables(i).Rows.Count - 1

                            CrearNodos(i, ds.Tables(i).Rows(j).Item("Archivo"), False)

                        Next
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Children are attached by index, so the parent at indicePadre must already exist.
    ''' </summary>
    Private Sub CrearNodos(ByVal indicePadre As Integer, ByVal nombre As String, ByVal padre As Boolean)

        Dim nodo As New TreeNode
        nodo.Text = nombre

        If padre = True Then
            TreeListaDescarga.Nodes.Add(nodo)
        Else
            TreeListaDescarga.Nodes(indicePadre).Nodes.Add(nodo)
        End If

    End Sub


    Private Sub BtnDescargar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDescargar.Click

        ' With no selection the node is Nothing; Descargar then fails inside its Try and says so.
        Dim nodoSeleccionado As TreeNode = TreeListaDescarga.SelectedNode

        Dim del As New DescargarDelegada(AddressOf Me.Descargar)
        ' The handler returns at once; the download runs on its own.
        del.BeginInvoke(nodoSeleccionado, Nothing, Nothing)


    End Sub

    ''' <summary>
    ''' For a child node, downloads every file in its folder from the first up to the selected one.
    ''' For a parent node, downloads all files in the folder. Selecting child index 2 downloads 0, 1
    ''' and 2, passing True only for 2.
    ''' </summary>
    Private Sub Descargar(ByVal nodo As TreeNode)

        Try

            Dim unico As Boolean

            If nodo.Parent IsNot Nothing Then
                Dim indice As Integer = nodo.Parent.Index

                For k As Integer = 0 To nodo.Index

                    'obtiene el nombre de la carpeta en el servidor
                    'obtiene el nombre del archivo que desea descargar
                    If k = nodo.Index Then
                        unico = True
                    Else
                        unico = False
                    End If

                    FormPrincipal.RespaldoIns.DescargarRespaldos(TreeListaDescarga.Nodes(indice).Nodes(k).Text, TreeListaDescarga.Nodes(indice).Text, unico)
                Next
            Else

                ' A parent without children has no LastNode, so the call fails inside the Try and
                ' the error is shown.
                For k As Integer = 0 To nodo.LastNode.Index

                    'obtiene el nombre de la carpeta en el servidor
                    'obtiene el nombre del archivo que desea descargar
                    If k = nodo.LastNode.Index Then
                        unico = True
                    Else
                        unico = False
                    End If

                    FormPrincipal.RespaldoIns.DescargarRespaldos(TreeListaDescarga.Nodes(nodo.Index).Nodes(k).Text, TreeListaDescarga.Nodes(nodo.Index).Text, unico)
                Next
            End If

        Catch ex As Exception
            MsgBox(If(nodo Is Nothing, rm.GetString("mensaje8"), ex.Message))
        End Try

    End Sub

    Private Sub BtnDes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDes.Click

        'Mostrar dialogo para buscar archivo zip
        OpenFileDialog1.FileName = ""
        ' FileName is cleared just before, so a cancelled dialog leaves it empty and the check
        ' below skips the work.
        OpenFileDialog1.ShowDialog()

        Dim rutaSeleccionada As String = OpenFileDialog1.FileName

        If rutaSeleccionada <> "" Then

            ' Output is in the same folder: the name without extension minus its last four
            ' characters, plus ".zip". For "C:\Resp\ventas_enc.dat", "ventas_enc" becomes
            ' "C:\Resp\ventas.zip". A shorter name shows the error below.
            Try
                Dim rutaDestinoTemp As String = Path.GetDirectoryName(rutaSeleccionada) & "\" & Mid(Path.GetFileNameWithoutExtension(rutaSeleccionada), 1, Path.GetFileNameWithoutExtension(rutaSeleccionada).Length - 4) & ".zip"
                Utilerias.EncriptarBak("ir9ajuO4oA2CGGNLmXO9aw==", rutaSeleccionada, rutaDestinoTemp, False)
                ' Success shows mensaje6; failure shows mensaje7 followed by the exception text.
                MsgBox(rm.GetString("mensaje6"))
            Catch ex As Exception
                MsgBox(rm.GetString("mensaje7") + ControlChars.NewLine + ex.Message)
            End Try
        End If

    End Sub

    Private Sub FrmDescarga_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ChangeLocaleCultureRunTime(ByVal CultureString As String)

        'Los siguientes códigos para cambiar los recursos de la Interfaz de usuario en tiempo
        'de ejecución
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(CultureString)

        Dim Culture As New CultureInfo(CultureString)

        Dim resources As New ComponentModel.ComponentResourceManager(Me.GetType())

        resources.ApplyResources(Me, "$this", Culture)

        For Each ctl As Control In Me.Controls.Cast(Of Control).ToList()
            If ctl.Name = "Panel1" Or ctl.Name = "" Or ctl.Name = "TsStatus" Then
            Else
                Me.Controls.Remove(ctl)
                resources.ApplyResources(ctl, ctl.Name, Culture)
                ctl.Dispose()
            End If
        Next

        ensamblado = Assembly.GetExecutingAssembly
        rm = New ResourceManager("GarroVan.textos", ensamblado)
        InitializeComponent()
        BtnListar.Text = rm.GetString("RespaldosAlm")
        BtnDescargar.Text = rm.GetString("Restaurar")
        BtnDes.Text = rm.GetString("Desencriptar")

    End Sub

End Class
