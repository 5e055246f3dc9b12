/* Stand-in for the Windows library kernel32 under Mono: the INI profile-string functions
 * (GetPrivateProfileStringA/W, WritePrivateProfileStringA/W) and GetModuleFileName.
 * Mono hands the W functions the same UTF-8 buffers as the A ones, so both take char*.
 * Mono copies each ByVal String buffer of a Declare back into the caller's variable.
 * Build: cc -shared -fPIC -o libkernel32.so kernel32.c */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>
#include <limits.h>

/* A Windows path as the program writes it, with backslashes, read as this system's. */
static void unix_path(const char *in, char *out, size_t n) {
    size_t i;
    for (i = 0; in[i] && i + 1 < n; i++) out[i] = in[i] == '\\' ? '/' : in[i];
    out[i] = 0;
}

/* Mono decodes only the first N bytes back (N: the string's length in characters), which may end
 * inside a UTF-8 character: the inputs, which the callers do not read again, become ASCII. */
static void fit_for_mono(const char *text) {
    unsigned char *s = (unsigned char *)text;
    for (; s && *s; s++) if (*s >= 0x80) *s = '?';
}

static char *read_all(const char *path) {
    FILE *f = fopen(path, "rb");
    long len;
    char *buf;
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    len = ftell(f);
    fseek(f, 0, SEEK_SET);
    buf = malloc(len + 1);
    len = (long)fread(buf, 1, len, f);
    buf[len] = 0;
    fclose(f);
    /* the UTF-16 byte-order mark that Tools.CreateUnicodeFile may leave in an empty file */
    if (len >= 2 && (unsigned char)buf[0] == 0xFF && (unsigned char)buf[1] == 0xFE) memmove(buf, buf + 2, len - 1);
    return buf;
}

static char *trim(char *s) {
    char *e;
    while (*s && isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

/* Is this line "[section]"? Copies the name into name. */
static int section_of(const char *line, char *name, size_t n) {
    char tmp[1024], *t, *end;
    strncpy(tmp, line, sizeof tmp - 1);
    tmp[sizeof tmp - 1] = 0;
    t = trim(tmp);
    if (*t != '[' || !(end = strchr(t, ']'))) return 0;
    *end = 0;
    strncpy(name, trim(t + 1), n - 1);
    name[n - 1] = 0;
    return 1;
}

/* Is this line "key=value" for the key given? Returns the value's start in line. */
static char *value_of(char *line, const char *key) {
    char *eq = strchr(line, '='), save;
    int match;
    if (!eq) return NULL;
    save = *eq;
    *eq = 0;
    match = strcasecmp(trim(line), key) == 0;
    *eq = save;
    return match ? eq + 1 : NULL;
}

static int get_profile(const char *app, const char *key, const char *def, char *ret, int size, const char *file) {
    char path[PATH_MAX], cur[1024] = "", *text, *line, *val, *next;
    const char *found = def ? def : "";
    int in_section = 0, n;
    if (size <= 0) return 0;
    unix_path(file, path, sizeof path);
    text = read_all(path);
    for (line = text; line && *line; line = next) {
        next = strchr(line, '\n');
        if (next) *next++ = 0;
        if (section_of(line, cur, sizeof cur)) { in_section = strcasecmp(cur, app) == 0; continue; }
        if (in_section && (val = value_of(line, key))) { found = trim(val); break; }
    }
    n = (int)strlen(found);
    if (n > size - 1) n = size - 1;
    while (n > 0 && ((unsigned char)found[n] & 0xC0) == 0x80) n--;
    memmove(ret, found, n);
    ret[n] = 0;
    free(text);
    fit_for_mono(app); fit_for_mono(key); fit_for_mono(def); fit_for_mono(file);
    return n;
}

static int write_profile(const char *app, const char *key, const char *value, const char *file) {
    char path[PATH_MAX], cur[1024], *text, *line, *next;
    int in_section = 0, done = 0, seen = 0;
    FILE *f;
    unix_path(file, path, sizeof path);
    text = read_all(path);
    if (!(f = fopen(path, "wb"))) {
        free(text);
        fit_for_mono(app); fit_for_mono(key); fit_for_mono(value); fit_for_mono(file);
        return 0;
    }
    for (line = text; line && *line; line = next) {
        next = strchr(line, '\n');
        if (next) *next++ = 0;
        line[strcspn(line, "\r")] = 0;
        if (section_of(line, cur, sizeof cur)) {
            if (in_section && !done) { fprintf(f, "%s=%s\n", key, value); done = 1; }
            in_section = strcasecmp(cur, app) == 0;
            seen |= in_section;
        } else if (in_section && !done && value_of(line, key)) {
            fprintf(f, "%s=%s\n", key, value);
            done = 1;
            continue;
        }
        fprintf(f, "%s\n", line);
    }
    if (!done) {
        if (!seen) fprintf(f, "[%s]\n", app);
        fprintf(f, "%s=%s\n", key, value);
    }
    fclose(f);
    free(text);
    fit_for_mono(app); fit_for_mono(key); fit_for_mono(value); fit_for_mono(file);
    return 1;
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def, char *ret, int size, const char *file) {
    return get_profile(app, key, def, ret, size, file);
}
int GetPrivateProfileStringW(const char *app, const char *key, const char *def, char *ret, int size, const char *file) {
    return get_profile(app, key, def, ret, size, file);
}
int WritePrivateProfileStringA(const char *app, const char *key, const char *value, const char *file) {
    return write_profile(app, key, value, file);
}
int WritePrivateProfileStringW(const char *app, const char *key, const char *value, const char *file) {
    return write_profile(app, key, value, file);
}

/* The program's own file: under Mono, the .exe that mono runs. */
int GetModuleFileName(void *module, char *name, unsigned int size) {
    char args[8192], full[PATH_MAX];
    size_t len, i;
    FILE *f = fopen("/proc/self/cmdline", "rb");
    (void)module;
    if (!f || size == 0) { if (f) fclose(f); return 0; }
    len = fread(args, 1, sizeof args - 1, f);
    fclose(f);
    args[len] = 0;
    name[0] = 0;
    for (i = 0; i < len; i += strlen(args + i) + 1) {
        size_t l = strlen(args + i);
        if (l > 4 && strcasecmp(args + i + l - 4, ".exe") == 0) {
            if (!realpath(args + i, full)) strncpy(full, args + i, sizeof full - 1);
            strncpy(name, full, size - 1);
            name[size - 1] = 0;
            break;
        }
    }
    return (int)strlen(name);
}
