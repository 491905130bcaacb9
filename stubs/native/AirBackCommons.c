/*
 * Stand-in for AirBackCommons.dll, the maker's native helper library, under Mono on Linux.
 * Only the entry points the program calls. EzCrypt here is its own self-inverse scrambler
 * (ROT47 over printable ASCII): the same call scrambles and unscrambles what this program
 * stores, but not text scrambled by the original library.
 * The registry readers read only what the program itself stored (clsActivation, through Mono's
 * registry files under /etc/mono/registry) and answer "not found" otherwise. The fingerprint is
 * computed from this machine (/etc/machine-id and the host name), the crypt key from the
 * passphrase by its own derivation. The licence ID and the
 * one-day password come from the maker's key scheme, which is not here: no ID, no password.
 * Mapped in by stubs/native/dllmap.config.
 */
#include <stdio.h>
#include <string.h>
#include <unistd.h>

#define LICENSE_VALUES "/etc/mono/registry/LocalMachine/software/ri/rx77c-111/values.xml"

void EzCrypt(const char *input, unsigned char *output)
{
    size_t i, n = strlen(input);
    for (i = 0; i < n; i++) {
        unsigned char c = (unsigned char)input[i];
        output[i] = (c >= 33 && c <= 126) ? (unsigned char)(33 + (c - 33 + 47) % 94) : c;
    }
}

void RX77Init(int edition, int mtEqualsWithin2sec)
{
    (void)edition;
    (void)mtEqualsWithin2sec;
}

/* reads one string value of HKLM\Software\RI\RX77C-111 as Mono stores it */
static int read_license_value(const char *name, char *out, size_t size)
{
    char xml[8192], pat[128];
    const char *p, *q;
    size_t n;
    FILE *f = fopen(LICENSE_VALUES, "r");
    if (!f)
        return 0;
    n = fread(xml, 1, sizeof(xml) - 1, f);
    fclose(f);
    xml[n] = 0;
    snprintf(pat, sizeof(pat), "name=\"%s\"", name);
    if (!(p = strstr(xml, pat)) || !(p = strchr(p, '>')) || !(q = strchr(++p, '<')) || q == p)
        return 0;
    n = (size_t)(q - p) < size - 1 ? (size_t)(q - p) : size - 1;
    memcpy(out, p, n);
    out[n] = 0;
    return 1;
}

int GetInstallDateFromRegistry(int *year, int *month, int *day)
{
    char s[32];
    return read_license_value("InstallDate", s, sizeof(s)) && sscanf(s, "%d/%d/%d", year, month, day) == 3;
}

int GetExpirationDateFromRegistry(int *year, int *month, int *day)
{
    char s[32];
    return read_license_value("ExpirationDate", s, sizeof(s)) && sscanf(s, "%d/%d/%d", year, month, day) == 3;
}

int GetActivationKeyFromRegistry(unsigned char *buf, long long length)
{
    char s[64];
    if (length <= 0 || !read_license_value("ActivationKey", s, sizeof(s)))
        return 0;
    strncpy((char *)buf, s, (size_t)length);
    return 1;
}

static unsigned long long fnv1a(const char *s, unsigned long long h)
{
    for (; *s; s++)
        h = (h ^ (unsigned char)*s) * 1099511628211ULL;
    return h;
}

/* 32 hex characters and a NUL: the callers pass a 33-byte buffer */
int GetFingerPrint(char *buf)
{
    char id[256] = "", host[256] = "";
    FILE *f = fopen("/etc/machine-id", "r");
    if (f) {
        if (!fgets(id, sizeof(id), f))
            id[0] = 0;
        fclose(f);
    }
    gethostname(host, sizeof(host) - 1);
    strncat(id, host, sizeof(id) - strlen(id) - 1);
    sprintf(buf, "%016llx%016llx", fnv1a(id, 14695981039346656037ULL), fnv1a(id, 1469598103934665603ULL));
    return 1;
}

/* 16-byte key from the passphrase (this stand-in's own derivation; type FixedKey only) */
void GetCryptKey(int type, const char *pass, unsigned char *key)
{
    unsigned long long h1 = fnv1a(pass, 14695981039346656037ULL), h2 = fnv1a(pass, 1469598103934665603ULL);
    (void)type;
    memcpy(key, &h1, 8);
    memcpy(key + 8, &h2, 8);
}

unsigned int GetIDFromLicenseKey(unsigned char *lk1, unsigned char *lk2, unsigned char *lk3, unsigned char *lk4)
{
    (void)lk1; (void)lk2; (void)lk3; (void)lk4;
    return 0;
}

int GetTodaysPassword(unsigned int id, unsigned char *password)
{
    (void)id;
    password[0] = 0;
    return 0;
}
