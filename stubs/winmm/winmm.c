/*
 * Stand-in for the Windows multimedia DLL (winmm.dll), which Linux does not have.
 * It answers the MCI command strings that DotNetLib's Controls.Player sends through
 * mciSendStringA and gives error texts through mciGetErrorStringA. It plays no sound and posts
 * no notify message: it keeps one record per alias, reads the length of a PCM WAV file from its
 * header, and lets the position move with the clock while playing, up to the length.
 * Built by scripts/build-and-test.sh with gcc into libwinmm.so; Mono finds it through the
 * dllmap in DotNetLib.dll.config.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>

#define MCIERR_INVALID_DEVICE_NAME 263
#define MCIERR_UNRECOGNIZED_COMMAND 261
#define MCIERR_MISSING_PARAMETER 273
#define MCIERR_FILE_NOT_FOUND 275
#define MCIERR_DUPLICATE_ALIAS 289
#define MCIERR_INVALID_FILE 296
#define MAX_DEVICES 32

typedef struct {
    int used, playing;
    char alias[128];
    long length, pos;
    int left, right;
    double started;
} Device;

static Device devices[MAX_DEVICES];

static double now_ms(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return ts.tv_sec * 1000.0 + ts.tv_nsec / 1e6;
}

static Device *find(const char *alias)
{
    for (int i = 0; i < MAX_DEVICES; i++)
        if (devices[i].used && strcmp(devices[i].alias, alias) == 0)
            return &devices[i];
    return NULL;
}

/* Where playback stands now; playing stops by itself at the end. */
static long position(Device *d)
{
    if (d->playing) {
        long p = d->pos + (long)(now_ms() - d->started);
        if (p < d->length)
            return p;
        d->playing = 0;
        d->pos = d->length;
    }
    return d->pos;
}

static unsigned long le(const unsigned char *b, int n)
{
    unsigned long v = 0;
    for (int i = n - 1; i >= 0; i--)
        v = v << 8 | b[i];
    return v;
}

/* Length in milliseconds of a PCM WAV file: data size divided by the byte rate. */
static int wav_length(const char *path, long *length)
{
    FILE *f = fopen(path, "rb");
    unsigned char head[12], chunk[8], fmt[16];
    unsigned long rate = 0;
    if (!f)
        return MCIERR_FILE_NOT_FOUND;
    if (fread(head, 1, 12, f) != 12 || memcmp(head, "RIFF", 4) || memcmp(head + 8, "WAVE", 4)) {
        fclose(f);
        return MCIERR_INVALID_FILE;
    }
    while (fread(chunk, 1, 8, f) == 8) {
        unsigned long size = le(chunk + 4, 4);
        if (!memcmp(chunk, "fmt ", 4) && size >= 16 && fread(fmt, 1, 16, f) == 16) {
            rate = le(fmt + 8, 4);
            fseek(f, (long)(size - 16 + (size & 1)), SEEK_CUR);
        } else if (!memcmp(chunk, "data", 4) && rate > 0) {
            fclose(f);
            *length = (long)(size * 1000.0 / rate);
            return 0;
        } else {
            fseek(f, (long)(size + (size & 1)), SEEK_CUR);
        }
    }
    fclose(f);
    return MCIERR_INVALID_FILE;
}

static int open_device(char *rest)
{
    char path[1024], alias[128];
    long length;
    if (sscanf(rest, " \"%1023[^\"]\" alias %127s", path, alias) != 2)
        return MCIERR_MISSING_PARAMETER;
    if (find(alias))
        return MCIERR_DUPLICATE_ALIAS;
    int err = wav_length(path, &length);
    if (err)
        return err;
    for (int i = 0; i < MAX_DEVICES; i++) {
        if (!devices[i].used) {
            Device d = {1, 0, "", length, 0, 1000, 1000, 0};
            strcpy(d.alias, alias);
            devices[i] = d;
            return 0;
        }
    }
    return MCIERR_INVALID_DEVICE_NAME;
}

int mciSendStringA(const char *command, char *ret, unsigned int len, void *hwnd)
{
    char verb[32], alias[128], rest[1024] = "";
    long value, result = -1;
    Device *d;
    (void)hwnd;
    if (ret && len)
        ret[0] = 0;
    if (sscanf(command, "%31s", verb) != 1)
        return MCIERR_UNRECOGNIZED_COMMAND;
    if (!strcmp(verb, "open"))
        return open_device(strncpy(rest, command + 4, sizeof rest - 1));
    if (sscanf(command, "%*s %127s %1023[^\n]", alias, rest) < 1)
        return MCIERR_MISSING_PARAMETER;
    if (!(d = find(alias)))
        return MCIERR_INVALID_DEVICE_NAME;

    if (!strcmp(verb, "close"))
        d->used = 0;
    else if (!strcmp(verb, "set") && !strcmp(rest, "time format milliseconds"))
        ;
    else if (!strcmp(verb, "play")) {
        d->pos = position(d);
        d->playing = d->pos < d->length;
        d->started = now_ms();
    } else if (!strcmp(verb, "stop") || !strcmp(verb, "pause")) {
        d->pos = position(d);
        d->playing = 0;
    } else if (!strcmp(verb, "resume")) {
        d->pos = position(d);
        d->playing = d->pos < d->length;
        d->started = now_ms();
    } else if (!strcmp(verb, "seek") && sscanf(rest, "to %ld", &value) == 1) {
        d->pos = value < 0 ? 0 : value > d->length ? d->length : value;
        d->playing = 0;
    } else if (!strcmp(verb, "setaudio") && sscanf(rest, "left volume to %ld", &value) == 1)
        d->left = (int)value;
    else if (!strcmp(verb, "setaudio") && sscanf(rest, "right volume to %ld", &value) == 1)
        d->right = (int)value;
    else if (!strcmp(verb, "setaudio") && sscanf(rest, "volume to %ld", &value) == 1)
        d->left = d->right = (int)value;
    else if (!strcmp(verb, "status") && !strcmp(rest, "length"))
        result = d->length;
    else if (!strcmp(verb, "status") && !strcmp(rest, "position"))
        result = position(d);
    else if (!strcmp(verb, "status") && !strcmp(rest, "volume"))
        result = (d->left + d->right) / 2;
    else if (!strcmp(verb, "status") && !strcmp(rest, "left volume"))
        result = d->left;
    else if (!strcmp(verb, "status") && !strcmp(rest, "right volume"))
        result = d->right;
    else
        return MCIERR_UNRECOGNIZED_COMMAND;

    if (result >= 0 && ret && len)
        snprintf(ret, len, "%ld", result);
    return 0;
}

int mciGetErrorStringA(int error, char *text, unsigned int len)
{
    const char *msg;
    switch (error) {
    case MCIERR_INVALID_DEVICE_NAME: msg = "The specified device is not open or is not recognized by MCI."; break;
    case MCIERR_UNRECOGNIZED_COMMAND: msg = "The driver cannot recognize the specified command."; break;
    case MCIERR_MISSING_PARAMETER: msg = "The specified command requires a parameter."; break;
    case MCIERR_FILE_NOT_FOUND: msg = "Cannot find the specified file."; break;
    case MCIERR_DUPLICATE_ALIAS: msg = "The specified alias is already used in this application."; break;
    case MCIERR_INVALID_FILE: msg = "The specified file cannot be played on the specified MCI device."; break;
    default: msg = "Unknown MCI error."; break;
    }
    if (text && len)
        snprintf(text, len, "%s", msg);
    return error == 0 ? 0 : 1;
}
