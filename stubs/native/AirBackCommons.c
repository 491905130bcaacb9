/*
 * Stand-in for AirBackCommons.dll, the maker's native helper library, under Mono on Linux.
 * Only the entry points the program calls. EzCrypt here is its own self-inverse scrambler
 * (ROT47 over printable ASCII): the same call scrambles and unscrambles what this program
 * stores, but not text scrambled by the original library.
 * Mapped in by stubs/native/dllmap.config.
 */
#include <string.h>

void EzCrypt(const char *input, unsigned char *output)
{
    size_t i, n = strlen(input);
    for (i = 0; i < n; i++) {
        unsigned char c = (unsigned char)input[i];
        output[i] = (c >= 33 && c <= 126) ? (unsigned char)(33 + (c - 33 + 47) % 94) : c;
    }
}
