/*
 * Stand-in for the two kernel32.dll INI functions that 回線監視ini (PutIni/GetIni) calls:
 * GetPrivateProfileString and WritePrivateProfileString, for running the gadget under Mono on Linux.
 * Mono maps kernel32.dll to the runtime itself, so this library is loaded with LD_PRELOAD.
 *
 * INI rules kept: sections and keys match without regard to case, a missing key gives the default,
 * a write creates the file, the section or the key, or replaces the value in place, the return value
 * is the length copied, and '\' in the file name is taken as '/'.
 *
 * Mono passes each VB "ByVal As String" argument as a buffer it copies back after the call, reading
 * as many bytes as the string had characters as UTF-8. So every input string is rewritten in place
 * to one byte per character (ASCII kept, each other character becomes '?') before returning.
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

static char *dup_path(const char *name)
{
    char *p = strdup(name);
    for (char *c = p; *c; c++)
        if (*c == '\\') *c = '/';
    return p;
}

/* One byte per character, so Mono's copy-back reads valid UTF-8. */
static void narrow(char *s)
{
    char *out = s;
    if (!s) return;
    for (unsigned char *in = (unsigned char *)s; *in;) {
        if (*in < 0x80) { *out++ = (char)*in++; continue; }
        *out++ = '?';
        in++;
        while ((*in & 0xC0) == 0x80) in++;
    }
    *out = '\0';
}

static char *read_file(const char *path, long *len)
{
    FILE *f = fopen(path, "rb");
    char *buf;
    *len = 0;
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    *len = ftell(f);
    fseek(f, 0, SEEK_SET);
    buf = malloc(*len + 1);
    *len = (long)fread(buf, 1, *len, f);
    buf[*len] = '\0';
    fclose(f);
    return buf;
}

static char *trim(char *s, char *end)
{
    while (s < end && isspace((unsigned char)*s)) s++;
    while (end > s && isspace((unsigned char)end[-1])) end--;
    *end = '\0';
    return s;
}

/* Walks the lines of text. For the line holding `key` in `section` it gives the value and the
 * line's bounds; with no such key it gives the end of the section (or NULL: no section). */
static int find_key(char *text, const char *section, const char *key,
                    char **line_start, char **line_end, char **value, char **section_end)
{
    int in_section = 0;
    char *p = text;
    *section_end = NULL;
    while (*p) {
        char *eol = strchr(p, '\n');
        char *next = eol ? eol + 1 : p + strlen(p);
        size_t n = (size_t)(next - p);
        char *line = malloc(n + 1), *t;
        memcpy(line, p, n);
        line[n] = '\0';
        t = trim(line, line + n);
        if (*t == '[') {
            char *close = strchr(t, ']');
            if (close) *close = '\0';
            in_section = strcasecmp(trim(t + 1, t + strlen(t)), section) == 0;
            if (in_section) *section_end = next;
        } else if (in_section && *t && *t != ';') {
            char *eq = strchr(t, '=');
            if (eq) {
                *eq = '\0';
                if (strcasecmp(trim(t, eq), key) == 0) {
                    *line_start = p;
                    *line_end = next;
                    *value = strdup(trim(eq + 1, eq + 1 + strlen(eq + 1)));
                    free(line);
                    return 1;
                }
            }
            *section_end = next;
        } else if (in_section) {
            *section_end = next;
        }
        free(line);
        p = next;
    }
    return 0;
}

int GetPrivateProfileString(char *app, char *key, char *def, char *ret, int size, char *file)
{
    char *path = dup_path(file), *text, *ls, *le, *value = NULL, *se;
    const char *src = def ? def : "";
    long len;
    int n;
    text = read_file(path, &len);
    if (text && find_key(text, app, key, &ls, &le, &value, &se)) src = value;
    n = (int)strlen(src);
    if (size <= 0) n = 0;
    else if (n > size - 1) n = size - 1;
    if (size > 0) {
        memcpy(ret, src, n);
        ret[n] = '\0';
    }
    free(value);
    free(text);
    free(path);
    narrow(app);
    narrow(key);
    narrow(def);
    narrow(file);
    return n;
}

int WritePrivateProfileString(char *app, char *key, char *value, char *file)
{
    char *path = dup_path(file), *text, *ls, *le, *old = NULL, *se;
    long len;
    FILE *f;
    int ok = 0;
    text = read_file(path, &len);
    if (!text) text = strdup("");
    f = fopen(path, "wb");
    if (f) {
        if (find_key(text, app, key, &ls, &le, &old, &se)) {
            /* replace the key's line in place */
            fwrite(text, 1, ls - text, f);
            fprintf(f, "%s=%s\r\n", key, value);
            fputs(le, f);
        } else if (se) {
            /* add the key at the end of its section */
            fwrite(text, 1, se - text, f);
            if (se > text && se[-1] != '\n') fputs("\r\n", f);
            fprintf(f, "%s=%s\r\n", key, value);
            fputs(se, f);
        } else {
            /* new section at the end of the file */
            fputs(text, f);
            if (len > 0 && text[len - 1] != '\n') fputs("\r\n", f);
            fprintf(f, "[%s]\r\n%s=%s\r\n", app, key, value);
        }
        ok = fclose(f) == 0;
    }
    free(old);
    free(text);
    free(path);
    narrow(app);
    narrow(key);
    narrow(value);
    narrow(file);
    return ok;
}
