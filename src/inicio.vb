''' <summary>
''' Start-up form that, when the first command-line argument is exactly "add", opens a Form1 with
''' focus on txt_name and closes itself. Any other argument, or none, leaves it open. preload
''' performs the same hand-off.
''' </summary>
Public Class inicio

    Private Sub inicio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim pm As String = ""
        If System.Environment.GetCommandLineArgs.Length > 1 Then
            pm = System.Environment.GetCommandLineArgs()(1)
        End If
        If pm = "add" Then
            Dim f As New Form1
            f.Show()
            f.txt_name.Focus()
            Me.Close()
            Me.Dispose()
        End If


    End Sub
    Private Sub preload()
        Dim f As New Form1
        f.Show()
        f.txt_name.Focus()
        Me.Close()
        Me.Dispose()
    End Sub
End Class
