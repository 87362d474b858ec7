/* Stand-in for EZTW32.DLL, the Windows TWAIN library that drives the scanner, which is not here.
 * Its scanner: the document on the glass is the picture file named by the environment variable
 * FOTOFIRMA_SCANNER. Built by eztw32.targets as libEZTW32.DLL.so, the name Mono looks for. */
#include <stdio.h>
#include <stdlib.h>

/* Scans the document into file: 0 when it is written, -1 when there is no document. */
int TWAIN_AcquireToFilename(int hwndApp, const char *file)
{
    const char *document = getenv("FOTOFIRMA_SCANNER");
    FILE *in, *out;
    char buffer[65536];
    size_t n;
    (void)hwndApp;
    if (document == NULL || (in = fopen(document, "rb")) == NULL)
        return -1;
    if ((out = fopen(file, "wb")) == NULL) {
        fclose(in);
        return -1;
    }
    while ((n = fread(buffer, 1, sizeof buffer, in)) > 0)
        fwrite(buffer, 1, n, out);
    fclose(in);
    fclose(out);
    return 0;
}

/* The source dialog: the one source there is gets chosen. */
int TWAIN_SelectImageSource(void *hwndApp)
{
    (void)hwndApp;
    return 1;
}
