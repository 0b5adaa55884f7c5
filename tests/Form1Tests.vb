Imports System.Diagnostics
Imports System.IO
Imports prendario_clientes

Public Class Form1Tests

    ''' <summary>Fills the new-client form as a user would and reads the ID that its handlers build.</summary>
    Friend Shared Function Llena(ByVal f As Form1, ByVal nombre As String, ByVal paterno As String, ByVal materno As String,
                                 ByVal sexo As Integer, ByVal estado As Integer, ByVal fecha As String) As String
        ' Shown first so that the form's load code runs; the combos and date are set before the
        ' name fields, and the ID is read after the last text change.
        f.Show()
        f.txt_sex.SelectedIndex = sexo
        f.txt_nacimiento.SelectedIndex = estado
        f.txt_date.Value = CDate(fecha)
        f.txt_name.Text = nombre
        f.txt_ap.Text = paterno
        f.txt_am.Text = materno
        Return f.txt_id.Text
    End Function

    ''' <summary>
    ''' Worked example, first case: PE from PEREZ's first letter and first inner vowel, L from
    ''' LOPEZ, J from JUAN, 900515, H for index 0, DF for index 8, then the inner consonants R, P,
    ''' N. The other cases check: skipping MARIA JOSE and the particles DE LA, X for an empty
    ''' surname, X replacing a word that cannot be used, X for Ñ and for a missing inner consonant,
    ''' and A instead of a digit for births from 2000.
    ''' </summary>
    <Theory>
    <InlineData("JUAN", "PEREZ", "LOPEZ", 0, 8, "1990-05-15", "PELJ900515HDFRPN07")>
    <InlineData("MARIA JOSE LUISA", "DE LA ROSA", "GARCIA", 1, 13, "1985-02-20", "ROGL850220MJCSRS06")>
    <InlineData("JUAN", "PEREZ", "", 0, 8, "1990-05-15", "PEXJ900515HDFRXN07")>
    <InlineData("OSCAR", "PEREZ", "DIAZ", 0, 8, "1990-05-15", "PXDO900515HDFRZS07")>
    <InlineData("LUIS", "HERNANDEZ", "RIOS", 0, 18, "2003-07-09", "HERL030709HNLRSSA0")>
    <InlineData("JUAN", "NUÑEZ", "LOPEZ", 0, 8, "1990-05-15", "NULJ900515HDFXPN02")>
    <InlineData("NOE", "PEREZ", "LOPEZ", 0, 8, "1990-05-15", "PELN900515HDFRPX04")>
    Public Sub ElIdSeArmaMientrasSeEscribe(ByVal nombre As String, ByVal paterno As String, ByVal materno As String,
                                           ByVal sexo As Integer, ByVal estado As Integer, ByVal fecha As String, ByVal id As String)
        Using f As New Form1
            Assert.Equal(id, Llena(f, nombre, paterno, materno, sexo, estado, fecha))
        End Using
    End Sub

    <Fact>
    Public Sub UnNombreVacioBorraElIdAnterior()
        Using f As New Form1
            Llena(f, "JUAN", "PEREZ", "LOPEZ", 0, 8, "1990-05-15")
            ' Clearing the name must empty the ID rather than leave the one built for JUAN.
            f.txt_name.Text = ""
            Assert.Equal("", f.txt_id.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PaisYCiudadVienenDeLaConfiguracion()
        ' Saved before the form is built and shown, so the form's load reads them.
        SaveSetting("Prendario", "keys", "pais", "MEXICO")
        SaveSetting("Prendario", "keys", "ciudad", "MONTERREY")
        Using f As New Form1
            f.Show()
            Assert.Equal("MEXICO", f.txt_pais.Text)
            Assert.Equal("MONTERREY", f.txt_city.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ElArranqueConAddDejaAbiertoElFormularioNuevo()
        Dim programa As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "prendarioclientes.exe")
        ' With the add argument, the program must still be running after five seconds, meaning the
        ' new-client form stays open; the process is then killed.
        Using proceso As Process = Process.Start("mono", """" & programa & """ add")
            Assert.False(proceso.WaitForExit(5000))
            proceso.Kill()
        End Using
    End Sub

End Class
