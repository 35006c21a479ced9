/* mp3acm.c - stands in for msacm32.dll under Mono on Linux.
 * An ACM with one converter: MPEG audio (MPEGLAYER3WAVEFORMAT, tag 0x55) to
 * 16-bit PCM at the same rate and channel count, decoded with libmpg123 in
 * feed mode. It implements what NAudio 1.10's Mp3FileReader uses through
 * AcmMp3FrameDecompressor / AcmStream: acmFormatSuggest, acmStreamOpen,
 * acmStreamSize, acmStream(Un)PrepareHeader, acmStreamConvert,
 * acmStreamReset and acmStreamClose.
 * Layouts are those NAudio marshals on 64-bit: WAVEFORMATEX packed to 2,
 * ACMSTREAMHEADER with natural alignment (pointers at 8, 16, 32, 40, 56). */
#include <stddef.h>
#include <stdint.h>
#include <stdlib.h>
#include <mpg123.h>

#define MMSYSERR_NOERROR 0
#define MMSYSERR_INVALHANDLE 5
#define MMSYSERR_NOMEM 7
#define MMSYSERR_INVALFLAG 10
#define MMSYSERR_INVALPARAM 11
#define ACMERR_NOTPOSSIBLE 512
#define ACMERR_UNPREPARED 514

#define WAVE_FORMAT_PCM 1
#define WAVE_FORMAT_MPEGLAYER3 0x55
#define ACM_FORMATSUGGESTF_WFORMATTAG 0x10000
#define ACM_FORMATSUGGESTF_NCHANNELS 0x20000
#define ACM_FORMATSUGGESTF_NSAMPLESPERSEC 0x40000
#define ACM_FORMATSUGGESTF_WBITSPERSAMPLE 0x80000
#define ACM_STREAMOPENF_QUERY 1
#define ACM_STREAMSIZEF_DESTINATION 1
#define ACM_STREAMCONVERTF_BLOCKALIGN 4
#define ACM_STREAMCONVERTF_START 0x10
#define ACMSTREAMHEADER_STATUSF_DONE 0x10000
#define ACMSTREAMHEADER_STATUSF_PREPARED 0x20000

#pragma pack(push, 2)
typedef struct { uint16_t tag, channels; uint32_t rate, avgBytes; uint16_t blockAlign, bits, cbSize; } WAVEFORMATEX;
#pragma pack(pop)
typedef struct {
    uint32_t cbStruct, status; uintptr_t user;
    unsigned char *src; uint32_t srcLen, srcUsed; uintptr_t srcUser;
    unsigned char *dst; uint32_t dstLen, dstUsed; uintptr_t dstUser;
} ACMSTREAMHEADER;   /* NAudio allocates 128 bytes; only these fields are used */
_Static_assert(sizeof(WAVEFORMATEX) == 18 && offsetof(ACMSTREAMHEADER, src) == 16
               && offsetof(ACMSTREAMHEADER, dst) == 40 && offsetof(ACMSTREAMHEADER, dstUsed) == 52, "layout");

typedef struct { mpg123_handle *mh; uint32_t channels, rate, srcAvg, blockAlign; } Stream;

/* Only MPEG audio in, 16-bit PCM out with the same rate and channel count. */
static int convertible(const WAVEFORMATEX *s, const WAVEFORMATEX *d)
{
    return s && d && s->tag == WAVE_FORMAT_MPEGLAYER3 && (s->channels == 1 || s->channels == 2) && s->rate
        && d->tag == WAVE_FORMAT_PCM && d->bits == 16 && d->channels == s->channels && d->rate == s->rate;
}

uint32_t acmFormatSuggest(void *had, const WAVEFORMATEX *src, WAVEFORMATEX *dst, uint32_t dstSize, uint32_t flags)
{
    (void)had;
    if (!src || !dst || dstSize < 16) return MMSYSERR_INVALPARAM;
    if (flags & ~0xF0000u) return MMSYSERR_INVALFLAG;
    if (src->tag != WAVE_FORMAT_MPEGLAYER3 || (src->channels != 1 && src->channels != 2) || !src->rate)
        return ACMERR_NOTPOSSIBLE;
    if (((flags & ACM_FORMATSUGGESTF_WFORMATTAG) && dst->tag != WAVE_FORMAT_PCM)
        || ((flags & ACM_FORMATSUGGESTF_NCHANNELS) && dst->channels != src->channels)
        || ((flags & ACM_FORMATSUGGESTF_NSAMPLESPERSEC) && dst->rate != src->rate)
        || ((flags & ACM_FORMATSUGGESTF_WBITSPERSAMPLE) && dst->bits != 16))
        return ACMERR_NOTPOSSIBLE;
    dst->tag = WAVE_FORMAT_PCM;
    dst->channels = src->channels;
    dst->rate = src->rate;
    dst->bits = 16;
    dst->blockAlign = 2 * src->channels;
    dst->avgBytes = dst->rate * dst->blockAlign;
    if (dstSize >= sizeof *dst) dst->cbSize = 0;
    return MMSYSERR_NOERROR;
}

/* A fresh feed-mode decoder. NO_READAHEAD: NAudio feeds whole frames, so each one
 * decodes at once. GAPLESS off and IGNORE_INFOFRAME: every frame NAudio feeds gives
 * its full 1152/576 samples (a Xing/Info frame NAudio did not skip gives silence),
 * as NAudio's frame-count arithmetic (Length, seeking) expects. */
static mpg123_handle *newDecoder(Stream *s)
{
    mpg123_handle *mh = mpg123_new(NULL, NULL);
    if (!mh) return NULL;
    mpg123_param(mh, MPG123_ADD_FLAGS, MPG123_QUIET | MPG123_NO_READAHEAD | MPG123_IGNORE_INFOFRAME, 0);
    mpg123_param(mh, MPG123_REMOVE_FLAGS, MPG123_GAPLESS | MPG123_AUTO_RESAMPLE, 0);
    mpg123_format_none(mh);
    if (mpg123_format(mh, s->rate, s->channels == 1 ? MPG123_MONO : MPG123_STEREO, MPG123_ENC_SIGNED_16) != MPG123_OK
        || mpg123_open_feed(mh) != MPG123_OK) {
        mpg123_delete(mh);
        return NULL;
    }
    return mh;
}

uint32_t acmStreamOpen(Stream **out, void *had, const WAVEFORMATEX *src, const WAVEFORMATEX *dst,
                       void *filter, uintptr_t cb, uintptr_t inst, uint32_t flags)
{
    (void)had; (void)cb; (void)inst;
    if (filter) return ACMERR_NOTPOSSIBLE;
    if (!convertible(src, dst)) return ACMERR_NOTPOSSIBLE;
    if (flags & ACM_STREAMOPENF_QUERY) return MMSYSERR_NOERROR;
    if (!out) return MMSYSERR_INVALPARAM;
    mpg123_init();   /* a no-op on current libmpg123, needed on old ones */
    Stream *s = calloc(1, sizeof *s);
    if (!s) return MMSYSERR_NOMEM;
    s->channels = src->channels;
    s->rate = src->rate;
    s->srcAvg = src->avgBytes ? src->avgBytes : 1000;   /* 8 kbit/s: the lowest MP3 rate */
    s->blockAlign = 2 * src->channels;
    if (!(s->mh = newDecoder(s))) { free(s); return MMSYSERR_NOMEM; }
    *out = s;
    return MMSYSERR_NOERROR;
}

uint32_t acmStreamClose(Stream *s, uint32_t flags)
{
    (void)flags;
    if (!s) return MMSYSERR_INVALHANDLE;
    mpg123_delete(s->mh);
    free(s);
    return MMSYSERR_NOERROR;
}

/* Sizes follow the formats' byte rates, with room for two decoded frames of slack. */
uint32_t acmStreamSize(Stream *s, uint32_t in, uint32_t *out, uint32_t flags)
{
    if (!s) return MMSYSERR_INVALHANDLE;
    if (!out) return MMSYSERR_INVALPARAM;
    uint64_t pcmAvg = (uint64_t)s->rate * s->blockAlign, slack = 2 * 1152 * s->blockAlign, n;
    if (flags & ACM_STREAMSIZEF_DESTINATION)
        n = (uint64_t)in * s->srcAvg / pcmAvg;
    else
        n = (uint64_t)in * pcmAvg / s->srcAvg + slack, n -= n % s->blockAlign;
    if (n == 0 || n > 0x7FFFFFFF) return ACMERR_NOTPOSSIBLE;
    *out = (uint32_t)n;
    return MMSYSERR_NOERROR;
}

uint32_t acmStreamPrepareHeader(Stream *s, ACMSTREAMHEADER *h, uint32_t flags)
{
    (void)flags;
    if (!s) return MMSYSERR_INVALHANDLE;
    if (!h || h->cbStruct < sizeof *h || !h->src || !h->dst) return MMSYSERR_INVALPARAM;
    h->status = (h->status | ACMSTREAMHEADER_STATUSF_PREPARED) & ~ACMSTREAMHEADER_STATUSF_DONE;
    return MMSYSERR_NOERROR;
}

uint32_t acmStreamUnprepareHeader(Stream *s, ACMSTREAMHEADER *h, uint32_t flags)
{
    (void)flags;
    if (!s) return MMSYSERR_INVALHANDLE;
    if (!h || h->cbStruct < sizeof *h) return MMSYSERR_INVALPARAM;
    if (!(h->status & ACMSTREAMHEADER_STATUSF_PREPARED)) return ACMERR_UNPREPARED;
    h->status &= ~ACMSTREAMHEADER_STATUSF_PREPARED;
    return MMSYSERR_NOERROR;
}

/* Drop buffered input and output: a new decoder, as after a seek. */
uint32_t acmStreamReset(Stream *s, uint32_t flags)
{
    (void)flags;
    if (!s) return MMSYSERR_INVALHANDLE;
    mpg123_handle *mh = newDecoder(s);
    if (!mh) return MMSYSERR_NOMEM;
    mpg123_delete(s->mh);
    s->mh = mh;
    return MMSYSERR_NOERROR;
}

/* Feeds all of the source, then hands out as much PCM as the destination holds;
 * anything more stays in the decoder for the next call. */
uint32_t acmStreamConvert(Stream *s, ACMSTREAMHEADER *h, uint32_t flags)
{
    if (!s) return MMSYSERR_INVALHANDLE;
    if (!h || h->cbStruct < sizeof *h) return MMSYSERR_INVALPARAM;
    if (!(h->status & ACMSTREAMHEADER_STATUSF_PREPARED)) return ACMERR_UNPREPARED;
    if ((flags & ACM_STREAMCONVERTF_START) && acmStreamReset(s, 0) != MMSYSERR_NOERROR) return MMSYSERR_NOMEM;
    h->status &= ~ACMSTREAMHEADER_STATUSF_DONE;
    h->srcUsed = 0;
    h->dstUsed = 0;
    if (h->srcLen && mpg123_feed(s->mh, h->src, h->srcLen) != MPG123_OK) return ACMERR_NOTPOSSIBLE;
    h->srcUsed = h->srcLen;
    size_t room = h->dstLen - h->dstLen % s->blockAlign, done = 0;
    for (int tries = 0; done < room && tries < 1000; tries++) {
        size_t got = 0;
        int r = mpg123_read(s->mh, h->dst + done, room - done, &got);
        done += got;
        if (r != MPG123_OK && r != MPG123_NEW_FORMAT)
            break;   /* MPG123_NEED_MORE, or an error in a damaged frame: give what we have */
    }
    h->dstUsed = (uint32_t)done;
    h->status |= ACMSTREAMHEADER_STATUSF_DONE;
    return MMSYSERR_NOERROR;
}
