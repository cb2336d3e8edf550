/*
 * Stand-in for mp3player.dll (a Windows DLL that is not available), built into
 * libmp3player.so beside the program; Mono loads it for "mp3player.dll".
 * Prehravac uses PlayMP3, StopMP3 and IsPlaying; there is no sound device, so playing
 * only keeps the playing state until StopMP3.
 * VypalCD uses ConvertMP3ToWAV (decodes with Debian's libmpg123 into a 16-bit PCM WAV)
 * and ConcatenateWAVFiles (appends the source WAV's samples to the destination WAV,
 * creating it from the source when it does not exist).
 * Paths come with Windows backslashes; they are turned into slashes here.
 * The functions return 1 on success and 0 on failure.
 */
#include <mpg123.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

static int playing = 0;

static char *unix_path(const char *path)
{
    char *p = strdup(path);
    for (char *c = p; *c; c++)
        if (*c == '\\')
            *c = '/';
    return p;
}

int PlayMP3(char *src)
{
    (void)src;
    playing = 1;
    return 1;
}

int StopMP3(void)
{
    playing = 0;
    return 1;
}

int IsPlaying(void)
{
    return playing;
}

static void put32(unsigned char *b, unsigned long v)
{
    b[0] = v; b[1] = v >> 8; b[2] = v >> 16; b[3] = v >> 24;
}

static unsigned long get32(const unsigned char *b)
{
    return b[0] | b[1] << 8 | b[2] << 16 | (unsigned long)b[3] << 24;
}

/* Writes a canonical WAV: RIFF header, the 16-byte fmt chunk, the data chunk. */
static int write_wav(const char *path, const unsigned char *fmt, const unsigned char *data, size_t len)
{
    unsigned char h[44];
    FILE *f = fopen(path, "wb");
    if (!f)
        return 0;
    memcpy(h, "RIFF", 4); put32(h + 4, 36 + len); memcpy(h + 8, "WAVEfmt ", 8);
    put32(h + 16, 16); memcpy(h + 20, fmt, 16);
    memcpy(h + 36, "data", 4); put32(h + 40, len);
    int ok = fwrite(h, 1, 44, f) == 44 && fwrite(data, 1, len, f) == len;
    return fclose(f) == 0 && ok;
}

/* Reads a WAV's fmt chunk (first 16 bytes) and its samples; *data is malloc'd. */
static int read_wav(const char *path, unsigned char *fmt, unsigned char **data, size_t *len)
{
    FILE *f = fopen(path, "rb");
    unsigned char h[12];
    int have_fmt = 0;
    *data = NULL;
    if (!f)
        return 0;
    if (fread(h, 1, 12, f) != 12 || memcmp(h, "RIFF", 4) || memcmp(h + 8, "WAVE", 4)) {
        fclose(f);
        return 0;
    }
    while (fread(h, 1, 8, f) == 8) {
        unsigned long size = get32(h + 4);
        if (!memcmp(h, "fmt ", 4) && size >= 16) {
            have_fmt = fread(fmt, 1, 16, f) == 16;
            fseek(f, (size - 16) + (size & 1), SEEK_CUR);
        } else if (!memcmp(h, "data", 4) && have_fmt) {
            *data = malloc(size ? size : 1);
            *len = fread(*data, 1, size, f);
            fclose(f);
            return 1;
        } else {
            fseek(f, size + (size & 1), SEEK_CUR);
        }
    }
    fclose(f);
    return 0;
}

int ConvertMP3ToWAV(const char *src, const char *dsc)
{
    char *in = unix_path(src), *out = unix_path(dsc);
    const long *rates;
    size_t nrates, done, len = 0, cap = 1 << 16;
    long rate = 0;
    int channels = 0, enc, err, ok = 0;
    unsigned char *pcm = malloc(cap), fmt[16];

    mpg123_init();
    mpg123_handle *mh = mpg123_new(NULL, &err);
    if (mh) {
        /* Decode to 16-bit signed samples at the file's own rate and channel count. */
        mpg123_format_none(mh);
        mpg123_rates(&rates, &nrates);
        for (size_t i = 0; i < nrates; i++)
            mpg123_format(mh, rates[i], MPG123_MONO | MPG123_STEREO, MPG123_ENC_SIGNED_16);
        if (mpg123_open(mh, in) == MPG123_OK && mpg123_getformat(mh, &rate, &channels, &enc) == MPG123_OK) {
            do {
                if (cap - len < 16384)
                    pcm = realloc(pcm, cap *= 2);
                err = mpg123_read(mh, pcm + len, cap - len, &done);
                len += done;
            } while (err == MPG123_OK || err == MPG123_NEW_FORMAT);
            if (err == MPG123_DONE) {
                fmt[0] = 1; fmt[1] = 0;                      /* PCM */
                fmt[2] = channels; fmt[3] = 0;
                put32(fmt + 4, rate);
                put32(fmt + 8, rate * channels * 2);        /* bytes per second */
                fmt[12] = channels * 2; fmt[13] = 0;         /* block align */
                fmt[14] = 16; fmt[15] = 0;                   /* bits per sample */
                ok = write_wav(out, fmt, pcm, len);
            }
            mpg123_close(mh);
        }
        mpg123_delete(mh);
    }
    free(pcm); free(in); free(out);
    return ok;
}

int ConcatenateWAVFiles(const char *src, const char *dsc)
{
    char *in = unix_path(src), *out = unix_path(dsc);
    unsigned char sfmt[16], dfmt[16], *sdata = NULL, *ddata = NULL;
    size_t slen, dlen;
    int ok = 0;

    if (read_wav(in, sfmt, &sdata, &slen)) {
        FILE *f = fopen(out, "rb");
        if (!f) {
            ok = write_wav(out, sfmt, sdata, slen);
        } else {
            fclose(f);
            if (read_wav(out, dfmt, &ddata, &dlen) && !memcmp(sfmt, dfmt, 16)) {
                ddata = realloc(ddata, dlen + slen);
                memcpy(ddata + dlen, sdata, slen);
                ok = write_wav(out, dfmt, ddata, dlen + slen);
            }
        }
    }
    free(sdata); free(ddata); free(in); free(out);
    return ok;
}
