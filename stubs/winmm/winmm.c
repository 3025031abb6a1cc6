/* Stand-in for sndPlaySoundA of the Windows sound library winmm.dll, which Wave's Test button
   calls: it plays nothing. It answers 1 when the named file can be opened for reading, else 0.
   Backslashes in the name are read as '/'. The calculator's config maps winmm.dll to it. */
#include <stdio.h>
#include <string.h>

int sndPlaySoundA(const char *name, int flags)
{
    char path[4096];
    FILE *f;
    size_t i;
    (void)flags;
    if (name == NULL || strlen(name) >= sizeof path) return 0;
    for (i = 0; name[i] != '\0'; i++) path[i] = name[i] == '\\' ? '/' : name[i];
    path[i] = '\0';
    f = fopen(path, "rb");
    if (f == NULL) return 0;
    fclose(f);
    return 1;
}
