/* Stand-in for the three registry entry points of advapi32 (a Windows DLL that Mono lacks) that
   004 calls: RegOpenKeyExA, RegQueryValueExA and RegCloseKey. They read Mono's own registry
   files, where a key is a folder (its path in lower case) holding values.xml:
   HKEY_LOCAL_MACHINE under /etc/mono/registry/LocalMachine, HKEY_CURRENT_USER under
   ~/.mono/registry/CurrentUser. String (REG_SZ) and int (REG_DWORD) values are read. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>

#define HKEY_CURRENT_USER ((int)0x80000001)
#define HKEY_LOCAL_MACHINE ((int)0x80000002)
#define ERROR_SUCCESS 0
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_INVALID_HANDLE 6
#define ERROR_MORE_DATA 234
#define REG_SZ 1
#define REG_DWORD 4
#define MAX_KEYS 64

static char *keys[MAX_KEYS];

static const char *key_path(int hKey, char *buffer, size_t size)
{
    if (hKey == HKEY_LOCAL_MACHINE) return "/etc/mono/registry/LocalMachine";
    if (hKey == HKEY_CURRENT_USER) {
        snprintf(buffer, size, "%s/.mono/registry/CurrentUser", getenv("HOME") ? getenv("HOME") : "");
        return buffer;
    }
    if (hKey >= 1 && hKey <= MAX_KEYS) return keys[hKey - 1];
    return NULL;
}

int RegOpenKeyExA(int hKey, const char *lpSubKey, int ulOptions, int samDesired, int *phkResult)
{
    char home[4096], path[4096];
    const char *root = key_path(hKey, home, sizeof home);
    struct stat st;
    int i, n;
    if (root == NULL) return ERROR_INVALID_HANDLE;
    n = snprintf(path, sizeof path, "%s/", root);
    for (i = 0; lpSubKey && lpSubKey[i] && n < (int)sizeof path - 1; i++)
        path[n++] = lpSubKey[i] == '\\' ? '/' : (char)tolower((unsigned char)lpSubKey[i]);
    path[n] = 0;
    if (stat(path, &st) != 0 || !S_ISDIR(st.st_mode)) return ERROR_FILE_NOT_FOUND;
    for (i = 0; i < MAX_KEYS; i++)
        if (keys[i] == NULL) {
            keys[i] = strdup(path);
            *phkResult = i + 1;
            return ERROR_SUCCESS;
        }
    return ERROR_INVALID_HANDLE;
}

/* Reads the attribute's value (between quotes) after name= in the tag that starts at tag. */
static int attribute(const char *tag, const char *end, const char *name, char *value, size_t size)
{
    size_t len = strlen(name);
    const char *p;
    for (p = tag; p + len < end; p++)
        if (strncmp(p, name, len) == 0 && p[len] == '=' && isspace((unsigned char)p[-1])) {
            const char *start = p + len + 2, *stop = memchr(start, p[len + 1], end - start);
            if (stop == NULL || (size_t)(stop - start) >= size) return 0;
            memcpy(value, start, stop - start);
            value[stop - start] = 0;
            return 1;
        }
    return 0;
}

/* Replaces the five XML entities in place. */
static void unescape(char *s)
{
    static const char *names[] = { "&amp;", "&lt;", "&gt;", "&quot;", "&apos;" };
    static const char chars[] = "&<>\"'";
    char *out = s;
    while (*s) {
        int k, done = 0;
        for (k = 0; k < 5 && *s == '&'; k++)
            if (strncmp(s, names[k], strlen(names[k])) == 0) {
                *out++ = chars[k];
                s += strlen(names[k]);
                done = 1;
                break;
            }
        if (!done) *out++ = *s++;
    }
    *out = 0;
}

int RegQueryValueExA(int hKey, const char *lpValueName, int lpReserved, int *lpType, char *lpData, int *lpcbData)
{
    char home[4096], file[4200], name[512], type[32], *xml, *p;
    const char *path = key_path(hKey, home, sizeof home);
    FILE *f;
    long size;
    int result = ERROR_FILE_NOT_FOUND;
    if (path == NULL) return ERROR_INVALID_HANDLE;
    snprintf(file, sizeof file, "%s/values.xml", path);
    if ((f = fopen(file, "rb")) == NULL) return ERROR_FILE_NOT_FOUND;
    fseek(f, 0, SEEK_END);
    size = ftell(f);
    rewind(f);
    xml = calloc(size + 1, 1);
    if (fread(xml, 1, size, f) != (size_t)size) size = 0;
    fclose(f);
    for (p = strstr(xml, "<value"); p; p = strstr(p + 1, "<value")) {
        char *close = strchr(p, '>'), *text, *stop;
        if (close == NULL) break;
        if (!attribute(p, close, "name", name, sizeof name) || strcmp(name, lpValueName ? lpValueName : "") != 0) continue;
        if (!attribute(p, close, "type", type, sizeof type) || (stop = strstr(close, "</value>")) == NULL) break;
        text = close + 1;
        *stop = 0;
        unescape(text);
        if (strcmp(type, "string") == 0) {
            int needed = (int)strlen(text) + 1;
            *lpType = REG_SZ;
            result = needed > *lpcbData ? ERROR_MORE_DATA : ERROR_SUCCESS;
            if (result == ERROR_SUCCESS) memcpy(lpData, text, needed);
            *lpcbData = needed;
        } else if (strcmp(type, "int") == 0) {
            unsigned int v = (unsigned int)strtol(text, NULL, 10);
            *lpType = REG_DWORD;
            result = *lpcbData < 4 ? ERROR_MORE_DATA : ERROR_SUCCESS;
            if (result == ERROR_SUCCESS) { lpData[0] = v & 255; lpData[1] = (v >> 8) & 255; lpData[2] = (v >> 16) & 255; lpData[3] = v >> 24; }
            *lpcbData = 4;
        }
        break;
    }
    free(xml);
    return result;
}

int RegCloseKey(int hKey)
{
    if (hKey < 1 || hKey > MAX_KEYS || keys[hKey - 1] == NULL) return ERROR_INVALID_HANDLE;
    free(keys[hKey - 1]);
    keys[hKey - 1] = NULL;
    return ERROR_SUCCESS;
}
