/*
 * Stand-in for the Windows desktop: user32's SystemParametersInfo, which TWCLeoExec calls to set
 * the wallpaper. This machine has no Windows desktop, so the stand-in records the file that it is
 * handed, one line on standard output, and reports success. Built with gcc by the library's build.
 */
#include <stdio.h>

#define SPI_SETDESKWALLPAPER 20

int SystemParametersInfo(int uAction, int uParam, const char *lpvParam, int fuWinIni)
{
	if (uAction == SPI_SETDESKWALLPAPER && lpvParam != NULL) {
		printf("desktop wallpaper: %s\n", lpvParam);
		fflush(stdout);
	}
	return 1;
}
