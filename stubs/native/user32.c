/* Stand-in for the Windows user32 library, which Mono can't load here: the build puts it beside
   each program as libuser32.so. MessageBeep has no sound device to ring, so it reports the beep
   on standard error. */
#include <stdio.h>

int MessageBeep(unsigned int type)
{
    fprintf(stderr, "MessageBeep(%u)\n", type);
    return 1;
}
