''' <summary>
''' Builds an 18-character CURP-style identity key from a client's names, birth date, sex and birth
''' state, and registers the client in a PostgreSQL database through Npgsql. Every input-change
''' handler calls actualiza_curp, which runs GeneraCurp and DigitoVerificador and shows the key in
''' txt_id. The save button hands that key to Form2 as a modal dialog. It grades the outcome from
''' the dialog's DialogResult and from how long the dialog stayed open, then sends the grade, the
''' form fields, stored settings and photo file names to the guardacliente database function.
''' Double-clicking a picture box opens frmFoto for that box, then stamps and saves the captured
''' image and keeps its file name in the box's Tag for the save step.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Two-letter state codes, kept in the same order as ciudades so that a combo index picks the
    ''' matching code. For example, index 13 shows JALISCO and yields "JC", and the last entry,
    ''' index 32, pairs EXTRANGERO with "NE".
    ''' </summary>
    Dim entidades() As String = {"AS", "BC", "BS", "CC", "CS", "CH", "CL", "CM", "DF", "DG", "GT", "GR", "HG", "JC", "MC", "MN", "MS", "NT", "NL", "OC", "PL", "QT", "QR", "SP", "SL", "SR", "TC", "TS", "TL", "VZ", "YN", "ZS", "NE"}
    ''' <summary>
    ''' Bound to txt_nacimiento as its DataSource in Form1_Load. Both arrays hold 33 entries, and
    ''' any insertion must be made at the same position in each or every later state gets the wrong
    ''' code.
    ''' </summary>
    Dim ciudades() As String = {"AGUAS CALIENTES", "BAJA CALIFORNIA", "BAJA CALIFORNIA SUR", "CAMPECHE", "CHIAPAS", "CHIHUAHUA", "COAHUILA", "COLIMA", "DISTRITO FEDERAL", "DURANGO", "GUANAJUATO", "GUERRERO", "HIDALGO", "JALISCO", "MEXICO", "MICHOACAN", "MORELOS", "NAYARIT", "NUEVO LEON", "OAXACA", "PUEBLA", "QUERETARO", "QUINTANA ROO", "SAN LUIS POTOSI", "SINALOA", "SONORA", "TABASCO", "TAMAULIPAS", "TLAXCALA", "VERACRUZ", "YUCATAN", "ZACATECAS", "EXTRANGERO"}

    Private Sub CMD_CLOSE_Click(sender As Object, e As EventArgs) Handles CMD_CLOSE.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Reads the form controls directly on each call. It strips leading filler words from each name
    ''' part, then joins these pieces: four letters, the yyMMdd birth date, the sex letter, the
    ''' state code, three inner consonants, a century character and the check digit. An empty
    ''' paternal surname or first name, or no state selected, raises an exception instead of
    ''' returning a value.
    ''' </summary>
    Public Function GeneraCurp() As String
        Dim NOMBRE As String
        Dim Ap_Paterno As String
        Dim Ap_Materno As String
        Dim naci As String

        NOMBRE = txt_name.Text
        Ap_Paterno = txt_ap.Text
        Ap_Materno = txt_am.Text
        Dim Filtros, Nombres_repetidos As String
        Dim CURPGenerada As String
        Dim sexo As String = ""

        ' Only index 0 gives "H"; every other selection, including -1, gives "M".
        If txt_sex.SelectedIndex = 0 Then
            sexo = "H"
        Else
            sexo = "M"

        End If
        ' A SelectedIndex of -1 throws here, and actualiza_curp turns that into an empty key.
        naci = entidades(txt_nacimiento.SelectedIndex)
        Dim fecha As Date = txt_date.Value


        ' Whitespace-only input counts as missing. "XX" then supplies both the maternal initial
        ' and, through the consonant scan at index 1, the maternal consonant.
        If Ap_Materno.Trim.Length = 0 Then
            Ap_Materno = "XX"
        End If

        ' This list is searched for the four-letter prefix near the end of the method, and a hit
        ' replaces the second letter with X.
        Filtros = "BUEI,BUEY,CACA,CACO,CAGA,CAGO,CAKA,CAKO,COGE,COJA,COJE,COJI,COJO,CULO,MAME,MAMO,MEAR,MEAS,MEON,MION,MOCO,MULA,FETO,GUEY,JOTO,KACA,KACO,KAGA,KAGO,KOGE,KOJO,KAKA,KULO,PEDA,PEDO,PENE,PUTA,PUTO,QULO,RATA,RUIN"
        ' Used only for the first name. Surnames use the shorter Particulas list, which lacks
        ' JOSE, MARIA and MA.
        Nombres_repetidos = "JOSE,MARIA,MA.,MA,DE,LA,LAS,MC,VON,DEL,LOS,Y,MAC,VAN"

        Dim WInicialPaterno As String
        Dim WVocalPaterno As String
        Dim Particulas As String = "DE,LA,LAS,MC,VON,DEL,LOS,Y,MAC,VAN"
        Dim WNumCuentaVocal, WPivote, WPrimeraVocal As Integer
        Dim WPivoteMat, WPivoteNom As Integer
        Dim WInicialMaterno, WInicialNombre As String

        Dim WPalNombre As String
        Dim WLargoNombre, WEspacioNombre As Integer
        Dim WLargoApellido As Integer
        Dim WEspacioApellido As Integer

        Dim WResto As String
        Dim WAPaterno As String
        Dim WAMaterno As String
        WLargoNombre = 0
        WEspacioNombre = 0
        WLargoApellido = 0
        WEspacioApellido = 0
        WPalNombre = ""
        WResto = ""
        WAPaterno = ""
        WAMaterno = ""

        Dim opC As Integer = 0
        ' Each pass takes the first word and drops it while it is a listed filler word and more
        ' words follow. A name with no space yields itself as the word with an empty remainder,
        ' which ends the loop.
        While opC <> 1
            WLargoNombre = Len(NOMBRE)
            WEspacioNombre = InStr(NOMBRE, " ")
            If WEspacioNombre = 0 Then
                WEspacioNombre = WLargoNombre
            End If
            ' Left includes the space itself, so RTrim removes it, and Right takes the characters
            ' after the space.
            WPalNombre = RTrim(Microsoft.VisualBasic.Left(NOMBRE, WEspacioNombre))
            WResto = LTrim(Microsoft.VisualBasic.Right(NOMBRE, WLargoNombre - WEspacioNombre))

            ' Commas around both sides make InStr match a whole list entry only.
            ' The remainder check keeps a lone JOSE, and MARIA JOSE LUISA reduces to LUISA.
            If InStr("," & Nombres_repetidos & ",", "," & WPalNombre & ",") <> 0 And Len(WResto) <> 0 Then
                NOMBRE = WResto
            Else
                opC = 1
            End If

        End While
        opC = 0

        ' The same word-stripping loop, applied to surname particles. For example, "DE LA ROSA"
        ' becomes "LA ROSA" and then "ROSA", while a surname that is just "DE" is kept.
        While opC <> 1
            WLargoApellido = Len(Ap_Paterno)
            WEspacioApellido = InStr(Ap_Paterno, " ")
            If WEspacioApellido = 0 Then
                WEspacioApellido = WLargoApellido
            End If

            WAPaterno = RTrim(Microsoft.VisualBasic.Left(Ap_Paterno, WEspacioApellido))
            WResto = LTrim(Microsoft.VisualBasic.Right(Ap_Paterno, (WLargoApellido - WEspacioApellido)))
            If InStr("," & Particulas & ",", "," & WAPaterno & ",") <> 0 And Len(WResto) <> 0 Then
                Ap_Paterno = WResto
            Else
                opC = 1
            End If
        End While
        opC = 0
        ' Strips particles from the maternal surname, which may be the "XX" set above; that value
        ' passes through unchanged.
        While opC <> 1
            WLargoApellido = Len(Ap_Materno)
            WEspacioApellido = InStr(Ap_Materno, " ")
            If WEspacioApellido = 0 Then
                WEspacioApellido = WLargoApellido
            End If

            WAMaterno = RTrim(Microsoft.VisualBasic.Left(Ap_Materno, WEspacioApellido))
            WResto = LTrim(Microsoft.VisualBasic.Right(Ap_Materno, (WLargoApellido - WEspacioApellido)))
            If InStr("," & Particulas & ",", "," & WAMaterno & ",") <> 0 And Len(WResto) <> 0 Then
                Ap_Materno = WResto
            Else
                opC = 1

            End If

        End While
        '-----------------------------------------------------------------------------------
        '      P R I M E R A   L E T R A   D E L   A P E L L I D O   P A T E R N O
        '-----------------------------------------------------------------------------------
        Dim WLetra As Char = Nothing

        ' Indexing position 0 throws when the paternal surname is empty, which stops generation.
        WInicialPaterno = Ap_Paterno(0)  'PRIMERA LETRA DEL APELLIDO PATERNO

        '-----------------------------------------------------------------------------------
        '      P R I M E R A   V O C A L   D E L   A P E L L I D O   P A T E R N O
        '-----------------------------------------------------------------------------------

        WVocalPaterno = ""
        WInicialMaterno = ""
        WInicialNombre = ""
        ' The scan starts at index 1 so the initial letter is never taken as the vowel; "GOMEZ"
        ' gives O. If no later vowel exists, WPrimeraVocal stays 0 and the initial letter is used
        ' a second time.
        For WNumCuentaVocal = 1 To Ap_Paterno.Length - 1
            WLetra = Ap_Paterno(WNumCuentaVocal)
            If WLetra = "A" Or WLetra = "E" Or WLetra = "I" Or _
                WLetra = "O" Or WLetra = "U" Then
                WPrimeraVocal = WNumCuentaVocal
                Exit For
            End If

        Next

        WVocalPaterno = Ap_Paterno(WPrimeraVocal)
        ' These initials are taken after the filler words were stripped, so "MARIA DEL CARMEN"
        ' contributes C.
        WInicialMaterno = Ap_Materno(0)
        WInicialNombre = NOMBRE(0)
        Dim WConsonantePaterno As String = ""
        Dim WConsonanteMaterno As String = ""
        Dim WConsonanteNombre As String = ""

        '-------------------------------------------------------------------------------
        ' P R I M E R A   C O N S O N A N T E   I N T E R N A   D E L   A P E L L I D O   P A T E R N O
        '-------------------------------------------------------------------------------
        For WNumCuentaVocal = 1 To Ap_Paterno.Length - 1
            WLetra = Ap_Paterno(WNumCuentaVocal)
            If WLetra = "A" Or WLetra = "E" Or WLetra = "I" Or _
                WLetra = "O" Or WLetra = "U" Then
            Else
                WPivote = WNumCuentaVocal
                Exit For
            End If
        Next
        ' "GOMEZ" stops at index 2 and gives M. A pivot of 0 means no consonant after the first
        ' letter, as in "PEA", so X is used instead.
        WConsonantePaterno = Ap_Paterno(WPivote)
        If WPivote = 0 Then WConsonantePaterno = "X"
        '-------------------------------------------------------------------------------
        ' P R I M E R A   C O N S O N A N T E   I N T E R N A   D E L   A P E L L I D O   M A T E R N O
        '-------------------------------------------------------------------------------
        For WNumCuentaVocal = 1 To Ap_Materno.Length - 1
            WLetra = Ap_Materno(WNumCuentaVocal)
            If WLetra = "A" Or WLetra = "E" Or WLetra = "I" Or _
                WLetra = "O" Or WLetra = "U" Then
            Else
                WPivoteMat = WNumCuentaVocal
                Exit For
            End If
        Next
        ' For the "XX" placeholder, index 1 is X, which counts as a consonant, so the result is X.
        WConsonanteMaterno = Ap_Materno(WPivoteMat)
        If WPivoteMat = 0 Then WConsonanteMaterno = "X"

        '-----------------------------------------------------------------------------
        '      P R I M E R A   C O N S O N A N T E   I N T E R N A   D E L   N O M B R E
        '-----------------------------------------------------------------------------

        For WNumCuentaVocal = 1 To NOMBRE.Length - 1
            WLetra = NOMBRE(WNumCuentaVocal)
            If WLetra = "A" Or WLetra = "E" Or WLetra = "I" Or _
                WLetra = "O" Or WLetra = "U" Then
            Else
                WPivoteNom = WNumCuentaVocal
                Exit For
            End If
        Next
        ' "CARMEN" skips A at index 1 and stops at R.
        WConsonanteNombre = NOMBRE(WPivoteNom)
        If WPivoteNom = 0 Then WConsonanteNombre = "X"
        ' The four letters are searched as a substring of the comma-separated list. For example,
        ' G, O, X, C is not found and stays, while M, U, L, A becomes MXLA.
        If InStr(Filtros, WInicialPaterno + WVocalPaterno + WInicialMaterno + WInicialNombre) <> 0 Then
            WVocalPaterno = "X"
        End If
        ' Tracing GOMEZ, an empty maternal surname, CARMEN, a birth on 7 March 1985, the second
        ' sex option and JALISCO gives GOXC + 850307 + M + JC + M X R = GOXC850307MJCMXR, 16
        ' characters.
        CURPGenerada = WInicialPaterno + WVocalPaterno + WInicialMaterno + WInicialNombre + fecha.ToString("yyMMdd") + sexo + naci + WConsonantePaterno + WConsonanteMaterno + WConsonanteNombre
        ' The 17th character marks the century: "0" for births before 2000 and "A" from 2000
        ' onward, so the example above becomes GOXC850307MJCMXR0.
        If Year(fecha) < 2000 Then
            CURPGenerada = CURPGenerada + "0"
        Else
            CURPGenerada = CURPGenerada + "A"
        End If
        ' The check digit is computed over the first 17 characters before the Ñ replacement below;
        ' Ñ (24) and X (34) are 10 apart in its table, so the digit is the same either way.
        CURPGenerada = CURPGenerada & Me.DigitoVerificador(CURPGenerada)
        CURPGenerada = Replace(CURPGenerada, "Ñ", "X")
        Return CURPGenerada
    End Function

    ''' <summary>
    ''' Weights run from 18 down, one step per character, so 17 input characters get weights 18 to
    ''' 2. The digit is the distance from the weighted sum up to the next multiple of 10.
    ''' </summary>
    Private Function DigitoVerificador(ByVal ccurp As String)
        Dim Caracteres As String
        Dim Caracter As String
        Dim Peso As Integer
        Dim Suma As Integer
        Dim Posicion As Integer
        Caracteres = "0123456789ABCDEFGHIJKLMNÑOPQRSTUVWXYZ"
        Peso = 19
        Suma = 0
        For Posicion = 1 To Len(ccurp)
            Caracter = Mid(ccurp, Posicion, 1)
            ' The value is the character's position in Caracteres, where Ñ sits between N and O.
            ' So "7" is 7, "A" is 10, "N" is 23, "O" is 25 and "X" is 34, and a character not in
            ' the list gives -1.
            Dim Valor As Integer = Caracteres.LastIndexOf(Caracter)
            Peso = Peso - 1
            Suma = Suma + (Valor * Peso)
        Next
        ' A sum ending in 3 gives 7. A sum ending in 0 gives 10, which the next lines turn into 0,
        ' so the result is always a single digit.
        Dim dv As Integer = 10 - (Suma Mod 10)
        If dv = 10 Then
            dv = 0
        End If
        Return dv
    End Function

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting these controls can fire their change handlers before the name fields hold text;
        ' those early runs just leave txt_id empty.
        txt_sex.SelectedIndex = 0
        txt_nacimiento.DataSource = ciudades
        ' Country and city are prefilled from values stored under the "Prendario" application's
        ' "keys" section, with an empty string when none exist.
        txt_pais.Text = GetSetting("Prendario", "keys", "pais", "")
        txt_city.Text = GetSetting("Prendario", "keys", "ciudad", "")
        txt_name.Focus()
    End Sub
    Private Sub actualiza_curp()
        ' Any exception, such as an empty name field, empties txt_id, so no earlier ID is saved.
        Try
            txt_id.Text = GeneraCurp()
        Catch ex As Exception
            txt_id.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' This handler and the five below rerun the whole key build on each keystroke or selection
    ''' change, because GeneraCurp rereads every field each time.
    ''' </summary>
    Private Sub txt_name_TextChanged(sender As Object, e As EventArgs) Handles txt_name.TextChanged
        actualiza_curp()
    End Sub

    Private Sub txt_ap_TextChanged(sender As Object, e As EventArgs) Handles txt_ap.TextChanged
        actualiza_curp()
    End Sub

    Private Sub txt_am_TextChanged(sender As Object, e As EventArgs) Handles txt_am.TextChanged
        actualiza_curp()
    End Sub

    Private Sub txt_nacimiento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txt_nacimiento.SelectedIndexChanged
        actualiza_curp()
    End Sub

    Private Sub txt_sex_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txt_sex.SelectedIndexChanged
        actualiza_curp()
    End Sub

    Private Sub txt_date_ValueChanged(sender As Object, e As EventArgs) Handles txt_date.ValueChanged
        actualiza_curp()
    End Sub

    ''' <summary>
    ''' Verifies the key through Form2, optionally asks the user to confirm, then saves the client
    ''' and closes the form only if the database call succeeds.
    ''' </summary>
    Private Sub cmd_save_Click(sender As Object, e As EventArgs) Handles cmd_save.Click
        Dim txt As String
        Dim iniciotiempo As Date
        Dim fintiempo As Date
        Dim frm As New Form2
        frm.curp = txt_id.Text
        iniciotiempo = Now
        frm.ShowDialog()
        fintiempo = Now
        ' Whole seconds measured around the modal dialog, including any time the user spends in
        ' it.
        Dim tiempoverificacion As Integer = DateDiff(DateInterval.Second, iniciotiempo, fintiempo)
        Dim resvalidacioncurp As String = frm.DialogResult.ToString
        frm.Dispose()

        ' Only "YES" within 5 seconds scores 1. A slower "YES" or a "CANCEL" scores 3, and any
        ' other dialog result scores 0. The score is stored as the @oficial parameter.
        Dim acumular As Integer = 0
        Select Case resvalidacioncurp.ToUpper
            Case "YES" 'curp es correcto
                If tiempoverificacion > 5 Then 'esto significa que es curp manual
                    acumular = 3
                Else
                    acumular = 1
                End If
            Case "CANCEL"
                acumular = 3
            Case Else
                acumular = 0
        End Select
        ' Any score other than 1 asks for confirmation, and answering No returns without saving or
        ' closing.
        If acumular <> 1 Then
            Dim resp As MsgBoxResult = MsgBox("LOS DATOS DEL CLIENTE NO SON CORRECTOS O NO PUDIERON SER VALIDADOS, DESEA CONTINUAR CON EL REGISTRO?", MsgBoxStyle.YesNo, "DATOS NO CORRECTOS")
            If resp = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' The name is stored as paternal surname, maternal surname, then first name.
        txt = txt_ap.Text.Trim + " " + txt_am.Text.Trim + " " + txt_name.Text.Trim
        ' Each pass turns non-overlapping pairs of spaces into single spaces. An empty maternal
        ' surname leaves two spaces, which one pass fixes, and three passes shrink runs of up to 8
        ' spaces (8, 4, 2, 1) to one.
        txt = Replace(txt, "  ", " ")
        txt = Replace(txt, "  ", " ")
        txt = Replace(txt, "  ", " ")

        ' A box with no photo has a Nothing Tag, which & treats as empty. If only the middle photo
        ' was taken, the result looks like "|name.jpg|".
        Dim imagen As String = PictureBox1.Tag & "|" & PictureBox2.Tag & "|" & PictureBox3.Tag
        Dim lista()
        ' The positions here must match the parameter bindings below, index 0 through 11.
        lista = {txt_id.Text, txt, txt_dom.Text.Trim, txt_city.Text.Trim, txt_pais.Text.Trim, txt_cp.Text.Trim, txt_tel.Text.Trim, txt_mail.Text.Trim, acumular, GetSetting("Prendario", "keys", "User", ""), GetSetting("Prendario", "keys", "Sucursal", ""), imagen}

        ' The connection string comes from conexion.driver(), and both Using blocks dispose the
        ' command and connection even on the early Exit Sub.
        Using conn As New Npgsql.NpgsqlConnection(conexion.driver())
            ' The database function is invoked through a SELECT, and all values are bound as named
            ' parameters instead of being concatenated into the SQL.
            Using cmd As New Npgsql.NpgsqlCommand("select guardacliente(@curp,@nombre,@domi,@ciudad,@pais,@cp,@tel,@email,@oficial,@usuario,@sucursal,@imagen)", conn)
                cmd.Parameters.AddWithValue("@curp", lista(0))
                cmd.Parameters.AddWithValue("@nombre", lista(1))
                cmd.Parameters.AddWithValue("@domi", lista(2))
                cmd.Parameters.AddWithValue("@ciudad", lista(3))
                cmd.Parameters.AddWithValue("@pais", lista(4))
                cmd.Parameters.AddWithValue("@cp", lista(5))
                cmd.Parameters.AddWithValue("@tel", lista(6))
                cmd.Parameters.AddWithValue("@email", lista(7))
                cmd.Parameters.AddWithValue("@oficial", lista(8))
                cmd.Parameters.AddWithValue("@usuario", lista(9))
                cmd.Parameters.AddWithValue("@sucursal", lista(10))
                cmd.Parameters.AddWithValue("@imagen", lista(11))
                ' On any failure the message appears and the form stays open with the entered data.
                Try
                    conn.Open()
                    cmd.ExecuteNonQuery()
                    conn.Close()
                Catch ex As Exception

                    MessageBox.Show("El cliente ya existe o hubo un error en el proceso", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub

                End Try
            End Using
        End Using

        ' Reached only after ExecuteNonQuery succeeds.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

    ''' <summary>
    ''' frmFoto receives the PictureBox itself and fills its Image. If no image results, the handler
    ''' exits and the previous Tag is left as it was.
    ''' </summary>
    Private Sub PictureBox1_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox1.DoubleClick
        Dim frm As New frmFoto
        frm.p = PictureBox1
        frm.ShowDialog()
        If PictureBox1.Image Is Nothing Then Exit Sub
        ' The timestamp is drawn onto the image object itself, so both the displayed picture and
        ' the saved JPEG carry it.
        Dim g As Graphics = Graphics.FromImage(PictureBox1.Image)
        g.DrawString(Now.ToString("yyyy-MMMM-dd HH:mm:ss"), _
                      New Font("arial", 24, FontStyle.Bold), _
                      Brushes.Green, 0, 0)
        ' The file is named to the second and saved in a CLIENTES folder under the "saveimage"
        ' setting; that folder is created on first use.
        Dim nombrefoto As String = Now.ToString("yyyyMMddHHmmss") + ".jpg"
        Dim carpetafotos As String = GetSetting("prendario", "keys", "saveimage", "")
        carpetafotos = My.Computer.FileSystem.CombinePath(carpetafotos, "CLIENTES")
        If System.IO.Directory.Exists(carpetafotos) = False Then
            System.IO.Directory.CreateDirectory(carpetafotos)
        End If
        carpetafotos = My.Computer.FileSystem.CombinePath(carpetafotos, nombrefoto)
        PictureBox1.Image.Save(carpetafotos, Imaging.ImageFormat.Jpeg)
        ' Only the bare file name, without its folder, goes into Tag; cmd_save_Click later joins
        ' the three Tags and sends them to the database.
        PictureBox1.Tag = nombrefoto
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click

    End Sub

    ''' <summary>
    ''' Follows the same capture, stamp and save steps as PictureBox1, storing the second photo's
    ''' file name in PictureBox2.Tag.
    ''' </summary>
    Private Sub PictureBox2_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox2.DoubleClick
        Dim frm As New frmFoto
        frm.p = PictureBox2
        frm.ShowDialog()
        If PictureBox2.Image Is Nothing Then Exit Sub

        Dim g As Graphics = Graphics.FromImage(PictureBox2.Image)
        g.DrawString(Now.ToString("yyyy-MMMM-dd HH:mm:ss"), _
                      New Font("arial", 24, FontStyle.Bold), _
                      Brushes.Green, 0, 0)
        Dim nombrefoto As String = Now.ToString("yyyyMMddHHmmss") + ".jpg"
        Dim carpetafotos As String = GetSetting("prendario", "keys", "saveimage", "")
        carpetafotos = My.Computer.FileSystem.CombinePath(carpetafotos, "CLIENTES")
        If System.IO.Directory.Exists(carpetafotos) = False Then
            System.IO.Directory.CreateDirectory(carpetafotos)
        End If
        carpetafotos = My.Computer.FileSystem.CombinePath(carpetafotos, nombrefoto)
        PictureBox2.Image.Save(carpetafotos, Imaging.ImageFormat.Jpeg)
        PictureBox2.Tag = nombrefoto

    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click

    End Sub

    ''' <summary>
    ''' Follows the same capture, stamp and save steps as PictureBox1, storing the third photo's
    ''' file name in PictureBox3.Tag.
    ''' </summary>
    Private Sub PictureBox3_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox3.DoubleClick

        Dim frm As New frmFoto
        frm.p = PictureBox3
        frm.ShowDialog()
        If PictureBox3.Image Is Nothing Then Exit Sub

        Dim g As Graphics = Graphics.FromImage(PictureBox3.Image)
        g.DrawString(Now.ToString("yyyy-MMMM-dd HH:mm:ss"), _
                      New Font("arial", 24, FontStyle.Bold), _
                      Brushes.Green, 0, 0)
        Dim nombrefoto As String = Now.ToString("yyyyMMddHHmmss") + ".jpg"
        Dim carpetafotos As String = GetSetting("prendario", "keys", "saveimage", "")
        carpetafotos = My.Computer.FileSystem.CombinePath(carpetafotos, "CLIENTES")
        If System.IO.Directory.Exists(carpetafotos) = False Then
            System.IO.Directory.CreateDirectory(carpetafotos)
        End If
        carpetafotos = My.Computer.FileSystem.CombinePath(carpetafotos, nombrefoto)
        PictureBox3.Image.Save(carpetafotos, Imaging.ImageFormat.Jpeg)
        PictureBox3.Tag = nombrefoto
    End Sub
End Class
