/* Stand-in for the Pocket PC's coredll display driver calls, which this machine lacks: only
   GetDC, ReleaseDC and ExtEscape. There is no display to switch: it keeps the power state that
   SETPOWERMANAGEMENT set and answers GETPOWERMANAGEMENT with it. */
#include <string.h>

#define SETPOWERMANAGEMENT 6147
#define GETPOWERMANAGEMENT 6148

typedef struct {
    unsigned int Length;
    unsigned int DPMSVersion;
    unsigned int PowerState;
} VIDEO_POWER_MANAGEMENT;

static VIDEO_POWER_MANAGEMENT power = { sizeof(VIDEO_POWER_MANAGEMENT), 1, 1 };
static int screen_dc = 1;

void *GetDC(void *hwnd) { (void)hwnd; return &screen_dc; }

int ReleaseDC(void *hwnd, void *hdc) { (void)hwnd; return hdc == &screen_dc; }

int ExtEscape(void *hdc, int escape, int cbInput, const void *input, int cbOutput, void *output)
{
    if (hdc != &screen_dc) return -1;
    if (escape == SETPOWERMANAGEMENT && cbInput >= (int)sizeof power) {
        memcpy(&power, input, sizeof power);
        return 1;
    }
    if (escape == GETPOWERMANAGEMENT && cbOutput >= (int)sizeof power) {
        memcpy(output, &power, sizeof power);
        return 1;
    }
    return 0;
}
