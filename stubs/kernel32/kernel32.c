/*
 * Stand-in for the two ini functions of Windows' kernel32.dll that the program declares
 * (GetPrivateProfileString, WritePrivateProfileString), built as libkernel32.so for Mono's dllmap.
 * Follows Windows' ini rules: section and key names are matched without regard to case, the
 * default comes back when the file, section or key is missing, the count of characters copied is
 * returned (cut to fit the buffer), and a write creates the file, the section or the key.
 * Backslashes in the path are read as '/'.
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

static char *fix_path(const char *p) {
    char *s = strdup(p ? p : "");
    for (char *c = s; *c; c++) if (*c == '\\') *c = '/';
    return s;
}

static char *trim(char *s) {
    while (*s && isspace((unsigned char)*s)) s++;
    char *e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

static char *read_file(const char *path) {
    FILE *f = fopen(path, "rb");
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    long n = ftell(f);
    fseek(f, 0, SEEK_SET);
    char *buf = malloc(n + 1);
    buf[fread(buf, 1, n, f)] = 0;
    fclose(f);
    return buf;
}

/* Is this line "[section]"? */
static int is_section(char *line, const char *section) {
    char *t = trim(line);
    size_t n = strlen(t);
    if (n < 2 || t[0] != '[' || t[n - 1] != ']') return -1;
    t[n - 1] = 0;
    return strcasecmp(trim(t + 1), section) == 0;
}

/* Is this line "key=value"? Then *value points at the trimmed value. */
static int is_key(char *line, const char *key, char **value) {
    char *eq = strchr(line, '=');
    if (!eq) return 0;
    *eq = 0;
    int match = strcasecmp(trim(line), key) == 0;
    *value = trim(eq + 1);
    return match;
}

int GetPrivateProfileString(const char *section, const char *key, const char *def, char *out, int size, const char *file) {
    const char *found = def ? def : "";
    char *path = fix_path(file), *text = read_file(path), *value = NULL;
    if (text) {
        int in_section = 0;
        for (char *line = strtok(text, "\r\n"); line; line = strtok(NULL, "\r\n")) {
            char copy[4096];
            snprintf(copy, sizeof copy, "%s", line);
            int s = is_section(copy, section);
            if (s >= 0) { in_section = s; continue; }
            if (in_section && is_key(line, key, &value)) { found = value; break; }
        }
    }
    int n = 0;
    if (size > 0) {
        n = (int)strlen(found);
        if (n > size - 1) n = size - 1;
        memcpy(out, found, n);
        out[n] = 0;
    }
    free(text);
    free(path);
    return n;
}

int WritePrivateProfileString(const char *section, const char *key, const char *value, const char *file) {
    char *path = fix_path(file), *text = read_file(path);
    FILE *f = fopen(path, "wb");
    free(path);
    if (!f) { free(text); return 0; }
    int in_section = 0, done = 0;
    char *rest = text;
    while (rest && *rest) {
        char *end = strchr(rest, '\n');
        size_t len = end ? (size_t)(end - rest) : strlen(rest);
        char line[4096], copy[4096], *v;
        snprintf(line, sizeof line, "%.*s", (int)len, rest);
        if (len && line[len - 1] == '\r') line[len - 1] = 0;
        rest = end ? end + 1 : NULL;
        snprintf(copy, sizeof copy, "%s", line);
        int s = is_section(copy, section);
        if (s >= 0) {
            if (in_section && !done) { fprintf(f, "%s=%s\r\n", key, value); done = 1; }
            in_section = s;
        } else if (in_section && !done && (snprintf(copy, sizeof copy, "%s", line), is_key(copy, key, &v))) {
            fprintf(f, "%s=%s\r\n", key, value);
            done = 1;
            continue;
        }
        fprintf(f, "%s\r\n", line);
    }
    if (!done && !in_section) fprintf(f, "[%s]\r\n", section);
    if (!done) fprintf(f, "%s=%s\r\n", key, value);
    fclose(f);
    free(text);
    return 1;
}
