/*
 * Stand-in for two Windows DLLs that the program calls through Declare statements, for Mono on
 * Linux:
 *   KERNEL32.DLL  GetPrivateProfileStringA, WritePrivateProfileStringA (fenmeTia INIManager):
 *                 read and write real INI files ("[section]" lines, "key=value" lines, ';' comments).
 *   shell32.dll   SHGetFileInfo (frmDocuments01): finds no icon here and returns 0.
 * A '\' in a file path is taken as a folder separator. Section and key names match without regard
 * to case, as on Windows.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

typedef struct { char **line; int n; } Lines;

static char *unix_path(const char *p)
{
    char *s = strdup(p), *c;
    for (c = s; *c; c++) if (*c == '\\') *c = '/';
    return s;
}

static char *trim(char *s)
{
    char *e;
    while (isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

static Lines read_lines(const char *file)
{
    Lines l = { NULL, 0 };
    char buf[4096], *path = unix_path(file);
    FILE *f = fopen(path, "r");
    free(path);
    if (!f) return l;
    while (fgets(buf, sizeof buf, f)) {
        buf[strcspn(buf, "\r\n")] = 0;
        l.line = realloc(l.line, (l.n + 1) * sizeof *l.line);
        l.line[l.n++] = strdup(buf);
    }
    fclose(f);
    return l;
}

static void free_lines(Lines *l)
{
    int i;
    for (i = 0; i < l->n; i++) free(l->line[i]);
    free(l->line);
}

/* The section name of a "[name]" line (in tmp), or NULL. */
static char *section_of(const char *line, char *tmp, size_t size)
{
    char *s, *e;
    snprintf(tmp, size, "%s", line);
    s = trim(tmp);
    if (*s != '[' || !(e = strchr(s, ']'))) return NULL;
    *e = 0;
    return trim(s + 1);
}

/* The key of a "key=value" line (in tmp), with *value pointing into tmp, or NULL. */
static char *key_of(const char *line, char *tmp, size_t size, char **value)
{
    char *s, *eq;
    snprintf(tmp, size, "%s", line);
    s = trim(tmp);
    if (*s == ';' || !(eq = strchr(s, '='))) return NULL;
    *eq = 0;
    if (value) *value = trim(eq + 1);
    return trim(s);
}

/* Index of the line of key in section (key NULL: of the section line), -1 if missing; *end gets
   the index after the section's last key line. */
static int find(Lines *l, const char *app, const char *key, int *end)
{
    char tmp[4096], *name;
    int i, in = 0, at = -1;
    *end = -1;
    for (i = 0; i < l->n; i++) {
        if ((name = section_of(l->line[i], tmp, sizeof tmp))) {
            if (in) break;
            in = strcasecmp(name, app) == 0;
            if (in) { *end = i + 1; if (!key) at = i; }
        } else if (in) {
            if (key_of(l->line[i], tmp, sizeof tmp, NULL)) *end = i + 1;
            if (key && at < 0 && (name = key_of(l->line[i], tmp, sizeof tmp, NULL)) && strcasecmp(name, key) == 0)
                at = i;
        }
    }
    return at;
}

/* Mono hands the text over as UTF-8; the caller cuts its string at the returned length, which
   therefore counts the characters of its own (UTF-16) string. */
static unsigned int utf16_length(const char *s)
{
    unsigned int n = 0;
    for (; *s; s++) {
        unsigned char c = (unsigned char)*s;
        if ((c & 0xC0) != 0x80) n += c >= 0xF0 ? 2 : 1;
    }
    return n;
}

unsigned int GetPrivateProfileStringA(const char *app, const char *key, const char *def,
                                      char *buf, unsigned int size, const char *file)
{
    char tmp[4096], *value = NULL, *src;
    size_t len;
    int end, at = -1;
    Lines l = read_lines(file ? file : "");
    if (app && key) at = find(&l, app, key, &end);
    if (at >= 0) {
        key_of(l.line[at], tmp, sizeof tmp, &value);
        len = strlen(value);
        if (len >= 2 && (value[0] == '"' || value[0] == '\'') && value[len - 1] == value[0]) {
            value[len - 1] = 0;
            value++;
        }
        src = value;
    } else {
        snprintf(tmp, sizeof tmp, "%s", def ? def : "");
        len = strlen(tmp);
        while (len > 0 && tmp[len - 1] == ' ') tmp[--len] = 0;
        src = tmp;
    }
    free_lines(&l);
    if (!buf || size == 0) return 0;
    len = strlen(src);
    if (len > size - 1) len = size - 1;
    memcpy(buf, src, len);
    buf[len] = 0;
    return utf16_length(buf);
}

/* Writes key=value into section, creating the file, section or key; a NULL value deletes the key,
   a NULL key the whole section. */
int WritePrivateProfileStringA(const char *app, const char *key, const char *value, const char *file)
{
    Lines l;
    char *path, *line = NULL;
    int i, at, end, from = -1, to = -1;
    FILE *f;
    if (!app || !file) return 0;
    l = read_lines(file);
    at = find(&l, app, key, &end);
    if (!key) {
        if (at >= 0) { from = at; to = end; }
    } else if (!value) {
        if (at >= 0) { from = at; to = at + 1; }
    } else {
        line = malloc(strlen(key) + strlen(value) + 2);
        sprintf(line, "%s=%s", key, value);
        if (at >= 0) {
            free(l.line[at]);
            l.line[at] = line;
            line = NULL;
        } else if (end < 0) {
            l.line = realloc(l.line, (l.n + 2) * sizeof *l.line);
            l.line[l.n] = malloc(strlen(app) + 3);
            sprintf(l.line[l.n++], "[%s]", app);
            l.line[l.n++] = line;
            line = NULL;
        } else {
            l.line = realloc(l.line, (l.n + 1) * sizeof *l.line);
            memmove(l.line + end + 1, l.line + end, (l.n - end) * sizeof *l.line);
            l.line[end] = line;
            l.n++;
            line = NULL;
        }
    }
    path = unix_path(file);
    f = fopen(path, "w");
    free(path);
    if (f) {
        for (i = 0; i < l.n; i++)
            if (i < from || i >= to) fprintf(f, "%s\n", l.line[i]);
        fclose(f);
    }
    free_lines(&l);
    free(line);
    return f != NULL;
}

void *SHGetFileInfo(const char *path, unsigned int attributes, void *info, unsigned int size, unsigned int flags)
{
    return 0;
}
