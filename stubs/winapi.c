/* Stand-in for the Windows DLLs kernel32 and shell32.dll (App.config maps both names to this
   library): only the functions ExplorerStyleViewer declares. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <time.h>

/* The Windows language id of the process's locale: LC_ALL, else LC_MESSAGES, else LANG. */
static int lang_id(void)
{
    const char *v = getenv("LC_ALL");
    if (!v || !*v) v = getenv("LC_MESSAGES");
    if (!v || !*v) v = getenv("LANG");
    if (!v) return 0x0409;
    if (!strncmp(v, "zh_TW", 5)) return 0x0404;
    if (!strncmp(v, "zh_HK", 5)) return 0x0C04;
    if (!strncmp(v, "zh_CN", 5)) return 0x0804;
    if (!strncmp(v, "zh_SG", 5)) return 0x1004;
    return 0x0409;
}

int GetSystemDefaultLangID(void) { return lang_id(); }

int GetUserDefaultUILanguage(void) { return lang_id(); }

/* The shell's SHELLEXECUTEINFO (ANSI): handles are pointer-sized, strings char*. */
typedef struct {
    unsigned int cbSize, fMask;
    void *hwnd;
    char *lpVerb, *lpFile, *lpParameters, *lpDirectory;
    int nShow;
    void *hInstApp, *lpIDList;
    char *lpClass;
    void *hkeyClass;
    unsigned int dwHotKey;
    void *hIcon, *hProcess;
} SHELLEXECUTEINFO;

/* The "properties" verb stands in for the shell's property sheet: prints the file's path,
   size and last-modified time. As the shell does, a cbSize other than the structure's own
   size is refused; that, any other verb, or no such file gives 0. */
int ShellExecuteEx(SHELLEXECUTEINFO *s)
{
    struct stat st;
    char when[32];
    if (s->cbSize != sizeof *s || !s->lpVerb || strcmp(s->lpVerb, "properties") || !s->lpFile || stat(s->lpFile, &st))
        return 0;
    strftime(when, sizeof when, "%Y-%m-%d %H:%M:%S", localtime(&st.st_mtime));
    printf("Properties: %s\nSize: %lld bytes\nModified: %s\n", s->lpFile, (long long)st.st_size, when);
    fflush(stdout);
    return 1;
}
