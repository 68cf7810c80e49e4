/* Stand-in for the Windows winmm library, which Mono can't load here: the build puts it beside
   each program as libwinmm.so. PlaySound has no sound device to play to: it reads the WAV file
   that it is given, reports it on standard error, and returns whether it could have played it
   (non-zero), as the API does. */
#include <stdio.h>
#include <string.h>

#define SND_FILENAME 0x20000

static unsigned long le(const unsigned char *b, int n)
{
    unsigned long v = 0;
    while (n-- > 0)
        v = (v << 8) | b[n];
    return v;
}

int PlaySound(const char *name, int module, int flags)
{
    unsigned char head[12], chunk[8], fmt[16];
    unsigned long size, rate = 0, bytesPerSecond = 0;
    int channels = 0, bits = 0, played = 0;
    FILE *f;

    (void)module;
    if (name == NULL || !(flags & SND_FILENAME) || (f = fopen(name, "rb")) == NULL)
        return 0;
    if (fread(head, 1, 12, f) == 12 && !memcmp(head, "RIFF", 4) && !memcmp(head + 8, "WAVE", 4)) {
        while (fread(chunk, 1, 8, f) == 8) {
            size = le(chunk + 4, 4);
            if (!memcmp(chunk, "fmt ", 4) && size >= 16 && fread(fmt, 1, 16, f) == 16) {
                channels = (int)le(fmt + 2, 2);
                rate = le(fmt + 4, 4);
                bytesPerSecond = le(fmt + 8, 4);
                bits = (int)le(fmt + 14, 2);
                size -= 16;
            } else if (!memcmp(chunk, "data", 4)) {
                played = channels > 0 && le(fmt, 2) == 1 && rate > 0 && bytesPerSecond > 0;
                if (played)
                    fprintf(stderr, "PlaySound(%s): %d channel(s), %lu Hz, %d bit, %lu ms\n",
                            name, channels, rate, bits, size * 1000 / bytesPerSecond);
                break;
            }
            fseek(f, (long)(size + (size & 1)), SEEK_CUR);
        }
    }
    fclose(f);
    if (!played)
        fprintf(stderr, "PlaySound(%s): not a playable WAV file\n", name);
    return played;
}
