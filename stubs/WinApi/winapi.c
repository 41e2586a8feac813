/*
 * STAND-IN for the Windows API functions that DetectionEngine.Core calls by P/Invoke, for Mono on
 * Linux. DetectionEngine.Core.dll.config maps advapi32.dll and kernel32.dll to this library.
 *
 * advapi32 (Graphics/WirelessDisplayIdentifier.cs): RegOpenKeyEx, RegEnumKeyEx, RegQueryValueEx,
 * RegCloseKey over HKEY_LOCAL_MACHINE. They read the store that Mono's Microsoft.Win32.Registry
 * writes: $MONO_REGISTRY_PATH (default /etc/mono/registry)/LocalMachine, one lower-case folder per
 * key, its values in values.xml. Only string values are read.
 *
 * kernel32 (Providers/Ndis/NdisQuery.cs): CreateFile, DeviceIoControl, CloseHandle for the NDIS
 * physical-medium query on an adapter's device \\.\{GUID}. The adapters are those listed in the
 * file named by DETECTIONENGINE_NDIS_DATA, one "{GUID}=medium" line each, where medium is the
 * NDIS_PHYSICAL_MEDIUM number the driver answers (empty: the driver does not support the query).
 * Opening an adapter that is not listed fails with ERROR_FILE_NOT_FOUND, as on Windows.
 */
#include <ctype.h>
#include <dirent.h>
#include <errno.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>

#define ERROR_SUCCESS 0
#define ERROR_INVALID_FUNCTION 1
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_MORE_DATA 234
#define ERROR_NO_MORE_ITEMS 259
#define HKEY_LOCAL_MACHINE ((uintptr_t)0x80000002u)
#define REG_SZ 1
#define IOCTL_NDIS_QUERY_GLOBAL_STATS 0x00170002u
#define OID_GEN_PHYSICAL_MEDIUM 0x00010202u

/* ---- registry ---- */

static char *key_folder(uintptr_t parent, const char *sub_key)
{
    const char *base;
    char *path;
    size_t length, i;
    if (parent == HKEY_LOCAL_MACHINE) {
        const char *store = getenv("MONO_REGISTRY_PATH");
        static char machine[4096];
        snprintf(machine, sizeof machine, "%s/LocalMachine", store && *store ? store : "/etc/mono/registry");
        base = machine;
    } else {
        base = (const char *)parent;
    }
    length = strlen(base) + 1 + (sub_key ? strlen(sub_key) : 0) + 1;
    path = malloc(length);
    snprintf(path, length, "%s/%s", base, sub_key ? sub_key : "");
    for (i = strlen(base); path[i]; i++) {
        path[i] = path[i] == '\\' ? '/' : (char)tolower((unsigned char)path[i]);
    }
    return path;
}

int RegOpenKeyEx(uintptr_t key, const char *sub_key, int options, int sam_desired, uintptr_t *result)
{
    struct stat info;
    char *path = key_folder(key, sub_key);
    if (stat(path, &info) != 0 || !S_ISDIR(info.st_mode)) {
        free(path);
        return ERROR_FILE_NOT_FOUND;
    }
    *result = (uintptr_t)path;
    return ERROR_SUCCESS;
}

int RegCloseKey(uintptr_t key)
{
    if (key != HKEY_LOCAL_MACHINE) {
        free((void *)key);
    }
    return ERROR_SUCCESS;
}

static int only_folders(const struct dirent *entry)
{
    return entry->d_type == DT_DIR && entry->d_name[0] != '.';
}

int RegEnumKeyEx(uintptr_t key, uint32_t index, char *name, uint32_t *name_length,
                 void *reserved, void *class_name, void *class_length, int64_t *last_write_time)
{
    struct dirent **entries;
    char *folder = key_folder(key, NULL);
    int count = scandir(folder, &entries, only_folders, alphasort), i, status;
    free(folder);
    if (count < 0) {
        return ERROR_FILE_NOT_FOUND;
    }
    if (index >= (uint32_t)count) {
        status = ERROR_NO_MORE_ITEMS;
    } else if (strlen(entries[index]->d_name) + 1 > *name_length) {
        status = ERROR_MORE_DATA;
    } else {
        strcpy(name, entries[index]->d_name);
        *name_length = (uint32_t)strlen(name);
        *last_write_time = 0;
        status = ERROR_SUCCESS;
    }
    for (i = 0; i < count; i++) {
        free(entries[i]);
    }
    free(entries);
    return status;
}

/* Decodes XML character references in place. */
static void unescape(char *text)
{
    static const char *names[] = { "&amp;", "&lt;", "&gt;", "&quot;", "&apos;" };
    static const char chars[] = { '&', '<', '>', '"', '\'' };
    char *in = text, *out = text;
    while (*in) {
        int done = 0, i;
        for (i = 0; i < 5 && !done; i++) {
            if (strncmp(in, names[i], strlen(names[i])) == 0) {
                *out++ = chars[i];
                in += strlen(names[i]);
                done = 1;
            }
        }
        if (!done) {
            *out++ = *in++;
        }
    }
    *out = 0;
}

/* The UTF-8 text of a string value, or NULL. */
static char *read_string_value(const char *folder, const char *value_name)
{
    char path[4096], *xml, *at, *result = NULL;
    long size;
    FILE *file;
    snprintf(path, sizeof path, "%s/values.xml", folder);
    if (!(file = fopen(path, "rb"))) {
        return NULL;
    }
    fseek(file, 0, SEEK_END);
    size = ftell(file);
    rewind(file);
    xml = calloc(1, (size_t)size + 1);
    fread(xml, 1, (size_t)size, file);
    fclose(file);

    for (at = strstr(xml, "<value name=\""); at; at = strstr(at + 1, "<value name=\"")) {
        char *name = at + strlen("<value name=\""), *end = strchr(name, '"'), *open, *close;
        if (!end || (size_t)(end - name) != strlen(value_name) || strncasecmp(name, value_name, strlen(value_name)) != 0) {
            continue;
        }
        open = strchr(end, '>');
        close = open ? strstr(open, "</value>") : NULL;
        if (open && close && strstr(end, "type=\"string\"") && strstr(end, "type=\"string\"") < open) {
            result = strndup(open + 1, (size_t)(close - open - 1));
            unescape(result);
        }
        break;
    }
    free(xml);
    return result;
}

/* UTF-8 to UTF-16; returns the number of 16-bit units written (without the terminator). */
static size_t to_utf16(const unsigned char *in, uint16_t *out)
{
    size_t n = 0;
    while (*in) {
        uint32_t c = *in++;
        int more = c >= 0xF0 ? 3 : c >= 0xE0 ? 2 : c >= 0xC0 ? 1 : 0;
        c &= more == 3 ? 0x07 : more == 2 ? 0x0F : more == 1 ? 0x1F : 0x7F;
        while (more-- > 0 && *in) {
            c = (c << 6) | (*in++ & 0x3F);
        }
        if (c >= 0x10000) {
            c -= 0x10000;
            if (out) { out[n] = (uint16_t)(0xD800 + (c >> 10)); out[n + 1] = (uint16_t)(0xDC00 + (c & 0x3FF)); }
            n += 2;
        } else {
            if (out) out[n] = (uint16_t)c;
            n++;
        }
    }
    return n;
}

int RegQueryValueEx(uintptr_t key, const uint16_t *value_name, int reserved, uint32_t *type, uint16_t *data, uint32_t *data_length)
{
    char name[1024], *folder = key_folder(key, NULL);
    size_t i, units, needed;
    char *text;
    for (i = 0; value_name[i] && i < sizeof name - 1; i++) {
        name[i] = (char)value_name[i];
    }
    name[i] = 0;
    text = read_string_value(folder, name);
    free(folder);
    if (!text) {
        return ERROR_FILE_NOT_FOUND;
    }
    units = to_utf16((const unsigned char *)text, NULL);
    needed = (units + 1) * sizeof(uint16_t);
    *type = REG_SZ;
    if (data && *data_length < needed) {
        *data_length = (uint32_t)needed;
        free(text);
        return ERROR_MORE_DATA;
    }
    if (data) {
        to_utf16((const unsigned char *)text, data);
        data[units] = 0;
    }
    *data_length = (uint32_t)needed;
    free(text);
    return ERROR_SUCCESS;
}

/* ---- NDIS device ---- */

struct adapter {
    int has_medium;
    uint32_t medium;
};

void *CreateFile(const char *file_name, uint32_t access, uint32_t share, void *security,
                 uint32_t disposition, uint32_t flags, void *template_file)
{
    const char *data = getenv("DETECTIONENGINE_NDIS_DATA");
    const char *guid = strncmp(file_name, "\\\\.\\", 4) == 0 ? file_name + 4 : file_name;
    char line[512];
    FILE *file = data && *data ? fopen(data, "r") : NULL;
    while (file && fgets(line, sizeof line, file)) {
        char *equals = strchr(line, '=');
        if (equals && (size_t)(equals - line) == strlen(guid) && strncasecmp(line, guid, strlen(guid)) == 0) {
            struct adapter *adapter = calloc(1, sizeof *adapter);
            char *end;
            adapter->medium = (uint32_t)strtoul(equals + 1, &end, 10);
            adapter->has_medium = end != equals + 1;
            fclose(file);
            return adapter;
        }
    }
    if (file) {
        fclose(file);
    }
    errno = ERROR_FILE_NOT_FOUND;
    return (void *)(intptr_t)-1;
}

int DeviceIoControl(struct adapter *device, uint32_t code, const uint32_t *in, int in_size,
                    uint32_t *out, int out_size, int *returned, void *overlapped)
{
    if (code != IOCTL_NDIS_QUERY_GLOBAL_STATS || in_size < 4 || *in != OID_GEN_PHYSICAL_MEDIUM ||
        !device->has_medium || out_size < 4) {
        *returned = 0;
        errno = ERROR_INVALID_FUNCTION;
        return 0;
    }
    *out = device->medium;
    *returned = 4;
    return 1;
}

int CloseHandle(void *handle)
{
    free(handle);
    return 1;
}
