/* Stand-in for shell32.dll, which this machine lacks: only SHGetSpecialFolderPathA, the one
   member the program calls. Built as libshell32.so, which Mono loads for the Declare. It hands
   the lookup on to Mono's own System.Environment.GetFolderPath(SpecialFolder, SpecialFolderOption)
   through the embedding API of the running mono process; no Mono library is linked in. */
#include <stdio.h>

void *mono_get_corlib(void);
void *mono_class_from_name(void *image, const char *name_space, const char *name);
void *mono_class_get_method_from_name(void *klass, const char *name, int param_count);
void *mono_runtime_invoke(void *method, void *obj, void **params, void **exc);
char *mono_string_to_utf8(void *string_obj);
void mono_free(void *ptr);

int SHGetSpecialFolderPathA(int hwnd, char *pszPath, int csidl, int fCreate)
{
    /* The CSIDL number is SpecialFolder's value; the flags DONT_VERIFY (0x4000) and CREATE
       (0x8000) are SpecialFolderOption's DoNotVerify and Create. */
    int folder = csidl & 0xFF;
    int option = (csidl & 0xC000) | (fCreate ? 0x8000 : 0);
    void *args[] = { &folder, &option };
    void *exc = NULL;
    void *env = mono_class_from_name(mono_get_corlib(), "System", "Environment");
    void *result = mono_runtime_invoke(mono_class_get_method_from_name(env, "GetFolderPath", 2), NULL, args, &exc);
    if (exc || !result)
        return 0;
    char *path = mono_string_to_utf8(result);
    int found = path[0] != '\0';
    if (found)
        snprintf(pszPath, 260, "%s", path);
    mono_free(path);
    return found;
}
