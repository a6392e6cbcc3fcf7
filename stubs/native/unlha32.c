/* Stand-in for the Windows LZH archiver DLL unlha32 (the four entry points src/unlzh.vb uses):
   checks LZH headers itself and hands the command line on to Debian's lhasa (`lha`). */
#include <ctype.h>
#include <stdio.h>
#include <string.h>
#include <unistd.h>
#include <sys/wait.h>

static int running;

unsigned short UnlhaGetVersion(void) { return 100; }
int UnlhaGetRunning(void) { return running; }

static void unix_path(char *s) { for (; *s; s++) if (*s == '\\') *s = '/'; }

/* An LZH archive (or one behind a self-extractor) has a header whose method id "-lh?-"/"-lz?-"/"-pm?-"
   sits two bytes into it; look for one in the first 64 KB. */
int UnlhaCheckArchive(const char *name, int mode) {
    static unsigned char b[65536];
    char p[4096];
    size_t n, i;
    FILE *f;
    (void)mode;
    snprintf(p, sizeof p, "%s", name ? name : "");
    unix_path(p);
    if (!(f = fopen(p, "rb"))) return 0;
    n = fread(b, 1, sizeof b, f);
    fclose(f);
    for (i = 2; i + 5 <= n; i++)
        if (b[i] == '-' && b[i + 4] == '-' && (isdigit(b[i + 3]) || b[i + 3] == 's' || b[i + 3] == 'd') &&
            ((b[i + 1] == 'l' && (b[i + 2] == 'h' || b[i + 2] == 'z')) || (b[i + 1] == 'p' && b[i + 2] == 'm')))
            return 1;
    return 0;
}

/* Command line "x archive [outdir\] [file...]" (extract); quoted words may hold spaces.
   Returns 0 on success, else lha's exit status (-1 when it cannot run). */
int Unlha(int hwnd, const char *cmdline, char *out, int len) {
    char buf[8192], opt[4200], *w[64], *s = buf, *dir = NULL;
    char *argv[70];
    int nw = 0, na = 0, i = 1, st = -1;
    pid_t pid;
    (void)hwnd; (void)out; (void)len;
    snprintf(buf, sizeof buf, "%s", cmdline ? cmdline : "");
    while (*s && nw < 64) {                      /* split into words */
        while (*s == ' ' || *s == '\t') s++;
        if (!*s) break;
        if (*s == '"') { w[nw++] = ++s; while (*s && *s != '"') s++; }
        else { w[nw++] = s; while (*s && *s != ' ' && *s != '\t') s++; }
        if (*s) *s++ = 0;
    }
    if (nw < 2 || strcmp(w[0], "x")) return -1;
    argv[na++] = "lha";
    argv[na++] = opt;
    unix_path(w[i]);
    char *arc = w[i++];
    if (i < nw) {
        size_t l = strlen(w[i]);
        if (l && (w[i][l - 1] == '\\' || w[i][l - 1] == '/')) { unix_path(w[i]); dir = w[i++]; }
    }
    snprintf(opt, sizeof opt, "xq%s%s", dir ? "w=" : "", dir ? dir : "");
    argv[na++] = arc;
    for (; i < nw && na < 69; i++)
        if (strcmp(w[i], "*")) { unix_path(w[i]); argv[na++] = w[i]; }
    argv[na] = NULL;
    running = 1;
    if ((pid = fork()) == 0) {
        execvp("lha", argv);
        _exit(127);
    }
    if (pid > 0 && waitpid(pid, &st, 0) == pid) st = WIFEXITED(st) ? WEXITSTATUS(st) : -1; else st = -1;
    running = 0;
    return st;
}
