/*
 * Stand-in for advapi32.dll (Windows) under Mono on Linux.
 * Only LogonUserA, which the program uses as a login test: the account and password are
 * checked against this machine's /etc/shadow (the domain is not used). No token is made.
 */
#include <crypt.h>
#include <shadow.h>
#include <string.h>

int LogonUserA(const char *user, const char *domain, const char *password,
               unsigned int type, unsigned int provider, void **token)
{
    struct spwd *sp;
    const char *hash;
    (void)domain; (void)type; (void)provider;
    if (token) *token = 0;
    if (!user || !password || !(sp = getspnam(user)) || !sp->sp_pwdp || sp->sp_pwdp[0] == '\0') return 0;
    hash = crypt(password, sp->sp_pwdp);
    return hash != NULL && strcmp(hash, sp->sp_pwdp) == 0;
}
