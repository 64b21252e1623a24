/* Stand-in for user32.dll's keybd_event (see ../shared/STANDINS.md, fact 5), built by stubs/windows into
 * libuser32.so, which Mono finds for Declare ... Lib "user32.dll". There is no keyboard to press here: each
 * call is reported, its key code and down or up (flag 0x2), on standard error, or appended to the file
 * that KEYBD_LOG names where that is set. Its parameters are user32's: BYTE, BYTE, DWORD, ULONG_PTR. */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>

void keybd_event(unsigned char bVk, unsigned char bScan, unsigned int dwFlags, uintptr_t dwExtraInfo)
{
    const char *log = getenv("KEYBD_LOG");
    FILE *out = log ? fopen(log, "a") : stderr;
    if (!out)
        return;
    fprintf(out, "keybd_event %02X %s\n", bVk, (dwFlags & 0x2) ? "up" : "down");
    if (log)
        fclose(out);
}
