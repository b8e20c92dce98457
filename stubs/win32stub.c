/*
 * Stand-in for the two Windows DLL entry points briteRel calls (winmm.dll sndPlaySoundA and
 * Kernel32.dll SetSystemTime), for running under Mono on Linux; src/App.config maps both DLL
 * names here. It neither plays sound nor touches the machine's clock: each call appends one
 * line to the file named by WIN32_STUB_LOG, or to stderr where that is unset, and returns 1.
 */
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define SND_MEMORY 0x4

/* Field order of the native SYSTEMTIME, as Win32.SystemTime lays it out. */
typedef struct {
    short year, month, day_of_week, day, hour, minute, second, milliseconds;
} system_time;

static void log_line(const char *format, ...)
{
    const char *path = getenv("WIN32_STUB_LOG");
    FILE *out = path && *path ? fopen(path, "a") : stderr;
    va_list args;
    if (!out)
        return;
    va_start(args, format);
    vfprintf(out, format, args);
    va_end(args);
    fputc('\n', out);
    if (out != stderr)
        fclose(out);
}

/* With SND_MEMORY the sound is a whole RIFF WAV in memory; its length is the RIFF chunk size
 * plus the 8 bytes of the chunk header. */
int sndPlaySoundA(const unsigned char *sound, int flags)
{
    unsigned long length = 0;
    if ((flags & SND_MEMORY) && sound && memcmp(sound, "RIFF", 4) == 0)
        length = 8 + (sound[4] | sound[5] << 8 | sound[6] << 16 | (unsigned long)sound[7] << 24);
    log_line("sndPlaySoundA %lu bytes flags 0x%x", length, (unsigned)flags);
    return 1;
}

/* The time asked for is UTC, as on Windows. */
int SetSystemTime(const system_time *st)
{
    log_line("SetSystemTime %04d-%02d-%02d %02d:%02d:%02d.%03d", st->year, st->month, st->day,
             st->hour, st->minute, st->second, st->milliseconds);
    return 1;
}
