/* Stand-in for the Windows user32 library, which Mono can't load here: the build puts it beside
   each program as libuser32.so. MessageBeep has no sound device to ring, so it reports the beep
   on standard error. */
#include <stdio.h>

long MessageBeep(long type)
{
    fprintf(stderr, "MessageBeep(%ld)\n", type);
    return 1;
}
