' Shows a live webcam preview in picCapture through an avicap32 capture window, lets the user
' freeze one frame, and hands that picture to the caller's PictureBox p. Load lists the capture
' drivers, picks the first one and opens the preview as a child window of picCapture. The capture
' button copies a frame through the clipboard into picCapture and tears the preview down. The
' accept button passes the image to p and closes the form. hHwnd is the capture window shared by
' opening, copying and closing.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

Public Class frmFoto

    Private Const WM_CAP As Short = &H400S
    ''' <summary>
    ''' Each capture message is the WM_CAP base (&amp;H400, which is 1024) plus an offset, so
    ''' connect is 1024 + 10 = 1034.
    ''' </summary>
    Private Const WM_CAP_DRIVER_CONNECT As Int32 = 1034
    Private Const WM_CAP_DRIVER_DISCONNECT As Int32 = 1035
    Private Const WM_CAP_EDIT_COPY As Int32 = 1054
    Private Const WM_CAP_SET_PREVIEW As Int32 = 1074
    Private Const WM_CAP_SET_PREVIEWRATE As Int32 = 1076
    Private Const WM_CAP_SET_SCALE As Int32 = 1077

    Private Const WS_CHILD As Int32 = &H40000000
    Private Const WS_VISIBLE As Int32 = &H10000000

    Private Const SWP_NOMOVE As Short = &H2
    Private Const SWP_NOSIZE As Short = 1
    Private Const SWP_NOZORDER As Short = &H4
    Private Const HWND_BOTTOM As Short = 1

    ''' <summary>
    ''' Holds the driver index that Load copies from lstDevices.
    ''' </summary>
    Private iDevice As Integer = 0
    ''' <summary>
    ''' Handle of the capture window that OpenPreviewWindow creates, which the copy and close steps
    ''' then use.
    ''' </summary>
    Private hHwnd As Integer
    ''' <summary>
    ''' The caller must assign p before the accept button is clicked, because it receives the
    ''' captured picture.
    ''' </summary>
    Public p As PictureBox


    <DllImport("user32", EntryPoint:="SendMessageA", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function SendMessage(ByVal hwnd As Int32, ByVal wMsg As Int32, ByVal wParam As Int32, <MarshalAs(UnmanagedType.AsAny)> ByVal lParam As [Object]) As Int32

    End Function

    <DllImport("user32", EntryPoint:="SetWindowPos", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function SetWindowPos(ByVal hwnd As Int32, ByVal hWndInsertAfter As Int32, ByVal x As Int32, _
    ByVal y As Int32, ByVal cx As Int32, ByVal cy As Int32, ByVal wFlags As Int32) As Int32
    End Function

    <DllImport("user32", EntryPoint:="DestroyWindow", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function DestroyWindow(ByVal hndw As Int32) As Boolean
    End Function

    <DllImport("avicap32.dll", EntryPoint:="capCreateCaptureWindowA", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function capCreateCaptureWindowA(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpszWindowName As String, ByVal dwStyle As Int32, ByVal x As Int32, ByVal y As Int32, ByVal nWidth As Int32, ByVal nHeight As Short, ByVal hWndParent As Int32, ByVal nID As Int32) As Int32
    End Function

    <DllImport("avicap32.dll", EntryPoint:="capGetDriverDescriptionA", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function capGetDriverDescriptionA(ByVal wDriver As Short, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpszName As String, ByVal cbName As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpszVer As String, ByVal cbVer As Int32) As Boolean
    End Function

    Private Sub frmFoto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadDeviceList()
        ' Index 0 always exists because LoadDeviceList adds a placeholder entry when no driver is
        ' found.
        lstDevices.SelectedIndex = 0

        iDevice = lstDevices.SelectedIndex

        OpenPreviewWindow()
    End Sub
    ''' <summary>
    ''' Probes driver slots 0, 1, 2 and so on, and stops at the first slot whose query returns
    ''' False. Each name is pre-filled with 100 spaces so the API has room to write into it, and
    ''' Trim then removes the leftover padding.
    ''' </summary>
    Private Sub LoadDeviceList()
        Dim strName As String = Space(100)
        Dim strVer As String = Space(100)
        Dim bReturn As Boolean
        Dim i As Integer = 0

        Do

            bReturn = capGetDriverDescriptionA(i, strName, 100, strVer, 100)

            ' if there is a driver there then load it.

            If bReturn = True Then
                lstDevices.Items.Add(strName.Trim)
            End If

            i = i + 1

        Loop Until bReturn = False


        ' Make sure there is at least one item in the list

        If lstDevices.Items.Count <= 0 Then
            lstDevices.Items.Add("NO HAY DISPOSITIVOS")
        End If
    End Sub
    Private Sub OpenPreviewWindow()
        ' iDevice fills the ByRef String window-name parameter, so it is passed as its text. The
        ' window is created visible, as a child of picCapture, at 640 by 480.
        hHwnd = capCreateCaptureWindowA(iDevice, WS_VISIBLE Or WS_CHILD, 0, 0, 640, 480, picCapture.Handle.ToInt32, 0)


        ' A nonzero reply means the driver attached. Otherwise the empty capture window is
        ' destroyed.
        If SendMessage(hHwnd, WM_CAP_DRIVER_CONNECT, iDevice, 0) Then

            SendMessage(hHwnd, WM_CAP_SET_SCALE, True, 0)
            ' The preview rate is given in milliseconds, so 66 gives about 1000 / 66 ≈ 15 frames
            ' per second.
            SendMessage(hHwnd, WM_CAP_SET_PREVIEWRATE, 66, 0)
            SendMessage(hHwnd, WM_CAP_SET_PREVIEW, True, 0)
            ' This call fits the window to picCapture's size. SWP_NOMOVE keeps it at 0,0, and
            ' SWP_NOZORDER makes the HWND_BOTTOM argument have no effect.
            SetWindowPos(hHwnd, HWND_BOTTOM, 0, 0, picCapture.Width, picCapture.Height, SWP_NOMOVE Or SWP_NOZORDER)

        Else
            DestroyWindow(hHwnd)
        End If

    End Sub

    Private Sub lstDevices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDevices.SelectedIndexChanged

    End Sub
    Private Sub KryptonButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton1.Click
        Dim iData As System.Windows.Forms.IDataObject
        Dim MyBitmap As Bitmap


        ' The frame travels through the clipboard, so any earlier clipboard content is replaced.
        ' A zero reply, as with no camera connected, means nothing was copied, so nothing changes.
        If SendMessage(hHwnd, WM_CAP_EDIT_COPY, 0, 0) = 0 Then Exit Sub

        iData = System.Windows.Forms.Clipboard.GetDataObject

        ' Only bitmap data is taken. Any other clipboard format leaves the preview running.
        If iData.GetDataPresent(GetType(System.Drawing.Bitmap)) Then

            MyBitmap = CType(iData.GetData(GetType(System.Drawing.Bitmap)), Bitmap)
            picCapture.Image = MyBitmap

            ' Closing the preview leaves the grabbed frame showing as a still image. Only Load
            ' opens the preview again.
            closepreviewWindow()

        End If
    End Sub
    Private Sub closepreviewWindow()
        ' The driver is disconnected before its window is destroyed.
        SendMessage(hHwnd, WM_CAP_DRIVER_DISCONNECT, True, 0)
        DestroyWindow(hHwnd)
    End Sub

    Private Sub KryptonButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton2.Click
        ' p receives the picture before this form is closed and disposed.
        p.Image = picCapture.Image
        Me.Close()
        Me.Dispose()

    End Sub

End Class
