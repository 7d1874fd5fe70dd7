/* Stand-in for the Windows DLLs (user32, Comctl32, UxTheme) that BeldeRex calls: only the
 * functions it declares. Keyboard cues read as shown, Comctl32 reports a version below 6 (so
 * Button paints plainly), no visual style is active, and the desktop wallpaper call answers as
 * the desktop would: success for an existing file or an empty path (no wallpaper). */
#include <string.h>
#include <unistd.h>

#define SPI_SETDESKWALLPAPER 20
#define SPI_GETKEYBOARDCUES 4106

int SystemParametersInfoA(int action, int param, void *value, int winini)
{
    (void)param; (void)winini;
    if (action == SPI_GETKEYBOARDCUES && value) { *(int *)value = 1; return 1; }
    if (action == SPI_SETDESKWALLPAPER) {
        const char *path = value;
        return path == NULL || path[0] == '\0' || access(path, R_OK) == 0;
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
