/* Stand-in for Windows' winmm.dll, built into libwinmm.dll.so beside the program. There is no
   sound device here: PlaySoundA only reports the sound and the flags that it was asked to play. */
#include <stdio.h>

int PlaySoundA(const char *name, void *module, unsigned int flags)
{
    (void)module;
    fprintf(stderr, "PlaySoundA: %s flags 0x%x\n", name ? name : "(null)", flags);
    fflush(stderr);
    return 1;
}
