/* Stand-in for the Windows DLLs that frmMain declares (hid.dll and user32.dll), built by
 * build.sh into libhid.so and libuser32.so beside ObvaTra.exe, where mono looks for them.
 * HidD_GetHidGuid gives the HID interface class GUID; RegisterDeviceNotification a non-zero
 * handle, and it remembers the window, which StandIn_RegisteredWindow hands to the simulated
 * shifter (stubs/HmHidV4) so that it can deliver WM_DEVICECHANGE; the window calls plain answers. */
#include <stdint.h>
#include <string.h>

typedef struct { uint32_t d1; uint16_t d2, d3; uint8_t d4[8]; } GUID;

void HidD_GetHidGuid(GUID *guid)
{
    static const GUID hid = { 0x4D1E55B2, 0xF16F, 0x11CF, { 0x88, 0xCB, 0x00, 0x11, 0x11, 0x00, 0x00, 0x30 } };
    memcpy(guid, &hid, sizeof hid);
}

static void *registered_window;

void *RegisterDeviceNotification(void *recipient, void *filter, int32_t flags)
{
    (void)filter; (void)flags;
    registered_window = recipient;
    return recipient ? recipient : (void *)1;
}
void *RegisterDeviceNotificationW(void *r, void *f, int32_t fl) { return RegisterDeviceNotification(r, f, fl); }
void *StandIn_RegisteredWindow(void) { return registered_window; }

int32_t ShowWindow(void *hwnd, int32_t cmd) { (void)hwnd; (void)cmd; return 0; }
int32_t ShowWindowAsync(void *hwnd, int32_t cmd) { (void)hwnd; (void)cmd; return 1; }
int32_t SetForegroundWindow(void *hwnd) { (void)hwnd; return 1; }
int32_t IsIconic(void *hwnd) { (void)hwnd; return 0; }
