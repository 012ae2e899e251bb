/* Stand-in for the report renderer DLL (PrnReports_V1.dll / PrnReports_V2.dll): writes a PDF listing the report and its filters. */
#include <stdio.h>
#include <string.h>

static char pag[16384];
static size_t np;

/* UTF-8 to WinAnsi with PDF string escapes */
static void texto(const char *s) {
    const unsigned char *u = (const unsigned char *)(s ? s : "");
    while (*u && np < sizeof pag - 8) {
        unsigned c = *u++;
        if (c >= 0xC0 && c < 0xE0 && (*u & 0xC0) == 0x80) c = ((c & 0x1F) << 6) | (*u++ & 0x3F);
        if (c > 255) c = '?';
        if (c == '(' || c == ')' || c == '\\') pag[np++] = '\\';
        pag[np++] = (char)c;
    }
}

static void linea(int y, int tam, const char *a, const char *b, const char *c) {
    np += snprintf(pag + np, sizeof pag - np, "BT /F1 %d Tf 50 %d Td (", tam, y);
    texto(a); texto(b); texto(c);
    np += snprintf(pag + np, sizeof pag - np, ") Tj ET\n");
}

/* next item of a comma list; single quotes group and are dropped */
static const char *item(const char *s, char *out, size_t n) {
    size_t k = 0; int q = 0;
    if (!s || !*s) { *out = 0; return NULL; }
    for (; *s && (q || *s != ','); s++) {
        if (*s == '\'') { q = !q; continue; }
        if (k < n - 1) out[k++] = *s;
    }
    out[k] = 0;
    return *s ? s + 1 : s;
}

int ImprimirRPT(const char *sConecction, const char *sTypeRep, const char *sFormatName, const char *sPrinter,
                const char *sCopy, const char *sfldnames, const char *sfldvalues, const char *sOperadores, const char *sDevice) {
    char n[256], v[512], o[16], op[24];
    const char *pn = sfldnames, *pv = sfldvalues, *po = sOperadores;
    long off[6]; int y = 780, i;
    FILE *f;
    (void)sConecction; (void)sCopy;
    if (!sPrinter || !*sPrinter || !sDevice || strcmp(sDevice, "PDF") != 0) return 0;
    np = 0;
    linea(y, 16, "Reporte: ", sFormatName, "");
    linea(y -= 22, 10, "Tipo: ", sTypeRep, "");
    linea(y -= 22, 12, "Filtros:", "", "");
    while (pn && *pn && y > 60) {
        pn = item(pn, n, sizeof n); pv = item(pv, v, sizeof v); po = item(po, o, sizeof o);
        snprintf(op, sizeof op, " %s ", *o ? o : "=");
        linea(y -= 16, 10, n, op, v);
    }
    f = fopen(sPrinter, "wb");
    if (!f) return 0;
    fputs("%PDF-1.4\n", f);
    off[1] = ftell(f); fputs("1 0 obj <</Type /Catalog /Pages 2 0 R>> endobj\n", f);
    off[2] = ftell(f); fputs("2 0 obj <</Type /Pages /Kids [3 0 R] /Count 1>> endobj\n", f);
    off[3] = ftell(f); fputs("3 0 obj <</Type /Page /Parent 2 0 R /MediaBox [0 0 612 842] /Resources <</Font <</F1 4 0 R>>>> /Contents 5 0 R>> endobj\n", f);
    off[4] = ftell(f); fputs("4 0 obj <</Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding>> endobj\n", f);
    off[5] = ftell(f); fprintf(f, "5 0 obj <</Length %zu>> stream\n", np);
    fwrite(pag, 1, np, f);
    fputs("endstream endobj\n", f);
    long x = ftell(f);
    fputs("xref\n0 6\n0000000000 65535 f \n", f);
    for (i = 1; i < 6; i++) fprintf(f, "%010ld 00000 n \n", off[i]);
    fprintf(f, "trailer <</Size 6 /Root 1 0 R>>\nstartxref\n%ld\n%%%%EOF\n", x);
    fclose(f);
    return 1;
}
