' Looks up the code held in curp by loading a query page into the wb browser. When the page
' finishes loading, it sets DialogResult to Yes if the page passes the check, or No otherwise,
' then closes so a caller can read the result.
Imports System
Imports System.Windows.Forms


Public Class Form2
    ''' <summary>
    ''' Must be assigned before the form is shown, because Load builds the query from it and
    ''' DocumentCompleted searches the returned page for it.
    ''' </summary>
    Public curp As String
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        wb.Navigate("http://consultas.curp.gob.mx/CurpSP/curp2.do?strCurp=" + curp + "&strTipo=B")
    End Sub
    Private Sub resuelve()
        Dim counter As Integer = 0
        While (wb.IsBusy)
            Me.Text = counter
            If counter < 10000 Then

                counter = counter + 1
            End If
        End While
    End Sub
    Private Sub wb_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wb.DocumentCompleted
        ' Only a page that shows the code without this text counts as found; an error page does not.
        If wb.DocumentText.Contains("no se encuentra") Or Not wb.DocumentText.Contains(curp) Then
            Me.DialogResult = Windows.Forms.DialogResult.No
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        End If
        Me.Close()
    End Sub

End Class
