/*
 * Stand-in for the Windows MIDI-out driver (winmm.dll) on machines with no MIDI port.
 * It is not part of the program: it offers the winmm entry points that src/modMidi.vb calls
 * and one output device, "Stand-in MIDI Out" (plus the MIDI mapper, device -1, which passes
 * everything on to it). Every message that reaches the device is appended, as hex bytes, one
 * message a line, to the file named by the environment variable MIDI_OUT_LOG (nothing is
 * written when it is unset).
 *
 * Build it next to the program's assembly, where Mono looks for libwinmm.so, e.g.
 *   gcc -shared -fPIC -o src/bin/Debug/net48/libwinmm.so stubs/winmm.c
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define MMSYSERR_NOERROR     0
#define MMSYSERR_BADDEVICEID 2
#define MMSYSERR_INVALHANDLE 5
#define MMSYSERR_INVALPARAM  11
#define MIDIERR_UNPREPARED   64
#define MIDIERR_STILLPLAYING 65

#define MIDI_MAPPER 0xFFFFFFFFu
#define MHDR_DONE     1
#define MHDR_PREPARED 2
#define MHDR_INQUEUE  4

#define MOD_MIDIPORT 1
#define MOD_MAPPER   5

typedef struct {
    uint16_t wMid, wPid;
    uint32_t vDriverVersion;
    char szPname[32];
    uint16_t wTechnology, wVoices, wNotes, wChannelMask;
    uint32_t dwSupport;
} MIDIOUTCAPSA;

typedef struct midihdr {
    unsigned char *lpData;
    uint32_t dwBufferLength, dwBytesRecorded;
    uintptr_t dwUser;
    uint32_t dwFlags;
    struct midihdr *lpNext;
    uintptr_t reserved;
    uint32_t dwOffset;
    uintptr_t dwReserved[8];
} MIDIHDR;

typedef struct {
    uint32_t magic;
    uint32_t device;
} MidiOut;

#define OPEN_MAGIC 0x4D4F5554u

static const char *device_name = "Stand-in MIDI Out";

/* Appends one message as hex bytes on a line of its own. */
static void log_message(const unsigned char *bytes, uint32_t count)
{
    const char *path = getenv("MIDI_OUT_LOG");
    FILE *f;
    uint32_t i;

    if (path == NULL || *path == 0)
        return;
    f = fopen(path, "a");
    if (f == NULL)
        return;
    for (i = 0; i < count; i++)
        fprintf(f, i ? " %02X" : "%02X", bytes[i]);
    fputc('\n', f);
    fclose(f);
}

static int valid(MidiOut *h)
{
    return h != NULL && h->magic == OPEN_MAGIC;
}

/* Bytes in a short message, from its status byte. */
static uint32_t short_length(unsigned char status)
{
    if ((status >= 0xC0 && status <= 0xDF) || status == 0xF1 || status == 0xF3)
        return 2;
    if (status >= 0xF4)
        return 1;
    return 3;
}

uint32_t midiOutGetNumDevs(void)
{
    return 1;
}

uint32_t midiOutGetDevCapsA(uintptr_t uDeviceID, MIDIOUTCAPSA *caps, uint32_t size)
{
    uint32_t id = (uint32_t)uDeviceID;

    if (caps == NULL || size < sizeof(MIDIOUTCAPSA))
        return MMSYSERR_INVALPARAM;
    if (id != 0 && id != MIDI_MAPPER)
        return MMSYSERR_BADDEVICEID;
    memset(caps, 0, sizeof(MIDIOUTCAPSA));
    caps->vDriverVersion = 0x0100;
    caps->wTechnology = id == MIDI_MAPPER ? MOD_MAPPER : MOD_MIDIPORT;
    caps->wChannelMask = 0xFFFF;
    snprintf(caps->szPname, sizeof caps->szPname, "%s", id == MIDI_MAPPER ? "MIDI Mapper" : device_name);
    return MMSYSERR_NOERROR;
}

uint32_t midiOutOpen(MidiOut **phmo, uint32_t uDeviceID, uintptr_t dwCallback, uintptr_t dwInstance, uint32_t fdwOpen)
{
    MidiOut *h;

    (void)dwCallback; (void)dwInstance; (void)fdwOpen;
    if (uDeviceID != 0 && uDeviceID != MIDI_MAPPER)
        return MMSYSERR_BADDEVICEID;
    h = malloc(sizeof(MidiOut));
    h->magic = OPEN_MAGIC;
    h->device = uDeviceID;
    *phmo = h;
    return MMSYSERR_NOERROR;
}

uint32_t midiOutClose(MidiOut *hmo)
{
    if (!valid(hmo))
        return MMSYSERR_INVALHANDLE;
    hmo->magic = 0;
    free(hmo);
    return MMSYSERR_NOERROR;
}

uint32_t midiOutShortMsg(MidiOut *hmo, uint32_t dwMsg)
{
    unsigned char bytes[3];

    if (!valid(hmo))
        return MMSYSERR_INVALHANDLE;
    bytes[0] = dwMsg & 0xFF;
    bytes[1] = (dwMsg >> 8) & 0xFF;
    bytes[2] = (dwMsg >> 16) & 0xFF;
    log_message(bytes, short_length(bytes[0]));
    return MMSYSERR_NOERROR;
}

uint32_t midiOutPrepareHeader(MidiOut *hmo, MIDIHDR *hdr, uint32_t size)
{
    (void)size;
    if (!valid(hmo))
        return MMSYSERR_INVALHANDLE;
    hdr->dwFlags = (hdr->dwFlags & ~MHDR_DONE) | MHDR_PREPARED;
    return MMSYSERR_NOERROR;
}

/* The whole buffer goes out before this returns, so the header comes back done at once. */
uint32_t midiOutLongMsg(MidiOut *hmo, MIDIHDR *hdr, uint32_t size)
{
    (void)size;
    if (!valid(hmo))
        return MMSYSERR_INVALHANDLE;
    if (!(hdr->dwFlags & MHDR_PREPARED))
        return MIDIERR_UNPREPARED;
    hdr->dwFlags &= ~MHDR_DONE;
    log_message(hdr->lpData, hdr->dwBufferLength);
    hdr->dwFlags |= MHDR_DONE;
    return MMSYSERR_NOERROR;
}

uint32_t midiOutUnprepareHeader(MidiOut *hmo, MIDIHDR *hdr, uint32_t size)
{
    (void)size;
    if (!valid(hmo))
        return MMSYSERR_INVALHANDLE;
    if (hdr->dwFlags & MHDR_INQUEUE)
        return MIDIERR_STILLPLAYING;
    hdr->dwFlags &= ~MHDR_PREPARED;
    return MMSYSERR_NOERROR;
}
