/* Stand-in for user32's SendMessage, which Linux lacks. Mono's ListView handles no Windows
 * messages, so LVM_SETCOLUMNWIDTH with LVSCW_AUTOSIZE_USEHEADER is handed to the ListView behind
 * hwnd through Mono's embedding API; the mono process that loads this library provides it. */
#include <mono/jit/jit.h>
#include <mono/metadata/assembly.h>
#include <mono/metadata/class.h>
#include <mono/metadata/image.h>

#define LVM_SETCOLUMNWIDTH (0x1000 + 30)
#define LVSCW_AUTOSIZE_USEHEADER -2
#define HEADER_SIZE 1 /* ColumnHeaderAutoResizeStyle.HeaderSize */

int SendMessage(void *hwnd, int wMsg, int wParam, int lParam)
{
	MonoImage *forms = mono_image_loaded("System.Windows.Forms");
	MonoClass *control, *listview;
	MonoObject *lv;
	void *handle[1] = { &hwnd };
	int style = HEADER_SIZE;
	void *args[2] = { &wParam, &style };

	if (wMsg != LVM_SETCOLUMNWIDTH || lParam != LVSCW_AUTOSIZE_USEHEADER || !forms)
		return 0;
	control = mono_class_from_name(forms, "System.Windows.Forms", "Control");
	listview = mono_class_from_name(forms, "System.Windows.Forms", "ListView");
	lv = mono_runtime_invoke(mono_class_get_method_from_name(control, "FromHandle", 1), NULL, handle, NULL);
	if (!lv || !mono_object_isinst(lv, listview))
		return 0;
	mono_runtime_invoke(mono_class_get_method_from_name(listview, "AutoResizeColumn", 2), lv, args, NULL);
	return 1;
}
