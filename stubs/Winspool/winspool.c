/*
 * Stand-in for the winspool.drv calls of RawPrinterHelper (003 LorbeVik.vb): raw printing of
 * D.M.P. bills (OpenPrinterW, StartDocPrinterW, StartPagePrinter, WritePrinter,
 * EndPagePrinter, EndDocPrinter, ClosePrinter). Windows hands the bytes to the printer's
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
    FILE *out;
} printer_t;

typedef struct {
    const unsigned short *pDocName;
    const unsigned short *pOutputFile;
    const unsigned short *pDataType;
} DOCINFOW;

static int job_no;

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
    *phPrinter = p;
    return 1;
}

int StartDocPrinterW(void *hPrinter, unsigned int Level, DOCINFOW *pDocInfo)
{
    (void)Level;
    (void)pDocInfo;
    printer_t *p = hPrinter;
    const char *dir = getenv("WINSPOOL_DIR");
    char path[1024];
    if (!p)
        return 0;
    if (!dir || !*dir)
        dir = "spool";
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
