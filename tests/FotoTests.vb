Imports System.Drawing
Imports System.IO
Imports prendario_clientes

Public Class FotoTests

    ''' <summary>Presses CAPTURAR and then ACEPTAR on the photo window once it is open, or closes it when sinFoto.</summary>
    Private WithEvents reloj As New Timer With {.Interval = 200}
    ''' <summary>
    ''' xUnit builds a new instance for each test, so a true value set by one test does not carry
    ''' into the others.
    ''' </summary>
    Private sinFoto As Boolean

    Private Sub reloj_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles reloj.Tick
        For Each f As Form In Application.OpenForms
            Dim foto As frmFoto = TryCast(f, frmFoto)
            If foto IsNot Nothing AndAlso foto.Visible Then
                ' Stopped before acting, so the same window is never handled twice by later ticks.
                reloj.Stop()
                If sinFoto Then
                    foto.Close()
                Else
                    ' Capture has to come before accept so that there is an image to keep.
                    foto.KryptonButton1.PerformClick()
                    foto.KryptonButton2.PerformClick()
                End If
                Exit For
            End If
        Next
    End Sub

    <Fact>
    Public Sub LaFotoDeLaCamaraSeSellaYSeGuardaEnClientes()
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim imagen As String = Path.Combine(carpeta, "camara.png")
        Directory.CreateDirectory(carpeta)
        ' A plain blue 320x240 image, made a camera frame through PRENDARIO_CAMARA, lets the test
        ' check the saved file's size and colour.
        Using b As New Bitmap(320, 240)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.Blue)
            End Using
            b.Save(imagen, Imaging.ImageFormat.Png)
        End Using
        Environment.SetEnvironmentVariable("PRENDARIO_CAMARA", imagen)
        ' The photo is expected under a CLIENTES folder inside this temporary directory.
        SaveSetting("Prendario", "keys", "saveimage", carpeta)

        Using f As New Form1
            f.Show()
            reloj.Start()
            DobleClic(f.PictureBox1)
            ' The Tag holds the saved file's name, fourteen digits followed by .jpg.
            Assert.Matches("^\d{14}\.jpg$", CStr(f.PictureBox1.Tag))
            Using guardada As New Bitmap(Path.Combine(carpeta, "CLIENTES", CStr(f.PictureBox1.Tag)))
                Assert.Equal(New Size(320, 240), guardada.Size)
                ' A pixel near the bottom-right corner must still be nearly pure blue; the
                ' tolerance allows for JPEG loss.
                Dim c As Color = guardada.GetPixel(300, 220)
                Assert.True(c.R < 20 AndAlso c.G < 20 AndAlso c.B > 235, c.ToString())
            End Using
        End Using
    End Sub

    ''' <summary>OnDoubleClick is protected; raising it runs Form1's handler as a double-click does.</summary>
    Private Sub DobleClic(ByVal caja As PictureBox)
        GetType(PictureBox).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(caja, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub CerrarLaCamaraSinFotoDejaLaCajaVacia()
        Using f As New Form1
            f.Show()
            ' Set before the timer starts, so the first tick closes the window without capturing.
            sinFoto = True
            reloj.Start()
            DobleClic(f.PictureBox2)
            ' Closing without a capture must leave both the image and the file name unset.
            Assert.Null(f.PictureBox2.Image)
            Assert.Null(f.PictureBox2.Tag)
        End Using
    End Sub

End Class
