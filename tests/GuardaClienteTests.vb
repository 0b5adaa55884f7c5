Imports System.Reflection
Imports Npgsql
Imports prendario_clientes

''' <summary>
''' Saving a client goes through the CURP lookup, so this class shares the server fixture.
''' </summary>
<Collection("consultacurp")>
Public Class GuardaClienteTests

    ''' <summary>Answers the next message box with the given button and keeps its text.</summary>
    Private Class Respuesta
        Implements IDisposable

        ''' <summary>
        ''' Stays Nothing if no message box appeared before it was read.
        ''' </summary>
        Public Texto As String
        Private ReadOnly boton As DialogResult
        Private WithEvents reloj As New Timer With {.Interval = 100}

        Public Sub New(ByVal boton As DialogResult)
            Me.boton = boton
            reloj.Start()
        End Sub

        Private Sub reloj_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles reloj.Tick
            For Each f As Form In Application.OpenForms
                ' Matches the WinForms message box by its type name and reads its private
                ' msgbox_text field by reflection, so this depends on that class's internals.
                If f.GetType().Name = "MessageBoxForm" Then
                    reloj.Stop()
                    Texto = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                    ' Setting DialogResult on the modal box closes it, as pressing that button
                    ' would.
                    f.DialogResult = boton
                    Exit For
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            reloj.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Returns the first row's values, or Nothing when no row comes back, which is also what a
    ''' delete returns.
    ''' </summary>
    Private Shared Function Consulta(ByVal sql As String, ByVal curp As String) As Object()
        Using conn As New NpgsqlConnection(conexion.driver())
            conn.Open()
            Using cmd As New NpgsqlCommand(sql, conn)
                cmd.Parameters.AddWithValue("curp", curp)
                Using lector As NpgsqlDataReader = cmd.ExecuteReader()
                    If Not lector.Read() Then Return Nothing
                    Dim valores(lector.FieldCount - 1) As Object
                    lector.GetValues(valores)
                    Return valores
                End Using
            End Using
        End Using
    End Function

    ''' <summary>Fills the form for a client, presses Guardar and returns the form.</summary>
    Private Shared Function Guarda(ByVal nombre As String, ByVal paterno As String, ByVal materno As String, ByVal fecha As String) As Form1
        Dim f As New Form1
        Form1Tests.Llena(f, nombre, paterno, materno, 0, 8, fecha)
        f.txt_dom.Text = "CALLE 5 DE MAYO 10"
        f.txt_cp.Text = "64000"
        ' The photo names are put straight into the Tags, so no camera window opens while saving.
        f.PictureBox1.Tag = "20261214120000.jpg"
        f.PictureBox3.Tag = "20261214120005.jpg"
        f.cmd_save.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub UnClienteConfirmadoSeGuardaUnaVezYLaSegundaMuestraElError()
        SaveSetting("Prendario", "keys", "User", "CAJERO1")
        SaveSetting("Prendario", "keys", "Sucursal", "CENTRO")
        ' Deleting first lets the test run again against the same database.
        Consulta("delete from clientes where curp = @curp", "PELJ900515HDFRPN07")

        ' A successful save closes the form. The stored row must show the surnames first with the
        ' double space reduced to one, oficial 1 because the lookup found the CURP, and both photo
        ' names joined by ||.
        Assert.True(Guarda("JUAN  CARLOS", "PEREZ", "LOPEZ", "1990-05-15").IsDisposed)
        Assert.Equal(New Object() {"PEREZ LOPEZ JUAN CARLOS", "CALLE 5 DE MAYO 10", "64000", 1, "CAJERO1", "CENTRO", "20261214120000.jpg||20261214120005.jpg"},
                     Consulta("select nombre, domicilio, cp, oficial, usuario, sucursal, imagen from clientes where curp = @curp", "PELJ900515HDFRPN07"))

        Using respuesta As New Respuesta(DialogResult.OK)
            Using f As Form1 = Guarda("JUAN", "PEREZ", "LOPEZ", "1990-05-15")
                ' The same CURP saved again must show the error box, leave the form open, and add
                ' no second row.
                Assert.Equal("El cliente ya existe o hubo un error en el proceso", respuesta.Texto)
                Assert.False(f.IsDisposed)
            End Using
        End Using
        ' count(*) comes back as a 64-bit integer, hence 1L.
        Assert.Equal(New Object() {1L}, Consulta("select count(*) from clientes where curp = @curp", "PELJ900515HDFRPN07"))
    End Sub

    <Fact>
    Public Sub UnClienteNoConfirmadoSeGuardaConCeroSiSeAceptaLaPregunta()
        Consulta("delete from clientes where curp = @curp", "PELJ910515HDFRPN04")
        Using respuesta As New Respuesta(DialogResult.Yes)
            ' This CURP is not in registro.txt, so the save asks first, and answering Yes stores
            ' the client with oficial 0.
            Guarda("JUAN", "PEREZ", "LOPEZ", "1991-05-15")
            Assert.StartsWith("LOS DATOS DEL CLIENTE NO SON CORRECTOS", respuesta.Texto)
        End Using
        Assert.Equal(New Object() {0}, Consulta("select oficial from clientes where curp = @curp", "PELJ910515HDFRPN04"))
    End Sub

End Class
