/* Stand-in for the native Windows DLLs the program binds with Declare: kernel32's INI functions,
 * user32's hotkeys and the window-skin library skin.dll. App.config's dllmap lines send all of
 * them here. The INI functions do the real work on a text file; the hotkey and skin functions
 * only write their name and arguments to standard error and report success. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* The file name arrives as a Windows path: each backslash is read as a slash. */
static char *unix_path(const char *file)
{
    char *path = strdup(file);
    for (char *p = path; *p; p++)
        if (*p == '\\')
            *p = '/';
    return path;
}

static char *trim(char *s)
{
    while (*s == ' ' || *s == '\t')
        s++;
    char *end = s + strlen(s);
    while (end > s && (end[-1] == ' ' || end[-1] == '\t' || end[-1] == '\r' || end[-1] == '\n'))
        *--end = '\0';
    return s;
}

/* Whether the (trimmed) line is the header of section app. */
static int is_section(char *line, const char *app, int *is_header)
{
    size_t n = strlen(line);
    *is_header = n >= 2 && line[0] == '[' && line[n - 1] == ']';
    return *is_header && strlen(app) == n - 2 && strncasecmp(line + 1, app, n - 2) == 0;
}

/* The value of key in the (trimmed) line, or NULL when the line holds another key. */
static char *key_value(char *line, const char *key)
{
    char *eq = strchr(line, '=');
    if (!eq)
        return NULL;
    *eq = '\0';
    int same = strcasecmp(trim(line), key) == 0;
    *eq = '=';
    return same ? trim(eq + 1) : NULL;
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def, char *buf, int size,
                             const char *file)
{
    char line[4096], found[4096];
    const char *value = def ? def : "";
    char *path = unix_path(file);
    FILE *f = fopen(path, "r");
    free(path);
    if (f) {
        int in_section = 0, header;
        while (fgets(line, sizeof line, f)) {
            char *t = trim(line), *v;
            int here = is_section(t, app, &header);
            if (header)
                in_section = here;
            else if (in_section && (v = key_value(t, key))) {
                value = strcpy(found, v);
                break;
            }
        }
        fclose(f);
    }
    if (size <= 0)
        return 0;
    int n = (int)strlen(value);
    if (n > size - 1)
        n = size - 1;
    memcpy(buf, value, n);
    buf[n] = '\0';
    return n;
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *str, const char *file)
{
    char *path = unix_path(file), line[4096];
    size_t cap = 4096, len = 0;
    char *out = malloc(cap);
    int in_section = 0, section_seen = 0, done = 0, header;
    FILE *f = fopen(path, "r");

#define EMIT(...)                                                                                 \
    do {                                                                                          \
        int need = snprintf(NULL, 0, __VA_ARGS__);                                                \
        while (len + need + 1 > cap)                                                              \
            out = realloc(out, cap *= 2);                                                         \
        len += sprintf(out + len, __VA_ARGS__);                                                   \
    } while (0)

    while (f && fgets(line, sizeof line, f)) {
        char copy[4096];
        char *t = trim(line);
        int here = is_section(t, app, &header);
        if (header) {
            if (in_section && !done) {
                EMIT("%s=%s\r\n", key, str);
                done = 1;
            }
            in_section = here;
            section_seen |= here;
        } else if (in_section && !done && key_value(strcpy(copy, t), key)) {
            EMIT("%s=%s\r\n", key, str);
            done = 1;
            continue;
        }
        EMIT("%s\r\n", t);
    }
    if (f)
        fclose(f);
    if (!done) {
        if (!section_seen)
            EMIT("[%s]\r\n", app);
        EMIT("%s=%s\r\n", key, str);
    }
    f = fopen(path, "w");
    free(path);
    if (f) {
        fwrite(out, 1, len, f);
        fclose(f);
    }
    free(out);
    return f != NULL;
}

int RegisterHotKey(void *hwnd, int id, int modifiers, int vk)
{
    fprintf(stderr, "RegisterHotKey %p %d %d %d\n", hwnd, id, modifiers, vk);
    return 1;
}

int UnregisterHotKey(void *hwnd, int id)
{
    fprintf(stderr, "UnregisterHotKey %p %d\n", hwnd, id);
    return 1;
}

int SkinH_AttachEx(const char *skin_file, const char *password)
{
    fprintf(stderr, "SkinH_AttachEx %s %s\n", skin_file, password);
    return 0;
}

int SkinH_Detach(void)
{
    fprintf(stderr, "SkinH_Detach\n");
    return 0;
}

int SkinH_SetAero(int aero)
{
    fprintf(stderr, "SkinH_SetAero %d\n", aero);
    return 0;
}

int SkinH_AdjustHSV(int hue, int saturation, int brightness)
{
    fprintf(stderr, "SkinH_AdjustHSV %d %d %d\n", hue, saturation, brightness);
    return 0;
}

int SkinH_SetMenuAlpha(int alpha)
{
    fprintf(stderr, "SkinH_SetMenuAlpha %d\n", alpha);
    return 0;
}

int SkinH_AdjustAero(int alpha, int dark, int sharp, int size, int x, int y, int red, int green, int blue)
{
    fprintf(stderr, "SkinH_AdjustAero %d %d %d %d %d %d %d %d %d\n", alpha, dark, sharp, size, x, y, red,
            green, blue);
    return 0;
}
