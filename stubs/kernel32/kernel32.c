/*
 * Stand-in for the Windows profile-string API of kernel32.dll, which does not exist here.
 * Built as libkernel32.so beside the programs, where Mono finds it for IniClass's Declare
 * statements. Only the two entry points IniClass calls are served:
 *   GetPrivateProfileStringA  - read one key of a section, with a default
 *   WritePrivateProfileStringA - write one key, creating the file and the section as needed
 * Section and key names are matched case-insensitively; '\' in a path is read as '/'.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

#define MAX_LINES 4096

static char *fix_path(const char *path)
{
    char *p = strdup(path), *c;
    for (c = p; *c; c++)
        if (*c == '\\') *c = '/';
    return p;
}

static char *trim(char *s)
{
    char *e;
    while (isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = '\0';
    return s;
}

/* Reads the file into lines (without line ends); returns the count, or -1 when it is absent. */
static int read_lines(const char *path, char **lines, int *crlf)
{
    FILE *f = fopen(path, "rb");
    char buf[4096];
    int n = 0;
    if (!f) return -1;
    while (n < MAX_LINES && fgets(buf, sizeof buf, f)) {
        size_t len = strlen(buf);
        if (len && buf[len - 1] == '\n') buf[--len] = '\0';
        if (len && buf[len - 1] == '\r') { buf[--len] = '\0'; *crlf = 1; }
        lines[n++] = strdup(buf);
    }
    fclose(f);
    return n;
}

/* Is the line "[section]"? */
static int is_section(const char *line, const char *section)
{
    char tmp[4096], *t, *end;
    strncpy(tmp, line, sizeof tmp - 1);
    tmp[sizeof tmp - 1] = '\0';
    t = trim(tmp);
    if (*t != '[' || !(end = strchr(t, ']'))) return 0;
    *end = '\0';
    return section == NULL || strcasecmp(trim(t + 1), section) == 0;
}

/* If the line is "key=value" for this key, returns the value's start within the line. */
static const char *key_value(const char *line, const char *key)
{
    const char *eq = strchr(line, '=');
    const char *s = line, *e;
    if (!eq) return NULL;
    while (s < eq && isspace((unsigned char)*s)) s++;
    e = eq;
    while (e > s && isspace((unsigned char)e[-1])) e--;
    if ((size_t)(e - s) != strlen(key) || strncasecmp(s, key, e - s) != 0) return NULL;
    return eq + 1;
}

/* Finds the key in the section: sets *sec to the section's line (-1 if absent) and returns the
   key's line, or -1. *last is the last line that belongs to the section. */
static int find_key(char **lines, int n, const char *section, const char *key, int *sec, int *last)
{
    int i, found = -1;
    *sec = -1;
    *last = -1;
    for (i = 0; i < n; i++) {
        if (is_section(lines[i], NULL)) {
            if (*sec >= 0) break;
            if (is_section(lines[i], section)) *sec = *last = i;
            continue;
        }
        if (*sec < 0) continue;
        if (*trim(lines[i]) != '\0') *last = i;
        if (found < 0 && key_value(lines[i], key)) found = i;
    }
    return found;
}

static void free_lines(char **lines, int n)
{
    while (n > 0) free(lines[--n]);
}

unsigned int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                                      char *out, unsigned int size, const char *file)
{
    char *lines[MAX_LINES], *path, value[4096];
    int crlf = 0, n, sec, last, at;
    const char *src = def ? def : "";
    size_t len;
    unsigned int chars;

    if (!out || size == 0) return 0;
    path = fix_path(file ? file : "");
    n = read_lines(path, lines, &crlf);
    free(path);
    if (section && key && n > 0) {
        at = find_key(lines, n, section, key, &sec, &last);
        if (at >= 0) {
            strncpy(value, key_value(lines[at], key), sizeof value - 1);
            value[sizeof value - 1] = '\0';
            src = trim(value);
        }
    }
    len = strlen(src);
    if (len > size - 1) len = size - 1;
    memcpy(out, src, len);
    out[len] = '\0';
    if (n > 0) free_lines(lines, n);
    /* Mono hands strings over as UTF-8, and the caller cuts its buffer by characters:
       count the characters, not the bytes. */
    for (chars = 0; len > 0; len--)
        if ((out[len - 1] & 0xC0) != 0x80) chars++;
    return chars;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value,
                               const char *file)
{
    char *lines[MAX_LINES + 2], *path, entry[4096];
    int crlf = 0, n, sec, last, at, i;
    FILE *f;

    if (!section || !key || !value || !file) return 0;
    path = fix_path(file);
    n = read_lines(path, lines, &crlf);
    if (n < 0) n = 0;
    snprintf(entry, sizeof entry, "%s=%s", key, value);
    at = find_key(lines, n, section, key, &sec, &last);
    if (at >= 0) {
        free(lines[at]);
        lines[at] = strdup(entry);
    } else if (sec >= 0) {
        memmove(&lines[last + 2], &lines[last + 1], (n - last - 1) * sizeof(char *));
        lines[last + 1] = strdup(entry);
        n++;
    } else {
        char head[4096];
        snprintf(head, sizeof head, "[%s]", section);
        lines[n++] = strdup(head);
        lines[n++] = strdup(entry);
    }
    f = fopen(path, "wb");
    free(path);
    if (!f) {
        free_lines(lines, n);
        return 0;
    }
    for (i = 0; i < n; i++)
        fprintf(f, "%s%s", lines[i], crlf ? "\r\n" : "\n");
    fclose(f);
    free_lines(lines, n);
    return 1;
}
