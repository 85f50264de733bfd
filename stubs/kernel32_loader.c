/* Stand-in for the Windows loader: kernel32's LoadLibraryW, GetProcAddress and FreeLibrary, as
 * the program declares them in NativeMethods. Under Mono, kernel32.dll resolves into the runtime,
 * which has no loader of its own; this library, preloaded with LD_PRELOAD, does that work over
 * dlopen, dlsym and dlclose. As Windows does for the program, a bare file name is looked for in
 * the current folder. A failure leaves the Windows error number in errno, which Mono's
 * Marshal.GetLastWin32Error reads: 126 for a module, 127 for a procedure not found. */
#include <dlfcn.h>
#include <errno.h>
#include <string.h>
#include "stub_common.h"

#define ERROR_MOD_NOT_FOUND 126
#define ERROR_PROC_NOT_FOUND 127

void *LoadLibraryW(const uint16_t *name)
{
    char path[4096] = "./";
    void *module;

    utf16_to_utf8((const uint8_t *)name, SIZE_MAX, path + 2, sizeof path - 2);
    module = dlopen(strchr(path + 2, '/') ? path + 2 : path, RTLD_NOW | RTLD_LOCAL);
    if (!module)
        errno = ERROR_MOD_NOT_FOUND;
    return module;
}

void *GetProcAddress(void *module, const char *proc_name)
{
    void *proc = module ? dlsym(module, proc_name) : NULL;
    if (!proc)
        errno = ERROR_PROC_NOT_FOUND;
    return proc;
}

int FreeLibrary(void *module)
{
    return dlclose(module) == 0;
}
