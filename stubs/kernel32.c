/*
 * Stand-in for KERNEL32.DLL, a Windows DLL that can't be had on this machine. It holds only the
 * one call that the program makes, GetPrivateProfileString, and reads a real INI file. Mono maps
 * kernel32.dll to the process's own symbols, so LD_PRELOAD loads it with no change to the code.
 */
#include <ctype.h>
#include <stdio.h>
#include <string.h>
#include <strings.h>

static char *trim(char *s)
{
    char *end = s + strlen(s);
    while (isspace((unsigned char)*s))
        s++;
    while (end > s && isspace((unsigned char)end[-1]))
        end--;
    *end = '\0';
    return s;
}

/* Copies the value of key in [section] of file, or def where there is none, into buf within
 * size, and returns the number of characters copied. Backslashes in file are separators. */
int GetPrivateProfileString(const char *section, const char *key, const char *def,
                            char *buf, int size, const char *file)
{
    char path[4096], line[4096], value[4096];
    char *p, *eq;
    int in_section = 0, len;
    FILE *f;

    snprintf(value, sizeof value, "%s", def ? def : "");
    snprintf(path, sizeof path, "%s", file);
    for (p = path; *p; p++)
        if (*p == '\\')
            *p = '/';
    f = fopen(path, "r");
    while (f && fgets(line, sizeof line, f)) {
        p = trim(line);
        if (*p == '[') {
            eq = strchr(p, ']');
            if (eq)
                *eq = '\0';
            in_section = strcasecmp(trim(p + 1), section) == 0;
        } else if (in_section && (eq = strchr(p, '=')) != NULL) {
            *eq = '\0';
            if (strcasecmp(trim(p), key) == 0) {
                snprintf(value, sizeof value, "%s", trim(eq + 1));
                break;
            }
        }
    }
    if (f)
        fclose(f);
    if (size <= 0)
        return 0;
    len = (int)strlen(value);
    if (len > size - 1)
        len = size - 1;
    memcpy(buf, value, len);
    buf[len] = '\0';
    return len;
}
