/* kernel32 stand-in: GetPrivateProfileStringA, WritePrivateProfileStringA and Sleep, reading and writing INI files as Windows does. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>
#include <unistd.h>

/* The whole file, or NULL; the path with '\' turned into '/'. */
static char *load(const char *file, char *path)
{
    FILE *f;
    char *text;
    long n;
    size_t i;
    for (i = 0; file[i] && i < 4095; i++)
        path[i] = file[i] == '\\' ? '/' : file[i];
    path[i] = 0;
    if (!(f = fopen(path, "rb")))
        return NULL;
    fseek(f, 0, SEEK_END);
    n = ftell(f);
    rewind(f);
    text = calloc(n + 1, 1);
    if (fread(text, 1, n, f) != (size_t)n)
        n = 0;
    fclose(f);
    return text;
}

/* Trims [s, *e) of blanks and returns the new start. */
static const char *trim(const char *s, const char **e)
{
    while (s < *e && isspace((unsigned char)*s))
        s++;
    while (*e > s && isspace((unsigned char)(*e)[-1]))
        (*e)--;
    return s;
}

static int same(const char *s, const char *e, const char *name)
{
    return strlen(name) == (size_t)(e - s) && strncasecmp(s, name, e - s) == 0;
}

/* Walks the lines: calls back on each key line of the section (or on its header with key NULL); stops when the callback says so. */
typedef int (*visit)(const char *line, const char *key, const char *eq, const char *end, void *arg);

static void walk(const char *text, const char *section, visit cb, void *arg)
{
    const char *line = text, *end, *s, *e;
    int in = 0;
    while (*line) {
        end = line + strcspn(line, "\n");
        e = end;
        s = trim(line, &e);
        if (*s == '[') {
            const char *close = memchr(s, ']', e - s);
            const char *ce = close ? close : e;
            const char *cs = trim(s + 1, &ce);
            in = same(cs, ce, section);
            if (in && cb(line, NULL, NULL, end, arg))
                return;
        } else if (in && s < e && *s != ';') {
            const char *eq = memchr(s, '=', e - s);
            if (eq && cb(line, s, eq, end, arg))
                return;
        }
        line = *end ? end + 1 : end;
    }
}

struct find { const char *key; const char *vs, *ve; };

static int find_key(const char *line, const char *key, const char *eq, const char *end, void *arg)
{
    struct find *f = arg;
    const char *ke = eq, *ks;
    (void)line;
    if (!key)
        return 0;
    ks = trim(key, &ke);
    if (!same(ks, ke, f->key))
        return 0;
    f->ve = end;
    f->vs = trim(eq + 1, &f->ve);
    if (f->ve - f->vs >= 2 && (*f->vs == '"' || *f->vs == '\'') && f->ve[-1] == *f->vs) {
        f->vs++;
        f->ve--;
    }
    return 1;
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def, char *buf, int size, const char *file)
{
    char path[4096];
    char *text = load(file, path);
    struct find f = { key, NULL, NULL };
    const char *vs, *ve;
    int n;
    if (size <= 0)
        return 0;
    if (text && app && key)
        walk(text, app, find_key, &f);
    if (f.vs) {
        vs = f.vs;
        ve = f.ve;
    } else {
        ve = def ? def + strlen(def) : "";
        vs = trim(def ? def : "", &ve);
    }
    n = ve - vs < size - 1 ? (int)(ve - vs) : size - 1;
    memcpy(buf, vs, n);
    buf[n] = 0;
    free(text);
    return n;
}

struct place { const char *key; const char *at; const char *skip; };

/* Remembers where the new line goes: over the key's line, else after the section's last key. */
static int place_key(const char *line, const char *key, const char *eq, const char *end, void *arg)
{
    struct place *p = arg;
    const char *ke = eq, *ks;
    p->at = *end ? end + 1 : end;
    if (!key)
        return 0;
    ks = trim(key, &ke);
    if (!same(ks, ke, p->key))
        return 0;
    p->at = line;
    p->skip = *end ? end + 1 : end;
    return 1;
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *value, const char *file)
{
    char path[4096];
    char *text = load(file, path);
    const char *all = text ? text : "";
    const char *nl = strchr(all, '\r') || !text ? "\r\n" : "\n";
    struct place p = { key, NULL, NULL };
    FILE *f;
    if (!app || !key) {
        free(text);
        return 0;
    }
    walk(all, app, place_key, &p);
    if (!(f = fopen(path, "wb"))) {
        free(text);
        return 0;
    }
    if (p.at) {
        fwrite(all, 1, p.at - all, f);
        if (p.at > all && p.at[-1] != '\n')
            fputs(nl, f);
        if (value)
            fprintf(f, "%s=%s%s", key, value, nl);
        fputs(p.skip ? p.skip : p.at, f);
    } else if (value) {
        fputs(all, f);
        if (*all && all[strlen(all) - 1] != '\n')
            fputs(nl, f);
        fprintf(f, "[%s]%s%s=%s%s", app, nl, key, value, nl);
    } else {
        fputs(all, f);
    }
    fclose(f);
    free(text);
    return 1;
}

void Sleep(unsigned int ms)
{
    usleep(ms * 1000u);
}
