/* Stand-in for UASig.dll, the IP set's signalling library (a device's native library, not to be had):
 * only the functions 004_ValtaZa IpApi calls, as the plain device they drive. InitTSCIP attaches the
 * set to the IP LAN box at the given address (one that resolves) and queues its "connected" status
 * (0x97), which ReceiveUAMessage hands out; TestWave works while attached; CloseTSCIP detaches it.
 * Built by ValtaZa.vbproj as libUASig.so. */
#include <string.h>
#include <netdb.h>

#define TSCIP_API_OK 0x00
#define TSCIP_NO_IPLAN 0x91
#define TSCIP_FAILED_INTERNAL 0x93
#define TSCIP_ALREADY_INIT 0x94
#define TSCIP_CONNECTED 0x97

static int initialized, stack, codec, pending;
static char address[64], audioFile[260];

int SetStack(int lModeStack) { stack = lModeStack; return TSCIP_API_OK; }

int InitTSCIP(int lMode, int lCodec, const char *spIpAddress, int *lpSegmentSize, int hwnd)
{
    if (initialized) return TSCIP_ALREADY_INIT;
    if (spIpAddress == NULL || *spIpAddress == '\0') return TSCIP_NO_IPLAN;
    struct addrinfo *box;
    if (getaddrinfo(spIpAddress, NULL, NULL, &box) != 0) return TSCIP_NO_IPLAN;
    freeaddrinfo(box);
    strncpy(address, spIpAddress, sizeof address - 1);
    codec = lCodec;
    initialized = 1;
    pending = 1;
    return TSCIP_API_OK;
}

void CloseTSCIP(void) { initialized = 0; pending = 0; address[0] = '\0'; }

/* One message a call: bytes 0-1 the set's line, byte 2 the status; length 0 when none waits. */
void ReceiveUAMessage(unsigned char *data, int *length)
{
    *length = 0;
    if (!pending) return;
    data[0] = 0; data[1] = 0; data[2] = TSCIP_CONNECTED;
    *length = 3;
    pending = 0;
}

int TestWave(int lWave) { return initialized ? TSCIP_API_OK : TSCIP_FAILED_INTERNAL; }

void LoadAudioProperties(const char *lpAudioFileName)
{
    strncpy(audioFile, lpAudioFileName ? lpAudioFileName : "", sizeof audioFile - 1);
}
