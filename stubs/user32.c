/* Stand-in for Windows' user32: SystemParametersInfoA, setting and getting the desktop
   wallpaper. Built into libuser32.so beside the program. Setting it remembers the path in
   ~/.user32-wallpaper (so that getting it answers, also after a restart) and, when a
   display is set, draws the picture on the X root window with ImageMagick's display. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/wait.h>
#include <unistd.h>

#define SPI_SETDESKWALLPAPER 0x14
#define SPI_GETDESKWALLPAPER 0x73

static void state_file(char *path, size_t size)
{
    const char *home = getenv("HOME");
    snprintf(path, size, "%s/.user32-wallpaper", home ? home : ".");
}

int SystemParametersInfoA(unsigned int action, unsigned int param, void *data, unsigned int winini)
{
    char state[4096];
    FILE *f;
    (void)winini;
    state_file(state, sizeof state);
    if (action == SPI_SETDESKWALLPAPER && data) {
        pid_t pid = -1;
        if (!(f = fopen(state, "w"))) return 0;
        fputs((const char *)data, f);
        fclose(f);
        if (getenv("DISPLAY") && (pid = fork()) == 0) {
            execlp("display", "display", "-window", "root", (const char *)data, (char *)NULL);
            _exit(127);
        } else if (pid > 0) {
            waitpid(pid, NULL, 0);
        }
        return 1;
    }
    if (action == SPI_GETDESKWALLPAPER && data && param > 0) {
        char *out = data;
        size_t len = 0;
        if ((f = fopen(state, "r"))) {
            len = fread(out, 1, param - 1, f);
            fclose(f);
        }
        out[len] = 0;
        return 1;
    }
    return 0;
}
