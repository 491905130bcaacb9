/*
 * Stand-in for kernel32.dll (Windows) under Mono on Linux.
 * Only the entry points the program declares: GetLastError, CloseHandle, FormatMessageA and the INI
 * file functions GetPrivateProfileString / WritePrivateProfileString (plain, A and W names,
 * all taking UTF-8 strings as Mono marshals Ansi and Auto on Linux).
 * Mapped in by stubs/native/dllmap.config.
 */
#include <errno.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

unsigned int GetLastError(void) { return (unsigned int)errno; }

int CloseHandle(void *handle) { (void)handle; return 1; }

/* FORMAT_MESSAGE_FROM_SYSTEM: the system's text for the code */
unsigned int FormatMessageA(unsigned int flags, void *source, unsigned int id, unsigned int lang,
                            char *buf, unsigned int size, void *args)
{
    (void)flags; (void)source; (void)lang; (void)args;
    if (buf == NULL || size == 0) return 0;
    snprintf(buf, size, "%s", strerror((int)id));
    return (unsigned int)strlen(buf);
}

/* Windows paths: backslashes become slashes */
static char *unix_path(const char *p)
{
    char *s = strdup(p), *c;
    for (c = s; *c; c++) if (*c == '\\') *c = '/';
    return s;
}

static char *trim(char *s)
{
    char *e;
    while (*s && isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = '\0';
    return s;
}

/* the file as lines (line ends removed); NULL when it can't be read */
static char **read_lines(const char *file, int *count)
{
    char *path = unix_path(file), line[8192], **lines = NULL;
    FILE *f = fopen(path, "rb");
    int n = 0;
    free(path);
    *count = 0;
    if (f == NULL) return NULL;
    while (fgets(line, sizeof line, f)) {
        line[strcspn(line, "\r\n")] = '\0';
        lines = realloc(lines, sizeof(char *) * (n + 1));
        lines[n++] = strdup(line);
    }
    fclose(f);
    *count = n;
    return lines;
}

static void free_lines(char **lines, int n)
{
    int i;
    for (i = 0; i < n; i++) free(lines[i]);
    free(lines);
}

/* is line i the header of section app? */
static int is_section(const char *line, const char *app)
{
    char *copy = strdup(line), *t = trim(copy), *end;
    int hit = 0;
    if (*t == '[' && (end = strchr(t, ']')) != NULL) {
        *end = '\0';
        hit = app == NULL || strcasecmp(trim(t + 1), app) == 0;
    }
    free(copy);
    return hit;
}

/* is line the entry key=...? the value is returned through value (malloc'ed) */
static int is_key(const char *line, const char *key, char **value)
{
    char *copy = strdup(line), *eq = strchr(copy, '=');
    int hit = 0;
    if (eq != NULL) {
        *eq = '\0';
        if (strcasecmp(trim(copy), key) == 0) {
            hit = 1;
            if (value != NULL) *value = strdup(trim(eq + 1));
        }
    }
    free(copy);
    return hit;
}

static unsigned int copy_out(const char *src, char *buf, unsigned int size)
{
    size_t len = strlen(src);
    if (size == 0) return 0;
    if (len > size - 1) len = size - 1;
    memcpy(buf, src, len);
    buf[len] = '\0';
    return (unsigned int)len;
}

unsigned int GetPrivateProfileStringA(const char *app, const char *key, const char *def,
                                      char *buf, unsigned int size, const char *file)
{
    int n, i, in = 0;
    unsigned int len;
    char **lines = read_lines(file, &n), *value = NULL, *v;
    for (i = 0; i < n && value == NULL; i++) {
        if (is_section(lines[i], NULL)) in = is_section(lines[i], app);
        else if (in) is_key(lines[i], key, &value);
    }
    free_lines(lines, n);
    if (value == NULL) {
        char *d = strdup(def ? def : "");
        len = copy_out(trim(d), buf, size);
        free(d);
        return len;
    }
    v = value;
    len = strlen(v);
    /* surrounding quotes are dropped, as Windows does */
    if (len >= 2 && (v[0] == '"' || v[0] == '\'') && v[len - 1] == v[0]) {
        v[len - 1] = '\0';
        v++;
    }
    len = copy_out(v, buf, size);
    free(value);
    return len;
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *value, const char *file)
{
    int n, i, start = -1, end = -1, found = -1, added = 0;
    char **lines = read_lines(file, &n), *path;
    FILE *f;
    if (app == NULL) { free_lines(lines, n); return 0; }
    for (i = 0; i < n; i++) {
        if (is_section(lines[i], NULL)) {
            if (start >= 0 && end < 0) end = i;
            if (start < 0 && is_section(lines[i], app)) start = i;
        } else if (start >= 0 && end < 0 && key != NULL && found < 0 && is_key(lines[i], key, NULL)) {
            found = i;
        }
    }
    if (start >= 0 && end < 0) end = n;
    path = unix_path(file);
    f = fopen(path, "wb");
    free(path);
    if (f == NULL) { free_lines(lines, n); return 0; }
    for (i = 0; i < n; i++) {
        if (key == NULL && i >= start && i < end) continue;           /* the section is removed */
        if (i == found) {
            if (value != NULL) fprintf(f, "%s=%s\r\n", key, value);   /* NULL removes the key */
            continue;
        }
        fprintf(f, "%s\r\n", lines[i]);
        /* a new key goes after the last non-blank line of its section */
        if (key != NULL && value != NULL && found < 0 && !added && start >= 0 && i >= start && i < end) {
            int j = i + 1;
            while (j < end && trim(lines[j])[0] == '\0') j++;
            if (j == end) { fprintf(f, "%s=%s\r\n", key, value); added = 1; }
        }
    }
    if (start < 0 && key != NULL && value != NULL)
        fprintf(f, "[%s]\r\n%s=%s\r\n", app, key, value);
    fclose(f);
    free_lines(lines, n);
    return 1;
}

unsigned int GetPrivateProfileString(const char *a, const char *k, const char *d, char *b, unsigned int s, const char *f)
{ return GetPrivateProfileStringA(a, k, d, b, s, f); }
unsigned int GetPrivateProfileStringW(const char *a, const char *k, const char *d, char *b, unsigned int s, const char *f)
{ return GetPrivateProfileStringA(a, k, d, b, s, f); }
int WritePrivateProfileString(const char *a, const char *k, const char *v, const char *f)
{ return WritePrivateProfileStringA(a, k, v, f); }
int WritePrivateProfileStringW(const char *a, const char *k, const char *v, const char *f)
{ return WritePrivateProfileStringA(a, k, v, f); }
