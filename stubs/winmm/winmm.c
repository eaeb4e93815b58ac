/* Stand-in for Windows' winmm.dll: mciSendString (ANSI entry, as Mono binds it) with the commands
   PlayWav's ModPlayMP3 sends. The file is played by Debian's mpg123 to ALSA's default device.
     open "<file>" type mpegvideo alias <a> | play <a> | stop <a> | close <a>
   Answers 0, or an MCI error number (file not found, alias taken or unknown, bad command). */
#include <signal.h>
#include <spawn.h>
#include <stdio.h>
#include <string.h>
#include <sys/wait.h>
#include <unistd.h>

extern char **environ;
static char file[4096], alias[256];
static pid_t player;

static void stop_player(void) {
    if (player > 0) { kill(player, SIGTERM); waitpid(player, NULL, 0); }
    player = 0;
}

int mciSendStringA(const char *cmd, char *ret, int retlen, void *hwnd) {
    char f[4096], a[256], verb[16];
    if (sscanf(cmd, "open \"%4095[^\"]\" type mpegvideo alias %255s", f, a) == 2) {
        for (char *p = f; *p; p++) if (*p == '\\') *p = '/';   /* Windows path separators */
        if (alias[0]) return 289;                 /* MCIERR_DUPLICATE_ALIAS */
        if (access(f, R_OK) != 0) return 275;     /* MCIERR_FILE_NOT_FOUND */
        strcpy(file, f); strcpy(alias, a);
        return 0;
    }
    if (sscanf(cmd, "%15s %255s", verb, a) != 2 || !alias[0] || strcmp(a, alias) != 0)
        return 263;                               /* MCIERR_INVALID_DEVICE_NAME */
    if (strcmp(verb, "play") == 0) {
        char *argv[] = { "mpg123", "-q", "-o", "alsa", file, NULL };
        stop_player();
        return posix_spawnp(&player, "mpg123", NULL, NULL, argv, environ) == 0 ? 0 : 277;
    }
    if (strcmp(verb, "stop") == 0) { stop_player(); return 0; }
    if (strcmp(verb, "close") == 0) { stop_player(); alias[0] = 0; return 0; }
    return 261;                                   /* MCIERR_UNRECOGNIZED_COMMAND */
}
