/*
 * Stand-in for the few Windows API entries that ixnono and ixnono.mb call and
 * that Mono on Linux lacks (Windows itself is the missing host):
 *   user32   AnimateWindow   (ixnono.mb MenuStripAnimation)
 *   kernel32 FormatMessageA, LoadLibraryExA, FreeLibrary   (ixnono wtool.GetErrMsg)
 *
 * On Linux there is no animated window and no Windows message table, so:
 *   AnimateWindow  shows the window at once: reports success.
 *   FormatMessageA finds no message: returns 0 and sets the last error to
 *                  ERROR_MR_MID_NOT_FOUND, so GetErrMsg takes its own
 *                  "FormatMessage Error" path.
 *   LoadLibraryExA loads no Windows module: returns no handle and sets the last
 *                  error to ERROR_MOD_NOT_FOUND.
 *   FreeLibrary    reports success.
 * (Mono reads errno as the last error of a SetLastError call.)
 *
 * Built by ixnono/src/ixnono.vbproj (target BuildWinApiStub) into
 * libwinapistub.so beside the assemblies. Only these names are routed here,
 * by dllmap/dllentry in ixnono.dll.config and ixnonomb.dll.config.
 */
#include <errno.h>
#include <stddef.h>
#include <stdint.h>

#define ERROR_MOD_NOT_FOUND 126
#define ERROR_MR_MID_NOT_FOUND 317

int AnimateWindow(intptr_t hwnd, unsigned int time, unsigned int flags)
{
	(void)hwnd; (void)time; (void)flags;
	return 1;
}

unsigned int FormatMessageA(unsigned int flags, const void *source, unsigned int messageid,
	unsigned int languageid, char *buffer, unsigned int size, void *arguments)
{
	(void)flags; (void)source; (void)messageid; (void)languageid; (void)buffer; (void)size;
	(void)arguments;
	errno = ERROR_MR_MID_NOT_FOUND;
	return 0;
}

void *LoadLibraryExA(const char *filename, intptr_t file, unsigned int flags)
{
	(void)filename; (void)file; (void)flags;
	errno = ERROR_MOD_NOT_FOUND;
	return NULL;
}

int FreeLibrary(void *module)
{
	(void)module;
	return 1;
}
