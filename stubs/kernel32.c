/* Stand-in for the two kernel32.dll functions that modini declares, GetPrivateProfileStringA and
 * WritePrivateProfileStringA, for running under Mono, which has no kernel32. It does the INI work
 * itself: sections and keys match without regard to case, '\' counts as a path separator.
 * Build: gcc -shared -fPIC -o libkernel32.so kernel32.c; App.config maps kernel32.dll to it. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

static char *unix_path(const char *file)
{
    char *p = strdup(file), *c;
    for (c = p; *c; c++)
        if (*c == '\\') *c = '/';
    return p;
}

static char *read_all(const char *file)
{
    char *path = unix_path(file), *buf;
    FILE *f = fopen(path, "rb");
    long n;
    free(path);
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    n = ftell(f);
    fseek(f, 0, SEEK_SET);
    buf = malloc(n + 1);
    n = (long)fread(buf, 1, n, f);
    buf[n] = 0;
    fclose(f);
    return buf;
}

/* Trims the span [*s, *e) of blanks and line ends. */
static void trim(const char **s, const char **e)
{
    while (*s < *e && isspace((unsigned char)**s)) (*s)++;
    while (*e > *s && isspace((unsigned char)(*e)[-1])) (*e)--;
}

static int same(const char *s, const char *e, const char *name)
{
    return (size_t)(e - s) == strlen(name) && strncasecmp(s, name, e - s) == 0;
}

/* Walks the lines of buf. Sets *sect_end to the end of the last non-blank line of the section
 * (NULL when the section is absent) and returns the start of the key's line, or NULL. */
static const char *find(const char *buf, const char *app, const char *key, const char **sect_end,
                        const char **val, const char **val_end)
{
    const char *line = buf, *next, *s, *e, *eq;
    int in = 0;
    *sect_end = NULL;
    for (; *line; line = next) {
        next = strchr(line, '\n');
        next = next ? next + 1 : line + strlen(line);
        s = line;
        e = next;
        trim(&s, &e);
        if (s < e && *s == '[') {
            const char *ns = s + 1, *ne = memchr(s, ']', e - s);
            if (!ne) ne = e;
            trim(&ns, &ne);
            in = same(ns, ne, app);
            if (in) *sect_end = next;
            continue;
        }
        if (!in || s == e) continue;
        *sect_end = next;
        eq = memchr(s, '=', e - s);
        if (!eq) continue;
        {
            const char *ks = s, *ke = eq;
            trim(&ks, &ke);
            if (!same(ks, ke, key)) continue;
        }
        *val = eq + 1;
        *val_end = e;
        trim(val, val_end);
        return line;
    }
    return NULL;
}

unsigned int GetPrivateProfileStringA(const char *app, const char *key, const char *def,
                                      char *ret, unsigned int size, const char *file)
{
    char *buf = read_all(file);
    const char *sect_end, *val = def ? def : "", *val_end = val + strlen(val);
    size_t n;
    if (size == 0) { free(buf); return 0; }
    if (buf) find(buf, app, key, &sect_end, &val, &val_end); /* sets val only when found */
    n = val_end - val;
    if (n > size - 1) n = size - 1;
    memcpy(ret, val, n);
    ret[n] = 0;
    free(buf);
    return (unsigned int)n;
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *str, const char *file)
{
    char *buf = read_all(file), *path = unix_path(file);
    const char *sect_end, *line, *val, *val_end;
    FILE *f;
    if (!buf) buf = strdup("");
    line = find(buf, app, key, &sect_end, &val, &val_end);
    f = fopen(path, "wb");
    free(path);
    if (!f) { free(buf); return 0; }
    if (line) {
        /* replace the value, keep everything else */
        const char *rest = strchr(line, '\n');
        fwrite(buf, 1, line - buf, f);
        fprintf(f, "%s=%s\r\n", key, str);
        fputs(rest ? rest + 1 : "", f);
    } else if (sect_end) {
        fwrite(buf, 1, sect_end - buf, f);
        if (sect_end > buf && sect_end[-1] != '\n') fputs("\r\n", f);
        fprintf(f, "%s=%s\r\n", key, str);
        fputs(sect_end, f);
    } else {
        fputs(buf, f);
        if (*buf && buf[strlen(buf) - 1] != '\n') fputs("\r\n", f);
        fprintf(f, "[%s]\r\n%s=%s\r\n", app, key, str);
    }
    fclose(f);
    free(buf);
    return 1;
}
