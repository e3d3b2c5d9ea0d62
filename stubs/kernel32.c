/* Stand-in for the private-profile (INI file) calls of kernel32.dll, a Windows DLL that cannot be had here:
   GetPrivateProfileIntA and WritePrivateProfileStringA, reading and writing the INI file for real.
   A '\' in a path is a separator, as on Windows. Sections and keys match without regard to case. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* Reads the whole file (empty when missing) after turning the path's '\' into '/'. */
static char *load(const char *file, char *path)
{
    FILE *f;
    long n;
    char *buf;
    size_t i;

    for (i = 0; file[i] != '\0' && i < 4095; i++)
        path[i] = file[i] == '\\' ? '/' : file[i];
    path[i] = '\0';
    f = fopen(path, "rb");
    if (f == NULL)
        return calloc(1, 1);
    fseek(f, 0, SEEK_END);
    n = ftell(f);
    rewind(f);
    buf = malloc(n + 1);
    n = (long)fread(buf, 1, n, f);
    buf[n] = '\0';
    fclose(f);
    return buf;
}

/* Returns the offset of the key's line in the section, or -1; *value is where its value starts.
   *insert is the offset after the section's last line that is not blank, or -1 when there is no section. */
static long find(const char *buf, const char *section, const char *key, long *value, long *insert)
{
    const char *p = buf;
    int in = 0;

    *insert = -1;
    while (*p != '\0') {
        const char *end = p + strcspn(p, "\n");
        const char *next = *end != '\0' ? end + 1 : end;
        const char *s = p;

        while (s < end && isspace((unsigned char)*s))
            s++;
        if (*s == '[') {
            const char *close = memchr(s, ']', end - s);
            in = close != NULL && (size_t)(close - s - 1) == strlen(section) && strncasecmp(s + 1, section, close - s - 1) == 0;
            if (in)
                *insert = next - buf;
        } else if (in && s < end) {
            const char *eq = memchr(s, '=', end - s);
            const char *k = eq;

            *insert = next - buf;
            while (k != NULL && k > s && isspace((unsigned char)k[-1]))
                k--;
            if (eq != NULL && (size_t)(k - s) == strlen(key) && strncasecmp(s, key, k - s) == 0) {
                *value = eq + 1 - buf;
                return p - buf;
            }
        }
        p = next;
    }
    return -1;
}

unsigned int GetPrivateProfileIntA(const char *section, const char *key, int def, const char *file)
{
    char path[4096];
    long value, insert;
    char *buf = load(file, path);
    int result = def;

    if (find(buf, section, key, &value, &insert) >= 0)
        result = (int)strtol(buf + value, NULL, 10);
    free(buf);
    return (unsigned int)result;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *string, const char *file)
{
    char path[4096];
    long value, insert, line;
    char *buf = load(file, path);
    size_t n = strlen(buf);
    FILE *f;

    line = find(buf, section, key, &value, &insert);
    f = fopen(path, "wb");
    if (f == NULL) {
        free(buf);
        return 0;
    }
    if (line >= 0) {
        fwrite(buf, 1, line, f);
        fprintf(f, "%s=%s", key, string);
        fputs(buf + value + strcspn(buf + value, "\r\n"), f);
    } else if (insert >= 0) {
        fwrite(buf, 1, insert, f);
        fprintf(f, "%s%s=%s\r\n", insert > 0 && buf[insert - 1] != '\n' ? "\r\n" : "", key, string);
        fputs(buf + insert, f);
    } else {
        fprintf(f, "%s%s[%s]\r\n%s=%s\r\n", buf, n > 0 && buf[n - 1] != '\n' ? "\r\n" : "", section, key, string);
    }
    fclose(f);
    free(buf);
    return 1;
}
