Imports System.Reflection
Imports System.Windows.Forms

''' <summary>Lo que varias clases de pruebas usan para actuar sobre las ventanas del programa.</summary>
Module Interfaz

    ''' <summary>Ejecuta el manejador Metodo de Objeto como lo hace su control, con Emisor como sender.</summary>
    Sub Clic(Objeto As Object, Metodo As String, Optional Emisor As Object = Nothing)
        Objeto.GetType().GetMethod(Metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).
            Invoke(Objeto, New Object() {Emisor, EventArgs.Empty})
    End Sub

    ''' <summary>Ejecuta Accion cerrando cada MsgBox y ventana modal; devuelve los textos de los MsgBox.</summary>
    Function Mensajes(Accion As Action) As List(Of String)
        Dim Textos As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.GetType().Name = "MessageBoxForm" Then Textos.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                       If f.Modal Then f.Close() : Exit For
                                   Next
                               End Sub
            t.Start()
            Accion()
        End Using
        Return Textos
    End Function

    ''' <summary>
    ''' En el diálogo de archivo de Mono que muestra f elige, como el usuario, la carpeta de Archivo (si la
    ''' carpeta que muestra no existe, Mono avisa con un MsgBox y no cierra: una última carpeta borrada
    ''' pasa al Escritorio) y escribe Archivo; pulsa Abrir o Guardar después del Tick que llama, para que
    ''' un MsgBox del diálogo no detenga el Timer que lo responde.
    ''' </summary>
    Sub ElegirArchivo(f As Form, Archivo As String)
        Dim Dialogo = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
        Dim Campo = Function(Nombre As String) GetType(FileDialog).GetField(Nombre, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dialogo)
        Dim Vista = Campo("mwfFileView")
        Vista.GetType().GetMethod("ChangeDirectory", {GetType(Object), GetType(String)}).Invoke(Vista, {Nothing, Path.GetDirectoryName(Archivo)})
        DirectCast(Campo("fileNameComboBox"), ComboBox).Text = Archivo
        f.BeginInvoke(New MethodInvoker(AddressOf DirectCast(Campo("openSaveButton"), Button).PerformClick))
    End Sub
End Module
