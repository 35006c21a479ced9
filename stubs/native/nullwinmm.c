/* nullwinmm.c - stands in for winmm.dll's waveOut* functions under Mono on Linux.
 * A null sound output device: it accepts PCM / IEEE-float formats and takes every
 * buffer written as played at once (WHDR_DONE).
 * It cannot signal the CALLBACK_EVENT handle (under Mono that is a runtime
 * handle, not a kernel object); NAudio's WaveOutEvent then wakes on its own
 * DesiredLatency timeout, which paces reading at about real time.
 * Layouts are those of NAudio 1.10 on 64-bit: WAVEHDR is 48 bytes. NAudio makes
 * all calls on one device under its waveOutLock, so there is no locking here. */
#include <stddef.h>
#include <stdint.h>

#define MMSYSERR_NOERROR 0
#define MMSYSERR_BADDEVICEID 2
#define MMSYSERR_INVALHANDLE 5
#define MMSYSERR_NOMEM 7
#define MMSYSERR_INVALFLAG 10
#define MMSYSERR_INVALPARAM 11
#define WAVERR_BADFORMAT 32
#define WAVERR_STILLPLAYING 33
#define WAVERR_UNPREPARED 34

#define WHDR_DONE 1
#define WHDR_PREPARED 2
#define WHDR_INQUEUE 0x10

#define WAVE_FORMAT_QUERY 1
#define CALLBACK_TYPEMASK 0x70000
#define CALLBACK_NULL 0
#define CALLBACK_EVENT 0x50000

#pragma pack(push, 2)
typedef struct { uint16_t tag, channels; uint32_t rate, avgBytes; uint16_t blockAlign, bits, cbSize; } WAVEFORMATEX;
#pragma pack(pop)
typedef struct { char *data; uint32_t length, recorded; uintptr_t user; uint32_t flags, loops; void *next; uintptr_t reserved; } WAVEHDR;
_Static_assert(sizeof(WAVEFORMATEX) == 18 && sizeof(WAVEHDR) == 48 && offsetof(WAVEHDR, flags) == 24, "layout");

typedef struct { int used; } Dev;

/* Handles are 1-based slot numbers, so a stale or bogus handle never touches freed memory. */
#define MAXDEV 32
static Dev devs[MAXDEV];

static Dev *dev(void *h)
{
    uintptr_t i = (uintptr_t)h;
    return i >= 1 && i <= MAXDEV && devs[i - 1].used ? &devs[i - 1] : NULL;
}

uint32_t waveOutOpen(void **out, intptr_t devId, const WAVEFORMATEX *f, uintptr_t cb, uintptr_t inst, uint32_t flags)
{
    (void)cb; (void)inst;
    if (devId != -1 && devId != 0) return MMSYSERR_BADDEVICEID;
    if (!f) return MMSYSERR_INVALPARAM;
    if (!(f->tag == 1 || f->tag == 3 || f->tag == 0xFFFE) || !f->channels || !f->rate || !f->blockAlign)
        return WAVERR_BADFORMAT;
    if ((flags & CALLBACK_TYPEMASK) != CALLBACK_NULL && (flags & CALLBACK_TYPEMASK) != CALLBACK_EVENT)
        return MMSYSERR_INVALFLAG;   /* no thread to run function/window callbacks */
    if (flags & WAVE_FORMAT_QUERY) return MMSYSERR_NOERROR;
    if (!out) return MMSYSERR_INVALPARAM;
    int i = 0;
    while (i < MAXDEV && !__sync_bool_compare_and_swap(&devs[i].used, 0, 1)) i++;
    if (i == MAXDEV) return MMSYSERR_NOMEM;
    *out = (void *)(uintptr_t)(i + 1);
    return MMSYSERR_NOERROR;
}

uint32_t waveOutClose(void *h)
{
    Dev *d = dev(h);
    if (!d) return MMSYSERR_INVALHANDLE;
    __sync_lock_release(&d->used);
    return MMSYSERR_NOERROR;
}

uint32_t waveOutPrepareHeader(void *h, WAVEHDR *w, uint32_t size)
{
    if (!dev(h)) return MMSYSERR_INVALHANDLE;
    if (!w || size < sizeof *w) return MMSYSERR_INVALPARAM;
    w->flags = (w->flags | WHDR_PREPARED) & ~(WHDR_DONE | WHDR_INQUEUE);
    return MMSYSERR_NOERROR;
}

uint32_t waveOutUnprepareHeader(void *h, WAVEHDR *w, uint32_t size)
{
    if (!dev(h)) return MMSYSERR_INVALHANDLE;
    if (!w || size < sizeof *w) return MMSYSERR_INVALPARAM;
    if (w->flags & WHDR_INQUEUE) return WAVERR_STILLPLAYING;
    w->flags &= ~WHDR_PREPARED;
    return MMSYSERR_NOERROR;
}

/* The buffer is "played" at once: it is marked done. */
uint32_t waveOutWrite(void *h, WAVEHDR *w, uint32_t size)
{
    Dev *d = dev(h);
    if (!d) return MMSYSERR_INVALHANDLE;
    if (!w || size < sizeof *w) return MMSYSERR_INVALPARAM;
    if (!(w->flags & WHDR_PREPARED)) return WAVERR_UNPREPARED;
    w->flags = (w->flags | WHDR_DONE) & ~WHDR_INQUEUE;
    return MMSYSERR_NOERROR;
}

/* Pause, restart and reset have nothing to hold: WaveOutEvent stops writing while paused. */
uint32_t waveOutPause(void *h) { return dev(h) ? MMSYSERR_NOERROR : MMSYSERR_INVALHANDLE; }

uint32_t waveOutRestart(void *h) { return dev(h) ? MMSYSERR_NOERROR : MMSYSERR_INVALHANDLE; }

uint32_t waveOutReset(void *h) { return dev(h) ? MMSYSERR_NOERROR : MMSYSERR_INVALHANDLE; }
