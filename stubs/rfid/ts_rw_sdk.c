/*
 * Stand-in for the RFID reader SDK TS_RW_SDK.DLL (a USB badge reader, a device that does not exist
 * here). Only the functions that BrateLor.clsRFID_GIS declares for TS_RW_SDK, for ONE tag type:
 * Hitag S (transponder type 4). Built with gcc by BrateLor.vbproj into libts_rw_sdk.so; mapped to
 * the DLL name by the <dllmap> in BrateLor.dll.config.
 *
 * It reports one reader. The tag on the reader is a file named by the environment variable
 * BETA7_RFID_TAG (not set, empty or no such file: no tag on the reader). The file is the tag's
 * memory: page p holds the 4 bytes at offset 4*p; page 0 is the UID; bytes beyond the end read as 0.
 * Read returns what the file holds, Write changes it. Hitag 1 and Hitag 2 calls find no tag.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define TYP_HITAG_S 4
#define FEHLER_KEIN_TAG 3 /* Timeout: no answer from a transponder */
#define FEHLER_PARAMETER 1

static int letzterFehler = 0;

static FILE *tagOeffnen(const char *modus)
{
    const char *pfad = getenv("BETA7_RFID_TAG");
    if (pfad == NULL || pfad[0] == '\0') return NULL;
    return fopen(pfad, modus);
}

/* reads page `seite` of the tag into buf (up to len bytes, missing bytes 0); -1: no tag */
static int seiteLesen(int seite, unsigned char *buf, int len)
{
    FILE *f = tagOeffnen("rb");
    size_t n = 0;
    if (f == NULL) { letzterFehler = FEHLER_KEIN_TAG; return -1; }
    memset(buf, 0, (size_t)len);
    if (fseek(f, 4L * seite, SEEK_SET) == 0) n = fread(buf, 1, (size_t)len, f);
    (void)n;
    fclose(f);
    letzterFehler = 0;
    return len;
}

int TSRW_LibVersion(void) { return 100; }
int TSRW_CountAllDevices(void) { return 1; }

int TSRW_ListAllDeviceNames(unsigned char *buf, int size)
{
    static const char name[] = "TSRW-USB-Stub";
    int len = (int)strlen(name);
    if (buf == NULL || size < len + 2) { letzterFehler = FEHLER_PARAMETER; return -1; }
    memcpy(buf, name, (size_t)len);
    buf[len] = 0;
    buf[len + 1] = 0;
    return len;
}

int TSRW_OpenPort(unsigned char *name, int baudrate, int timeout)
{
    (void)name; (void)baudrate; (void)timeout;
    letzterFehler = 0;
    return 1;
}

int TSRW_ClosePort(int handle) { (void)handle; return 0; }
int TSRW_GetLastError(int handle) { (void)handle; return letzterFehler; }
int TSRW_SetReaderMode(int handle, int mode) { (void)handle; (void)mode; return 0; }

int TSRW_DeviceVersion(int handle, unsigned char *buf, int len)
{
    static const char version[] = "1.00";
    int n = len < 4 ? len : 4;
    (void)handle;
    if (buf == NULL || n <= 0) { letzterFehler = FEHLER_PARAMETER; return -1; }
    memcpy(buf, version, (size_t)n);
    return n;
}

/* Hitag 1 and Hitag 2: no tag of these types on the reader */
int TSRW_Hitag_1_CCNew(int handle, unsigned char *uid, int len)
{ (void)handle; (void)uid; (void)len; letzterFehler = FEHLER_KEIN_TAG; return -1; }
int TSRW_Hitag_1_UID_Select(int handle, unsigned char *uid, int uidLen, unsigned char *buf, int len)
{ (void)handle; (void)uid; (void)uidLen; (void)buf; (void)len; letzterFehler = FEHLER_KEIN_TAG; return -1; }
int TSRW_Hitag_2_StartAuth(int handle, unsigned char *buf, int len)
{ (void)handle; (void)buf; (void)len; letzterFehler = FEHLER_KEIN_TAG; return -1; }
int TSRW_Hitag_2_Select(int handle, unsigned char *buf, int len, unsigned char *pw, int pwLen)
{ (void)handle; (void)buf; (void)len; (void)pw; (void)pwLen; letzterFehler = FEHLER_KEIN_TAG; return -1; }

/* Hitag S: UID = page 0 of the tag file */
int TSRW_Hitag_S_UID_Request(int handle, unsigned char *buf, int len)
{
    (void)handle;
    if (buf == NULL || len < 4) { letzterFehler = FEHLER_PARAMETER; return -1; }
    return seiteLesen(0, buf, 4);
}

/* selects the tag with this UID; -1 when no tag or another tag lies on the reader */
int TSRW_Hitag_S_UID_Select(int handle, unsigned char *uid, int uidLen, unsigned char *buf, int len)
{
    unsigned char seite0[4];
    (void)handle;
    if (uid == NULL || uidLen < 4) { letzterFehler = FEHLER_PARAMETER; return -1; }
    if (seiteLesen(0, seite0, 4) < 0) return -1;
    if (memcmp(seite0, uid, 4) != 0) { letzterFehler = FEHLER_KEIN_TAG; return -1; }
    if (buf != NULL && len > 0) return seiteLesen(1, buf, len < 4 ? len : 4);
    return 0;
}

int TSRW_Read(int handle, int typ, int block, unsigned char *buf, int len)
{
    (void)handle;
    if (typ != TYP_HITAG_S) { letzterFehler = FEHLER_KEIN_TAG; return -1; }
    if (buf == NULL || len <= 0 || block < 0) { letzterFehler = FEHLER_PARAMETER; return -1; }
    return seiteLesen(block, buf, len);
}

int TSRW_Write(int handle, int typ, int block, unsigned char *buf, int len, int sperren)
{
    FILE *f;
    int ok;
    (void)handle; (void)sperren;
    if (typ != TYP_HITAG_S) { letzterFehler = FEHLER_KEIN_TAG; return -1; }
    if (buf == NULL || len <= 0 || block < 0) { letzterFehler = FEHLER_PARAMETER; return -1; }
    f = tagOeffnen("r+b");
    if (f == NULL) { letzterFehler = FEHLER_KEIN_TAG; return -1; }
    ok = fseek(f, 4L * block, SEEK_SET) == 0 && fwrite(buf, 1, (size_t)len, f) == (size_t)len;
    ok = (fclose(f) == 0) && ok;
    if (!ok) { letzterFehler = FEHLER_KEIN_TAG; return -1; }
    letzterFehler = 0;
    return 0;
}
