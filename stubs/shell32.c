/*
 * libShell32.so: a stand-in for Windows' Shell32.dll, for WndMgr under Mono on Linux.
 * ExtractIcon(inst, file, index): no Linux executable carries Windows icon resources, so an
 * executable (or icon file) gives 0, no icon, and any other file 1, as Shell32 does for a
 * file that is no executable or icon file.
 */
#include <stdio.h>
#include <string.h>

void *ExtractIcon(void *inst, const char *file, unsigned int index)
{
    unsigned char m[4] = { 0 };
    FILE *f = fopen(file, "rb");
    (void)inst; (void)index;
    if (f) {
        if (fread(m, 1, 4, f) != 4) memset(m, 0, 4);
        fclose(f);
    }
    if (!memcmp(m, "\177ELF", 4) || !memcmp(m, "MZ", 2) || !memcmp(m, "#!", 2) || !memcmp(m, "\0\0\1\0", 4))
        return (void *)0;
    return (void *)1;
}
