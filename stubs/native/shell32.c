/*
 * Stand-in for shell32.dll (Windows) under Mono on Linux.
 * Only SHGetFileInfoW, which the restore screen asks for the icon and the type name of each file
 * extension ("*.txt"). The type name is the extension's media type in this machine's
 * /etc/mime.types ("" when not listed). There are no shell icons here: no handle is given and the
 * call answers 0, so the caller shows its own "unknown" image.
 */
#include <stdio.h>
#include <string.h>
#include <strings.h>
#include <stdint.h>

typedef struct {
    void *hIcon;
    int iIcon;
    unsigned int dwAttributes;
    unsigned short szDisplayName[260];
    unsigned short szTypeName[80];
} SHFILEINFOW;

#define SHGFI_TYPENAME 0x400

static void mime_type_of(const char *ext, char *out, size_t size)
{
    char line[1024];
    FILE *f = fopen("/etc/mime.types", "r");
    out[0] = 0;
    if (!f)
        return;
    while (!out[0] && fgets(line, sizeof(line), f)) {
        char *type, *tok, *save;
        if (line[0] == '#')
            continue;
        type = strtok_r(line, " \t\r\n", &save);
        while (type && (tok = strtok_r(NULL, " \t\r\n", &save)))
            if (strcasecmp(tok, ext) == 0) {
                snprintf(out, size, "%s", type);
                break;
            }
    }
    fclose(f);
}

uintptr_t SHGetFileInfoW(const unsigned short *path, unsigned int attrs, SHFILEINFOW *psfi,
                         unsigned int cb, unsigned int flags)
{
    char name[1024], type[80];
    const char *ext;
    size_t i = 0;
    (void)attrs; (void)cb;
    if (!path || !psfi)
        return 0;
    for (; path[i] && i < sizeof(name) - 1; i++)
        name[i] = path[i] < 128 ? (char)path[i] : '_';
    name[i] = 0;
    memset(psfi, 0, sizeof(*psfi));
    ext = strrchr(name, '.');
    if ((flags & SHGFI_TYPENAME) && ext && ext[1]) {
        mime_type_of(ext + 1, type, sizeof(type));
        for (i = 0; type[i] && i < 79; i++)
            psfi->szTypeName[i] = (unsigned char)type[i];
    }
    return 0;
}
