/* Stand-in for a webcam and for the two Windows DLLs that frmFoto talks to it through, avicap32
 * and user32, with frmFoto's five imports in its signatures. It is C because P/Invoke can only
 * reach a native library; built as libavicap32.so and as libuser32.so, Mono finds it for
 * "avicap32.dll" and "user32" beside the program or on LD_LIBRARY_PATH.
 * The camera (driver 0) sees the picture file named by the variable PRENDARIO_CAMARA.
 * WM_CAP_EDIT_COPY reads it at that moment and puts it on Mono's managed clipboard as a Bitmap,
 * through Mono's embedding API; with no readable picture the frame is black, 640x480, as a
 * connected camera that sees nothing gives. The other messages and the window calls succeed and do
 * nothing: there is no live preview. */
#include <stdlib.h>
#include <string.h>
#include <mono/metadata/appdomain.h>
#include <mono/metadata/debug-helpers.h>
#include <mono/metadata/image.h>
#include <mono/metadata/loader.h>
#include <mono/metadata/object.h>

#define WM_CAP_EDIT_COPY 1054
#define VENTANA 1
#define FORMAT_24BPP_RGB 0x21808

/* Mono hands back the whole buffer as the string, so the text is padded with blanks, which
 * frmFoto's Trim removes, rather than ended with a NUL. */
static void copia(char *destino, int tamano, const char *texto)
{
	int largo = strlen(texto) < tamano ? strlen(texto) : tamano;
	memset(destino, ' ', tamano);
	memcpy(destino, texto, largo);
}

int capGetDriverDescriptionA(short wDriver, char *lpszName, int cbName, char *lpszVer, int cbVer)
{
	if (wDriver != 0)
		return 0;
	copia(lpszName, cbName, "CAMARA (PRENDARIO_CAMARA)");
	copia(lpszVer, cbVer, "1.0");
	return 1;
}

int capCreateCaptureWindowA(char *lpszWindowName, int dwStyle, int x, int y, int nWidth, short nHeight, int hWndParent, int nID)
{
	return VENTANA;
}

/* Creates an object with the constructor that desc names, in image. */
static MonoObject *nuevo(MonoImage *image, const char *desc, void **args)
{
	MonoMethodDesc *md = mono_method_desc_new(desc, 1);
	MonoMethod *ctor = mono_method_desc_search_in_image(md, image);
	MonoObject *obj = mono_object_new(mono_domain_get(), mono_method_get_class(ctor));
	MonoObject *exc = NULL;
	mono_method_desc_free(md);
	mono_runtime_invoke(ctor, obj, args, &exc);
	return exc ? NULL : obj;
}

/* Clipboard.SetDataObject(New DataObject(New Bitmap(picture)), True), or a black frame */
static void copia_cuadro(void)
{
	const char *imagen = getenv("PRENDARIO_CAMARA");
	MonoImage *drawing = mono_image_loaded("System.Drawing");
	MonoImage *forms = mono_image_loaded("System.Windows.Forms");
	MonoObject *bitmap, *datos, *exc = NULL;
	MonoMethodDesc *md;
	MonoBoolean copiar = 1;
	int ancho = 640, alto = 480, formato = FORMAT_24BPP_RGB;
	void *args[3];

	if (!drawing || !forms)
		return;
	bitmap = NULL;
	if (imagen) {
		args[0] = mono_string_new(mono_domain_get(), imagen);
		bitmap = nuevo(drawing, "System.Drawing.Bitmap:.ctor(string)", args);
		/* a camera's frame is full colour, whatever the picture file holds, such as a palette */
		args[0] = bitmap;
		if (bitmap)
			bitmap = nuevo(drawing, "System.Drawing.Bitmap:.ctor(System.Drawing.Image)", args);
	}
	if (!bitmap) {
		args[0] = &ancho;
		args[1] = &alto;
		args[2] = &formato;
		bitmap = nuevo(drawing, "System.Drawing.Bitmap:.ctor(int,int,System.Drawing.Imaging.PixelFormat)", args);
	}
	if (!bitmap)
		return;
	args[0] = bitmap;
	datos = nuevo(forms, "System.Windows.Forms.DataObject:.ctor(object)", args);
	if (!datos)
		return;
	md = mono_method_desc_new("System.Windows.Forms.Clipboard:SetDataObject(object,bool)", 1);
	args[0] = datos;
	args[1] = &copiar;
	mono_runtime_invoke(mono_method_desc_search_in_image(md, forms), NULL, args, &exc);
	mono_method_desc_free(md);
}

int SendMessageA(int hwnd, int wMsg, int wParam, void *lParam)
{
	if (wMsg == WM_CAP_EDIT_COPY)
		copia_cuadro();
	return 1;
}

int SetWindowPos(int hwnd, int hWndInsertAfter, int x, int y, int cx, int cy, int wFlags)
{
	return 1;
}

int DestroyWindow(int hndw)
{
	return 1;
}
