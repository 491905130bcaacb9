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
 * RX77CheckPermissions checks the folders for real: as this process for the local system account
 * (SYSTEM or none), else by the folder's owner, group and mode bits for that local account.
 * RX77GetTargetBase names the folder of a destination that holds one source kind's backups.
 * RX77Restore copies one stored file back as it is (the agent stand-in stores files unchanged, so
 * the encryption and compression flags and the key have nothing to undo); RX77CopyDACL gives the
 * restored item the stored one's owner, group and mode bits, the access list of a Linux file.
 * A Windows path is read as this machine's: "\" is "/" and a drive letter is dropped.
 * Mapped in by stubs/native/dllmap.config.
 */
#include <errno.h>
#include <stdio.h>
#include <string.h>
#include <unistd.h>
#include <pwd.h>
#include <grp.h>
#include <strings.h>
#include <sys/stat.h>
#include <sys/time.h>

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

/* one folder to check: dir (UTF-16), perm asked (1 read, 3 read and write), result granted (bit 1 read, bit 2 write) */
#pragma pack(push, 1)
typedef struct {
    const unsigned short *dir;
    unsigned int perm;
    unsigned int result;
} RX77Permission;
#pragma pack(pop)

static void utf16_to_utf8(const unsigned short *w, char *out, size_t size)
{
    size_t n = 0;
    for (; w && *w && n + 4 < size; w++) {
        unsigned int c = *w;
        if (c >= 0xD800 && c < 0xDC00 && w[1] >= 0xDC00 && w[1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (*++w - 0xDC00);
        if (c < 0x80) {
            out[n++] = (char)(c == '\\' ? '/' : c);
        } else if (c < 0x800) {
            out[n++] = (char)(0xC0 | c >> 6);
            out[n++] = (char)(0x80 | (c & 0x3F));
        } else if (c < 0x10000) {
            out[n++] = (char)(0xE0 | c >> 12);
            out[n++] = (char)(0x80 | (c >> 6 & 0x3F));
            out[n++] = (char)(0x80 | (c & 0x3F));
        } else {
            out[n++] = (char)(0xF0 | c >> 18);
            out[n++] = (char)(0x80 | (c >> 12 & 0x3F));
            out[n++] = (char)(0x80 | (c >> 6 & 0x3F));
            out[n++] = (char)(0x80 | (c & 0x3F));
        }
    }
    out[n] = 0;
}

/* a Windows path (UTF-16) as this machine's: "C:\x\y" is "/x/y" */
static void unix_path(const unsigned short *w, char *out, size_t size)
{
    utf16_to_utf8(w, out, size);
    if (out[0] && out[1] == ':')
        memmove(out, out + 2, strlen(out + 2) + 1);
}

/* may the account (NULL: this process) open the folder for reading (R_OK) or writing (W_OK) */
static int may(const struct passwd *pw, const char *dir, int mode)
{
    struct stat st;
    gid_t groups[256];
    int n = 256, i, shift = 0, want = (mode == R_OK ? 4 : 2) | 1;
    if (!pw)
        return access(dir, mode | X_OK) == 0;
    if (stat(dir, &st) != 0)
        return 0;
    if (pw->pw_uid == 0)
        return 1;
    if (st.st_uid == pw->pw_uid) {
        shift = 6;
    } else if (getgrouplist(pw->pw_name, pw->pw_gid, groups, &n) >= 0) {
        for (i = 0; i < n; i++)
            if (groups[i] == st.st_gid)
                shift = 3;
    }
    return ((st.st_mode >> shift) & want) == want;
}

int RX77CheckPermissions(const unsigned short *username, const unsigned short *password,
                         const unsigned short *domain, RX77Permission *perms, int len)
{
    char name[256], dir[4096];
    struct passwd *pw = NULL;
    int i, ok = 1, known = 1;
    (void)password; (void)domain;
    utf16_to_utf8(username, name, sizeof(name));
    if (name[0] && strcasecmp(name, "SYSTEM") != 0 && !(pw = getpwnam(name)))
        known = 0;
    for (i = 0; i < len; i++) {
        perms[i].result = 0;
        utf16_to_utf8(perms[i].dir, dir, sizeof(dir));
        if (known) {
            if (dir[0] && may(pw, dir, R_OK))
                perms[i].result |= 1;
            if (dir[0] && may(pw, dir, W_OK))
                perms[i].result |= 2;
        }
        if ((perms[i].result & perms[i].perm) != perms[i].perm)
            ok = 0;
    }
    return ok;
}

/* where the backups of one source kind (0 LD local, 1 NP network, 2 SP other PC, 3 SF secret folder)
   lie on a destination: <folder>\LB\$AFS\<kind>, the folder under the destination's LB that the
   settings go to (target: the caller's buffer of 512 characters) */
int RX77GetTargetBase(int type, const unsigned short *folder, unsigned short *target)
{
    static const char *kinds[] = {"LD", "NP", "SP", "SF"};
    const char *tail;
    size_t n = 0;
    if (type < 0 || type > 3 || folder == NULL)
        return 0;
    while (folder[n] && n < 496) {
        target[n] = folder[n];
        n++;
    }
    if (folder[n])
        return 0;
    if (n > 0 && target[n - 1] != '\\' && target[n - 1] != '/')
        target[n++] = '\\';
    for (tail = "LB\\$AFS\\"; *tail; tail++)
        target[n++] = (unsigned short)*tail;
    target[n++] = kinds[type][0];
    target[n++] = kinds[type][1];
    target[n] = 0;
    return 1;
}

/* the progress routine of CopyFileEx: a non-zero answer (PROGRESS_CANCEL) stops the copy */
typedef int (*progress_routine)(long long total, long long transferred, long long stream_size,
                                long long stream_transferred, int stream, int reason,
                                void *src, void *dst, int data);

/* one stored file (src) back to dst, overwritten; 0 with errno set on failure or cancel */
int RX77Restore(const unsigned short *src, const unsigned short *dst, progress_routine progress, int data,
                int cancel, int copy_flags, int rx77_flags, const unsigned char *key)
{
    char from[4096], to[4096], buf[65536];
    struct stat st;
    struct timeval times[2];
    size_t n;
    int ok = 1;
    FILE *in, *out;
    (void)cancel; (void)copy_flags; (void)rx77_flags; (void)key;
    unix_path(src, from, sizeof(from));
    unix_path(dst, to, sizeof(to));
    if (stat(from, &st) != 0 || !(in = fopen(from, "rb")))
        return 0;
    if (!(out = fopen(to, "wb"))) {
        fclose(in);
        return 0;
    }
    while ((n = fread(buf, 1, sizeof(buf), in)) > 0)
        if (fwrite(buf, 1, n, out) != n)
            ok = 0;
    if (ferror(in))
        ok = 0;
    fclose(in);
    if (fclose(out) != 0)
        ok = 0;
    if (ok && progress && progress(st.st_size, st.st_size, st.st_size, st.st_size, 1, 0, NULL, NULL, data) != 0) {
        remove(to);
        errno = ECANCELED;
        return 0;
    }
    times[0].tv_sec = times[1].tv_sec = st.st_mtime;
    times[0].tv_usec = times[1].tv_usec = 0;
    return ok && utimes(to, times) == 0;
}

/* the stored item's owner, group and mode bits onto the restored one */
int RX77CopyDACL(const unsigned short *source, const unsigned short *destination)
{
    char from[4096], to[4096];
    struct stat st;
    unix_path(source, from, sizeof(from));
    unix_path(destination, to, sizeof(to));
    return stat(from, &st) == 0 && chown(to, st.st_uid, st.st_gid) == 0 && chmod(to, st.st_mode & 07777) == 0;
}
