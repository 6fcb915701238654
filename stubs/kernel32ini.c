/*
 * Stand-in for Windows' KERNEL32.DLL INI functions GetPrivateProfileString and
 * WritePrivateProfileString, which basNetKyoutuu declares. Mono maps KERNEL32.DLL to this
 * library through the <dllmap> in src/App.config; on Windows the real DLL is used.
 * A backslash in a path is a folder separator, as on Windows; sections and keys match
 * without regard to case.
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define LINE_MAX_LEN 4096

static char *unix_path(const char *path)
{
    char *p = strdup(path);
    for (char *c = p; *c; c++)
        if (*c == '\\')
            *c = '/';
    return p;
}

static char *trim(char *s)
{
    char *e = s + strlen(s);
    while (*s && isspace((unsigned char)*s))
        s++;
    while (e > s && isspace((unsigned char)e[-1]))
        *--e = '\0';
    return s;
}

/* Section name of a "[name]" line, or NULL for any other line. */
static char *section_of(char *line)
{
    char *s = trim(line), *e;
    if (*s != '[' || (e = strchr(s, ']')) == NULL)
        return NULL;
    *e = '\0';
    return trim(s + 1);
}

/* Key of a "key=value" line (value in *value), or NULL. */
static char *key_of(char *line, char **value)
{
    char *eq = strchr(line, '=');
    if (eq == NULL)
        return NULL;
    *eq = '\0';
    *value = trim(eq + 1);
    return trim(line);
}

int GetPrivateProfileString(const char *app, const char *key, const char *def,
                            char *ret, int size, const char *file)
{
    char line[LINE_MAX_LEN], *path = unix_path(file), *name, *value;
    const char *found = def ? def : "";
    char *copy = NULL;
    int in_section = 0;
    FILE *fp = fopen(path, "r");

    free(path);
    if (fp != NULL) {
        while (copy == NULL && fgets(line, sizeof line, fp) != NULL) {
            line[strcspn(line, "\r\n")] = '\0';
            if ((name = section_of(line)) != NULL)
                in_section = strcasecmp(name, app) == 0;
            else if (in_section && (name = key_of(line, &value)) != NULL && strcasecmp(name, key) == 0)
                found = copy = strdup(value);
        }
        fclose(fp);
    }
    if (size <= 0)
        return 0;
    strncpy(ret, found, size - 1);
    ret[size - 1] = '\0';
    free(copy);
    return (int)strlen(ret);
}

int WritePrivateProfileString(const char *app, const char *key, const char *value, const char *file)
{
    char line[LINE_MAX_LEN], work[LINE_MAX_LEN], *path = unix_path(file), *name, *old;
    char **lines = NULL;
    size_t count = 0, i, insert_at = (size_t)-1, replace_at = (size_t)-1;
    int in_section = 0;
    FILE *fp = fopen(path, "r");

    if (fp != NULL) {
        while (fgets(line, sizeof line, fp) != NULL) {
            line[strcspn(line, "\r\n")] = '\0';
            lines = realloc(lines, (count + 1) * sizeof *lines);
            lines[count] = strdup(line);
            strcpy(work, line);
            if ((name = section_of(work)) != NULL) {
                in_section = strcasecmp(name, app) == 0;
                if (in_section)
                    insert_at = count + 1;
            } else if (in_section) {
                if ((name = key_of(work, &old)) != NULL && strcasecmp(name, key) == 0)
                    replace_at = count;
                else if (*trim(work) != '\0')
                    insert_at = count + 1;
            }
            count++;
        }
        fclose(fp);
    }

    fp = fopen(path, "w");
    free(path);
    if (fp == NULL)
        return 0;
    for (i = 0; i < count; i++) {
        if (i == replace_at) {
            if (value != NULL)
                fprintf(fp, "%s=%s\n", key, value);
        } else {
            fprintf(fp, "%s\n", lines[i]);
        }
        if (i + 1 == insert_at && replace_at == (size_t)-1 && value != NULL)
            fprintf(fp, "%s=%s\n", key, value);
        free(lines[i]);
    }
    if (insert_at == (size_t)-1 && value != NULL)
        fprintf(fp, "[%s]\n%s=%s\n", app, key, value);
    free(lines);
    fclose(fp);
    return 1;
}
