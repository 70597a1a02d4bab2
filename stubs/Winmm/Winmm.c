/* STAND-IN for Winmm.dll's mciSendStringA, the MCI sound recording device (waveaudio) that 009
   records through, built as libWinmm.so. It has no microphone: it keeps the format that "set" gives
   and the time between "record" and "stop", and "save" writes a PCM WAV file of that length and
   format, all silence. It knows the commands 009 sends: open new type waveaudio alias A, set A ...,
   seek A to start, record A, stop A, save A "file", close A. It returns 0, or an MCI error number.
   Each command prints one line starting "Winmm:". */
#include <stdio.h>
#include <string.h>
#include <strings.h>
#include <time.h>

#define MCIERR_UNRECOGNIZED_KEYWORD 259
#define MCIERR_UNRECOGNIZED_COMMAND 261
#define MCIERR_INVALID_DEVICE_NAME 263
#define MCIERR_FILE_NOT_SAVED 286
#define MCIERR_DUPLICATE_ALIAS 289

struct device {
    char alias[64];
    int open, recording;
    long bits, channels, align, rate, bytespersec;
    double started, length;
};
static struct device devices[8];

static double now(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec + t.tv_nsec / 1e9;
}

/* Splits the command into words; a word in double quotes may hold spaces. */
static int split(const char *text, char words[][512], int most)
{
    int n = 0;
    while (*text && n < most) {
        while (*text == ' ') text++;
        if (!*text) break;
        char end = ' ';
        if (*text == '"') { end = '"'; text++; }
        int k = 0;
        while (*text && *text != end) { if (k < 511) words[n][k++] = *text; text++; }
        if (*text == '"') text++;
        words[n++][k] = 0;
    }
    return n;
}

static struct device *find(const char *alias)
{
    for (int i = 0; i < 8; i++)
        if (devices[i].open && strcasecmp(devices[i].alias, alias) == 0) return &devices[i];
    return NULL;
}

static void put(FILE *f, unsigned long value, int bytes)
{
    for (int i = 0; i < bytes; i++) fputc((int)(value >> (8 * i)) & 255, f);
}

static int save(struct device *d, const char *file)
{
    FILE *f = fopen(file, "wb");
    if (!f) return MCIERR_FILE_NOT_SAVED;
    unsigned long size = (unsigned long)(d->length * d->rate) * d->align;
    fputs("RIFF", f); put(f, 36 + size, 4); fputs("WAVE", f);
    fputs("fmt ", f); put(f, 16, 4); put(f, 1, 2); put(f, d->channels, 2); put(f, d->rate, 4);
    put(f, d->bytespersec, 4); put(f, d->align, 2); put(f, d->bits, 2);
    fputs("data", f); put(f, size, 4);
    for (unsigned long i = 0; i < size; i++) fputc(0, f);
    return fclose(f) == 0 ? 0 : MCIERR_FILE_NOT_SAVED;
}

static int run(char w[][512], int n)
{
    if (n < 2) return MCIERR_UNRECOGNIZED_COMMAND;
    if (strcasecmp(w[0], "open") == 0) {
        if (n != 6 || strcasecmp(w[1], "new") || strcasecmp(w[2], "type") || strcasecmp(w[3], "waveaudio") || strcasecmp(w[4], "alias"))
            return MCIERR_UNRECOGNIZED_KEYWORD;
        if (find(w[5])) return MCIERR_DUPLICATE_ALIAS;
        for (int i = 0; i < 8; i++)
            if (!devices[i].open) {
                /* The waveaudio device's own format until "set" changes it: 8 bits, mono, 11025. */
                struct device d = { "", 1, 0, 8, 1, 1, 11025, 11025, 0, 0 };
                snprintf(d.alias, sizeof d.alias, "%s", w[5]);
                devices[i] = d;
                return 0;
            }
        return MCIERR_INVALID_DEVICE_NAME;
    }
    struct device *d = find(w[1]);
    if (!d) return MCIERR_INVALID_DEVICE_NAME;
    if (strcasecmp(w[0], "set") == 0) {
        struct device s = *d;
        for (int i = 2; i < n; i++) {
            long *field = NULL;
            if (strcasecmp(w[i], "wait") == 0) continue;
            if (strcasecmp(w[i], "format") == 0 && i + 2 < n && strcasecmp(w[i + 1], "tag") == 0 && strcasecmp(w[i + 2], "pcm") == 0) { i += 2; continue; }
            if (strcasecmp(w[i], "bitspersample") == 0) field = &s.bits;
            else if (strcasecmp(w[i], "channels") == 0) field = &s.channels;
            else if (strcasecmp(w[i], "alignment") == 0) field = &s.align;
            else if (strcasecmp(w[i], "samplespersec") == 0) field = &s.rate;
            else if (strcasecmp(w[i], "bytespersec") == 0) field = &s.bytespersec;
            if (!field || i + 1 >= n || sscanf(w[i + 1], "%ld", field) != 1) return MCIERR_UNRECOGNIZED_KEYWORD;
            i++;
        }
        *d = s;
        return 0;
    }
    if (strcasecmp(w[0], "seek") == 0) {
        if (n != 4 || strcasecmp(w[2], "to") || strcasecmp(w[3], "start")) return MCIERR_UNRECOGNIZED_KEYWORD;
        d->length = 0;
        return 0;
    }
    if (strcasecmp(w[0], "record") == 0) {
        d->started = now();
        d->recording = 1;
        return 0;
    }
    if (strcasecmp(w[0], "stop") == 0) {
        if (d->recording) d->length += now() - d->started;
        d->recording = 0;
        return 0;
    }
    if (strcasecmp(w[0], "save") == 0) return n == 3 ? save(d, w[2]) : MCIERR_UNRECOGNIZED_KEYWORD;
    if (strcasecmp(w[0], "close") == 0) {
        d->open = 0;
        return 0;
    }
    return MCIERR_UNRECOGNIZED_COMMAND;
}

int mciSendStringA(const char *command, char *returned, int length, int callback)
{
    char words[32][512];
    int result = run(words, split(command ? command : "", words, 32));
    if (returned && length > 0) returned[0] = 0;
    printf("Winmm: %s -> %d\n", command ? command : "", result);
    fflush(stdout);
    return result;
}
