/*
 * Stand-in for Windows' user32.dll under Mono, which has none. It holds only the two calls that
 * X10Interfaces declares: ShowWindow (frmStandardInfo) and PostMessage (clsApplicationController).
 * Each is handed on to Mono's own Windows Forms through Mono's embedding API, which the mono
 * executable exports. The build compiles it as libUser32.so and libuser32.so, the names Mono
 * looks for beside the assembly.
 */
#include <stdint.h>
#include <stddef.h>

typedef struct _MonoObject MonoObject;
typedef struct _MonoMethod MonoMethod;
typedef struct _MonoClass MonoClass;
typedef struct _MonoImage MonoImage;
typedef struct _MonoAssembly MonoAssembly;

extern MonoAssembly *mono_assembly_load_with_partial_name(const char *name, int *status);
extern MonoImage *mono_assembly_get_image(MonoAssembly *assembly);
extern MonoClass *mono_class_from_name(MonoImage *image, const char *name_space, const char *name);
extern MonoMethod *mono_class_get_method_from_name(MonoClass *klass, const char *name, int param_count);
extern MonoObject *mono_runtime_invoke(MonoMethod *method, void *obj, void **params, MonoObject **exc);
extern void *mono_object_unbox(MonoObject *obj);

#define SW_HIDE 0

static MonoMethod *winforms_method(const char *class_name, const char *method_name, int param_count)
{
    MonoAssembly *assembly = mono_assembly_load_with_partial_name("System.Windows.Forms", NULL);
    if (assembly == NULL)
        return NULL;
    MonoClass *klass = mono_class_from_name(mono_assembly_get_image(assembly), "System.Windows.Forms", class_name);
    return klass == NULL ? NULL : mono_class_get_method_from_name(klass, method_name, param_count);
}

/* Makes the control of hWnd visible, or hides it for SW_HIDE; returns whether it was visible. */
int ShowWindow(intptr_t hWnd, int nCmdShow)
{
    static MonoMethod *from_handle, *get_visible, *set_visible;
    MonoObject *exc = NULL;
    if (from_handle == NULL) {
        from_handle = winforms_method("Control", "FromHandle", 1);
        get_visible = winforms_method("Control", "get_Visible", 0);
        set_visible = winforms_method("Control", "set_Visible", 1);
    }
    if (from_handle == NULL || get_visible == NULL || set_visible == NULL)
        return 0;
    void *args[1] = { &hWnd };
    MonoObject *control = mono_runtime_invoke(from_handle, NULL, args, &exc);
    if (control == NULL || exc != NULL)
        return 0;
    MonoObject *was = mono_runtime_invoke(get_visible, control, NULL, &exc);
    int was_visible = (was != NULL && exc == NULL) ? *(uint8_t *)mono_object_unbox(was) : 0;
    uint8_t visible = nCmdShow != SW_HIDE;
    args[0] = &visible;
    mono_runtime_invoke(set_visible, control, args, &exc);
    return was_visible;
}

/* Queues the message for the window's own message loop; returns nonzero when it was queued. */
intptr_t PostMessage(intptr_t hwnd, intptr_t wMsg, intptr_t wParam, intptr_t lParam)
{
    static MonoMethod *post_message;
    MonoObject *exc = NULL;
    if (post_message == NULL)
        post_message = winforms_method("XplatUI", "PostMessage", 4);
    if (post_message == NULL)
        return 0;
    int32_t msg = (int32_t)wMsg;
    void *args[4] = { &hwnd, &msg, &wParam, &lParam };
    MonoObject *queued = mono_runtime_invoke(post_message, NULL, args, &exc);
    return (queued != NULL && exc == NULL) ? *(uint8_t *)mono_object_unbox(queued) : 0;
}
