/* Stand-in for the registry functions of Windows' advapi32.dll that 015 calls (Win32ApiRegistration,
 * Win32ApiDeclare: Lib "advapi32"): RegCreateKeyA, RegOpenKeyA, RegCloseKey, RegFlushKey, RegQueryValueExA and
 * RegSetValueExA with string values. Built as libadvapi32.so, which Mono loads for "advapi32" on Linux.
 * It keeps HKEY_CURRENT_USER as Mono's own registry does: a key is a folder under ~/.mono/registry/CurrentUser
 * (its path lower-cased, as Mono keeps it) and its values are in that folder's values.xml, so what 015 writes
 * here is what Microsoft.Win32.Registry reads under Mono, and back. Handles are 32-bit, as 015 declares them.
 * A string value is the text up to its null: 015 gives its length in characters, and Mono hands the text over
 * in UTF-8. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>
#include <sys/stat.h>

#define HKEY_CURRENT_USER ((int)0x80000001)
#define ERROR_SUCCESS 0
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_INVALID_HANDLE 6
#define ERROR_NOT_SUPPORTED 50
#define ERROR_INVALID_PARAMETER 87
#define ERROR_MORE_DATA 234
#define REG_SZ 1
#define REG_EXPAND_SZ 2
#define REG_DWORD 4
#define MAX_KEYS 256

static char *keys[MAX_KEYS];  /* the folder of each open key; its handle is its index + 1 */

/* The folder of an open or predefined key, or NULL. */
static const char *folder_of(int hkey) {
    static char root[4096];
    if (hkey == HKEY_CURRENT_USER) {
        snprintf(root, sizeof root, "%s/.mono/registry/CurrentUser", getenv("HOME") ? getenv("HOME") : ".");
        return root;
    }
    return hkey > 0 && hkey <= MAX_KEYS ? keys[hkey - 1] : NULL;
}

/* Opens (and with create, makes) the subkey's folder, and gives its handle. */
static int open_key(int hkey, const char *subkey, int *result, int create) {
    const char *parent = folder_of(hkey);
    char path[4096], *c;
    struct stat st;
    int i, n;
    if (!parent || !result) return !parent ? ERROR_INVALID_HANDLE : ERROR_INVALID_PARAMETER;
    n = snprintf(path, sizeof path, "%s/%s", parent, subkey ? subkey : "");
    for (c = path + strlen(parent) + 1; *c; c++) *c = *c == '\\' ? '/' : tolower((unsigned char)*c);
    while (n > 0 && path[n - 1] == '/') path[--n] = 0;
    if (create)
        for (c = path + 1; ; c++)
            if (*c == '/' || !*c) {
                char end = *c;
                *c = 0; mkdir(path, 0755); *c = end;
                if (!end) break;
            }
    if (stat(path, &st) != 0 || !S_ISDIR(st.st_mode)) return ERROR_FILE_NOT_FOUND;
    for (i = 0; i < MAX_KEYS && keys[i]; i++) ;
    if (i == MAX_KEYS) return ERROR_INVALID_HANDLE;
    keys[i] = strdup(path);
    *result = i + 1;
    return ERROR_SUCCESS;
}

int RegOpenKeyA(int hkey, const char *subkey, int *result) { return open_key(hkey, subkey, result, 0); }
int RegCreateKeyA(int hkey, const char *subkey, int *result) { return open_key(hkey, subkey, result, 1); }

int RegCloseKey(int hkey) {
    if (hkey <= 0 || hkey > MAX_KEYS || !keys[hkey - 1]) return hkey == HKEY_CURRENT_USER ? 0 : ERROR_INVALID_HANDLE;
    free(keys[hkey - 1]); keys[hkey - 1] = NULL;
    return ERROR_SUCCESS;
}

/* Each value is written to its file when it is set. */
int RegFlushKey(int hkey) { return folder_of(hkey) ? ERROR_SUCCESS : ERROR_INVALID_HANDLE; }

/* The key's values.xml, whole; an empty text when it has none. */
static char *read_values(const char *folder) {
    char path[4200], *buf;
    long n = 0;
    FILE *f;
    snprintf(path, sizeof path, "%s/values.xml", folder);
    f = fopen(path, "rb");
    if (f) { fseek(f, 0, SEEK_END); n = ftell(f); fseek(f, 0, SEEK_SET); }
    buf = calloc(n + 1, 1);
    if (f) { n = (long)fread(buf, 1, n, f); buf[n] = 0; fclose(f); }
    return buf;
}

/* The text [s, end) with XML's five entities replaced, into out. */
static void unescape(const char *s, const char *end, char *out) {
    static const char *ent[] = {"&lt;", "<", "&gt;", ">", "&amp;", "&", "&quot;", "\"", "&apos;", "'"};
    int i;
    while (s < end) {
        for (i = 0; i < 10; i += 2)
            if (!strncmp(s, ent[i], strlen(ent[i]))) { *out++ = *ent[i + 1]; s += strlen(ent[i]); break; }
        if (i == 10) *out++ = *s++;
    }
    *out = 0;
}

/* The attribute's value in the tag that ends at end, unescaped, into out (of size bytes). */
static int attribute(const char *tag, const char *end, const char *name, char *out, size_t size) {
    char key[32];
    const char *v, *q;
    snprintf(key, sizeof key, "%s=\"", name);
    if (!(v = strstr(tag, key)) || v > end) return 0;
    v += strlen(key);
    if (!(q = strchr(v, '"')) || (size_t)(q - v) >= size) return 0;
    unescape(v, q, out);
    return 1;
}

/* Finds the value element of that name: its start, its end (after </value> or />), its type and text. */
static char *find_value(char *xml, const char *name, char **after, char *type, char *text) {
    char *v, *gt, *close, vname[1024];
    for (v = strstr(xml, "<value"); v; v = strstr(v + 1, "<value")) {
        if (!(gt = strchr(v, '>'))) return NULL;
        if (!attribute(v, gt, "name", vname, sizeof vname) || strcasecmp(vname, name ? name : "")) continue;
        if (!attribute(v, gt, "type", type, 64)) strcpy(type, "string");
        if (gt[-1] == '/') { *text = 0; *after = gt + 1; return v; }
        if (!(close = strstr(gt, "</value>"))) return NULL;
        unescape(gt + 1, close, text);
        *after = close + strlen("</value>");
        return v;
    }
    return NULL;
}

int RegQueryValueExA(int hkey, const char *name, int reserved, int *type, unsigned char *data, int *size) {
    const char *folder = folder_of(hkey);
    char *xml, *after, vtype[64];
    int t, n, rc = ERROR_SUCCESS, number;
    if (!folder) return ERROR_INVALID_HANDLE;
    xml = read_values(folder);
    char *text = malloc(strlen(xml) + 1);
    if (!find_value(xml, name, &after, vtype, text)) rc = ERROR_FILE_NOT_FOUND;
    else {
        t = !strcmp(vtype, "string") ? REG_SZ : !strcmp(vtype, "expand") ? REG_EXPAND_SZ : !strcmp(vtype, "int") ? REG_DWORD : 0;
        if (!t) rc = ERROR_NOT_SUPPORTED;  /* binary, multi-string and qword values: 015 keeps none */
        else {
            if (t == REG_DWORD) { number = atoi(text); memcpy(text, &number, 4); n = 4; }
            else n = (int)strlen(text) + 1;
            if (type) *type = t;
            if (data && !size) rc = ERROR_INVALID_PARAMETER;
            else if (data && *size < n) rc = ERROR_MORE_DATA;
            else if (data) memcpy(data, text, n);
            if (size) *size = n;
        }
    }
    free(text); free(xml);
    return rc;
}

static void write_escaped(FILE *f, const char *s) {
    for (; *s; s++)
        switch (*s) {
        case '<': fputs("&lt;", f); break;
        case '>': fputs("&gt;", f); break;
        case '&': fputs("&amp;", f); break;
        case '"': fputs("&quot;", f); break;
        case '\'': fputs("&apos;", f); break;
        default: fputc(*s, f);
        }
}

int RegSetValueExA(int hkey, const char *name, int reserved, int type, const char *data, int size) {
    const char *folder = folder_of(hkey);
    char *xml, *text, *start, *after = NULL, vtype[64], path[4200], *v, *end;
    FILE *f;
    if (!folder) return ERROR_INVALID_HANDLE;
    if (type != REG_SZ && type != REG_EXPAND_SZ) return ERROR_NOT_SUPPORTED;
    xml = read_values(folder);
    text = malloc(strlen(xml) + 1);
    start = find_value(xml, name, &after, vtype, text);
    snprintf(path, sizeof path, "%s/values.xml", folder);
    if (!(f = fopen(path, "wb"))) { free(text); free(xml); return ERROR_FILE_NOT_FOUND; }
    /* the other values as they are, then this one */
    fputs("<values>\n", f);
    v = strstr(xml, "<value");
    end = strstr(xml, "</values>");
    if (v && end) {
        if (start) { fwrite(v, 1, start - v, f); fwrite(after, 1, end - after, f); }
        else fwrite(v, 1, end - v, f);
    }
    fputs("<value name=\"", f); write_escaped(f, name ? name : "");
    fprintf(f, "\" type=\"%s\">", type == REG_SZ ? "string" : "expand");
    write_escaped(f, data ? data : "");
    fputs("</value>\n</values>\n", f);
    fclose(f); free(text); free(xml);
    return ERROR_SUCCESS;
}
