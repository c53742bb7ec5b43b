/* Stand-in for the INI profile calls of Windows' kernel32.dll, which Mono lacks.
 * Built as libkernel32.so (build.sh); Mono loads it for Declare ... Lib "kernel32".
 * Holds only the ANSI calls that DeINIs declares:
 * GetPrivateProfileStringA and WritePrivateProfileStringA (Mono hands char* in UTF-8).
 * Sections and keys match without regard to case, as on Windows.
 * Mono copies each string argument back by its length in characters, so a non-ASCII character in
 * a section, key, value or file name passed in makes Mono throw after the call; read values may
 * hold any UTF-8 text. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

static char *trim(char *s) {
    char *e;
    while (isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

/* Reads the file into an array of lines (without line ends); returns the line count or -1. */
static int leer_lineas(const char *archivo, char ***lineas) {
    FILE *f = fopen(archivo, "rb");
    char buf[4096];
    int n = 0, cap = 16;
    if (!f) return -1;
    *lineas = malloc(cap * sizeof(char *));
    while (fgets(buf, sizeof buf, f)) {
        size_t l = strlen(buf);
        while (l && (buf[l - 1] == '\n' || buf[l - 1] == '\r')) buf[--l] = 0;
        if (n == cap) *lineas = realloc(*lineas, (cap *= 2) * sizeof(char *));
        (*lineas)[n++] = strdup(buf);
    }
    fclose(f);
    return n;
}

static void liberar(char **lineas, int n) {
    for (int i = 0; i < n; i++) free(lineas[i]);
    free(lineas);
}

/* Section header "[name]" → 1 and copies the trimmed name into nombre. */
static int es_seccion(const char *linea, char *nombre, size_t tam) {
    char tmp[4096], *t, *c;
    snprintf(tmp, sizeof tmp, "%s", linea);
    t = trim(tmp);
    if (*t != '[' || !(c = strchr(t, ']'))) return 0;
    *c = 0;
    snprintf(nombre, tam, "%s", trim(t + 1));
    return 1;
}

/* "key=value" with the given key → pointer to the value inside linea, else NULL. */
static char *valor_de(char *linea, const char *llave, char *copia, size_t tam) {
    char *ig;
    snprintf(copia, tam, "%s", linea);
    ig = strchr(copia, '=');
    if (!ig) return NULL;
    *ig = 0;
    if (strcasecmp(trim(copia), llave) != 0) return NULL;
    return trim(ig + 1);
}

/* Copies whole UTF-8 characters that fit in tam-1 bytes and returns how many characters were
 * copied: the caller cuts its string by that count, as it would by an ANSI byte count. */
static unsigned int copiar(char *dest, unsigned int tam, const char *origen) {
    size_t l = strlen(origen);
    unsigned int car = 0;
    if (tam == 0) return 0;
    if (l > tam - 1) {
        l = tam - 1;
        while (l && ((unsigned char)origen[l] & 0xC0) == 0x80) l--;
    }
    memcpy(dest, origen, l);
    dest[l] = 0;
    for (size_t i = 0; i < l; i++) car += ((unsigned char)dest[i] & 0xC0) != 0x80;
    return car;
}

unsigned int GetPrivateProfileStringA(const char *seccion, const char *llave, const char *defecto,
                                      char *devuelto, unsigned int tam, const char *archivo) {
    char **lineas, nombre[4096], copia[4096], *v;
    int n, dentro = 0;
    unsigned int r;
    if (!defecto) defecto = "";
    if (!seccion || !llave || (n = leer_lineas(archivo, &lineas)) < 0)
        return copiar(devuelto, tam, defecto);
    for (int i = 0; i < n; i++) {
        if (es_seccion(lineas[i], nombre, sizeof nombre)) { dentro = strcasecmp(nombre, seccion) == 0; continue; }
        if (dentro && (v = valor_de(lineas[i], llave, copia, sizeof copia))) {
            r = copiar(devuelto, tam, v);
            liberar(lineas, n);
            return r;
        }
    }
    liberar(lineas, n);
    return copiar(devuelto, tam, defecto);
}

/* A NULL key removes the section, a NULL value removes the key; otherwise the key is set,
 * added at the end of its section, or added with a new section at the end of the file. */
int WritePrivateProfileStringA(const char *seccion, const char *llave, const char *valor, const char *archivo) {
    char **lineas = NULL, nombre[4096], copia[4096];
    int n, dentro = 0, hecho = 0, fin_seccion = -1;
    FILE *f;
    if (!seccion || !archivo) return 0;
    n = leer_lineas(archivo, &lineas);
    if (n < 0) n = 0;
    f = fopen(archivo, "wb");
    if (!f) { if (lineas) liberar(lineas, n); return 0; }
    for (int i = 0; i < n; i++) {
        if (es_seccion(lineas[i], nombre, sizeof nombre)) {
            if (dentro && !hecho && llave && valor) { fprintf(f, "%s=%s\r\n", llave, valor); hecho = 1; }
            dentro = strcasecmp(nombre, seccion) == 0;
            if (dentro) { fin_seccion = i; if (!llave) continue; }
        } else if (dentro && !llave) {
            continue;
        } else if (dentro && valor_de(lineas[i], llave, copia, sizeof copia)) {
            if (valor && !hecho) fprintf(f, "%s=%s\r\n", llave, valor);
            hecho = 1;
            continue;
        }
        fprintf(f, "%s\r\n", lineas[i]);
    }
    if (llave && valor && !hecho) {
        if (!(dentro && fin_seccion >= 0)) fprintf(f, "[%s]\r\n", seccion);
        fprintf(f, "%s=%s\r\n", llave, valor);
    }
    fclose(f);
    if (lineas) liberar(lineas, n);
    return 1;
}
