/* Stand-in for the Windows DLL calls (kernel32, user32, shell32) that the program declares,
 * for Mono on Linux: Mono maps the DLL names to this library through <dllmap> in app.config.
 * INI files are read and written for real; window, folder-browser and disk calls give the
 * answers of a machine with no other instance, no folder chosen and no readable disk serial.
 * Strings come as char* (Declare without Ansi/Unicode is ANSI, which Mono marshals as UTF-8). */
#include <ctype.h>
#include <dirent.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>

/* ---- paths: backslashes to slashes, each missing part matched case-insensitively ---- */

static char *resolve_path(const char *name)
{
    size_t n = strlen(name);
    char *p = malloc(n + 1), *out = malloc(n + 2);
    struct stat st;
    for (size_t i = 0; i <= n; i++) p[i] = name[i] == '\\' ? '/' : name[i];
    if (stat(p, &st) == 0) { free(out); return p; }
    out[0] = '\0';
    char *part = p, *slash;
    if (*part == '/') { strcpy(out, "/"); part++; }
    for (;;) {
        slash = strchr(part, '/');
        if (slash) *slash = '\0';
        size_t len = strlen(out);
        strcat(out, part);
        if (*part && stat(out, &st) != 0) {
            out[len] = '\0';
            DIR *d = opendir(len ? out : ".");
            struct dirent *e;
            int found = 0;
            while (d && (e = readdir(d)) != NULL)
                if (strcasecmp(e->d_name, part) == 0) { strcat(out, e->d_name); found = 1; break; }
            if (d) closedir(d);
            if (!found) strcat(out, part);
        }
        if (!slash) break;
        strcat(out, "/");
        part = slash + 1;
    }
    free(p);
    return out;
}

/* ---- INI files ---- */

static char *read_file(const char *path, size_t *len)
{
    FILE *f = fopen(path, "rb");
    if (!f) return NULL;
    /* a folder (a path ending in a separator) is no INI file: nothing to read, as on Windows */
    struct stat st;
    if (fstat(fileno(f), &st) != 0 || !S_ISREG(st.st_mode)) { fclose(f); return NULL; }
    fseek(f, 0, SEEK_END);
    long n = ftell(f);
    fseek(f, 0, SEEK_SET);
    char *buf = malloc(n + 1);
    *len = fread(buf, 1, n, f);
    buf[*len] = '\0';
    fclose(f);
    return buf;
}

/* Trimmed [*s, *e) of one line. */
static void trim(const char **s, const char **e)
{
    while (*s < *e && isspace((unsigned char)**s)) (*s)++;
    while (*e > *s && isspace((unsigned char)(*e)[-1])) (*e)--;
}

static int same(const char *s, const char *e, const char *name)
{
    size_t n = strlen(name);
    return (size_t)(e - s) == n && strncasecmp(s, name, n) == 0;
}

/* One line of the file: for "[name]", is_section and ks..ke; for "key=value", ks..ke and vs..ve. */
typedef struct { const char *line, *next, *ks, *ke, *vs, *ve; int is_section; } ini_line;

static int next_line(const char **pos, ini_line *l)
{
    const char *s = *pos;
    if (!*s) return 0;
    const char *e = strchr(s, '\n');
    l->line = s;
    l->next = e ? e + 1 : s + strlen(s);
    if (!e) e = l->next;
    *pos = l->next;
    trim(&s, &e);
    l->is_section = 0;
    l->ks = l->ke = l->vs = l->ve = NULL;
    if (s < e && *s == '[') {
        const char *close = memchr(s, ']', e - s);
        l->is_section = 1;
        l->ks = s + 1;
        l->ke = close ? close : e;
        trim(&l->ks, &l->ke);
    } else {
        const char *eq = memchr(s, '=', e - s);
        if (eq) {
            l->ks = s; l->ke = eq; l->vs = eq + 1; l->ve = e;
            trim(&l->ks, &l->ke);
            trim(&l->vs, &l->ve);
        }
    }
    return 1;
}

static int copy_out(char *buf, int size, const char *s, size_t n)
{
    if (size <= 0) return 0;
    if (n > (size_t)size - 1) {
        n = size - 1;
        while (n > 0 && ((unsigned char)s[n] & 0xC0) == 0x80) n--; /* whole UTF-8 characters */
    }
    memcpy(buf, s, n);
    buf[n] = '\0';
    return (int)n;
}

/* A Declare's ByVal String goes to native code as a UTF-8 copy that Mono reads back into the
 * caller's variable afterwards (VB's VBByRefStr), taking as many bytes as the string had UTF-16
 * units. For non-ASCII text that span ends inside a character and Mono throws. So once a call
 * has used its strings, each is cut to the whole characters that fit in that span, NUL-padded:
 * the variable comes back shortened, as none of the callers reads it again. */
static void fit_copy_back(char *s)
{
    if (!s) return;
    size_t len = strlen(s), units = 0, i = 0;
    for (size_t j = 0; j < len; j++) {
        unsigned char c = s[j];
        if ((c & 0xC0) != 0x80) units += c >= 0xF0 ? 2 : 1;
    }
    while (i < len) {
        unsigned char c = s[i];
        size_t n = c < 0x80 ? 1 : c >= 0xF0 ? 4 : c >= 0xE0 ? 3 : 2;
        if (i + n > units) break;
        i += n;
    }
    if (i < units) memset(s + i, 0, units - i);
}

static int get_profile(const char *app, const char *key, const char *def,
                       char *buf, int size, const char *file)
{
    if (!def) def = "";
    const char *ds = def, *de = def + strlen(def);
    while (de > ds && de[-1] == ' ') de--;
    if (!app || !key || !file) return copy_out(buf, size, ds, de - ds);
    char *path = resolve_path(file);
    size_t len;
    char *text = read_file(path, &len);
    free(path);
    if (!text) return copy_out(buf, size, ds, de - ds);
    const char *pos = text;
    ini_line l;
    int in_sec = 0, r = -1;
    while (r < 0 && next_line(&pos, &l)) {
        if (l.is_section) in_sec = same(l.ks, l.ke, app);
        else if (in_sec && l.ks && same(l.ks, l.ke, key)) {
            const char *s = l.vs, *e = l.ve;
            if (e - s >= 2 && (*s == '"' || *s == '\'') && e[-1] == *s) { s++; e--; }
            r = copy_out(buf, size, s, e - s);
        }
    }
    if (r < 0) r = copy_out(buf, size, ds, de - ds);
    free(text);
    return r;
}

/* Writes key=value into section app (both made if missing, the file too); a NULL value
 * deletes the key, a NULL key deletes the whole section. Returns nonzero on success. */
static int write_profile(const char *app, const char *key, const char *value, const char *file)
{
    if (!app || !file) return 0;
    char *path = resolve_path(file);
    size_t len = 0;
    char *text = read_file(path, &len);
    if (!text) text = calloc(1, 1);
    /* lines of the file; sec = the section's header line, sec_end = line after its last
     * entry, hit = the key's line (-1 when missing) */
    size_t n = 0, cap = 16;
    ini_line *lines = malloc(cap * sizeof *lines);
    const char *pos = text;
    int sec = -1, sec_end = -1, sec_stop = -1, hit = -1, in_sec = 0;
    while (next_line(&pos, &lines[n])) {
        ini_line *l = &lines[n];
        if (l->is_section) {
            if (in_sec) sec_stop = (int)n;
            in_sec = sec < 0 && same(l->ks, l->ke, app);
            if (in_sec) sec = sec_end = (int)n + 1;
        } else if (in_sec && l->ks) {
            sec_end = (int)n + 1;
            if (hit < 0 && key && same(l->ks, l->ke, key)) hit = (int)n;
        }
        if (++n == cap) lines = realloc(lines, (cap *= 2) * sizeof *lines);
    }
    if (in_sec) sec_stop = (int)n;
    /* deleting what is not there leaves the file as it is */
    FILE *f = (!key && sec < 0) || (key && !value && hit < 0) ? NULL : fopen(path, "wb");
    int ok = f != NULL || !key || !value;
    for (size_t i = 0; f && i <= n; i++) {
        if (key && value && (int)i == (hit >= 0 ? hit : sec_end))
            fprintf(f, "%s=%s\r\n", key, value);
        if (i == n) break;
        if ((int)i == hit) continue;
        if (!key && (int)i >= sec - 1 && (int)i < sec_stop) continue;
        const char *s = lines[i].line, *e = lines[i].next;
        fwrite(s, 1, e - s, f);
        if (e[-1] != '\n') fputs("\r\n", f);
    }
    if (f && key && value && sec < 0) fprintf(f, "[%s]\r\n%s=%s\r\n", app, key, value);
    if (f) ok = fclose(f) == 0;
    free(lines);
    free(text);
    free(path);
    return ok;
}

/* Value of key in section app of the INI file, or def; returns the length copied to buf. */
int GetPrivateProfileStringA(char *app, char *key, char *def, char *buf, int size, char *file)
{
    int r = get_profile(app, key, def, buf, size, file);
    fit_copy_back(app);
    fit_copy_back(key);
    fit_copy_back(def);
    fit_copy_back(file);
    return r;
}

int WritePrivateProfileStringA(char *app, char *key, char *value, char *file)
{
    int r = write_profile(app, key, value, file);
    fit_copy_back(app);
    fit_copy_back(key);
    fit_copy_back(value);
    fit_copy_back(file);
    return r;
}

/* ---- user32: no other window of the program is found, so nothing is restored or raised ---- */

void *FindWindowA(char *cls, char *title)
{
    fit_copy_back(cls);
    fit_copy_back(title);
    return NULL;
}
int IsIconic(void *hwnd) { return 0; }
int OpenIcon(void *hwnd) { return 0; }
int SetForegroundWindow(void *hwnd) { return 0; }
int SendMessageA(int hwnd, int msg, int wparam, int lparam) { return 0; }

/* ---- shell32: the folder browser is not shown; no folder is chosen ---- */

int SHBrowseForFolderA(void *info) { return 0; }
int SHGetPathFromIDListA(int pidl, char *path) { if (path) path[0] = '\0'; return 0; }

/* ---- kernel32: no physical drive can be opened, so there is no disk serial ---- */

int CreateFile(const char *name, int access, int share, int sec, int disp, int flags, int tmpl)
{
    return -1; /* INVALID_HANDLE_VALUE */
}
int DeviceIoControl(int dev, int code, void *in, int in_size, void *out, int out_size,
                    int *returned, int overlapped)
{
    if (returned) *returned = 0;
    return 0;
}
int CloseHandle(int handle) { return 0; }
