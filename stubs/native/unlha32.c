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

/* Command line "<cmd> [-switch...] archive [outdir\] [file...]", cmd x/e (extract; e drops folders), l/v
   (list) or t (test); quoted words may hold spaces. lha's messages go to out (size len) when given.
   Returns 0 on success, else lha's exit status (-1 when it cannot run). */
int Unlha(int hwnd, const char *cmdline, char *out, int len) {
    char buf[8192], opt[4200], *w[64], *s = buf, *dir = NULL;
    char *argv[70], rb[512];
    int nw = 0, na = 0, i, pf[2], st = -1;
    pid_t pid;
    (void)hwnd;
    snprintf(buf, sizeof buf, "%s", cmdline ? cmdline : "");
    while (*s && nw < 64) {                      /* split into words */
        while (*s == ' ' || *s == '\t') s++;
        if (!*s) break;
        if (*s == '"') { w[nw++] = ++s; while (*s && *s != '"') s++; }
        else { w[nw++] = s; while (*s && *s != ' ' && *s != '\t') s++; }
        if (*s) *s++ = 0;
    }
    if (nw < 2) return -1;
    char c = w[0][0] == '-' ? w[0][1] : w[0][0];
    if (!c || !strchr("xelvt", c)) return -1;
    argv[na++] = "lha";
    argv[na++] = opt;
    for (i = 1; i < nw && w[i][0] == '-'; i++) ;  /* Windows switches: not passed on */
    if (i >= nw) return -1;
    unix_path(w[i]);
    char *arc = w[i++];
    if (i < nw) {
        size_t l = strlen(w[i]);
        if (l && (w[i][l - 1] == '\\' || w[i][l - 1] == '/')) { unix_path(w[i]); dir = w[i++]; }
    }
    int ex = c == 'x' || c == 'e';
    snprintf(opt, sizeof opt, "%c%s%s%s%s", ex ? 'x' : c, ex ? "q" : "", c == 'e' ? "i" : "", ex && dir ? "w=" : "",
             ex && dir ? dir : "");
    argv[na++] = arc;
    for (; i < nw && na < 69; i++)
        if (strcmp(w[i], "*") && strcmp(w[i], "*.*")) { unix_path(w[i]); argv[na++] = w[i]; }
    argv[na] = NULL;
    if (pipe(pf)) return -1;
    running = 1;
    if ((pid = fork()) == 0) {
        dup2(pf[1], 1); dup2(pf[1], 2); close(pf[0]); close(pf[1]);
        execvp("lha", argv);
        _exit(127);
    }
    close(pf[1]);
    int got = 0, r;
    while ((r = read(pf[0], rb, sizeof rb)) > 0)
        if (out && len > 1 && got < len - 1) {
            int k = r < len - 1 - got ? r : len - 1 - got;
            memcpy(out + got, rb, k); got += k;
        }
    close(pf[0]);
    if (out && len > 0) out[got] = 0;
    if (pid > 0 && waitpid(pid, &st, 0) == pid) st = WIFEXITED(st) ? WEXITSTATUS(st) : -1; else st = -1;
    running = 0;
    return st;
}
