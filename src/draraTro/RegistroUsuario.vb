' Registration form that checks the sign-up fields and sends them as JSON through ServiceRestApi.
' It reads the service's reply to decide whether the account was created. A failing check shows a
' message and stops before any request is sent. On success the returned role is stored in
' ColumnsModule.rol and the form hides. The terms checkbox turns the sign-up button on and off,
' and a second button returns to Accesovb.
Imports System.Net
Imports Newtonsoft.Json

Public Class RegistroUsuario
    Inherits Form
    ''' <summary>
    ''' Used only for the full email format check in SignUp_click.
    ''' </summary>
    Private mvalidation As New MethosValidations
    Private servicerestapi As New ServiceRestApi
    Private repository As New Repository

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Accesovb.Show()
        Me.Close()
    End Sub

    ' Crear cuenta
    Private Sub SignUp_click(sender As Object, e As EventArgs) Handles SignUp.Click
        If txtname.Text.Length = 0 Or
           txtprofile.Text.Length = 0 Or
           txtemail.Text.Length = 0 Or
           txtphone.Text.Length = 0 Or
           txtusername.Text.Length = 0 Or
           txtpassword.Text.Length = 0 Or
           txtpasswordconfirm.Text.Length = 0 Then

            MessageBox.Show("Todos los campos son requeridos", "Informacion", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Validar correo
        If InStr(Me.txtemail.Text, "@") = 0 Then
            MessageBox.Show("Debe ingresar un correo válido", "Error en el correo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If mvalidation.IsValidEmailFormat(txtemail.Text).Equals(False) Then
            MessageBox.Show("Debe ingresar un correo válido", "Error en el correo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' String.Equals compares the untrimmed texts ordinally, so "Abc" and "abc" count as
        ' different.
        If Not String.Equals(txtpasswordconfirm.Text, txtpassword.Text) Then
            MessageBox.Show("La contraseña y la contraseña de confirmación no son iguales", "Contraseñas con coinciden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The dictionary keys become the JSON property names in the request body.
        Dim datos = New Dictionary(Of String, Object)
        datos.Add("UserName", Me.txtusername.Text.Trim)
        datos.Add("Email", Me.txtemail.Text.Trim)
        datos.Add("Name", Me.txtname.Text.Trim)
        datos.Add("Profile", Me.txtprofile.Text.Trim)
        datos.Add("Phone", Me.txtphone.Text.Trim)
        datos.Add("Password", Me.txtpassword.Text.Trim)
        datos.Add("ConfirmPassword", Me.txtpasswordconfirm.Text.Trim)

        Me.Cursor = Cursors.WaitCursor
        ToolStripStatusLabel1.Text = "Conectando con alvenex.co"
        Dim JsonData As String = JsonConvert.SerializeObject(datos, Formatting.Indented)
        ' RegisterUser only builds the request from the JSON, and GetResponse then sends it and
        ' returns the reply as text, so they must run in this order.
        Dim urlRequest As HttpWebRequest = servicerestapi.RegisterUser(JsonData)

        ToolStripStatusLabel1.Text = "Obteniendo..."

        Dim result As String = servicerestapi.GetResponse(urlRequest)

        ' The raw reply is shown before parsing so it can still be read if parsing fails, which is
        ' what the catch message points to.
        txtrespuesta.Text = result

        Try
            ' Item throws when "Rol" or "Status" is missing, and the catch turns that into an
            ' error status. Rol is stored before Status is checked, so it is set even when
            ' creation fails.
            Dim responseFields = JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(result)
            ColumnsModule.rol = CStr(responseFields.Item("Rol"))
            Dim Status = CStr(responseFields.Item("Status"))
            ToolStripStatusLabel1.Text = "Listo"

            ' A JSON boolean true is read as Boolean True, which CStr turns into "True".
            If Status.Equals("True") Then
                Me.Cursor = Cursors.Arrow
                txtrespuesta.BackColor = Color.Azure
                MessageBox.Show("Usuario creado correctamente.", "Bienvenido " + Me.txtname.Text.Trim, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Me.Hide()
                Exit Sub
            End If
            MessageBox.Show("Error al intentar crear el registro.", "Error ", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            ToolStripStatusLabel1.Text = "Error, revise la respuesta"

        End Try
        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub ClearInput()
        Me.txtusername.Text = ""
        Me.txtemail.Text = ""
        Me.txtprofile.Text = ""
        Me.txtphone.Text = ""
        Me.txtpassword.Text = ""
        Me.txtpasswordconfirm.Text = ""

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles TnCCB.CheckedChanged
        ' Sign-up is possible only while the terms box is checked.
        If TnCCB.Checked = True Then
            SignUp.Enabled = True
        Else
            SignUp.Enabled = False
        End If
    End Sub

    Private Sub datainfo_Click(sender As Object, e As EventArgs) Handles datainfo.Click
        ' Process.Start hands the address to the system's default handler.
        System.Diagnostics.Process.Start("http://alvenex.co/Documents/PROTECCION_DE_DATOS.pdf")
    End Sub

End Class
