/* Stand-in for user32's SystemParametersInfoA, which Mono loads as libuser32.so from beside the
   program. For SPI_SETDESKWALLPAPER (20) it records the path it gets as the desktop wallpaper in
   $HOME/.desktop-wallpaper; it returns 1 when the picture at that path can be read, else 0. */
#include <stdio.h>
#include <stdlib.h>

#define SPI_SETDESKWALLPAPER 20

int SystemParametersInfoA(int uiAction, int uiParam, const char *pvParam, int fWinIni)
{
    char sRecord[4096];
    const char *sHome = getenv("HOME");
    FILE *f;

    if (uiAction != SPI_SETDESKWALLPAPER || pvParam == NULL || sHome == NULL) return 0;
    f = fopen(pvParam, "rb");
    if (f == NULL) return 0;
    fclose(f);
    snprintf(sRecord, sizeof sRecord, "%s/.desktop-wallpaper", sHome);
    f = fopen(sRecord, "w");
    if (f == NULL) return 0;
    fprintf(f, "%s\n", pvParam);
    fclose(f);
    return 1;
}
