/* Stands in for kernel32.dll's GetPrivateProfileStringA, which Mono lacks: clsINIFile's Declare
 * reaches it through the dllmap in TorneLixTS.exe.config. It reads the INI file for real:
 * [section] and key are matched without regard to case, blanks around key and value are
 * trimmed, and the default is returned when the file, section or key is missing. */
#include <stdio.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

static char *trim(char *s)
{
    char *e;
    while (isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = '\0';
    return s;
}

static int put(char *buf, int size, const char *v)
{
    int n = (int)strlen(v);
    if (size <= 0) return 0;
    if (n > size - 1) n = size - 1;
    memcpy(buf, v, n);
    buf[n] = '\0';
    return n;
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def,
                             char *buf, int size, const char *file)
{
    char path[4096], line[4096], *p, *eq;
    int in = 0;
    FILE *f;
    snprintf(path, sizeof path, "%s", file ? file : "");
    for (p = path; *p; p++) if (*p == '\\') *p = '/';
    f = fopen(path, "r");
    if (f && app && key) {
        while (fgets(line, sizeof line, f)) {
            p = trim(line);
            if (*p == '[') {
                char *c = strchr(p, ']');
                if (c) *c = '\0';
                in = strcasecmp(trim(p + 1), app) == 0;
            } else if (in && (eq = strchr(p, '=')) != NULL) {
                *eq = '\0';
                if (strcasecmp(trim(p), key) == 0) {
                    char *v = trim(eq + 1);
                    size_t n = strlen(v);
                    if (n >= 2 && (v[0] == '"' || v[0] == '\'') && v[n - 1] == v[0]) { v[n - 1] = '\0'; v++; }
                    fclose(f);
                    return put(buf, size, v);
                }
            }
        }
    }
    if (f) fclose(f);
    return put(buf, size, def ? def : "");
}
