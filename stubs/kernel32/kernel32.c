/*
 * Stand-in for KERNEL32.DLL's profile (INI file) functions, which Windows alone has.
 * Mono looks up kernel32.dll's entries among the process's symbols, so this library,
 * started with LD_PRELOAD, supplies the four entries that clsIniFile and clsLang call.
 * It reads and writes real INI files: [section] headers and key=value lines, names
 * matched without regard to case. Strings come as UTF-8 (the W entry too); backslashes
 * in a path are read as slashes.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>
#include <sys/stat.h>

typedef struct {
    char *text;
    char **lines;
    int count;
} IniFile;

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
    while (isspace((unsigned char)*s))
        s++;
    char *end = s + strlen(s);
    while (end > s && isspace((unsigned char)end[-1]))
        *--end = '\0';
    return s;
}

/* Reads the file into lines; a missing file, or a folder, gives no lines. */
static void ini_load(const char *path, IniFile *ini)
{
    ini->text = NULL;
    ini->lines = NULL;
    ini->count = 0;
    struct stat st;
    FILE *f = stat(path, &st) == 0 && S_ISREG(st.st_mode) ? fopen(path, "rb") : NULL;
    if (!f)
        return;
    fseek(f, 0, SEEK_END);
    long size = ftell(f);
    fseek(f, 0, SEEK_SET);
    ini->text = malloc(size + 1);
    size = fread(ini->text, 1, size, f);
    ini->text[size] = '\0';
    fclose(f);
    ini->lines = malloc(sizeof(char *) * (size + 1));
    for (char *line = ini->text; *line;) {
        char *next = strchr(line, '\n');
        if (next)
            *next++ = '\0';
        ini->lines[ini->count++] = line;
        line = next ? next : line + strlen(line);
    }
}

static void ini_free(IniFile *ini)
{
    free(ini->text);
    free(ini->lines);
}

/* The section name when the line is a [section] header, else NULL (the line is changed). */
static char *section_of(char *line)
{
    char *s = trim(line);
    if (*s != '[')
        return NULL;
    char *end = strchr(s, ']');
    if (end)
        *end = '\0';
    return trim(s + 1);
}

/* Splits a key=value line; returns 0 when the line has no '='. */
static int split_entry(const char *line, char *buffer, char **key, char **value)
{
    strcpy(buffer, line);
    char *eq = strchr(buffer, '=');
    if (!eq)
        return 0;
    *eq = '\0';
    *key = trim(buffer);
    *value = trim(eq + 1);
    return 1;
}

/* Finds the section's header line and its key's line (-1 when absent), and the last
   non-blank line of the section. */
static void ini_find(IniFile *ini, const char *section, const char *key,
                     int *header, int *entry, int *last)
{
    *header = *entry = *last = -1;
    int inside = 0;
    for (int i = 0; i < ini->count; i++) {
        char *copy = strdup(ini->lines[i]);
        char *name = section_of(copy);
        if (name) {
            if (*header >= 0)
                inside = 0;
            if (*header < 0 && strcasecmp(name, section) == 0) {
                *header = *last = i;
                inside = 1;
            }
        } else if (inside) {
            char *k, *v;
            if (*trim(copy))
                *last = i;
            if (key && *entry < 0 && split_entry(ini->lines[i], copy, &k, &v) && strcasecmp(k, key) == 0)
                *entry = i;
        }
        free(copy);
    }
}

static int copy_out(const char *text, char *out, int size)
{
    int n = strlen(text);
    if (n > size - 1)
        n = size - 1;
    memcpy(out, text, n);
    out[n] = '\0';
    return n;
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *out, int size, const char *file)
{
    char *path = unix_path(file);
    IniFile ini;
    int header, entry, last, n;
    ini_load(path, &ini);
    ini_find(&ini, section, key, &header, &entry, &last);
    if (entry >= 0) {
        char *buffer = malloc(strlen(ini.lines[entry]) + 1), *k, *v;
        split_entry(ini.lines[entry], buffer, &k, &v);
        n = copy_out(v, out, size);
        free(buffer);
    } else {
        n = copy_out(def ? def : "", out, size);
    }
    ini_free(&ini);
    free(path);
    return n;
}

int GetPrivateProfileStringW(const char *section, const char *key, const char *def,
                             char *out, int size, const char *file)
{
    return GetPrivateProfileStringA(section, key, def, out, size, file);
}

/* Writes the section's entries as "key=value\0...\0\0"; returns the count without the
   last null. */
int GetPrivateProfileSectionA(const char *section, char *out, int size, const char *file)
{
    char *path = unix_path(file);
    IniFile ini;
    int header, entry, last, n = 0;
    ini_load(path, &ini);
    ini_find(&ini, section, NULL, &header, &entry, &last);
    for (int i = header + 1; i <= last; i++) {
        char *buffer = malloc(strlen(ini.lines[i]) + 1), *k, *v;
        if (split_entry(ini.lines[i], buffer, &k, &v)) {
            int need = strlen(k) + 1 + strlen(v) + 1;
            if (n + need > size - 1) {
                free(buffer);
                break;
            }
            n += sprintf(out + n, "%s=%s", k, v) + 1;
        }
        free(buffer);
    }
    out[n] = '\0';
    if (n == 0)
        out[1] = '\0';
    ini_free(&ini);
    free(path);
    return n;
}

static void make_folders(char *path)
{
    for (char *c = path + 1; *c; c++) {
        if (*c == '/') {
            *c = '\0';
            mkdir(path, 0777);
            *c = '/';
        }
    }
}

/* Replaces or adds the key (adding the section when absent); a NULL value removes it. */
int WritePrivateProfileStringA(const char *section, const char *key, const char *value,
                               const char *file)
{
    char *path = unix_path(file);
    IniFile ini;
    int header, entry, last;
    ini_load(path, &ini);
    ini_find(&ini, section, key, &header, &entry, &last);
    if (value == NULL && entry < 0) {
        ini_free(&ini);
        free(path);
        return 1;
    }
    make_folders(path);
    FILE *f = fopen(path, "wb");
    if (!f) {
        ini_free(&ini);
        free(path);
        return 0;
    }
    for (int i = 0; i < ini.count; i++) {
        if (i != entry)
            fprintf(f, "%s\n", ini.lines[i]);
        else if (value)
            fprintf(f, "%s=%s\n", key, value);
        if (i == last && entry < 0)
            fprintf(f, "%s=%s\n", key, value);
    }
    if (header < 0)
        fprintf(f, "[%s]\n%s=%s\n", section, key, value);
    fclose(f);
    ini_free(&ini);
    free(path);
    return 1;
}
