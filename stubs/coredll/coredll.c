/*
 * Stand-in for Windows CE's coredll.dll (the device), for running the Pocket PC program on Linux
 * under Mono. Only the functions the projects import are here. The registry is real: keys and
 * values live in one plain-text file, registry.txt, read again whenever another process changed it
 * and written after every change. Facts that no registry holds come from device.ini. Both files
 * sit in the folder named by COREDLL_DIR. Strings cross as UTF-16, as on the device.
 */
#define _GNU_SOURCE
#include <ctype.h>
#include <dirent.h>
#include <dlfcn.h>
#include <fcntl.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <unistd.h>

typedef uint16_t WCHAR;
typedef uint32_t DWORD;
typedef int32_t BOOL;

#define ERROR_SUCCESS 0
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_INVALID_HANDLE 6
#define ERROR_INVALID_PARAMETER 87
#define ERROR_INSUFFICIENT_BUFFER 122
#define ERROR_MORE_DATA 234
#define ERROR_NO_MORE_ITEMS 259

#define REG_SZ 1
#define REG_DWORD 4
#define REG_MULTI_SZ 7

/* ---------------------------------------------------------------- text helpers */

static char *dupn(const char *s, size_t n)
{
    char *r = malloc(n + 1);
    memcpy(r, s, n);
    r[n] = 0;
    return r;
}

static char *sdup(const char *s) { return dupn(s, strlen(s)); }

/* UTF-16 (null-terminated, or n units) to UTF-8. */
static char *utf8_from16(const WCHAR *w, long n)
{
    if (!w) return sdup("");
    if (n < 0) for (n = 0; w[n]; n++);
    char *out = malloc(n * 3 + 1), *p = out;
    for (long i = 0; i < n; i++) {
        uint32_t c = w[i];
        if (c >= 0xD800 && c < 0xDC00 && i + 1 < n && w[i + 1] >= 0xDC00 && w[i + 1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (w[++i] - 0xDC00);
        if (c < 0x80) *p++ = c;
        else if (c < 0x800) { *p++ = 0xC0 | c >> 6; *p++ = 0x80 | (c & 63); }
        else if (c < 0x10000) { *p++ = 0xE0 | c >> 12; *p++ = 0x80 | (c >> 6 & 63); *p++ = 0x80 | (c & 63); }
        else { *p++ = 0xF0 | c >> 18; *p++ = 0x80 | (c >> 12 & 63); *p++ = 0x80 | (c >> 6 & 63); *p++ = 0x80 | (c & 63); }
    }
    *p = 0;
    return out;
}

/* UTF-8 to UTF-16 units; returns the count written into out (room for 2 units per byte). */
static long utf16_from8(const char *s, WCHAR *out)
{
    long n = 0;
    const unsigned char *p = (const unsigned char *)s;
    while (*p) {
        uint32_t c = *p++;
        if (c >= 0xF0) { c = (c & 7) << 18 | (p[0] & 63) << 12 | (p[1] & 63) << 6 | (p[2] & 63); p += 3; }
        else if (c >= 0xE0) { c = (c & 15) << 12 | (p[0] & 63) << 6 | (p[1] & 63); p += 2; }
        else if (c >= 0xC0) { c = (c & 31) << 6 | (p[0] & 63); p += 1; }
        if (c >= 0x10000) { c -= 0x10000; out[n++] = 0xD800 + (c >> 10); out[n++] = 0xDC00 + (c & 1023); }
        else out[n++] = c;
    }
    return n;
}

static int same(const char *a, const char *b) { return strcasecmp(a, b) == 0; }

/* ---------------------------------------------------------------- the device's folder */

static const char *device_dir(void)
{
    const char *d = getenv("COREDLL_DIR");
    return d && *d ? d : ".";
}

static char *device_file(const char *name)
{
    const char *d = device_dir();
    char *r = malloc(strlen(d) + strlen(name) + 2);
    sprintf(r, "%s/%s", d, name);
    return r;
}

/* device.ini: "Key=Value" lines; ';' starts a comment. */
static char *setting(const char *key, const char *fallback)
{
    char *path = device_file("device.ini"), line[1024];
    FILE *f = fopen(path, "r");
    free(path);
    char *found = NULL;
    if (f) {
        while (!found && fgets(line, sizeof line, f)) {
            line[strcspn(line, "\r\n")] = 0;
            char *eq = strchr(line, '=');
            if (line[0] == ';' || !eq) continue;
            *eq = 0;
            char *k = line, *v = eq + 1;
            while (isspace((unsigned char)*k)) k++;
            for (char *e = eq - 1; e >= k && isspace((unsigned char)*e); e--) *e = 0;
            while (isspace((unsigned char)*v)) v++;
            if (same(k, key)) found = sdup(v);
        }
        fclose(f);
    }
    return found ? found : sdup(fallback);
}

static long setting_int(const char *key, long fallback)
{
    char *v = setting(key, "");
    long r = *v ? strtol(v, NULL, 0) : fallback;
    free(v);
    return r;
}

/* ---------------------------------------------------------------- the registry in memory */

typedef struct { char *name; DWORD type; uint8_t *data; DWORD len; } Value;
typedef struct { char *path; Value *vals; int nvals; } Key;

static Key *keys;
static int nkeys;
static struct timespec loaded_mtime;
static off_t loaded_size = -1;

static const char *roots[] = { "HKEY_CLASSES_ROOT", "HKEY_CURRENT_USER", "HKEY_LOCAL_MACHINE", "HKEY_USERS" };

static void clear_registry(void)
{
    for (int i = 0; i < nkeys; i++) {
        for (int j = 0; j < keys[i].nvals; j++) { free(keys[i].vals[j].name); free(keys[i].vals[j].data); }
        free(keys[i].vals);
        free(keys[i].path);
    }
    free(keys);
    keys = NULL;
    nkeys = 0;
}

static int find_key(const char *path)
{
    for (int i = 0; i < nkeys; i++)
        if (same(keys[i].path, path)) return i;
    return -1;
}

/* Finds or makes the key and every key above it. */
static int make_key(const char *path)
{
    int i = find_key(path);
    if (i >= 0) return i;
    const char *slash = strrchr(path, '\\');
    if (slash) {
        char *parent = dupn(path, slash - path);
        make_key(parent);
        free(parent);
    }
    keys = realloc(keys, (nkeys + 1) * sizeof *keys);
    keys[nkeys] = (Key){ sdup(path), NULL, 0 };
    return nkeys++;
}

static Value *find_value(Key *k, const char *name)
{
    for (int j = 0; j < k->nvals; j++)
        if (same(k->vals[j].name, name)) return &k->vals[j];
    return NULL;
}

static void put_value(Key *k, const char *name, DWORD type, const uint8_t *data, DWORD len)
{
    Value *v = find_value(k, name);
    if (!v) {
        k->vals = realloc(k->vals, (k->nvals + 1) * sizeof *k->vals);
        v = &k->vals[k->nvals++];
        v->name = sdup(name);
    } else free(v->data);
    v->type = type;
    v->len = len;
    v->data = malloc(len ? len : 1);
    memcpy(v->data, data, len);
}

/* ---------------------------------------------------------------- registry.txt
 * [HKEY_LOCAL_MACHINE\Ident]
 * "Name"="Pocket_PC"            REG_SZ with its terminating null
 * "Count"=dword:0000000a        REG_DWORD of four bytes
 * "Path"=multi_sz:"\\Windows\\" REG_MULTI_SZ, each string null-ended, then a null
 * "Blob"=hex(3):01,02           any other bytes of any type ("hex:" is type 3)
 * Strings are UTF-8 with \\ and \" escaped; "@" names the default value "".
 */

static int parse_string(const char **pp, char **out)
{
    const char *p = *pp;
    if (*p != '"') return 0;
    p++;
    char *buf = malloc(strlen(p) + 1), *o = buf;
    while (*p && *p != '"') {
        if (*p == '\\' && p[1]) p++;
        *o++ = *p++;
    }
    if (*p != '"') { free(buf); return 0; }
    *o = 0;
    *pp = p + 1;
    *out = buf;
    return 1;
}

/* Appends a string's UTF-16 units and a null to buf. */
static void add_units(uint8_t **buf, DWORD *len, const char *s)
{
    WCHAR *w = malloc((strlen(s) * 2 + 1) * sizeof(WCHAR));
    long n = utf16_from8(s, w);
    w[n++] = 0;
    *buf = realloc(*buf, *len + n * 2);
    memcpy(*buf + *len, w, n * 2);
    *len += n * 2;
    free(w);
}

static void parse_value_line(Key *k, const char *line)
{
    char *name = NULL;
    const char *p = line;
    if (*p == '@') { name = sdup(""); p++; }
    else if (!parse_string(&p, &name)) return;
    if (*p++ != '=') { free(name); return; }
    uint8_t *data = NULL;
    DWORD len = 0, type;
    char *s;
    if (*p == '"') {
        type = REG_SZ;
        if (parse_string(&p, &s)) { add_units(&data, &len, s); free(s); }
    } else if (!strncmp(p, "dword:", 6)) {
        type = REG_DWORD;
        uint32_t d = (uint32_t)strtoul(p + 6, NULL, 16);
        data = malloc(4);
        memcpy(data, &d, 4);
        len = 4;
    } else if (!strncmp(p, "multi_sz:", 9)) {
        type = REG_MULTI_SZ;
        p += 9;
        while (parse_string(&p, &s)) { add_units(&data, &len, s); free(s); if (*p == ',') p++; }
        add_units(&data, &len, "");
    } else if (!strncmp(p, "hex", 3)) {
        p += 3;
        type = 3;
        if (*p == '(') { type = strtoul(p + 1, (char **)&p, 16); p++; }
        if (*p == ':') p++;
        data = malloc(strlen(p) / 2 + 1);
        while (isxdigit((unsigned char)*p)) {
            data[len++] = (uint8_t)strtoul(p, (char **)&p, 16);
            if (*p == ',') p++;
        }
    } else { free(name); return; }
    put_value(k, name, type, data, len);
    free(name);
    free(data);
}

static void load_registry(void)
{
    char *path = device_file("registry.txt");
    struct stat st;
    if (stat(path, &st) != 0) { free(path); if (loaded_size != -1) { clear_registry(); loaded_size = -1; } return; }
    if (st.st_size == loaded_size && st.st_mtim.tv_sec == loaded_mtime.tv_sec && st.st_mtim.tv_nsec == loaded_mtime.tv_nsec) {
        free(path);
        return;
    }
    FILE *f = fopen(path, "r");
    free(path);
    if (!f) return;
    clear_registry();
    loaded_size = st.st_size;
    loaded_mtime = st.st_mtim;
    char *line = NULL;
    size_t cap = 0;
    int cur = -1;
    while (getline(&line, &cap, f) > 0) {
        line[strcspn(line, "\r\n")] = 0;
        if (line[0] == '[') {
            char *end = strrchr(line, ']');
            if (end) { *end = 0; cur = make_key(line + 1); }
        } else if (cur >= 0 && (line[0] == '"' || line[0] == '@')) {
            parse_value_line(&keys[cur], line);
        }
    }
    free(line);
    fclose(f);
}

static void write_string(FILE *f, const char *s)
{
    fputc('"', f);
    for (; *s; s++) {
        if (*s == '\\' || *s == '"') fputc('\\', f);
        fputc(*s, f);
    }
    fputc('"', f);
}

/* True when the bytes are UTF-16 strings, each null-ended, with no control characters. */
static int plain_strings(const uint8_t *data, DWORD len, int count)
{
    if (len % 2 || len < 2) return 0;
    const WCHAR *w = (const WCHAR *)data;
    DWORD n = len / 2, strings = 0;
    if (w[n - 1] != 0) return 0;
    for (DWORD i = 0; i < n; i++) {
        if (w[i] == 0) { strings++; continue; }
        if (w[i] < 32) return 0;
    }
    return count < 0 ? (n >= 2 && w[n - 2] == 0 && (n == 2 || w[0] != 0)) : (int)strings == count;
}

static void write_value(FILE *f, Value *v)
{
    if (*v->name) write_string(f, v->name); else fputc('@', f);
    fputc('=', f);
    if (v->type == REG_SZ && plain_strings(v->data, v->len, 1)) {
        char *s = utf8_from16((const WCHAR *)v->data, -1);
        write_string(f, s);
        free(s);
    } else if (v->type == REG_DWORD && v->len == 4) {
        uint32_t d;
        memcpy(&d, v->data, 4);
        fprintf(f, "dword:%08x", d);
    } else if (v->type == REG_MULTI_SZ && plain_strings(v->data, v->len, -1) && v->len > 2) {
        fputs("multi_sz:", f);
        const WCHAR *w = (const WCHAR *)v->data;
        for (int first = 1; *w; first = 0) {
            char *s = utf8_from16(w, -1);
            if (!first) fputc(',', f);
            write_string(f, s);
            free(s);
            while (*w) w++;
            w++;
        }
    } else {
        if (v->type == 3) fputs("hex:", f); else fprintf(f, "hex(%x):", v->type);
        for (DWORD i = 0; i < v->len; i++) fprintf(f, i ? ",%02x" : "%02x", v->data[i]);
    }
    fputc('\n', f);
}

static void save_registry(void)
{
    char *path = device_file("registry.txt"), *tmp = malloc(strlen(path) + 16);
    sprintf(tmp, "%s.%d", path, (int)getpid());
    FILE *f = fopen(tmp, "w");
    if (!f) { free(path); free(tmp); return; }
    fputs("; Registry of the device stand-in (stubs/coredll): kept by the program between runs.\n", f);
    for (int i = 0; i < nkeys; i++) {
        fprintf(f, "\n[%s]\n", keys[i].path);
        for (int j = 0; j < keys[i].nvals; j++) write_value(f, &keys[i].vals[j]);
    }
    fclose(f);
    rename(tmp, path);
    struct stat st;
    if (stat(path, &st) == 0) { loaded_size = st.st_size; loaded_mtime = st.st_mtim; }
    free(path);
    free(tmp);
}

/* ---------------------------------------------------------------- handles */

#define HANDLE_BASE 0x1000
static char *handles[4096];

/* The full path a handle and a sub key name stand for, or NULL for a bad handle. */
static char *resolve(DWORD hKey, const WCHAR *sub)
{
    const char *base;
    if (hKey >= 0x80000000u && hKey <= 0x80000003u) base = roots[hKey - 0x80000000u];
    else if (hKey >= HANDLE_BASE && hKey < HANDLE_BASE + 4096 && handles[hKey - HANDLE_BASE]) base = handles[hKey - HANDLE_BASE];
    else return NULL;
    char *s = utf8_from16(sub, -1), *p = s;
    while (*p == '\\') p++;
    size_t n = strlen(p);
    while (n && p[n - 1] == '\\') p[--n] = 0;
    char *r = malloc(strlen(base) + n + 2);
    if (n) sprintf(r, "%s\\%s", base, p); else strcpy(r, base);
    free(s);
    return r;
}

static DWORD new_handle(const char *path)
{
    for (int i = 0; i < 4096; i++)
        if (!handles[i]) { handles[i] = sdup(path); return HANDLE_BASE + i; }
    return 0;
}

static Key *key_of(DWORD hKey)
{
    char *p = resolve(hKey, NULL);
    if (!p) return NULL;
    load_registry();
    int i = find_key(p);
    free(p);
    return i < 0 ? NULL : &keys[i];
}

/* The named value of an open key; *k is NULL when the handle is bad. */
static Value *value_of(DWORD hKey, const WCHAR *lpValueName, Key **k)
{
    *k = key_of(hKey);
    if (!*k) return NULL;
    char *name = utf8_from16(lpValueName, -1);
    Value *v = find_value(*k, name);
    free(name);
    return v;
}

/* ---------------------------------------------------------------- registry API */

int32_t RegOpenKeyEx(DWORD hKey, const WCHAR *lpSubKey, DWORD ulOptions, DWORD samDesired, DWORD *phkResult)
{
    char *p = resolve(hKey, lpSubKey);
    if (!p) return ERROR_INVALID_HANDLE;
    load_registry();
    int found = find_key(p) >= 0;
    if (found && phkResult) *phkResult = new_handle(p);
    free(p);
    return found ? ERROR_SUCCESS : ERROR_FILE_NOT_FOUND;
}

int32_t RegCreateKeyEx(DWORD hKey, const WCHAR *lpSubKey, DWORD Reserved, const WCHAR *lpClass, DWORD dwOptions,
                       DWORD samDesired, void *lpSecurityAttributes, DWORD *phkResult, DWORD *lpdwDisposition)
{
    char *p = resolve(hKey, lpSubKey);
    if (!p) return ERROR_INVALID_HANDLE;
    load_registry();
    int existed = find_key(p) >= 0;
    if (!existed) { make_key(p); save_registry(); }
    if (phkResult) *phkResult = new_handle(p);
    if (lpdwDisposition) *lpdwDisposition = existed ? 2 : 1; /* REG_OPENED_EXISTING_KEY : REG_CREATED_NEW_KEY */
    free(p);
    return ERROR_SUCCESS;
}

int32_t RegCloseKey(DWORD hKey)
{
    if (hKey >= HANDLE_BASE && hKey < HANDLE_BASE + 4096 && handles[hKey - HANDLE_BASE]) {
        free(handles[hKey - HANDLE_BASE]);
        handles[hKey - HANDLE_BASE] = NULL;
        return ERROR_SUCCESS;
    }
    return hKey >= 0x80000000u && hKey <= 0x80000003u ? ERROR_SUCCESS : ERROR_INVALID_HANDLE;
}

int32_t RegQueryValueEx(DWORD hKey, const WCHAR *lpValueName, DWORD *lpReserved, DWORD *lpType, uint8_t *lpData, DWORD *lpcbData)
{
    Key *k;
    Value *v = value_of(hKey, lpValueName, &k);
    if (!v) return k ? ERROR_FILE_NOT_FOUND : ERROR_INVALID_HANDLE;
    if (lpType) *lpType = v->type;
    if (!lpcbData) return lpData ? ERROR_INVALID_PARAMETER : ERROR_SUCCESS;
    DWORD room = *lpcbData;
    *lpcbData = v->len;
    if (!lpData) return ERROR_SUCCESS;
    memcpy(lpData, v->data, room < v->len ? room : v->len);
    return room < v->len ? ERROR_MORE_DATA : ERROR_SUCCESS;
}

int32_t RegSetValueEx(DWORD hKey, const WCHAR *lpValueName, DWORD Reserved, DWORD dwType, const uint8_t *lpData, DWORD cbData)
{
    Key *k = key_of(hKey);
    if (!k) return ERROR_INVALID_HANDLE;
    char *name = utf8_from16(lpValueName, -1);
    put_value(k, name, dwType, lpData, lpData ? cbData : 0);
    free(name);
    save_registry();
    return ERROR_SUCCESS;
}

int32_t RegSetValueExW(DWORD hKey, const WCHAR *lpValueName, DWORD Reserved, DWORD dwType, const uint8_t *lpData, DWORD cbData)
{
    return RegSetValueEx(hKey, lpValueName, Reserved, dwType, lpData, cbData);
}

int32_t RegDeleteValue(DWORD hKey, const WCHAR *lpValueName)
{
    Key *k;
    Value *v = value_of(hKey, lpValueName, &k);
    if (!v) return k ? ERROR_FILE_NOT_FOUND : ERROR_INVALID_HANDLE;
    free(v->name);
    free(v->data);
    *v = k->vals[--k->nvals];
    save_registry();
    return ERROR_SUCCESS;
}

/* Deletes the key with everything below it. */
int32_t RegDeleteKey(DWORD hKey, const WCHAR *lpSubKey)
{
    char *p = resolve(hKey, lpSubKey);
    if (!p) return ERROR_INVALID_HANDLE;
    load_registry();
    size_t n = strlen(p);
    int removed = 0;
    for (int i = 0; i < nkeys;) {
        if (!strncasecmp(keys[i].path, p, n) && (keys[i].path[n] == 0 || keys[i].path[n] == '\\') && strchr(p, '\\')) {
            for (int j = 0; j < keys[i].nvals; j++) { free(keys[i].vals[j].name); free(keys[i].vals[j].data); }
            free(keys[i].vals);
            free(keys[i].path);
            memmove(&keys[i], &keys[i + 1], (nkeys - i - 1) * sizeof *keys);
            nkeys--;
            removed = 1;
        } else i++;
    }
    free(p);
    if (removed) save_registry();
    return removed ? ERROR_SUCCESS : ERROR_FILE_NOT_FOUND;
}

/* The name of a key directly below the parent path, or NULL when the key is not such a child. */
static const char *child_name(const char *path, const char *parent)
{
    size_t n = strlen(parent);
    if (strncasecmp(path, parent, n) || path[n] != '\\' || strchr(path + n + 1, '\\')) return NULL;
    return path + n + 1;
}

/* Copies a name into a caller's buffer of *cch characters; *cch gets the length without the null. */
static int32_t give_name(const char *name, WCHAR *buf, DWORD *cch)
{
    WCHAR *w = malloc((strlen(name) * 2 + 1) * sizeof(WCHAR));
    long n = utf16_from8(name, w);
    int32_t r = ERROR_SUCCESS;
    if (!cch || (DWORD)n + 1 > *cch) r = ERROR_MORE_DATA;
    else if (buf) { memcpy(buf, w, n * 2); buf[n] = 0; }
    if (cch) *cch = n;
    free(w);
    return r;
}

int32_t RegEnumKeyEx(DWORD hKey, DWORD dwIndex, WCHAR *lpName, DWORD *lpcbName, DWORD *lpReserved, WCHAR *lpClass,
                     DWORD *lpcbClass, void *lpftLastWriteTime)
{
    char *p = resolve(hKey, NULL);
    if (!p) return ERROR_INVALID_HANDLE;
    load_registry();
    DWORD index = 0;
    int32_t r = ERROR_NO_MORE_ITEMS;
    for (int i = 0; i < nkeys; i++) {
        const char *name = child_name(keys[i].path, p);
        if (!name) continue;
        if (index++ == dwIndex) {
            r = give_name(name, lpName, lpcbName);
            if (lpcbClass) *lpcbClass = 0;
            break;
        }
    }
    free(p);
    return r;
}

int32_t RegEnumValue(DWORD hKey, DWORD dwIndex, WCHAR *lpValueName, DWORD *lpcbValueName, DWORD *lpReserved,
                     DWORD *lpType, uint8_t *lpData, DWORD *lpcbData)
{
    Key *k = key_of(hKey);
    if (!k) return ERROR_INVALID_HANDLE;
    if (dwIndex >= (DWORD)k->nvals) return ERROR_NO_MORE_ITEMS;
    Value *v = &k->vals[dwIndex];
    int32_t r = give_name(v->name, lpValueName, lpcbValueName);
    if (lpType) *lpType = v->type;
    if (lpcbData) {
        DWORD room = *lpcbData;
        if (lpData) memcpy(lpData, v->data, room < v->len ? room : v->len);
        if (lpData && room < v->len) r = ERROR_MORE_DATA;
        *lpcbData = v->len;
    }
    return r;
}

int32_t RegQueryInfoKey(DWORD hKey, WCHAR *lpClass, DWORD *lpcbClass, DWORD *lpReserved, DWORD *lpcSubKeys,
                        DWORD *lpcbMaxSubKeyLen, DWORD *lpcbMaxClassLen, DWORD *lpcValues, DWORD *lpcbMaxValueNameLen,
                        DWORD *lpcbMaxValueLen, DWORD *lpcbSecurityDescriptor, void *lpftLastWriteTime)
{
    Key *k = key_of(hKey);
    if (!k) return ERROR_INVALID_HANDLE;
    DWORD subkeys = 0, maxsub = 0, maxname = 0, maxvalue = 0;
    for (int i = 0; i < nkeys; i++) {
        const char *name = child_name(keys[i].path, k->path);
        if (!name) continue;
        subkeys++;
        if (strlen(name) > maxsub) maxsub = strlen(name);
    }
    for (int j = 0; j < k->nvals; j++) {
        if (strlen(k->vals[j].name) > maxname) maxname = strlen(k->vals[j].name);
        if (k->vals[j].len > maxvalue) maxvalue = k->vals[j].len;
    }
    if (lpcbClass) *lpcbClass = 0;
    if (lpcSubKeys) *lpcSubKeys = subkeys;
    if (lpcbMaxSubKeyLen) *lpcbMaxSubKeyLen = maxsub;
    if (lpcbMaxClassLen) *lpcbMaxClassLen = 0;
    if (lpcValues) *lpcValues = k->nvals;
    if (lpcbMaxValueNameLen) *lpcbMaxValueNameLen = maxname;
    if (lpcbMaxValueLen) *lpcbMaxValueLen = maxvalue;
    if (lpcbSecurityDescriptor) *lpcbSecurityDescriptor = 0;
    return ERROR_SUCCESS;
}

/* ---------------------------------------------------------------- the HAL and the screen */

#define IOCTL_HAL_GET_DEVICEID 0x01010054
#define IOCTL_HAL_REBOOT 0x0101003C

static void set_dword(const char *path, const char *name, uint32_t d)
{
    load_registry();
    int i = make_key(path);
    put_value(&keys[i], name, REG_DWORD, (const uint8_t *)&d, 4);
    save_registry();
}

static uint32_t get_dword(const char *path, const char *name)
{
    load_registry();
    int i = find_key(path);
    Value *v = i < 0 ? NULL : find_value(&keys[i], name);
    uint32_t d = 0;
    if (v && v->len == 4) memcpy(&d, v->data, 4);
    return d;
}

static DWORD hex_bytes(const char *hex, uint8_t *out, DWORD room)
{
    DWORD n = 0;
    while (isxdigit((unsigned char)hex[0]) && isxdigit((unsigned char)hex[1]) && n < room) {
        char two[3] = { hex[0], hex[1], 0 };
        out[n++] = (uint8_t)strtoul(two, NULL, 16);
        hex += 2;
        while (*hex == '-' || *hex == ' ') hex++;
    }
    return n;
}

/* DEVICE_ID: size, preset ID offset and bytes, platform ID offset and bytes, then the two IDs. */
/* A soft reset counts a boot, as the device does when it starts again, and ends the program
 * (unless COREDLL_KEEP_RUNNING is set, as the tests do). */
static BOOL soft_reset(void)
{
    set_dword("HKEY_LOCAL_MACHINE\\Comm", "Bootcount", get_dword("HKEY_LOCAL_MACHINE\\Comm", "Bootcount") + 1);
    if (!getenv("COREDLL_KEEP_RUNNING")) _exit(0);
    return 1;
}

BOOL KernelIoControl(DWORD dwIoControlCode, void *lpInBuf, DWORD nInBufSize, uint8_t *lpOutBuf, DWORD nOutBufSize, DWORD *lpBytesReturned)
{
    if (dwIoControlCode == IOCTL_HAL_REBOOT) return soft_reset();
    if (dwIoControlCode != IOCTL_HAL_GET_DEVICEID) return 0;
    uint8_t preset[64], platform[64];
    char *ps = setting("PresetID", ""), *pl = setting("PlatformID", "");
    DWORD np = hex_bytes(ps, preset, sizeof preset), nl = hex_bytes(pl, platform, sizeof platform);
    free(ps);
    free(pl);
    DWORD size = 20 + np + nl;
    if (lpBytesReturned) *lpBytesReturned = size;
    if (!lpOutBuf || nOutBufSize < size) return 0;
    DWORD head[5] = { size, 20, np, 20 + np, nl };
    memcpy(lpOutBuf, head, 20);
    memcpy(lpOutBuf + 20, preset, np);
    memcpy(lpOutBuf + 20 + np, platform, nl);
    return 1;
}

#define LOGPIXELSX 88
#define LOGPIXELSY 90

int32_t GetDC(int32_t hwnd) { return 1; }

int32_t ReleaseDC(int32_t hwnd, int32_t hdc) { return 1; }

int32_t GetDeviceCaps(int32_t hdc, int32_t nIndex)
{
    return nIndex == LOGPIXELSX || nIndex == LOGPIXELSY ? (int32_t)setting_int("DPI", 96) : 0;
}

/* Display orientation: DEVMODE's dmFields at byte 72, dmDisplayOrientation at byte 188. The device
 * keeps the angle in HKLM\System\GDI\Rotation. */
#define DM_DISPLAYORIENTATION 0x00800000
#define DISP_CHANGE_SUCCESSFUL 0
#define DISP_CHANGE_BADMODE -2

int32_t ChangeDisplaySettingsEx(const WCHAR *lpszDeviceName, const uint8_t *lpDevMode, void *hwnd, DWORD dwflags, void *lParam)
{
    static const uint32_t degrees[] = { 0, 90, 180, 0, 270 };
    DWORD fields, orientation;
    if (!lpDevMode) return DISP_CHANGE_SUCCESSFUL;
    memcpy(&fields, lpDevMode + 72, 4);
    if (!(fields & DM_DISPLAYORIENTATION)) return DISP_CHANGE_SUCCESSFUL;
    memcpy(&orientation, lpDevMode + 188, 4);
    if (orientation > 4 || orientation == 3) return DISP_CHANGE_BADMODE;
    set_dword("HKEY_LOCAL_MACHINE\\System\\GDI\\Rotation", "Angle", degrees[orientation]);
    return DISP_CHANGE_SUCCESSFUL;
}

/* ---------------------------------------------------------------- device facts from device.ini */

typedef struct { DWORD size, major, minor, build, platform; WCHAR csd[128]; } OSVERSIONINFO;

BOOL GetVersionEx(OSVERSIONINFO *info)
{
    char *v = setting("OSVersion", "4.21.1088");
    DWORD major = 0, minor = 0, build = 0;
    sscanf(v, "%u.%u.%u", &major, &minor, &build);
    free(v);
    info->major = major;
    info->minor = minor;
    info->build = build;
    info->platform = 3; /* VER_PLATFORM_WIN32_CE */
    info->csd[0] = 0;
    return 1;
}

static void give_string(const char *s, WCHAR *buf, DWORD cch)
{
    WCHAR *w = malloc((strlen(s) * 2 + 1) * sizeof(WCHAR));
    long n = utf16_from8(s, w);
    if (cch == 0) { free(w); return; }
    if ((DWORD)n >= cch) n = cch - 1;
    memcpy(buf, w, n * 2);
    buf[n] = 0;
    free(w);
}

#define SPI_GETPLATFORMTYPE 257
#define SPI_GETOEMINFO 258

/* uiParam is the buffer's size in bytes. */
BOOL SystemParametersInfo(DWORD uiAction, DWORD uiParam, WCHAR *pvParam, DWORD fWinIni)
{
    if (uiAction != SPI_GETOEMINFO && uiAction != SPI_GETPLATFORMTYPE) return 0;
    char *v = uiAction == SPI_GETOEMINFO ? setting("OEMInfo", "") : setting("PlatformType", "PocketPC");
    give_string(v, pvParam, uiParam / 2);
    free(v);
    return 1;
}

uint16_t GetUserDefaultUILanguage(void) { return (uint16_t)setting_int("UILanguage", 0x0409); }

uint16_t GetSystemDefaultUILanguage(void) { return (uint16_t)setting_int("SystemLanguage", GetUserDefaultUILanguage()); }

typedef struct { DWORD length, load, totalPhys, availPhys, totalPage, availPage, totalVirtual, availVirtual; } MEMORYSTATUS;

void GlobalMemoryStatus(MEMORYSTATUS *m)
{
    DWORD total = (DWORD)setting_int("MemoryMB", 64) * 1024 * 1024, avail = (DWORD)setting_int("FreeMemoryMB", 20) * 1024 * 1024;
    *m = (MEMORYSTATUS){ sizeof *m, total ? 100 - (DWORD)((uint64_t)avail * 100 / total) : 0, total, avail, 0, 0, 32u << 20, 24u << 20 };
}

/* SYSTEM_POWER_STATUS_EX: AC line, battery flag, battery percent, then times and the backup battery. */
BOOL GetSystemPowerStatusEx(uint8_t *status, BOOL fUpdate)
{
    long percent = setting_int("BatteryPercent", 255), ac = setting_int("ACLine", 0);
    memset(status, 0, 20);
    status[0] = (uint8_t)ac;
    status[1] = percent > 66 ? 1 : percent > 33 ? 0 : percent > 5 ? 2 : 4; /* high, -, low, critical */
    status[2] = (uint8_t)percent;
    uint32_t unknown = 0xFFFFFFFF;
    memcpy(status + 4, &unknown, 4);
    memcpy(status + 8, &unknown, 4);
    status[13] = 1;
    status[14] = 100;
    return 1;
}

/* Storage cards: the folders of "\" named in the setting StorageCards, separated by ';'. A search
 * handle holds the index of the next card. WIN32_FIND_DATA's file name is at byte 40. */
static BOOL give_card(intptr_t *next, uint8_t *find)
{
    char *all = setting("StorageCards", ""), *save = NULL, *name = strtok_r(all, ";", &save);
    for (intptr_t i = 0; name && i < *next; i++) name = strtok_r(NULL, ";", &save);
    BOOL found = name != NULL;
    if (found) {
        memset(find, 0, 40 + 520);
        DWORD attributes = 0x110; /* FILE_ATTRIBUTE_DIRECTORY | FILE_ATTRIBUTE_TEMPORARY */
        memcpy(find, &attributes, 4);
        give_string(name, (WCHAR *)(find + 40), 260);
        (*next)++;
    }
    free(all);
    return found;
}

intptr_t *FindFirstFlashCard(uint8_t *find)
{
    intptr_t *search = calloc(1, sizeof *search);
    if (give_card(search, find)) return search;
    free(search);
    return (intptr_t *)-1;
}

BOOL FindNextFlashCard(intptr_t *search, uint8_t *find) { return give_card(search, find); }

BOOL FindClose(intptr_t *search) { free(search); return 1; }

#define CSIDL_PROGRAMS 2
#define CSIDL_PERSONAL 5
#define CSIDL_STARTUP 7
#define CSIDL_WINDOWS 0x24

BOOL SHGetSpecialFolderPath(void *hwnd, WCHAR *lpszPath, int csidl, BOOL fCreate)
{
    const char *path = csidl == CSIDL_STARTUP ? "\\Windows\\StartUp" : csidl == CSIDL_PROGRAMS ? "\\Windows\\Start Menu\\Programs"
                     : csidl == CSIDL_PERSONAL ? "\\My Documents" : csidl == CSIDL_WINDOWS ? "\\Windows" : NULL;
    if (!path) return 0;
    give_string(path, lpszPath, 260);
    return 1;
}

/* A launch on the device: the program and its command line go into launches.log. */
BOOL CreateProcess(const WCHAR *lpApplicationName, const WCHAR *lpCommandLine, void *a, void *b, BOOL inherit,
                   DWORD flags, void *env, const WCHAR *dir, void *startup, DWORD *pi)
{
    char *path = device_file("launches.log"), *app = utf8_from16(lpApplicationName, -1), *cmd = utf8_from16(lpCommandLine, -1);
    FILE *f = fopen(path, "a");
    if (f) { fprintf(f, "%s %s\n", app, cmd); fclose(f); }
    free(path);
    free(app);
    free(cmd);
    if (pi) { pi[0] = 0x2000; pi[1] = 0x2004; pi[2] = 0x100; pi[3] = 0x104; }
    return f != NULL;
}

/* wininet: the device is online when the setting Connected is 1. */
BOOL InternetGetConnectedState(DWORD *lpdwFlags, DWORD dwReserved)
{
    BOOL online = setting_int("Connected", 0) == 1;
    if (lpdwFlags) *lpdwFlags = online ? 0x02 : 0x20; /* INTERNET_CONNECTION_LAN : INTERNET_CONNECTION_OFFLINE */
    return online;
}

/* Files: the device's "\" is the sandbox's "/". A file the device's system holds open (the
 * setting HeldFiles, device paths separated by ';') cannot be deleted. */
BOOL DeleteFile(const WCHAR *lpFileName)
{
    char *path = utf8_from16(lpFileName, -1), *held = setting("HeldFiles", ""), *save = NULL;
    BOOL in_use = 0;
    for (char *h = strtok_r(held, ";", &save); h; h = strtok_r(NULL, ";", &save))
        if (same(h, path)) in_use = 1;
    for (char *p = path; *p; p++)
        if (*p == '\\') *p = '/';
    BOOL done = !in_use && unlink(path) == 0;
    free(path);
    free(held);
    return done;
}

/* The device's "\" lists only the device's folders. The sandbox preloads this library into Mono
 * and keeps its runtime in folders of mode 0111 at "/"; a reading of "/" skips those, while the
 * runtime still reaches them by path. */
int readdir_r(DIR *dir, struct dirent *entry, struct dirent **result)
{
    static int (*next)(DIR *, struct dirent *, struct dirent **);
    if (!next) next = (int (*)(DIR *, struct dirent *, struct dirent **))dlsym(RTLD_NEXT, "readdir_r");
    struct stat here, root, st;
    int rc = next(dir, entry, result);
    if (rc != 0 || fstat(dirfd(dir), &here) != 0 || stat("/", &root) != 0
        || here.st_dev != root.st_dev || here.st_ino != root.st_ino)
        return rc;
    while (rc == 0 && *result && fstatat(dirfd(dir), (*result)->d_name, &st, AT_SYMLINK_NOFOLLOW) == 0
           && S_ISDIR(st.st_mode) && (st.st_mode & 07777) == 0111)
        rc = next(dir, entry, result);
    return rc;
}
