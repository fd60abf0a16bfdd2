/* Stand-in for the private-profile (INI file) functions of Windows' kernel32.dll, which 008's ModPublics
 * (and 006, 009, 015, 018) declare with Lib "kernel32". Built as libkernel32.so, which Mono loads for
 * "kernel32" on Linux. Only the forms that the callers use: GetPrivateProfileStringA with a section and a
 * key, WritePrivateProfileStringA with a section, a key and a value. Sections and keys match without regard
 * to case; backslashes in the file name are read as slashes. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

static char *path_of(const char *file) {
    char *p = strdup(file), *c;
    for (c = p; *c; c++) if (*c == '\\') *c = '/';
    return p;
}

static char *trim(char *s) {
    char *e;
    while (isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

/* Reads the whole file; NULL when it can't be read. */
static char *read_all(const char *path) {
    FILE *f = fopen(path, "rb");
    long n;
    char *buf;
    if (!f) return NULL;
    fseek(f, 0, SEEK_END); n = ftell(f); fseek(f, 0, SEEK_SET);
    buf = malloc(n + 1);
    n = (long)fread(buf, 1, n, f); buf[n] = 0;
    fclose(f);
    return buf;
}

/* Is this line the header of the section? */
static int is_section(const char *line, const char *section) {
    char tmp[1024], *t, *end;
    strncpy(tmp, line, sizeof tmp - 1); tmp[sizeof tmp - 1] = 0;
    t = trim(tmp);
    if (*t != '[' || !(end = strchr(t, ']'))) return 0;
    *end = 0;
    return strcasecmp(trim(t + 1), section) == 0;
}

/* The value when the line is "key=value" for this key, else NULL. */
static char *value_of(char *line, const char *key) {
    char *eq = strchr(line, '=');
    if (!eq || *trim(line) == '[') return NULL;
    *eq = 0;
    if (strcasecmp(trim(line), key) != 0) { *eq = '='; return NULL; }
    return trim(eq + 1);
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def, char *ret, int size, const char *file) {
    char *path = path_of(file), *text = read_all(path), *line, *save = NULL, *found = NULL;
    int in = 0, n;
    if (text)
        for (line = strtok_r(text, "\r\n", &save); line && !found; line = strtok_r(NULL, "\r\n", &save)) {
            if (*trim(line) == '[') in = is_section(line, section);
            else if (in) found = value_of(line, key);
        }
    if (!found) found = (char *)(def ? def : "");
    n = (int)strlen(found);
    if (n > size - 1) n = size - 1;
    if (size > 0) { memcpy(ret, found, n); ret[n] = 0; }
    free(text); free(path);
    return n < 0 ? 0 : n;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value, const char *file) {
    char *path = path_of(file), *text = read_all(path), *line, *save = NULL;
    FILE *out;
    int in = 0, done = 0, seen = 0;
    char copy[4096];
    out = fopen(path, "wb");
    if (!out) { free(text); free(path); return 0; }
    if (text)
        for (line = strtok_r(text, "\r\n", &save); line; line = strtok_r(NULL, "\r\n", &save)) {
            strncpy(copy, line, sizeof copy - 1); copy[sizeof copy - 1] = 0;
            if (*trim(copy) == '[') {
                if (in && !done) { fprintf(out, "%s=%s\r\n", key, value); done = 1; }
                in = is_section(line, section);
                seen |= in;
            } else if (in && !done && value_of(copy, key)) {
                fprintf(out, "%s=%s\r\n", key, value); done = 1;
                continue;
            }
            fprintf(out, "%s\r\n", line);
        }
    if (!done) {
        if (!seen) fprintf(out, "[%s]\r\n", section);
        fprintf(out, "%s=%s\r\n", key, value);
    }
    fclose(out); free(text); free(path);
    return 1;
}
