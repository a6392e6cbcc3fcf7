/* Stand-in for winspool.drv OpenPrinter/GetPrinter/ClosePrinter (as GetPrinterInfo.vb declares them):
   answers PRINTER_INFO_2 for a CUPS queue, read through libcups (loaded with dlopen). Strings are UTF-8. */
#include <dlfcn.h>
#include <errno.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>

typedef struct { char *name, *value; } cups_option_t;
typedef struct { char *name, *instance; int is_default, num_options; cups_option_t *options; } cups_dest_t;

typedef struct {
    char *pServerName, *pPrinterName, *pShareName, *pPortName, *pDriverName, *pComment, *pLocation;
    void *pDevMode;
    char *pSepFile, *pPrintProcessor, *pDatatype, *pParameters;
    void *pSecurityDescriptor;
    uint32_t Attributes, Priority, DefaultPriority, StartTime, UntilTime, Status, cJobs, AveragePPM;
} PRINTER_INFO_2;

/* A handle keeps the strings GetPrinter answers: name, port (device URI), driver, comment, location. */
typedef struct { char *s[5]; int is_default; } handle_t;

static int (*getdests)(cups_dest_t **);
static cups_dest_t *(*getdest)(const char *, const char *, int, cups_dest_t *);
static const char *(*getoption)(const char *, int, cups_option_t *);
static void (*freedests)(int, cups_dest_t *);

static int load(void)
{
    void *h = getdests ? NULL : dlopen("libcups.so.2", RTLD_NOW);
    if (h) {
        getdests = (int (*)(cups_dest_t **))dlsym(h, "cupsGetDests");
        getdest = (cups_dest_t *(*)(const char *, const char *, int, cups_dest_t *))dlsym(h, "cupsGetDest");
        getoption = (const char *(*)(const char *, int, cups_option_t *))dlsym(h, "cupsGetOption");
        freedests = (void (*)(int, cups_dest_t *))dlsym(h, "cupsFreeDests");
    }
    return getdests && getdest && getoption && freedests;
}

static char *sdup(const char *s) { return strdup(s ? s : ""); }

int OpenPrinter(const char *name, void **phPrinter, void *pDefault)
{
    cups_dest_t *dests, *d;
    int n;
    handle_t *h;
    (void)pDefault;
    if (!name || !load()) { errno = 1801; return 0; } /* ERROR_INVALID_PRINTER_NAME */
    n = getdests(&dests);
    d = getdest(name, NULL, n, dests);
    if (!d) { freedests(n, dests); errno = 1801; return 0; }
    h = calloc(1, sizeof *h);
    h->s[0] = sdup(d->name);
    h->s[1] = sdup(getoption("device-uri", d->num_options, d->options));
    h->s[2] = sdup(getoption("printer-make-and-model", d->num_options, d->options));
    h->s[3] = sdup(getoption("printer-info", d->num_options, d->options));
    h->s[4] = sdup(getoption("printer-location", d->num_options, d->options));
    h->is_default = d->is_default;
    freedests(n, dests);
    *phPrinter = h;
    return 1;
}

int GetPrinter(void *hPrinter, int level, void *pPrinter, int cbBuf, int *pcbNeeded)
{
    handle_t *h = hPrinter;
    PRINTER_INFO_2 *pi = pPrinter;
    char *p, **dst[5];
    int i, need = sizeof(PRINTER_INFO_2);
    if (!h || level != 2) { errno = 124; return 0; } /* ERROR_INVALID_LEVEL */
    for (i = 0; i < 5; i++) need += strlen(h->s[i]) + 1;
    *pcbNeeded = need;
    if (!pi || cbBuf < need) { errno = 122; return 0; } /* ERROR_INSUFFICIENT_BUFFER */
    memset(pi, 0, sizeof *pi);
    dst[0] = &pi->pPrinterName; dst[1] = &pi->pPortName; dst[2] = &pi->pDriverName;
    dst[3] = &pi->pComment; dst[4] = &pi->pLocation;
    p = (char *)(pi + 1);
    for (i = 0; i < 5; i++) { *dst[i] = strcpy(p, h->s[i]); p += strlen(p) + 1; }
    pi->Attributes = h->is_default ? 4 : 0; /* PRINTER_ATTRIBUTE_DEFAULT */
    return 1;
}

int ClosePrinter(void *hPrinter)
{
    handle_t *h = hPrinter;
    int i;
    if (!h) return 0;
    for (i = 0; i < 5; i++) free(h->s[i]);
    free(h);
    return 1;
}
