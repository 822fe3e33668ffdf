/*
 * Stand-in for the winspool.drv calls of RawPrinterHelper (003 LorbeVik.vb): raw printing of
 * D.M.P. bills (OpenPrinterW, StartDocPrinterW, StartPagePrinter, WritePrinter,
 * EndPagePrinter, EndDocPrinter, ClosePrinter), and of WavesPrinterSetupForm.GetPrinterInfo
 * (001): GetPrinterW level 2, which names the printer and gives as its port the spool folder
 * its documents go to. Windows hands the bytes to the printer's
 * spooler; here each document becomes a file in the spool folder, named after the printer and
 * the job: $WINSPOOL_DIR, or ./spool under the working folder, e.g. spool/EPSON_LX-300-1.prn.
 * Mono loads it in place of winspool.Drv through the dllmap in LorbeVik's App.config; the
 * build compiles it into the program's folder as libwinspool.so.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>

typedef struct {
    char name[256];
    unsigned short wname[256];
    FILE *out;
} printer_t;

/* PRINTER_INFO_2W: the strings are UTF-16 and follow the structure in the caller's buffer. */
typedef struct {
    unsigned short *pServerName, *pPrinterName, *pShareName, *pPortName, *pDriverName, *pComment, *pLocation;
    void *pDevMode;
    unsigned short *pSepFile, *pPrintProcessor, *pDatatype, *pParameters;
    void *pSecurityDescriptor;
    unsigned int Attributes, Priority, DefaultPriority, StartTime, UntilTime, Status, cJobs, AveragePPM;
} PRINTER_INFO_2W;

typedef struct {
    const unsigned short *pDocName;
    const unsigned short *pOutputFile;
    const unsigned short *pDataType;
} DOCINFOW;

static int job_no;

static const char *spool_dir(void)
{
    const char *dir = getenv("WINSPOOL_DIR");
    return (dir && *dir) ? dir : "spool";
}

/* UTF-16 printer name to a file-name-safe ASCII name. */
static void safe_name(const unsigned short *w, char *out, size_t n)
{
    size_t i = 0;
    if (w)
        for (; w[i] && i + 1 < n; i++) {
            unsigned short c = w[i];
            out[i] = ((c >= '0' && c <= '9') || (c >= 'A' && c <= 'Z') || (c >= 'a' && c <= 'z') || c == '-' || c == '.') ? (char)c : '_';
        }
    out[i] = 0;
    if (i == 0)
        strcpy(out, "printer");
}

int OpenPrinterW(const unsigned short *pPrinterName, void **phPrinter, void *pDefault)
{
    (void)pDefault;
    printer_t *p = calloc(1, sizeof(printer_t));
    if (!p)
        return 0;
    safe_name(pPrinterName, p->name, sizeof p->name);
    if (pPrinterName) {
        size_t i = 0;
        for (; pPrinterName[i] && i + 1 < 256; i++)
            p->wname[i] = pPrinterName[i];
        p->wname[i] = 0;
    }
    *phPrinter = p;
    return 1;
}

int StartDocPrinterW(void *hPrinter, unsigned int Level, DOCINFOW *pDocInfo)
{
    (void)Level;
    (void)pDocInfo;
    printer_t *p = hPrinter;
    const char *dir = spool_dir();
    char path[1024];
    if (!p)
        return 0;
    mkdir(dir, 0777);
    snprintf(path, sizeof path, "%s/%s-%d.prn", dir, p->name, ++job_no);
    p->out = fopen(path, "wb");
    return p->out ? job_no : 0;
}

int StartPagePrinter(void *hPrinter)
{
    printer_t *p = hPrinter;
    return p && p->out ? 1 : 0;
}

int WritePrinter(void *hPrinter, const void *pBuf, unsigned int cbBuf, unsigned int *pcWritten)
{
    printer_t *p = hPrinter;
    size_t n;
    if (!p || !p->out)
        return 0;
    n = fwrite(pBuf, 1, cbBuf, p->out);
    if (pcWritten)
        *pcWritten = (unsigned int)n;
    return n == cbBuf;
}

int EndPagePrinter(void *hPrinter)
{
    printer_t *p = hPrinter;
    return p && p->out ? fflush(p->out) == 0 : 0;
}

int EndDocPrinter(void *hPrinter)
{
    printer_t *p = hPrinter;
    int ok;
    if (!p || !p->out)
        return 0;
    ok = fclose(p->out) == 0;
    p->out = NULL;
    return ok;
}

int ClosePrinter(void *hPrinter)
{
    printer_t *p = hPrinter;
    if (!p)
        return 0;
    if (p->out)
        fclose(p->out);
    free(p);
    return 1;
}

/* Level 2 only. With too small a buffer it sets *pcbNeeded and fails, as Windows does. */
int GetPrinterW(void *hPrinter, unsigned int Level, unsigned char *pPrinter, unsigned int cbBuf, unsigned int *pcbNeeded)
{
    printer_t *p = hPrinter;
    char port[1024];
    size_t nlen = 0, plen, need, i;
    unsigned short *w;
    PRINTER_INFO_2W *pi;
    if (!p || Level != 2)
        return 0;
    snprintf(port, sizeof port, "%s/", spool_dir());
    while (p->wname[nlen])
        nlen++;
    plen = strlen(port);
    need = sizeof(PRINTER_INFO_2W) + (nlen + 1 + plen + 1) * sizeof(unsigned short);
    if (pcbNeeded)
        *pcbNeeded = (unsigned int)need;
    if (!pPrinter || cbBuf < need)
        return 0;
    memset(pPrinter, 0, need);
    pi = (PRINTER_INFO_2W *)pPrinter;
    w = (unsigned short *)(pPrinter + sizeof(PRINTER_INFO_2W));
    pi->pPrinterName = w;
    for (i = 0; i < nlen; i++)
        *w++ = p->wname[i];
    *w++ = 0;
    pi->pPortName = w;
    for (i = 0; i < plen; i++)
        *w++ = (unsigned char)port[i];
    *w = 0;
    pi->Priority = pi->DefaultPriority = 1;
    return 1;
}
