/* Stand-in for the Windows DLLs (user32, Comctl32, UxTheme) that BeldeRex calls: only the
 * functions it declares. Keyboard cues read as shown, Comctl32 reports a version below 6 (so
 * Button paints plainly), no visual style is active, and the desktop wallpaper call answers as
 * the desktop would: success for an existing file or an empty path (no wallpaper), and with
 * SPIF_UPDATEINIFILE the path is kept where Windows keeps it, HKEY_CURRENT_USER\Control Panel\
 * Desktop, value Wallpaper, here in Mono's registry files under $HOME/.mono/registry. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <unistd.h>

#define SPI_SETDESKWALLPAPER 20
#define SPI_GETKEYBOARDCUES 4106
#define SPIF_UPDATEINIFILE 1

/* Writes the key's values.xml in Mono's format: its other values stay, Wallpaper is replaced. */
static void record_wallpaper(const char *path)
{
    static const char *keys[] = {"/.mono", "/registry", "/CurrentUser", "/control panel", "/desktop", "/values.xml"};
    char file[4096] = "", values[65536] = "", *start, *end;
    const char *home = getenv("HOME");
    size_t i, n = 0;
    FILE *f;
    if (home == NULL) return;
    strncpy(file, home, sizeof file - 64);
    for (i = 0; i < 5; i++) {
        strcat(file, keys[i]);
        mkdir(file, 0700);
    }
    strcat(file, keys[5]);
    if ((f = fopen(file, "r")) != NULL) {
        n = fread(values, 1, sizeof values - 1, f);
        fclose(f);
    }
    values[n] = '\0';
    if ((start = strstr(values, "<value name=\"Wallpaper\"")) != NULL && (end = strstr(start, "</value>")) != NULL) {
        end += strlen("</value>");
        if (*end == '\n') end++;
        memmove(start, end, strlen(end) + 1);
    }
    if ((end = strstr(values, "</values>")) != NULL) *end = '\0';
    else strcpy(values, "<values>\n");
    if ((f = fopen(file, "w")) == NULL) return;
    fputs(values, f);
    fputs("<value name=\"Wallpaper\"\ntype=\"string\">", f);
    for (; *path; path++) {
        if (*path == '&') fputs("&amp;", f);
        else if (*path == '<') fputs("&lt;", f);
        else if (*path == '>') fputs("&gt;", f);
        else fputc(*path, f);
    }
    fputs("</value>\n</values>", f);
    fclose(f);
}

int SystemParametersInfoA(int action, int param, void *value, int winini)
{
    (void)param;
    if (action == SPI_GETKEYBOARDCUES && value) { *(int *)value = 1; return 1; }
    if (action == SPI_SETDESKWALLPAPER) {
        const char *path = value ? value : "";
        if (path[0] != '\0' && access(path, R_OK) != 0) return 0;
        if (winini & SPIF_UPDATEINIFILE) record_wallpaper(path);
        return 1;
    }
    return 0;
}

int SystemParametersInfo(int action, int param, void *value, int winini)
{
    return SystemParametersInfoA(action, param, value, winini);
}

typedef struct { int cbSize, major, minor, build, platform; } DLLVERSIONINFO;

int DllGetVersion(DLLVERSIONINFO *dvi)
{
    dvi->major = 5; dvi->minor = 82; dvi->build = 0; dvi->platform = 2;
    return 0;
}

int IsAppThemed(void) { return 0; }
void *OpenThemeData(void *hwnd, const void *classes) { (void)hwnd; (void)classes; return 0; }
int CloseThemeData(void *theme) { (void)theme; return 0; }
int DrawThemeBackground(void *theme, void *hdc, int part, int state, void *rect, void *clip)
{
    (void)theme; (void)hdc; (void)part; (void)state; (void)rect; (void)clip;
    return 1;
}
