/* STAND-IN for the two calls the graphics server (002) makes into the Windows DLL user32:
   RegisterWindowMessageA and PostMessageA. It is not user32: a registered message is a number
   from 0xC000 kept for its string in this process, and a posted message goes into Mono's own
   Windows Forms message queue (the internal System.Windows.Forms.XplatUI.PostMessage), reached
   through Mono's embedding API, so the window gets it as it would on Windows. */
#include <string.h>
#include <stdlib.h>
#include <stdint.h>
#include <mono/metadata/appdomain.h>
#include <mono/metadata/assembly.h>
#include <mono/metadata/class.h>
#include <mono/metadata/image.h>
#include <mono/metadata/object.h>

#define MAX_MESSAGES 256

static char *names[MAX_MESSAGES];
static int count;

/* The same string gives the same number; the first string gets 0xC000, the next 0xC001 and so on. */
int RegisterWindowMessageA(const char *name)
{
    int i;
    if (name == NULL)
        return 0;
    for (i = 0; i < count; i++)
        if (strcmp(names[i], name) == 0)
            return 0xC000 + i;
    if (count == MAX_MESSAGES)
        return 0;
    names[count] = strdup(name);
    return 0xC000 + count++;
}

static MonoMethod *post_message;

/* XplatUI.PostMessage(IntPtr handle, Msg message, IntPtr wParam, IntPtr lParam) As Boolean */
static MonoMethod *find_post_message(void)
{
    MonoImage *image;
    MonoClass *xplatui;
    if (post_message == NULL) {
        image = mono_image_loaded("System.Windows.Forms");
        if (image == NULL)
            return NULL;
        xplatui = mono_class_from_name(image, "System.Windows.Forms", "XplatUI");
        if (xplatui != NULL)
            post_message = mono_class_get_method_from_name(xplatui, "PostMessage", 4);
    }
    return post_message;
}

/* Queues the message for the window and returns at once; nonzero when it was queued. */
int PostMessageA(int hwnd, int msg, int wparam, int lparam)
{
    MonoMethod *method = find_post_message();
    MonoObject *exc = NULL;
    MonoObject *result;
    intptr_t handle = hwnd, w = wparam, l = lparam;
    int32_t message = msg;
    void *args[4];
    if (method == NULL)
        return 0;
    args[0] = &handle;
    args[1] = &message;
    args[2] = &w;
    args[3] = &l;
    result = mono_runtime_invoke(method, NULL, args, &exc);
    if (exc != NULL || result == NULL)
        return 0;
    return *(MonoBoolean *)mono_object_unbox(result) ? 1 : 0;
}
